' Builds a price sheet from a computed specification, and keeps the per-row quantity of one
' editable specification grid up to date. The toolbar handler reads DataGridView130 or
' DataGridView13, depending on VidSPEC. It groups rows of two item types by name and type, looks
' up each group's unit price in the catalog table held by Form1, and fills the grid of the
' Стоимость form with quantities, prices, prices times 1.2 and a green total row, disabling this
' form while the sheet is open. For DataGridView130, text typed in columns past 11 is filtered to
' digits and commas, and each committed change sums columns 13 onward into column 5, the quantity
' the price sheet later reads.
Imports System.Text.RegularExpressions
Imports System.Data.OleDb
Imports System.Data.SqlServerCe
Imports System.Management
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripButton39_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton39.Click
        ' VidSPEC 3 takes rows from DataGridView130; every other value falls through to the
        ' DataGridView13 branch, which then accepts only VidSPEC 1.
        If VidSPEC = 3 Then
            Try
                If DataGridView130.Rows.Count = 0 Then MsgBox("Выполните расчет спецификации!!!", vbCritical + vbSystemModal, "Ошибка") : Exit Sub
                Стоимость.Show(Me)
                Стоимость.DataGridView1.RowCount = 0
                Стоимость.DataGridView1.Visible = False
                ' Only rows whose column 3 is "НИЛЕД" or "ВК" are priced. The sheet's column 1
                ' gets the name (source column 2), column 2 the type (source column 3) and column
                ' 3 the summed quantity (source column 5). For example, two source rows with the
                ' same name and type and quantities 2 and 3 give one sheet row with quantity 5.
                For i = 0 To DataGridView130.RowCount - 1
                    If DataGridView130.Item(3, i).Value = "НИЛЕД" Or DataGridView130.Item(3, i).Value = "ВК" Then
                        Dim bk As Integer = 0
                        ' A linear search over the rows already added; the first row with the same
                        ' type and name takes the quantity, and the search stops.
                        For j As Integer = 0 To Стоимость.DataGridView1.RowCount - 1
                            If DataGridView130.Item(3, i).Value = Стоимость.DataGridView1.Item(2, j).Value And DataGridView130.Item(2, i).Value = Стоимость.DataGridView1.Item(1, j).Value Then
                                Стоимость.DataGridView1.Item(3, j).Value = CStr(CDbl(Стоимость.DataGridView1.Item(3, j).Value) + CDbl(DataGridView130.Item(5, i).Value))
                                bk = 1
                                Exit For
                            End If
                        Next
                        ' With no match, a new row is appended and numbered by RowCount, which
                        ' already includes it, so numbering starts at 1.
                        If bk = 0 Then
                            Стоимость.DataGridView1.Rows.Add()
                            Стоимость.DataGridView1.Item(0, Стоимость.DataGridView1.RowCount - 1).Value = CStr(Стоимость.DataGridView1.RowCount)
                            Стоимость.DataGridView1.Item(1, Стоимость.DataGridView1.RowCount - 1).Value = DataGridView130.Item(2, i).Value
                            Стоимость.DataGridView1.Item(2, Стоимость.DataGridView1.RowCount - 1).Value = DataGridView130.Item(3, i).Value
                            Стоимость.DataGridView1.Item(3, Стоимость.DataGridView1.RowCount - 1).Value = CStr(CDbl(DataGridView130.Item(5, i).Value))
                        End If
                    End If
                Next
                ' A catalog row matches when its column 1 equals the name and its column 10 equals
                ' the type; only the first match is used. Errors here are swallowed, so a row
                ' without a price keeps empty price cells and the total step still runs.
                Try
                    For i As Integer = 0 To Стоимость.DataGridView1.RowCount - 1
                        For j = 0 To Form1.Database1DataSet1.Каталог.Rows.Count - 1
                            If Form1.Database1DataSet1.Каталог.Rows(j).Item(1).ToString = Стоимость.DataGridView1.Item(1, i).Value And Form1.Database1DataSet1.Каталог.Rows(j).Item(10).ToString = Стоимость.DataGridView1.Item(2, i).Value Then
                                ' Catalog columns 8 and 9 hold parallel "^"-separated lists of
                                ' property names and values, paired by index up to the end of the
                                ' shorter list.
                                Dim nazv() As String = Form1.Database1DataSet1.Каталог.Rows(j).Item(8).ToString.Split(CChar("^"))
                                Dim znach() As String = Form1.Database1DataSet1.Каталог.Rows(j).Item(9).ToString.Split(CChar("^"))
                                For h = 0 To Math.Min(nazv.Length, znach.Length) - 1
                                    ' The value's "." becomes "," because CDbl parses with the
                                    ' current culture; column 5 is that price times 1.2 at two
                                    ' decimals, so "10.5" gives 10,5 and 12,60.
                                    If nazv(h) = "Стоимость, руб." Then
                                        Стоимость.DataGridView1.Item(4, i).Value = znach(h).Replace(".", ",")
                                        Стоимость.DataGridView1.Item(5, i).Value = Format(CDbl(Стоимость.DataGridView1.Item(4, i).Value) * 1.2, "0.00")
                                        Exit For
                                    End If
                                Next
                                ' Stops at the first matching catalog row, even if it had no price
                                ' entry.
                                Exit For
                            End If
                        Next
                    Next
                Catch ex As Exception
                End Try
                ' Appends the total row, whose columns 4 and 5 hold the sums of price times
                ' quantity. With one row of quantity 5 priced 10,5 and 12,60, the totals are 52,50
                ' and 63,00. A non-numeric price or quantity throws, leaves the total row partly
                ' filled and shows the message about catalog prices.
                Try
                    Стоимость.DataGridView1.Rows.Add()
                    Стоимость.DataGridView1.Item(1, Стоимость.DataGridView1.RowCount - 1).Value = "ИТОГО"
                    Dim x1 As Double = 0
                    Dim x2 As Double = 0
                    For j = 0 To Стоимость.DataGridView1.RowCount - 1
                        x1 = x1 + (CDbl(Стоимость.DataGridView1.Item(4, j).Value) * CDbl(Стоимость.DataGridView1.Item(3, j).Value))
                        x2 = x2 + (CDbl(Стоимость.DataGridView1.Item(5, j).Value) * CDbl(Стоимость.DataGridView1.Item(3, j).Value))
                    Next
                    Стоимость.DataGridView1.Item(4, Стоимость.DataGridView1.RowCount - 1).Value = Format(x1, "0.00")
                    Стоимость.DataGridView1.Item(5, Стоимость.DataGridView1.RowCount - 1).Value = Format(x2, "0.00")
                    ' Colours every cell of the total row so it stands apart from the item rows.
                    For j = 0 To Стоимость.DataGridView1.ColumnCount - 1
                        Стоимость.DataGridView1.Item(j, Стоимость.DataGridView1.RowCount - 1).Style.BackColor = Color.Green
                        Стоимость.DataGridView1.Item(j, Стоимость.DataGridView1.RowCount - 1).Style.ForeColor = Color.White
                    Next
                Catch ex As Exception
                    MsgBox("Проверьте стоимость позиций в каталоге!!!", vbCritical + vbSystemModal, "Ошибка")
                End Try
                Стоимость.DataGridView1.Visible = True
                Стоимость.DataGridView1.CurrentCell = Nothing
                Стоимость.DataGridView1.ClearSelection()
                ' The price sheet enables this form again when it closes.
                Me.Enabled = False
            Catch ex As Exception
                ' Reached when grouping fails, for example on a non-numeric or empty quantity in
                ' source column 5. The sheet is closed and this form stays enabled, because
                ' Me.Enabled = False was not reached.
                Try
                    Стоимость.Close()
                    MsgBox("Проверьте количество позиций в спецификации!!!", vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                Catch
                End Try
            End Try
        Else
            Try
                If DataGridView13.Rows.Count = 0 Then MsgBox("Выполните расчет спецификации!!!", vbCritical + vbSystemModal, "Ошибка") : Exit Sub
                ' An empty grid is reported before the VidSPEC check, so the first failing check
                ' sets the message.
                If Not VidSPEC = 1 Then MsgBox("Стоимость только для общей стоимости и поопорной №1!!!", vbCritical + vbSystemModal, "Ошибка") : Exit Sub
                Стоимость.Show(Me)
                Стоимость.DataGridView1.RowCount = 0
                Стоимость.DataGridView1.Visible = False
                ' The same grouping as the VidSPEC 3 branch, reading DataGridView13 columns 2, 3
                ' and 5.
                For i = 0 To DataGridView13.RowCount - 1
                    If DataGridView13.Item(3, i).Value = "НИЛЕД" Or DataGridView13.Item(3, i).Value = "ВК" Then
                        Dim bk As Integer = 0
                        For j As Integer = 0 To Стоимость.DataGridView1.RowCount - 1
                            If DataGridView13.Item(3, i).Value = Стоимость.DataGridView1.Item(2, j).Value And DataGridView13.Item(2, i).Value = Стоимость.DataGridView1.Item(1, j).Value Then
                                Стоимость.DataGridView1.Item(3, j).Value = CStr(CDbl(Стоимость.DataGridView1.Item(3, j).Value) + CDbl(DataGridView13.Item(5, i).Value))
                                bk = 1
                                Exit For
                            End If
                        Next
                        If bk = 0 Then
                            Стоимость.DataGridView1.Rows.Add()
                            Стоимость.DataGridView1.Item(0, Стоимость.DataGridView1.RowCount - 1).Value = CStr(Стоимость.DataGridView1.RowCount)
                            Стоимость.DataGridView1.Item(1, Стоимость.DataGridView1.RowCount - 1).Value = DataGridView13.Item(2, i).Value
                            Стоимость.DataGridView1.Item(2, Стоимость.DataGridView1.RowCount - 1).Value = DataGridView13.Item(3, i).Value
                            Стоимость.DataGridView1.Item(3, Стоимость.DataGridView1.RowCount - 1).Value = CStr(CDbl(DataGridView13.Item(5, i).Value))
                        End If
                    End If

                Next
                ' The same catalog lookup as above; failures are swallowed so the total row is
                ' still built.
                Try
                    For i As Integer = 0 To Стоимость.DataGridView1.RowCount - 1
                        For j = 0 To Form1.Database1DataSet1.Каталог.Rows.Count - 1
                            If Form1.Database1DataSet1.Каталог.Rows(j).Item(1).ToString = Стоимость.DataGridView1.Item(1, i).Value And Form1.Database1DataSet1.Каталог.Rows(j).Item(10).ToString = Стоимость.DataGridView1.Item(2, i).Value Then
                                Dim nazv() As String = Form1.Database1DataSet1.Каталог.Rows(j).Item(8).ToString.Split(CChar("^"))
                                Dim znach() As String = Form1.Database1DataSet1.Каталог.Rows(j).Item(9).ToString.Split(CChar("^"))
                                For h = 0 To Math.Min(nazv.Length, znach.Length) - 1
                                    If nazv(h) = "Стоимость, руб." Then
                                        Стоимость.DataGridView1.Item(4, i).Value = znach(h).Replace(".", ",")
                                        Стоимость.DataGridView1.Item(5, i).Value = Format(CDbl(Стоимость.DataGridView1.Item(4, i).Value) * 1.2, "0.00")
                                        Exit For
                                    End If
                                Next
                                Exit For
                            End If
                        Next
                    Next
                Catch ex As Exception
                End Try
                ' The same total row as above, computed over the rows built from DataGridView13.
                Try
                    Стоимость.DataGridView1.Rows.Add()
                    Стоимость.DataGridView1.Item(1, Стоимость.DataGridView1.RowCount - 1).Value = "ИТОГО"
                    Dim x1 As Double = 0
                    Dim x2 As Double = 0
                    For j = 0 To Стоимость.DataGridView1.RowCount - 1
                        x1 = x1 + (CDbl(Стоимость.DataGridView1.Item(4, j).Value) * CDbl(Стоимость.DataGridView1.Item(3, j).Value))
                        x2 = x2 + (CDbl(Стоимость.DataGridView1.Item(5, j).Value) * CDbl(Стоимость.DataGridView1.Item(3, j).Value))
                    Next
                    Стоимость.DataGridView1.Item(4, Стоимость.DataGridView1.RowCount - 1).Value = Format(x1, "0.00")
                    Стоимость.DataGridView1.Item(5, Стоимость.DataGridView1.RowCount - 1).Value = Format(x2, "0.00")
                    For j = 0 To Стоимость.DataGridView1.ColumnCount - 1
                        Стоимость.DataGridView1.Item(j, Стоимость.DataGridView1.RowCount - 1).Style.BackColor = Color.Green
                        Стоимость.DataGridView1.Item(j, Стоимость.DataGridView1.RowCount - 1).Style.ForeColor = Color.White
                    Next
                Catch ex As Exception
                    MsgBox("Проверьте стоимость позиций в каталоге!!!", vbCritical + vbSystemModal, "Ошибка")
                End Try
                Стоимость.DataGridView1.Visible = True
                Стоимость.DataGridView1.CurrentCell = Nothing
                Стоимость.DataGridView1.ClearSelection()
                Me.Enabled = False
            Catch ex As Exception
                ' As in the other branch, a failure before the sheet is shown closes it and leaves
                ' this form enabled.
                Try
                    Стоимость.Close()
                    MsgBox("Проверьте количество позиций в спецификации!!!", vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                Catch
                End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' DataGridView reuses its editing control between edits, so the handler is removed before it
    ''' is added, keeping one subscription of CellEditing130 instead of one per edit. This applies
    ''' only to columns past 11 and only when the grid has more than one row; exceptions, such as a
    ''' missing current cell, are ignored.
    ''' </summary>
    Public Sub editStart130(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView130.EditingControlShowing
        Try
            If DataGridView130.RowCount > 1 Then
                If DataGridView130.CurrentCell.ColumnIndex > 11 Then
                    RemoveHandler DataGridView130.EditingControl.TextChanged, AddressOf CellEditing130
                    AddHandler DataGridView130.EditingControl.TextChanged, AddressOf CellEditing130
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Sub CellEditing130(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' The column is checked again here, since the handler stays attached after the edit and
            ' can run while another column is being edited.
            If DataGridView130.CurrentCell.ColumnIndex > 11 Then
                ' For an editor that is not a text box the cast throws, the exception is swallowed
                ' and nothing is filtered.
                Dim edit As DataGridViewTextBoxEditingControl = CType(sender, DataGridViewTextBoxEditingControl)
                ' Matches any character other than a digit or a comma, so dots, minus signs and
                ' spaces are all removed.
                Dim pattern As String = "[^0-9,]"
                If Regex.IsMatch(edit.Text, pattern) Then
                    ' Setting Text moves the caret to the start. It is put back where it was, less
                    ' the rejected characters that stood before it.
                    Dim correctText As Integer = Regex.Replace(edit.Text.Substring(0, edit.SelectionStart), pattern, "").Length
                    edit.Text = Regex.Replace(edit.Text, pattern, "")
                    ' Example: typing "1a2" with the caret at 3. The prefix "1a2" cleans to "12",
                    ' so the text becomes "12" and the caret goes to 2, right after the kept
                    ' digits.
                    edit.SelectionStart = correctText

                    ' xz holds half the height and yz half the width; Show takes them as y and x,
                    ' placing the tooltip near the centre of the form for 3000 ms. The "/" result
                    ' is a Double, rounded on assignment to Integer.
                    Dim xz As Integer = Me.Height / 2
                    Dim yz As Integer = Me.Width / 2
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите число через запятую!!!", Me, yz, xz, 3000)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DataGridView130_CellValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView130.CellValueChanged
        Try
            ' Rows whose column 1 is painted yellow are skipped, so their column 5 is never
            ' recalculated here.
            If DataGridView130.Item(1, DataGridView130.CurrentCell.RowIndex).Style.BackColor = Color.Yellow Then
            Else
                ' Edits in any column past 11 trigger the sum, but the sum starts at column 13, so
                ' column 12 is not added.
                If DataGridView130.CurrentCell.ColumnIndex > 11 Then
                    Dim ss As Double = 0
                    For i = 13 To DataGridView130.ColumnCount - 1
                        ' Empty cells are skipped, and so are Nothing cells, since VB compares
                        ' Nothing as equal to "". For example, 2, empty and 3,5 give 5,5 in column
                        ' 5.
                        If DataGridView130.Item(i, DataGridView130.CurrentCell.RowIndex).Value <> "" Then
                            ss = ss + CDbl(DataGridView130.Item(i, DataGridView130.CurrentCell.RowIndex).Value)
                        End If
                    Next
                    ' Stored through CStr in the current culture's format, which the price sheet's
                    ' CDbl reads back as the quantity.
                    DataGridView130.Item(5, DataGridView130.CurrentCell.RowIndex).Value = CStr(ss)
                End If
            End If
        Catch ex As InvalidCastException
            ' A non-numeric entry clears column 5. A price sheet built from this grid then fails
            ' on that empty quantity and reports the message about quantities.
            DataGridView130.Item(5, DataGridView130.CurrentCell.RowIndex).Value = ""
            ' The tooltip keeps whatever title, icon and colours Tt last had, since none are set
            ' here.
            Tt.Show("Введите число через запятую!!!", Me, Me.Width \ 2, Me.Height \ 2, 3000)
        Catch ex As Exception
        End Try
    End Sub

End Class
