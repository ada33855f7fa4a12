' Renumbers column 0 of a specification grid and builds a right-click list of alternatives,
' choosing DataGridView130 when VidSPEC is 3 and DataGridView13 otherwise. Numbering reads only
' cell colours: a pink (255,192,192) column 0 or a yellow column 1 marks a heading row, and
' anything else is an ordinary item. The mouse-down handlers save the clicked cell in the shared
' stroka10/stroka11 fields and fill the single ContextMenuStrip10 from Form1's Каталог table.
' TextBox19 is limited to decimal input with a comma separator. All handlers except the key filter
' end in empty Catch blocks, so a failure stops the work silently.
Imports System.Data.SqlClient
Imports System.Object
Imports System

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Changes only the background colours of TextBox100 and TextBox200, never their contents.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        Try
            If CheckBox2.Checked = True Then
                TextBox100.BackColor = Color.Green
                TextBox200.BackColor = Color.Green
            Else
                TextBox100.BackColor = Color.White
                TextBox200.BackColor = Color.White
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Applies two-level numbering in which yellow rows are blanked separators. Ordinary rows
    ''' before the first separator get sub-numbers, and rows after it get plain integers.
    ''' </summary>
    Private Sub ToolStripMenuItem21_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem21.Click
        Try
            Dim stroka As Integer
            stroka = 1
            Dim stroka1 As Integer
            stroka1 = 1
            Dim sk As Integer
            ' DataGridView130 is walked from row 1, so its row 0 is never touched. Any VidSPEC
            ' value other than 3 walks DataGridView13 from row 0.
            If VidSPEC = 3 Then
                sk = 0
                For g = 1 To DataGridView130.RowCount - 1
                    ' Pink rows are blanked and change no counter.
                    If DataGridView130(0, g).Style.BackColor <> Color.FromArgb(255, 192, 192) Then
                        If DataGridView130(1, g).Style.BackColor <> Color.Yellow Then
                            ' sk becomes 1 at the first yellow row past index 0 and is never
                            ' reset, so the switch to plain integers happens only once.
                            If sk = 1 Then
                                DataGridView130(0, g).Value = CStr(stroka)
                                stroka = stroka + 1

                            Else
                                ' The & operator binds looser than -, so this reads
                                ' (stroka-1).stroka1. With no yellow row at index 0 the values are
                                ' "0.1", "0.2" and so on.
                                DataGridView130(0, g).Value = stroka - 1 & "." & stroka1
                                stroka1 = stroka1 + 1


                            End If
                        Else
                            ' This is never true here because the loop starts at 1, so a yellow
                            ' row always sets sk.
                            If g = 0 Then
                                DataGridView130(0, g).Value = ""

                                stroka = stroka + 1
                            Else
                                DataGridView130(0, g).Value = ""
                                sk = 1
                            End If
                        End If
                    Else
                        DataGridView130(0, g).Value = ""
                    End If

                Next

            Else
                sk = 0
                ' For example, rows [yellow, item, item, yellow, item, item] give "", "1.1",
                ' "1.2", "", "2", "3".
                For i = 0 To DataGridView13.RowCount - 1
                    If DataGridView13(0, i).Style.BackColor <> Color.FromArgb(255, 192, 192) Then
                        If DataGridView13(1, i).Style.BackColor <> Color.Yellow Then
                            If sk = 1 Then
                                DataGridView13(0, i).Value = CStr(stroka)
                                stroka = stroka + 1

                            Else
                                DataGridView13(0, i).Value = stroka - 1 & "." & stroka1
                                stroka1 = stroka1 + 1


                            End If
                        Else
                            ' A yellow first row raises stroka to 2, so the sub-numbers that
                            ' follow start at "1.1".
                            If i = 0 Then
                                DataGridView13(0, i).Value = ""

                                stroka = stroka + 1
                            Else
                                DataGridView13(0, i).Value = ""
                                sk = 1
                            End If
                        End If
                    Else
                        DataGridView13(0, i).Value = ""
                    End If

                Next

            End If
            ' The popup is reached only if the loop finished. An exception part-way leaves the
            ' earlier rows renumbered and shows nothing.
            Try
                Dim popup5 As New ToastForm(rng.Next(2000, 2000), "Пронумеровано!!!") With {.Height = rng.Next(100, 100)}
                popup5.Show()
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Applies three-level numbering. Pink rows are top level (stroka), yellow rows are the second
    ''' level (stroka0), and ordinary rows are the third level (stroka01); each level resets the
    ''' counters below it.
    ''' </summary>
    Private Sub ToolStripMenuItem44_Click(sender As Object, e As EventArgs)
        Try
            Dim stroka As Integer
            stroka = 1
            Dim stroka1 As Integer
            stroka1 = 1
            Dim stroka0 As Integer
            stroka0 = 1
            Dim stroka01 As Integer
            stroka01 = 1
            ' sk ensures that the carry-over into the first pink row happens at most once.
            Dim sk As Integer
            sk = 0
            ' Only VidSPEC 1 and 3 are handled. Any other value changes nothing and shows no
            ' popup.
            If VidSPEC = 1 Then
                For i = 0 To DataGridView13.RowCount - 1
                    If DataGridView13(0, i).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                        ' If yellow rows were numbered before any pink row, the first pink row
                        ' continues after them. Yellow rows "1" and "2" leave stroka0 at 3, so
                        ' that pink row gets "3".
                        If stroka0 <> 1 And sk = 0 And stroka = 1 Then
                            stroka = stroka0
                            sk = 1
                        End If
                        DataGridView13(0, i).Value = CStr(stroka)
                        stroka = stroka + 1
                        ' A new top-level row restarts the numbering of both lower levels.
                        stroka0 = 1
                        stroka01 = 1
                    Else
                        If DataGridView13(1, i).Style.BackColor = Color.Yellow Then
                            ' stroka still equal to 1 means no pink row has been seen yet, so the
                            ' yellow row is numbered as if it were top level.
                            If stroka = 1 Then
                                DataGridView13(0, i).Value = CStr(stroka0)
                                stroka0 = stroka0 + 1
                                stroka01 = 1
                            Else
                                DataGridView13(0, i).Value = stroka - 1 & "." & stroka0
                                stroka0 = stroka0 + 1
                                stroka01 = 1
                            End If
                        Else
                            ' Ordinary rows take one of three shapes. Before any pink row they get
                            ' "yellow.item". Under a pink row with no yellow row since, they get
                            ' "pink.item". Otherwise they get "pink.yellow.item".
                            If stroka = 1 Then
                                DataGridView13(0, i).Value = stroka0 - 1 & "." & stroka01
                                stroka01 = stroka01 + 1
                            Else
                                If stroka0 = 1 Then
                                    DataGridView13(0, i).Value = stroka - 1 & "." & stroka01
                                    stroka01 = stroka01 + 1
                                Else
                                    ' For example, rows [yellow, item, pink, yellow, item, item]
                                    ' give "1", "1.1", "2", "2.1", "2.1.1", "2.1.2".
                                    DataGridView13(0, i).Value = stroka - 1 & "." & stroka0 - 1 & "." & stroka01
                                    stroka01 = stroka01 + 1
                                End If
                            End If
                        End If
                    End If
                Next
                Try
                    Dim popup5 As New ToastForm(rng.Next(2000, 2000), "Пронумеровано!!!") With {.Height = rng.Next(100, 100)}
                    popup5.Show()
                Catch ex As Exception

                End Try
            End If
            If VidSPEC = 3 Then
                ' Row 0 of DataGridView130 is skipped, as in the other numbering routines.
                For i = 1 To DataGridView130.RowCount - 1

                    If DataGridView130(0, i).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                        ' This is the same one-time carry-over from yellow rows that come before
                        ' the first pink row.
                        If stroka0 <> 1 And sk = 0 And stroka = 1 Then
                            stroka = stroka0
                            sk = 1
                        End If
                        DataGridView130(0, i).Value = CStr(stroka)
                        stroka = stroka + 1
                        stroka0 = 1
                        stroka01 = 1
                    Else
                        If DataGridView130(1, i).Style.BackColor = Color.Yellow Then
                            If stroka = 1 Then
                                DataGridView130(0, i).Value = CStr(stroka0)
                                stroka0 = stroka0 + 1
                                stroka01 = 1
                            Else
                                DataGridView130(0, i).Value = stroka - 1 & "." & stroka0
                                stroka0 = stroka0 + 1
                                stroka01 = 1
                            End If
                        Else
                            If stroka = 1 Then
                                DataGridView130(0, i).Value = stroka0 - 1 & "." & stroka01
                                stroka01 = stroka01 + 1
                            Else
                                If stroka0 = 1 Then
                                    DataGridView130(0, i).Value = stroka - 1 & "." & stroka01
                                    stroka01 = stroka01 + 1
                                Else
                                    DataGridView130(0, i).Value = stroka - 1 & "." & stroka0 - 1 & "." & stroka01
                                    stroka01 = stroka01 + 1
                                End If
                            End If
                        End If
                    End If
                Next
                Try
                    Dim popup5 As New ToastForm(rng.Next(2000, 2000), "Пронумеровано!!!") With {.Height = rng.Next(100, 100)}
                    popup5.Show()
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Numbers only yellow rows and the items under them. Pink rows are blanked and do not
    ''' interrupt the yellow sequence.
    ''' </summary>
    Private Sub ToolStripMenuItem45_Click(sender As Object, e As EventArgs)
        Try
            Dim stroka As Integer
            stroka = 1
            Dim stroka1 As Integer
            stroka1 = 1
            Dim stroka0 As Integer
            stroka0 = 1
            Dim stroka01 As Integer
            stroka01 = 1
            If VidSPEC = 1 Then
                For i = 0 To DataGridView13.RowCount - 1
                    If DataGridView13(0, i).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                        ' Because no counter is reset here, yellow rows on either side of a pink
                        ' row continue as "2", "3" rather than restarting.
                        DataGridView13(0, i).Value = ""
                    Else
                        If DataGridView13(1, i).Style.BackColor = Color.Yellow Then
                            DataGridView13(0, i).Value = CStr(stroka0)
                            stroka0 = stroka0 + 1
                            stroka01 = 1
                        Else
                            ' Items that come before any yellow row get "0.1", "0.2" and so on,
                            ' because stroka0 is still 1.
                            DataGridView13(0, i).Value = stroka0 - 1 & "." & stroka01
                            stroka01 = stroka01 + 1
                        End If
                    End If
                Next
                Try
                    Dim popup5 As New ToastForm(rng.Next(2000, 2000), "Пронумеровано!!!") With {.Height = rng.Next(100, 100)}
                    popup5.Show()
                Catch ex As Exception

                End Try
            End If
            If VidSPEC = 3 Then
                ' Row 0 of DataGridView130 is skipped and keeps its current value.
                For i = 1 To DataGridView130.RowCount - 1

                    If DataGridView130(0, i).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                        DataGridView130(0, i).Value = ""
                    Else

                        If DataGridView130(1, i).Style.BackColor = Color.Yellow Then
                            DataGridView130(0, i).Value = CStr(stroka0)
                            stroka0 = stroka0 + 1
                            stroka01 = 1
                        Else

                            DataGridView130(0, i).Value = stroka0 - 1 & "." & stroka01
                            stroka01 = stroka01 + 1
                        End If
                    End If
                Next
                Try
                    Dim popup5 As New ToastForm(rng.Next(2000, 2000), "Пронумеровано!!!") With {.Height = rng.Next(100, 100)}
                    popup5.Show()
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Marking the key handled drops it, so only digits, comma, period and Backspace get through.
    ''' Char.IsDigit also accepts non-Latin decimal digits. Pasted text bypasses this check, which
    ''' makes the TextChanged conversion the only guarantee for separators.
    ''' </summary>
    Private Sub TextBox19_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox19.KeyPress

        ' Разрешаем ввод только цифр, запятой, точки и Backspace
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> ControlChars.Back Then
                        e.Handled = True

                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Converts every period to a comma after each edit, including pasted text, so the value always
    ''' uses a comma as its decimal separator.
    ''' </summary>
    Private Sub TextBox19_TextChanged(sender As Object, e As EventArgs) Handles TextBox19.TextChanged
        Try

            Dim pos As Integer = TextBox19.SelectionStart
            ' The replacement keeps the length of the text unchanged, so the saved caret position
            ' still points at the same character.
            TextBox19.Text = TextBox19.Text.Replace(".", ",")
            ' Assigning Text moves the caret to the start; this puts it back where it was.
            TextBox19.SelectionStart = pos 'Возвращаем курсор на прежнее место 
            TextBox19.Focus() 'Устанавливаем курсор в TextBox
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Right-clicking column 1 or 2 of an ordinary row selects that cell and builds
    ''' ContextMenuStrip10 as "АНАЛОГИ" followed by the alternatives listed in the matching catalog
    ''' row.
    ''' </summary>
    Private Sub DataGridView13_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView13.CellMouseDown
        Try
            ' Selection is cleared before the column check, so a click on any other column leaves
            ' nothing selected.
            DataGridView13.ClearSelection()
            ' A header click has RowIndex -1. The indexer then throws, and the outer Catch ends
            ' the handler after the selection has been cleared.
            If e.ColumnIndex = 2 Or e.ColumnIndex = 1 Then
                DataGridView13(e.ColumnIndex, e.RowIndex).Selected = True
                ' These form-level fields are also written by the DataGridView130 handler, so they
                ' always describe whichever grid was clicked last.
                stroka10 = e.RowIndex
                stroka11 = e.ColumnIndex
                ContextMenuStrip10.Items.Clear()
                ' Heading rows are excluded, so their menu stays empty after the Clear above.
                If DataGridView13(1, stroka10).Style.BackColor <> Color.Yellow And DataGridView13(1, stroka10).Style.BackColor <> Color.FromArgb(255, 192, 192) Then
                    Try
                        ContextMenuStrip10.Items.Add("АНАЛОГИ")
                    Catch ex As Exception

                    End Try

                    If stroka11 = 2 Or stroka11 = 1 Then

                        Try
                            ' The catalog key is column 1 and column 10 of a Каталог row joined by
                            ' a space. It is compared with column 2 and column 3 of the clicked
                            ' row joined the same way.
                            For i = 0 To Form1.Database1DataSet1.Каталог.Rows.Count - 1
                                ' Column 2 is used as the name when it has a value, and column 1
                                ' is the fallback. Column 3 is always the second part of the key.
                                If DataGridView13(2, stroka10).Value <> "" Then
                                    If Form1.Database1DataSet1.Каталог.Rows(i).Item(1) + " " + Form1.Database1DataSet1.Каталог.Rows(i).Item(10) = DataGridView13(2, stroka10).Value + " " + DataGridView13(3, stroka10).Value Then
                                        If Form1.Database1DataSet1.Каталог.Rows(i).Item(14) <> Nothing Then
                                            ' Item 14 holds alternatives separated by "^". Each
                                            ' piece becomes one menu item, and consecutive
                                            ' separators produce blank items.
                                            Dim strArr As String() = Form1.Database1DataSet1.Каталог.Rows(i).Item(14).ToString().Split("^")
                                            For j As Integer = 0 To strArr.Length - 1
                                                ContextMenuStrip10.Items.Add(strArr(j))
                                            Next
                                        End If
                                        ' Only the first matching catalog row is used; later rows
                                        ' with the same key are ignored.
                                        Exit For
                                    End If
                                Else
                                    ' This is the fallback match on column 1 when column 2 is
                                    ' empty.
                                    If Form1.Database1DataSet1.Каталог.Rows(i).Item(1) + " " + Form1.Database1DataSet1.Каталог.Rows(i).Item(10) = DataGridView13(1, stroka10).Value + " " + DataGridView13(3, stroka10).Value Then
                                        If Form1.Database1DataSet1.Каталог.Rows(i).Item(14) <> Nothing Then
                                            Dim strArr As String() = Form1.Database1DataSet1.Каталог.Rows(i).Item(14).ToString().Split("^")
                                            For j As Integer = 0 To strArr.Length - 1
                                                ContextMenuStrip10.Items.Add(strArr(j))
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
    ''' Mirrors the DataGridView13 handler for the other grid. It writes into the same
    ''' ContextMenuStrip10 and the same stroka10/stroka11 fields.
    ''' </summary>
    Private Sub DataGridView130_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView130.CellMouseDown
        Try
            DataGridView130.ClearSelection()
            If e.ColumnIndex = 2 Or e.ColumnIndex = 1 Then
                DataGridView130(e.ColumnIndex, e.RowIndex).Selected = True
                stroka10 = e.RowIndex
                stroka11 = e.ColumnIndex
                Try
                    ' Clear has its own Try, so if it fails, the new items are still added after
                    ' whatever the menu already held.
                    ContextMenuStrip10.Items.Clear()
                Catch ex As Exception

                End Try
                ' Only rows whose column 1 is neither yellow nor pink get the "АНАЛОГИ" entry and
                ' the catalog lookup.
                If DataGridView130(1, stroka10).Style.BackColor <> Color.Yellow And DataGridView130(1, stroka10).Style.BackColor <> Color.FromArgb(255, 192, 192) Then

                    Try
                        ContextMenuStrip10.Items.Add("АНАЛОГИ")
                    Catch ex As Exception

                    End Try

                    If stroka11 = 2 Or stroka11 = 1 Then
                        Try
                            For i = 0 To Form1.Database1DataSet1.Каталог.Rows.Count - 1
                                ' As in the other grid, column 2 is the preferred name and column
                                ' 1 is used only when column 2 is empty.
                                If DataGridView130(2, stroka10).Value <> "" Then
                                    If Form1.Database1DataSet1.Каталог.Rows(i).Item(1) + " " + Form1.Database1DataSet1.Каталог.Rows(i).Item(10) = DataGridView130(2, stroka10).Value + " " + DataGridView130(3, stroka10).Value Then
                                        If Form1.Database1DataSet1.Каталог.Rows(i).Item(14) <> Nothing Then
                                            Dim strArr As String() = Form1.Database1DataSet1.Каталог.Rows(i).Item(14).ToString().Split("^")
                                            For j As Integer = 0 To strArr.Length - 1
                                                ContextMenuStrip10.Items.Add(strArr(j))
                                            Next
                                        End If
                                        Exit For
                                    End If
                                Else
                                    If Form1.Database1DataSet1.Каталог.Rows(i).Item(1) + " " + Form1.Database1DataSet1.Каталог.Rows(i).Item(10) = DataGridView130(1, stroka10).Value + " " + DataGridView130(3, stroka10).Value Then
                                        If Form1.Database1DataSet1.Каталог.Rows(i).Item(14) <> Nothing Then
                                            ' Alternatives are split on "^" and added in stored
                                            ' order after the "АНАЛОГИ" entry.
                                            Dim strArr As String() = Form1.Database1DataSet1.Каталог.Rows(i).Item(14).ToString().Split("^")
                                            For j As Integer = 0 To strArr.Length - 1
                                                ContextMenuStrip10.Items.Add(strArr(j))
                                            Next
                                        End If
                                        ' The scan stops at the first catalog row whose key
                                        ' matches.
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
End Class
