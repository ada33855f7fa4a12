Imports System.Data.OleDb
Imports System.Text
Imports System.Text.RegularExpressions
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The grid reuses one editing control across cells, so the digit filter is attached only when
    ''' an edit starts in column 2.
    ''' </summary>
    Public Sub editStart20(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView2.EditingControlShowing
        Try
            If DataGridView2.RowCount > 0 Then
                If DataGridView2.CurrentCell.ColumnIndex = 2 Then
                    AddHandler DataGridView2.EditingControl.TextChanged, AddressOf CellEditing20
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Because the shared editing control may later serve another column, the column is checked
    ''' again on every keystroke.
    ''' </summary>
    Public Sub CellEditing20(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If DataGridView2.CurrentCell.ColumnIndex = 2 Then
                Dim txtInput As DataGridViewTextBoxEditingControl = DirectCast(sender,
                                               DataGridViewTextBoxEditingControl)
                ' Any character that is not 0-9 matches, so minus signs, spaces and decimal
                ' separators are all stripped and only a non-negative whole number can remain.
                Dim pattern As String = "[^0-9]"
                If System.Text.RegularExpressions.Regex.IsMatch(txtInput.Text, pattern) Then
                    Dim pos As Integer = txtInput.SelectionStart
                    txtInput.Text =
                    System.Text.RegularExpressions.Regex.Replace(txtInput.Text,
                                                                 pattern, "")
                    ' Rewriting Text moves the caret, so it goes back to where it was, one place
                    ' left to account for the removed character.
                    txtInput.SelectionStart = pos - 1

                    ' Integer assignment rounds the halved size, e.g. a height of 601 gives 300.5,
                    ' stored as 300.
                    Dim Y As Integer = (Me.Height) / 2
                    Dim X As Integer = (Me.Width) / 2
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    ' The warning appears at the middle of the form and disappears after 3000 ms.
                    Tt.Show("Введите целое число!!!", Me, X, Y, 3000)

                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    '//////////

    Public Sub editStart21(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView6.EditingControlShowing
        Try
            If DataGridView6.RowCount > 0 Then
                If DataGridView6.CurrentCell.ColumnIndex = 1 Then
                    AddHandler DataGridView6.EditingControl.TextChanged, AddressOf CellEditing21
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Public Sub CellEditing21(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If DataGridView6.CurrentCell.ColumnIndex = 1 Then
                Dim txtInput As DataGridViewTextBoxEditingControl = DirectCast(sender,
                                               DataGridViewTextBoxEditingControl)
                Dim pattern As String = "[^0-9]"
                If System.Text.RegularExpressions.Regex.IsMatch(txtInput.Text, pattern) Then
                    Dim pos As Integer = txtInput.SelectionStart
                    txtInput.Text =
                    System.Text.RegularExpressions.Regex.Replace(txtInput.Text,
                                                                 pattern, "")
                    txtInput.SelectionStart = pos - 1

                    Dim Y As Integer = (Me.Height) / 2
                    Dim X As Integer = (Me.Width) / 2
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите целое число!!!", Me, X, Y, 3000)

                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Column 1 of DataGridView7 gets its own handler because it accepts a comma as well.
    ''' </summary>
    Public Sub editStart22(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView7.EditingControlShowing
        Try
            If DataGridView7.RowCount > 0 Then
                If DataGridView7.CurrentCell.ColumnIndex = 1 Then
                    AddHandler DataGridView7.EditingControl.TextChanged, AddressOf CellEditing22
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Public Sub CellEditing22(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If DataGridView7.CurrentCell.ColumnIndex = 1 Then
                Dim txtInput As DataGridViewTextBoxEditingControl = DirectCast(sender,
                                               DataGridViewTextBoxEditingControl)
                ' The comma is kept because it is the decimal separator CDbl expects here, so
                ' values like 12,5 pass.
                Dim pattern As String = "[^0-9,]"
                If System.Text.RegularExpressions.Regex.IsMatch(txtInput.Text, pattern) Then
                    Dim pos As Integer = txtInput.SelectionStart
                    txtInput.Text =
                    System.Text.RegularExpressions.Regex.Replace(txtInput.Text,
                                                                 pattern, "")
                    txtInput.SelectionStart = pos - 1

                    Dim Y As Integer = (Me.Height) / 2
                    Dim X As Integer = (Me.Width) / 2
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите целое число (с запятой)!!!", Me, X, Y, 3000)

                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    '//////////
    Private Sub ToolStripMenuItem31_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem31.Click

        Try
            Try
                ' An add can only start once a project has filled DataGridView3, and every row
                ' there has a wire brand.
                If DataGridView3.Rows.Count = 0 Then
                    MsgBox("Выберите типовой проект!!!", vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                Else
                    For i = 0 To DataGridView3.RowCount - 1
                        ' An unset cell compares equal to "", so both empty and missing brands
                        ' stop the dialog from opening.
                        If DataGridView3.Rows(i).Cells(0).Value = "" Or DataGridView3.Rows(i).Cells(0).Value = Nothing Then
                            MsgBox("Заполните марку провода!!!", vbCritical + vbSystemModal, "Ошибка")
                            Exit Sub
                        End If
                    Next
                End If
            Catch
            End Try


            If MOZHNO = 0 Then
                Добавить.Show()
                Добавить.dobavit = 22
                ' MOZHNO records that the add dialog has been opened at least once.
                MOZHNO = 1
            Else
                Добавить.Show()
                Добавить.dobavit = 22
            End If

            ' This form stays locked while the add dialog is open.
            Me.Enabled = False

        Catch
        End Try

    End Sub
    ''' <summary>
    ''' Builds the cost summary in Стоимость: merge cable rows, look up prices, then append a total
    ''' row.
    ''' </summary>
    Private Sub ToolStripButton40_Click(sender As Object, e As EventArgs) Handles ToolStripButton40.Click 'сделать стоимость
        Try
            ' PVidSPEC = 1 takes rows from DataGridView5, any other value from DataGridView500;
            ' both branches then do the same work.
            If PVidSPEC = 1 Then
                If DataGridView5.Rows.Count = 0 Then
                    MsgBox("Заполните марку провода!!!", vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                Else
                    Стоимость.Show()

                    Стоимость.DataGridView1.RowCount = 0
                    Стоимость.DataGridView1.Visible = False

                    For i = 0 To DataGridView5.RowCount - 1
                        ' Only brands НИЛЕД and ВК go into the summary; other rows are ignored.
                        If DataGridView5.Item(3, i).Value = "НИЛЕД" Or DataGridView5.Item(3, i).Value = "ВК" Then
                            Dim voyti = 0
                            For j = 0 To Стоимость.DataGridView1.RowCount - 1
                                ' Rows with the same brand (column 3) and name (column 2) merge
                                ' into one line with summed quantities, e.g. 100 and 50 become
                                ' 150.
                                If DataGridView5.Item(3, i).Value = Стоимость.DataGridView1.Item(2, j).Value And DataGridView5.Item(2, i).Value = Стоимость.DataGridView1.Item(1, j).Value Then
                                    Стоимость.DataGridView1.Item(3, j).Value = CStr(CDbl(Стоимость.DataGridView1.Item(3, j).Value) + CDbl(DataGridView5.Item(5, i).Value))
                                    voyti = 1
                                    Exit For
                                End If
                            Next
                            ' A new line gets a 1-based number equal to the row count after the
                            ' add.
                            If voyti = 0 Then
                                Стоимость.DataGridView1.Rows.Add()
                                Стоимость.DataGridView1.Item(0, Стоимость.DataGridView1.RowCount - 1).Value = CStr(Стоимость.DataGridView1.RowCount)
                                Стоимость.DataGridView1.Item(1, Стоимость.DataGridView1.RowCount - 1).Value = DataGridView5.Item(2, i).Value
                                Стоимость.DataGridView1.Item(2, Стоимость.DataGridView1.RowCount - 1).Value = DataGridView5.Item(3, i).Value
                                Стоимость.DataGridView1.Item(3, Стоимость.DataGridView1.RowCount - 1).Value = CStr(CDbl(DataGridView5.Item(5, i).Value))
                            End If
                        End If
                    Next


                    'находим цену
                    Try
                        For i = 0 To Стоимость.DataGridView1.RowCount - 1
                            For j = 0 To Form1.Database1DataSet1.Каталог.Rows.Count - 1
                                ' A catalogue row matches on name (column 1) and brand (column
                                ' 10); only the first match is used.
                                If Form1.Database1DataSet1.Каталог.Rows(j)(1) = Стоимость.DataGridView1.Item(1, i).Value And Form1.Database1DataSet1.Каталог.Rows(j)(10) = Стоимость.DataGridView1.Item(2, i).Value Then
                                    ' Column 8 holds field names and column 9 the values, both
                                    ' split on "^", so index k pairs a name with its value.
                                    Dim massivskolkosovpadeny As String() = Form1.Database1DataSet1.Каталог.Rows(j)(8).ToString.Split("^")
                                    Dim massivilizn As String() = Form1.Database1DataSet1.Каталог.Rows(j)(9).ToString.Split("^")
                                    For k = 0 To massivskolkosovpadeny.Length - 1
                                        ' The price is the value paired with the field "Стоимость,
                                        ' руб.".
                                        If massivskolkosovpadeny(k) = "Стоимость, руб." Then
                                            Стоимость.DataGridView1.Item(4, i).Value = massivilizn(k).Replace(".", ",")
                                            Стоимость.DataGridView1.Item(5, i).Value = Format(CDbl(Стоимость.DataGridView1.Item(4, i).Value) * 1.2, "0.00")
                                            Exit For
                                        End If
                                    Next
                                    Exit For
                                End If
                            Next
                        Next
                    Catch
                    End Try

                    ' The ИТОГО row is added before summing and is included in the loop. Its price
                    ' cells are still empty, so CDbl reads them as 0 and they add nothing; the
                    ' same holds for lines with no catalogue price.
                    Try
                        Стоимость.DataGridView1.Rows.Add()
                        Стоимость.DataGridView1.Item(1, Стоимость.DataGridView1.RowCount - 1).Value = "ИТОГО"
                        Dim itog As Double = 0
                        Dim itogsnds As Double = 0
                        For i = 0 To Стоимость.DataGridView1.RowCount - 1
                            ' Each line contributes price times quantity, without VAT into itog
                            ' and with VAT into itogsnds.
                            itog += CDbl(Стоимость.DataGridView1.Item(4, i).Value) * CDbl(Стоимость.DataGridView1.Item(3, i).Value)
                            itogsnds += CDbl(Стоимость.DataGridView1.Item(5, i).Value) * CDbl(Стоимость.DataGridView1.Item(3, i).Value)
                        Next
                        Стоимость.DataGridView1.Item(4, Стоимость.DataGridView1.RowCount - 1).Value = Format(itog, "0.00")
                        Стоимость.DataGridView1.Item(5, Стоимость.DataGridView1.RowCount - 1).Value = Format(itogsnds, "0.00")
                        For j = 0 To Стоимость.DataGridView1.ColumnCount - 1
                            Стоимость.DataGridView1.Item(j, Стоимость.DataGridView1.RowCount - 1).Style.BackColor = Color.Green
                            Стоимость.DataGridView1.Item(j, Стоимость.DataGridView1.RowCount - 1).Style.ForeColor = Color.White
                        Next
                    Catch
                    End Try

                    Стоимость.DataGridView1.Visible = True
                    Стоимость.DataGridView1.CurrentCell = Nothing
                    Стоимость.DataGridView1.ClearSelection()

                    ' This form stays locked while the summary is shown.
                    Me.Enabled = False
                End If
            Else
                If DataGridView500.Rows.Count = 0 Then
                    MsgBox("Заполните марку провода!!!", vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                Else
                    Стоимость.Show()

                    Стоимость.DataGridView1.RowCount = 0
                    Стоимость.DataGridView1.Visible = False

                    For i = 0 To DataGridView500.RowCount - 1
                        If DataGridView500.Item(3, i).Value = "НИЛЕД" Or DataGridView500.Item(3, i).Value = "ВК" Then
                            Dim voyti = 0
                            For j = 0 To Стоимость.DataGridView1.RowCount - 1
                                If DataGridView500.Item(3, i).Value = Стоимость.DataGridView1.Item(2, j).Value And DataGridView500.Item(2, i).Value = Стоимость.DataGridView1.Item(1, j).Value Then
                                    Стоимость.DataGridView1.Item(3, j).Value = CStr(CDbl(Стоимость.DataGridView1.Item(3, j).Value) + CDbl(DataGridView500.Item(5, i).Value))
                                    voyti = 1
                                    Exit For
                                End If
                            Next
                            If voyti = 0 Then
                                Стоимость.DataGridView1.Rows.Add()
                                Стоимость.DataGridView1.Item(0, Стоимость.DataGridView1.RowCount - 1).Value = CStr(Стоимость.DataGridView1.RowCount)
                                Стоимость.DataGridView1.Item(1, Стоимость.DataGridView1.RowCount - 1).Value = DataGridView500.Item(2, i).Value
                                Стоимость.DataGridView1.Item(2, Стоимость.DataGridView1.RowCount - 1).Value = DataGridView500.Item(3, i).Value
                                Стоимость.DataGridView1.Item(3, Стоимость.DataGridView1.RowCount - 1).Value = CStr(CDbl(DataGridView500.Item(5, i).Value))
                            End If
                        End If
                    Next


                    'находим цену
                    Try
                        For i = 0 To Стоимость.DataGridView1.RowCount - 1
                            For j = 0 To Form1.Database1DataSet1.Каталог.Rows.Count - 1
                                If Form1.Database1DataSet1.Каталог.Rows(j)(1) = Стоимость.DataGridView1.Item(1, i).Value And Form1.Database1DataSet1.Каталог.Rows(j)(10) = Стоимость.DataGridView1.Item(2, i).Value Then
                                    Dim massivskolkosovpadeny As String() = Form1.Database1DataSet1.Каталог.Rows(j)(8).ToString.Split("^")
                                    Dim massivilizn As String() = Form1.Database1DataSet1.Каталог.Rows(j)(9).ToString.Split("^")
                                    For k = 0 To massivskolkosovpadeny.Length - 1
                                        If massivskolkosovpadeny(k) = "Стоимость, руб." Then
                                            Стоимость.DataGridView1.Item(4, i).Value = massivilizn(k).Replace(".", ",")
                                            Стоимость.DataGridView1.Item(5, i).Value = Format(CDbl(Стоимость.DataGridView1.Item(4, i).Value) * 1.2, "0.00")
                                            Exit For
                                        End If
                                    Next
                                    Exit For
                                End If
                            Next
                        Next
                    Catch
                    End Try

                    Try
                        Стоимость.DataGridView1.Rows.Add()
                        Стоимость.DataGridView1.Item(1, Стоимость.DataGridView1.RowCount - 1).Value = "ИТОГО"
                        Dim itog As Double = 0
                        Dim itogsnds As Double = 0
                        For i = 0 To Стоимость.DataGridView1.RowCount - 1
                            itog += CDbl(Стоимость.DataGridView1.Item(4, i).Value) * CDbl(Стоимость.DataGridView1.Item(3, i).Value)
                            itogsnds += CDbl(Стоимость.DataGridView1.Item(5, i).Value) * CDbl(Стоимость.DataGridView1.Item(3, i).Value)
                        Next
                        Стоимость.DataGridView1.Item(4, Стоимость.DataGridView1.RowCount - 1).Value = Format(itog, "0.00")
                        Стоимость.DataGridView1.Item(5, Стоимость.DataGridView1.RowCount - 1).Value = Format(itogsnds, "0.00")
                        For j = 0 To Стоимость.DataGridView1.ColumnCount - 1
                            Стоимость.DataGridView1.Item(j, Стоимость.DataGridView1.RowCount - 1).Style.BackColor = Color.Green
                            Стоимость.DataGridView1.Item(j, Стоимость.DataGridView1.RowCount - 1).Style.ForeColor = Color.White
                        Next
                    Catch
                    End Try

                    Стоимость.DataGridView1.Visible = True
                    Стоимость.DataGridView1.CurrentCell = Nothing
                    Стоимость.DataGridView1.ClearSelection()

                    Me.Enabled = False
                End If
            End If


        Catch
            ' Errors outside the inner Try blocks, such as a quantity in column 5 that CDbl cannot
            ' read, land here: the half-built summary is closed and the user is asked to check the
            ' positions.
            Try
                Стоимость.Close()
                MsgBox("Проверьте количество позиций в спецификации!!!", vbCritical + vbSystemModal, "Ошибка")
                Exit Sub
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Opens the support dialog only when every wire row has a brand.
    ''' </summary>
    Private Sub Button25_Click(sender As Object, e As EventArgs) Handles Button25.Click
        Try
            For i = 0 To DataGridView3.RowCount - 1
                If DataGridView3.Rows(i).Cells(0).Value = "" Or DataGridView3.Rows(i).Cells(0).Value = Nothing Then
                    MsgBox("Заполните марку провода!!!", vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                End If
            Next

            ' dobopor is public and stays 1 only while the modal support dialog is open, so that
            ' dialog can see it was opened from here. It is reset to 0 whatever the dialog
            ' returns.
            dobopor = 1
            Dim Панорама As New Добавить_опору
            If Панорама.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Else
            End If
            dobopor = 0

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Clears hover colouring on the row the mouse leaves. The indexes are -1 for header cells, so
    ''' those are skipped.
    ''' </summary>
    Private Sub DataGridView5_CellMouseLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView5.CellMouseLeave
        Try
            If e.ColumnIndex <> -1 And e.RowIndex <> -1 Then
                For iColumn = 0 To DataGridView5.ColumnCount - 1
                    ' Yellow and light pink (255,192,192) cells are left as they are, so that
                    ' marking survives the reset.
                    If DataGridView5(iColumn, e.RowIndex).Style.BackColor <> Color.Yellow And DataGridView5(iColumn, e.RowIndex).Style.BackColor <> Color.FromArgb(255, 192, 192) Then
                        DataGridView5(iColumn, e.RowIndex).Style.BackColor = Color.White
                        DataGridView5(iColumn, e.RowIndex).Style.ForeColor = Color.Black
                    End If
                Next
            End If
        Catch
        End Try
    End Sub


End Class
