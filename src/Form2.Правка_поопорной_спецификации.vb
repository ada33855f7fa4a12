' Renumbers, fills and totals the rows of DataGridView500, where a pink back colour on column 0 or
' a yellow one on column 1 marks a row as a heading and row 0 holds per-column multipliers. Three
' menu commands rewrite column 0 with one-, two- or three-level numbers built from those marks. A
' mouse-down on column 1 or 2 stores the cell in stroka10/stroka11 and fills ContextMenuStrip100
' with analogs from Form1's Каталог table; choosing one overwrites that stored row from the
' matching catalog row. Cells right of column 11 accept only digits and commas, and each edit
' there re-totals the row into column 5. Every handler swallows its exceptions, so a failure stops
' the work silently, leaving any cells already written.
Imports System.Text.RegularExpressions

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Row and column of the last mouse-down on column 1 or 2; ContextMenuStrip100_Click writes the
    ''' chosen analog into row stroka10, so this pair must be set before the menu opens.
    ''' </summary>
    Public stroka10 As Integer
    Public stroka11 As Integer

    ''' <summary>
    ''' Numbers plain rows in one level, blanking yellow and pink rows. Before the first yellow row,
    ''' stritemzap is 0, so plain rows get "0.1", "0.2"; afterwards they get 1, 2, 3 with no reset
    ''' at later yellow rows. Example: plain, yellow, plain, plain gives "0.1", "", "1", "2".
    ''' </summary>
    Private Sub ToolStripMenuItem53_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem53.Click
        Try
            Dim stritemn As Integer = 1
            Dim stritemn1 As Integer = 1
            Dim stritemzap As Integer = 0
            ' Row 0 is skipped because it holds the multipliers used by the row totals, not an
            ' item.
            For f112 = 1 To DataGridView500.RowCount - 1
                If DataGridView500.Item(0, f112).Style.BackColor <> Color.FromArgb(255, 192, 192) Then
                    If DataGridView500.Item(1, f112).Style.BackColor <> Color.Yellow Then
                        If stritemzap = 1 Then
                            DataGridView500.Item(0, f112).Value = CStr(stritemn)
                            stritemn = stritemn + 1
                        Else
                            DataGridView500.Item(0, f112).Value = stritemn - 1 & "." & stritemn1
                            stritemn1 = stritemn1 + 1
                        End If
                    Else
                        If f112 = 0 Then
                            DataGridView500.Item(0, f112).Value = ""
                            stritemn = stritemn + 1
                        Else
                            DataGridView500.Item(0, f112).Value = ""
                            stritemzap = 1
                        End If
                    End If
                Else
                    DataGridView500.Item(0, f112).Value = ""
                End If
            Next

            Try
                ' rng.Next(2000, 2000) always returns 2000 because its lower and upper bounds are
                ' equal, and the height is likewise always 100.
                Dim t As New ToastForm(rng.Next(2000, 2000), "Пронумеровано!!!") With {.Height = rng.Next(100, 100)}
                t.Show()
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Three-level numbering: pink rows take top numbers, yellow rows second-level numbers under
    ''' the last pink row, and plain rows third-level numbers under the last yellow row. Example:
    ''' pink, yellow, plain, plain, yellow, plain gives "1", "1.1", "1.1.1", "1.1.2", "1.2",
    ''' "1.2.1".
    ''' </summary>
    Private Sub ToolStripMenuItem54_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem54.Click
        Try
            Dim stritemn As Integer = 1
            Dim stritemn1 As Integer = 1
            Dim stritemzap As Integer = 1
            Dim stritemzapp As Integer = 1
            Dim strf As Integer = 0
            For f112 = 1 To DataGridView500.RowCount - 1
                If DataGridView500.Item(0, f112).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                    ' On the first pink row after yellow rows that had no pink row above them, top
                    ' numbering continues after them: yellow, plain, pink gives "1", "1.1", "2".
                    If stritemzap <> 1 And strf = 0 And stritemn = 1 Then
                        stritemn = stritemzap
                        strf = 1
                    End If
                    DataGridView500.Item(0, f112).Value = CStr(stritemn)
                    stritemn = stritemn + 1
                    stritemzap = 1
                    stritemzapp = 1
                Else
                    If DataGridView500.Item(1, f112).Style.BackColor = Color.Yellow Then
                        If stritemn = 1 Then
                            DataGridView500.Item(0, f112).Value = CStr(stritemzap)
                            stritemzap = stritemzap + 1
                            stritemzapp = 1
                        Else
                            DataGridView500.Item(0, f112).Value = stritemn - 1 & "." & stritemzap
                            stritemzap = stritemzap + 1
                            stritemzapp = 1
                        End If
                    Else
                        ' With no pink row seen yet, plain rows hang under the last yellow number,
                        ' or under "0" if there was none, giving "0.1".
                        If stritemn = 1 Then
                            DataGridView500.Item(0, f112).Value = stritemzap - 1 & "." & stritemzapp
                            stritemzapp = stritemzapp + 1
                        Else
                            ' stritemzap is back to 1 when no yellow row followed the last pink
                            ' row, so the plain row takes two levels instead of three.
                            If stritemzap = 1 Then
                                DataGridView500.Item(0, f112).Value = stritemn - 1 & "." & stritemzapp
                                stritemzapp = stritemzapp + 1
                            Else
                                DataGridView500.Item(0, f112).Value = stritemn - 1 & "." & stritemzap - 1 & "." & stritemzapp
                                stritemzapp = stritemzapp + 1
                            End If
                        End If
                    End If
                End If
            Next

            Try
                Dim t As New ToastForm(rng.Next(2000, 2000), "Пронумеровано!!!") With {.Height = rng.Next(100, 100)}
                t.Show()
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Two-level numbering that ignores pink rows (blanked): yellow rows count 1, 2, 3 and plain
    ''' rows count under the last one, restarting at each yellow row. Example: yellow, plain, plain,
    ''' yellow, plain gives "1", "1.1", "1.2", "2", "2.1".
    ''' </summary>
    Private Sub ToolStripMenuItem55_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem55.Click
        Try
            Dim stritemn As Integer = 1
            Dim stritemn1 As Integer = 1
            Dim stritemzap As Integer = 1
            Dim stritemzapp As Integer = 1
            For f112 = 1 To DataGridView500.RowCount - 1
                If DataGridView500.Item(0, f112).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                    DataGridView500.Item(0, f112).Value = ""
                Else
                    If DataGridView500.Item(1, f112).Style.BackColor = Color.Yellow Then
                        DataGridView500.Item(0, f112).Value = CStr(stritemzap)
                        stritemzap = stritemzap + 1
                        stritemzapp = 1
                    Else
                        DataGridView500.Item(0, f112).Value = stritemzap - 1 & "." & stritemzapp
                        stritemzapp = stritemzapp + 1
                    End If
                End If
            Next

            Try
                Dim t As New ToastForm(rng.Next(2000, 2000), "Пронумеровано!!!") With {.Height = rng.Next(100, 100)}
                t.Show()
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Any button clears the selection first; only clicks on columns 1 and 2 select a cell and
    ''' rebuild the menu. A header click has row index -1, so the cell lookup throws and the outer
    ''' Try ends the handler.
    ''' </summary>
    Private Sub DataGridView500_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView500.CellMouseDown
        Try
            DataGridView500.ClearSelection()
            If e.ColumnIndex = 2 Or e.ColumnIndex = 1 Then
                DataGridView500.Item(e.ColumnIndex, e.RowIndex).Selected = True
                stroka10 = e.RowIndex
                stroka11 = e.ColumnIndex
                Try
                    ContextMenuStrip100.Items.Clear()
                Catch ex As Exception

                End Try
                ' Rows whose column-1 colour is yellow or pink get an empty menu, so no analogs
                ' are offered for them.
                If DataGridView500.Item(1, stroka10).Style.BackColor <> Color.Yellow And DataGridView500.Item(1, stroka10).Style.BackColor <> Color.FromArgb(255, 192, 192) Then
                    Try
                        ' "АНАЛОГИ" is added first as a caption; the click handler ignores it.
                        ContextMenuStrip100.Items.Add("АНАЛОГИ")
                    Catch ex As Exception

                    End Try
                    If stroka11 = 2 Or stroka11 = 1 Then
                        Try
                            For f As Integer = 0 To Form1.Database1DataSet1.Каталог.Rows.Count - 1
                                ' The catalog key is column 1 plus a space plus column 10; it is
                                ' compared with grid columns 2 and 3, or with columns 1 and 3 when
                                ' column 2 is empty. Only the first matching catalog row is used.
                                If DataGridView500.Item(2, stroka10).Value <> "" Then
                                    If Form1.Database1DataSet1.Каталог.Rows(f).Item(1) + " " + Form1.Database1DataSet1.Каталог.Rows(f).Item(10) = DataGridView500.Item(2, stroka10).Value + " " + DataGridView500.Item(3, stroka10).Value Then
                                        If Form1.Database1DataSet1.Каталог.Rows(f).Item(14) <> Nothing Then
                                            ' Column 14 of the catalog lists analogs separated by
                                            ' "^", each becoming one menu item; their text must
                                            ' match another catalog row's key for a replacement to
                                            ' be found.
                                            Dim mass As String() = Form1.Database1DataSet1.Каталог.Rows(f).Item(14).ToString.Split("^"c)
                                            For fffim = 0 To mass.Length - 1
                                                ContextMenuStrip100.Items.Add(mass(fffim))
                                            Next
                                        End If
                                        Exit For
                                    End If
                                Else
                                    If Form1.Database1DataSet1.Каталог.Rows(f).Item(1) + " " + Form1.Database1DataSet1.Каталог.Rows(f).Item(10) = DataGridView500.Item(1, stroka10).Value + " " + DataGridView500.Item(3, stroka10).Value Then
                                        If Form1.Database1DataSet1.Каталог.Rows(f).Item(14) <> Nothing Then
                                            Dim mass As String() = Form1.Database1DataSet1.Каталог.Rows(f).Item(14).ToString.Split("^"c)
                                            For fffim = 0 To mass.Length - 1
                                                ContextMenuStrip100.Items.Add(mass(fffim))
                                            Next
                                        End If
                                        Exit For
                                    End If
                                End If
                            Next
                        Catch ex As Exception

                        End Try
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' On Yes, finds the catalog row whose column 1 plus space plus column 10 equals the clicked
    ''' text and copies its fields into grid row stroka10; No and Cancel change nothing.
    ''' </summary>
    Private Sub ContextMenuStrip100_Click(sender As Object, e As ToolStripItemClickedEventArgs) Handles ContextMenuStrip100.ItemClicked
        Try
            If e.ClickedItem.Text = "АНАЛОГИ" Then

            Else
                Dim mesg1 As String = "Заменить на аналог???"
                Dim style As MsgBoxStyle
                Dim title As String
                style = MsgBoxStyle.YesNoCancel
                title = "Сообщение"
                Dim response As MsgBoxResult = MsgBox(mesg1, style + MsgBoxStyle.Question + TopMostMsg, title)
                Dim obj As Object
                obj = e.ClickedItem.Text

                If response = MsgBoxResult.Yes Then
                    For f As Integer = 0 To Form1.Database1DataSet1.Каталог.Rows.Count - 1
                        ' The success message below is shown after the loop whether or not any
                        ' catalog row matched.
                        If Form1.Database1DataSet1.Каталог.Rows(f).Item(1) + " " + Form1.Database1DataSet1.Каталог.Rows(f).Item(10) = obj And obj <> "АНАЛОГИ" Then
                            If Form1.Database1DataSet1.Каталог.Rows(f).Item(2).ToString <> "" Then
                                ' A non-empty catalog column 2 goes to grid column 1 with catalog
                                ' column 1 in grid column 2; otherwise catalog column 1 fills grid
                                ' column 1 and column 2 is emptied.
                                DataGridView500.Item(1, stroka10).Value = Form1.Database1DataSet1.Каталог.Rows(f).Item(2)
                                DataGridView500.Item(2, stroka10).Value = Form1.Database1DataSet1.Каталог.Rows(f).Item(1)
                            Else
                                DataGridView500.Item(1, stroka10).Value = Form1.Database1DataSet1.Каталог.Rows(f).Item(1)
                                DataGridView500.Item(2, stroka10).Value = ""
                            End If

                            DataGridView500.Item(3, stroka10).Value = Form1.Database1DataSet1.Каталог.Rows(f).Item(10)

                            Try
                                ' Catalog column 4 is divided by 1000 with three decimals, so 2500
                                ' becomes "2.500" (separator per current culture); a non-numeric
                                ' value leaves the old cell text.
                                DataGridView500.Item(6, stroka10).Value = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(f).Item(4)) / 1000, "0.000")
                            Catch ex As Exception

                            End Try

                            DataGridView500.Item(7, stroka10).Value = Form1.Database1DataSet1.Каталог.Rows(f).Item(12)
                            DataGridView500.Item(9, stroka10).Value = ""

                            ' Only the first "^"-separated piece of catalog column 21 is kept;
                            ' column 9 stays empty when it is null or empty.
                            If Form1.Database1DataSet1.Каталог.Rows(f).Item(21) IsNot DBNull.Value Then
                                If Form1.Database1DataSet1.Каталог.Rows(f).Item(21) <> "" Then
                                    Dim mass As String() = Form1.Database1DataSet1.Каталог.Rows(f).Item(21).ToString.Split("^"c)
                                    DataGridView500.Item(9, stroka10).Value = mass(0)
                                End If
                            End If

                            ' Column 10 takes the catalog text and column 11 shows the бомба image
                            ' only when catalog column 20 is non-empty; otherwise both are
                            ' cleared.
                            If Form1.Database1DataSet1.Каталог.Rows(f).Item(20) IsNot DBNull.Value Then
                                If Form1.Database1DataSet1.Каталог.Rows(f).Item(20) = "" Then
                                    DataGridView500.Item(10, stroka10).Value = ""
                                    DataGridView500.Item(11, stroka10).Value = DBNull.Value
                                Else
                                    DataGridView500.Item(10, stroka10).Value = Form1.Database1DataSet1.Каталог.Rows(f).Item(20)
                                    DataGridView500.Item(11, stroka10).Value = My.Resources.Resources.бомба
                                End If
                            Else
                                DataGridView500.Item(10, stroka10).Value = ""
                                DataGridView500.Item(11, stroka10).Value = DBNull.Value
                            End If

                            Try
                                ' Column 11 is shown only while at least one row has text in
                                ' column 10, so the picture column disappears once no row needs
                                ' it.
                                DataGridView500.Columns(11).Visible = False
                                For f1 As Integer = 0 To DataGridView500.Rows.Count - 1
                                    If DataGridView500.Item(10, f1).Value <> "" And DataGridView500.Item(10, f1).Value <> Nothing Then
                                        DataGridView500.Columns(11).Visible = True
                                        Exit For
                                    End If
                                Next
                            Catch ex As Exception

                            End Try

                            Try
                                Dim Str As String = DataGridView500.Item(6, stroka10).Value
                                If Str <> Nothing Or Str <> "" Then
                                    If Str.Contains(",") Or Str.Contains(".") Then
                                        ' Strips trailing zeros, then a trailing separator:
                                        ' "2.500" becomes "2.5", "3.000" becomes "3". After each
                                        ' removal f2 is set to the new length, and Next lowers it
                                        ' to the new last index.
                                        For f2 As Integer = Str.Length - 1 To 0 Step -1
                                            If Str(f2) = "0" Then
                                                Str = Str.Substring(0, Str.Length - 1)
                                                f2 = Str.Length
                                            Else
                                                If Str(f2) = "," Or Str(f2) = "." Then
                                                    Str = Str.Substring(0, Str.Length - 1)
                                                End If
                                                Exit For
                                            End If
                                        Next
                                        DataGridView500.Item(6, stroka10).Value = Str
                                    End If
                                End If
                            Catch ex As Exception

                            End Try

                            Exit For
                        End If
                    Next
                    MsgBox("Команда выполнена УСПЕШНО!!!", vbInformation + vbSystemModal, "Сообщение")
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Delete empties, and Ctrl+V writes the whole clipboard text into, every selected cell outside
    ''' columns 8, 11 and 12; the same text goes to each cell without splitting by rows or tabs.
    ''' </summary>
    Private Sub DataGridView500_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView500.KeyDown
        Try
            If e.KeyCode = Keys.Delete Then
                For f As Integer = 0 To DataGridView500.SelectedCells.Count - 1
                    If DataGridView500.SelectedCells.Item(f).ColumnIndex <> 12 And DataGridView500.SelectedCells.Item(f).ColumnIndex <> 8 And DataGridView500.SelectedCells.Item(f).ColumnIndex <> 11 Then
                        DataGridView500.SelectedCells.Item(f).Value = ""
                    End If
                Next
            End If

            If e.KeyCode = Keys.V And e.Control = True Then
                For f As Integer = 0 To DataGridView500.SelectedCells.Count - 1
                    If DataGridView500.SelectedCells.Item(f).ColumnIndex <> 12 And DataGridView500.SelectedCells.Item(f).ColumnIndex <> 8 And DataGridView500.SelectedCells.Item(f).ColumnIndex <> 11 Then
                        DataGridView500.SelectedCells.Item(f).Value = Clipboard.GetText
                    End If
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The grid reuses its editing control across edits, so the handler is removed before being
    ''' added to keep it from firing more than once per keystroke. It is never removed for columns
    ''' up to 11, which is why CellEditing500 checks the column again.
    ''' </summary>
    Public Sub editStart5000(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView500.EditingControlShowing
        Try
            If DataGridView500.RowCount > 1 Then
                If DataGridView500.CurrentCell.ColumnIndex > 11 Then
                    RemoveHandler DataGridView500.EditingControl.TextChanged, AddressOf CellEditing500
                    AddHandler DataGridView500.EditingControl.TextChanged, AddressOf CellEditing500
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Public Sub CellEditing500(sender As Object, e As EventArgs)
        Try
            If DataGridView500.CurrentCell.ColumnIndex > 11 Then
                Dim txt As DataGridViewTextBoxEditingControl = CType(sender, DataGridViewTextBoxEditingControl)
                ' Anything but digits and comma is removed, so "1.5" becomes "15". The caret moves
                ' back by the number of rejected characters that stood before it.
                Dim strPattern As String = "[^0-9,]"
                ' Setting txt.Text raises TextChanged again, but the filtered text no longer
                ' matches, so the nested call does nothing.
                If Regex.IsMatch(txt.Text, strPattern) Then
                    Dim intCursor As Integer = Regex.Replace(txt.Text.Substring(0, txt.SelectionStart), strPattern, "").Length
                    txt.Text = Regex.Replace(txt.Text, strPattern, "")
                    txt.SelectionStart = intCursor

                    ' The warning tooltip is placed at the form's centre and stays for 3000 ms.
                    Dim H As Integer = Me.Height / 2
                    Dim W As Integer = Me.Width / 2
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите число через запятую!!!", Me, W, H, 3000)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DataGridView500_CellValueChanged(sender As Object, e As EventArgs) Handles DataGridView500.CellValueChanged
        Try
            Dim r As Integer = CType(e, DataGridViewCellEventArgs).RowIndex
            If DataGridView500.Item(1, r).Style.BackColor <> Color.Yellow Then
                ' The changed row is totalled, but only while the current cell is right of column
                ' 11, so the cells the list build writes keep the build's totals.
                If CType(e, DataGridViewCellEventArgs).ColumnIndex > 11 And DataGridView500.CurrentCell.ColumnIndex > 11 Then
                    Dim Itog As Double = 0
                    ' Each filled cell from column 13 on is multiplied by the value in the same
                    ' column of row 0 and added up. Under a comma-decimal culture, row values "2"
                    ' and "1,5" with row 0 values "10" and "4" give 2*10 + 1.5*4 = 26. Column 12
                    ' passes the digit filter but is not part of the total.
                    For f As Integer = 13 To DataGridView500.ColumnCount - 1
                        If DataGridView500.Item(f, r).Value <> "" Then
                            ' A cell text that CDbl cannot convert throws, and the Catch skips
                            ' writing the total.
                            Itog = Itog + (CDbl(DataGridView500.Item(f, r).Value) * CDbl(DataGridView500.Item(f, 0).Value))
                        End If
                    Next
                    DataGridView500.Item(5, r).Value = CStr(Itog)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
