' Deletes and adds rows in the two specification grids and builds the right-click list of
' alternatives for a row of DataGridView5. Rows are told apart by the back color of column 1.
' Yellow marks a category header and pink (255,192,192) marks a section header. Any other color is
' an item row, whose column 0 holds a dotted number such as "2.3". PVidSPEC chooses which grid the
' toolbar buttons act on: 1 means DataGridView5, and any other value means DataGridView500. The
' mouse-down handler records the clicked cell in stroka20 and stroka21 and refills
' ContextMenuStrip11 from the catalog tables of Form1.Database1DataSet1.
Imports System.Data.SqlClient
Imports System.Reflection.Emit

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    'Вывод кастомных сообщений
    'Вывод кастомных сообщений




    Public PVidSPEC As Integer
    ''' <summary>
    ''' Row index of the last cell pressed in DataGridView5, set by DataGridView5_CellMouseDown and
    ''' used there to read that row's cells.
    ''' </summary>
    Public stroka20 As Integer
    ''' <summary>
    ''' Column index of the last cell pressed in DataGridView5; alternatives are listed only when it
    ''' is 1 or 2.
    ''' </summary>
    Public stroka21 As Integer

#Region "ContextMenuStrip"
    ''' <summary>
    ''' Deletes the current row, or the whole category or section when the current row is a header,
    ''' in whichever grid PVidSPEC selects. Any error ends the handler with a message.
    ''' </summary>
    Private Sub ToolStripButton15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton15.Click
        Try
            If PVidSPEC = 1 Then
                ' An item row is neither yellow nor pink, so it is removed alone and the rest of
                ' its group is renumbered.
                If DataGridView5.Item(1, DataGridView5.CurrentRow.Index).Style.BackColor <> Color.Yellow And DataGridView5.Item(1, DataGridView5.CurrentRow.Index).Style.BackColor <> Color.FromArgb(255, 192, 192) Then
                    Dim Otv() As String

                    Dim i As Integer
                    i = DataGridView5.CurrentRow.Index
                    ' The deleted row's own number becomes the first number handed to the rows
                    ' below it, split into at most three levels.
                    Otv = Convert.ToString(Me.DataGridView5.Item(0, i).Value).Split("."c)
                    ' An empty number cell splits into one empty string. Replacing it with an
                    ' empty array makes every Length check below fail, so rows are removed without
                    ' renumbering. Numbers with more than three levels are also left unrenumbered.
                    If Otv.Length = 1 AndAlso Otv(0) = "" Then Otv = New String() {}
                    ' After the removal the following rows move up one place, so index i now
                    ' points at the row that came after the deleted one.
                    DataGridView5.Rows.RemoveAt(DataGridView5.CurrentRow.Index)
                    ' Renumbering stops at the next yellow or pink header. Example: deleting "2.3"
                    ' from 2.3, 2.4, 2.5 gives the old 2.4 the number 2.3 and the old 2.5 the
                    ' number 2.4; only the last level is incremented.
                    For i = i To DataGridView5.Rows.Count - 1
                        If DataGridView5.Item(1, i).Style.BackColor = Color.Yellow Or DataGridView5.Item(1, i).Style.BackColor = Color.FromArgb(255, 192, 192) Then Exit For
                        If Otv.Length = 1 Then
                            DataGridView5.Item(0, i).Value = Otv(0)
                            ' CInt throws on a part that is not a number. Because the row is
                            ' already gone by then, the outer Catch shows the message with the
                            ' renumbering left half done.
                            Otv(0) = CInt(Otv(0)) + 1
                        End If
                        If Otv.Length = 2 Then
                            DataGridView5.Item(0, i).Value = Otv(0) & "." & Otv(1)
                            Otv(1) = CInt(Otv(1)) + 1
                        End If
                        If Otv.Length = 3 Then
                            DataGridView5.Item(0, i).Value = Otv(0) & "." & Otv(1) & "." & Otv(2)
                            Otv(2) = CInt(Otv(2)) + 1
                        End If
                    Next
                    Try
                        ' The toast is wrapped in its own Try so that a failure to show it cannot
                        ' reach the outer error message after the deletion has succeeded.
                        Dim popup22 As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!") With {.Height = rng.Next(100, 100)}
                        popup22.Show()
                    Catch ex As Exception
                    End Try
                Else
                    ' A yellow header deletes its category; the remaining case, a pink header,
                    ' deletes its whole section.
                    If DataGridView5.Item(1, DataGridView5.CurrentRow.Index).Style.BackColor = Color.Yellow Then
                        Dim Otv, Zag As String
                        Dim Otvet As MsgBoxResult
                        Otv = "Вы уверены, что хотите удалить всю категорию из ТАБЛИЦЫ???"
                        Zag = "Сообщение"
                        ' Only Yes continues; every other answer leaves the grid untouched.
                        Otvet = MsgBox(Otv, MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, Zag)
                        If Otvet = MsgBoxResult.No Or Otvet = MsgBoxResult.Cancel Or Otvet = MsgBoxResult.Abort Or Otvet = MsgBoxResult.Ignore Then
                            Exit Sub
                        End If
                        Dim i As Integer
                        Dim lastRow As Integer
                        i = DataGridView5.CurrentRow.Index
                        lastRow = DataGridView5.CurrentRow.Index
                        ' A category runs from its yellow header to the row before the next yellow
                        ' or pink header, or to the last row. lastRow ends on its last row.
                        For i = i + 1 To DataGridView5.Rows.Count - 1
                            If DataGridView5.Item(1, i).Style.BackColor = Color.Yellow Or DataGridView5.Item(1, i).Style.BackColor = Color.FromArgb(255, 192, 192) Then Exit For
                            lastRow = i
                        Next
                        ' Rows are removed from the bottom up, so the indices of rows still to be
                        ' removed do not shift. The loop limit CurrentRow.Index is read once when
                        ' the loop starts, as VB evaluates For bounds only once.
                        For i = lastRow To DataGridView5.CurrentRow.Index Step -1
                            DataGridView5.Rows.RemoveAt(i)
                        Next
                        ' Numbers of the rows after the removed block are not adjusted here, so
                        ' the user is told to renumber.
                        MsgBox("Категория удалена, выполните нумерацию!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                    Else
                        Dim Otv, Zag As String
                        Dim Otvet As MsgBoxResult
                        Otv = "Вы уверены, что хотите удалить весь раздел из ТАБЛИЦЫ???"
                        Zag = "Сообщение"
                        Otvet = MsgBox(Otv, MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, Zag)
                        If Otvet = MsgBoxResult.No Or Otvet = MsgBoxResult.Cancel Or Otvet = MsgBoxResult.Abort Or Otvet = MsgBoxResult.Ignore Then
                            Exit Sub
                        End If
                        Dim i As Integer
                        Dim lastRow As Integer
                        i = DataGridView5.CurrentRow.Index
                        lastRow = DataGridView5.CurrentRow.Index
                        For i = i + 1 To DataGridView5.Rows.Count - 1
                            ' The section scan stops only at the next pink header, so any yellow
                            ' categories inside the section are deleted along with it.
                            If DataGridView5.Item(1, i).Style.BackColor = Color.FromArgb(255, 192, 192) Then Exit For
                            lastRow = i
                        Next
                        For i = lastRow To DataGridView5.CurrentRow.Index Step -1
                            DataGridView5.Rows.RemoveAt(i)
                        Next
                        MsgBox("Раздел удален, выполните нумерацию!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                    End If
                End If
                ' Column 11 is hidden and then shown again only if some remaining row has text in
                ' column 10, so the column follows the content after every kind of deletion.
                ' Errors here are ignored.
                Try
                    DataGridView5.Columns(11).Visible = False
                    For i As Integer = 0 To DataGridView5.Rows.Count - 1 Step +1
                        If DataGridView5.Item(10, i).Value <> "" And DataGridView5.Item(10, i).Value <> Nothing Then
                            DataGridView5.Columns(11).Visible = True
                            Exit For
                        End If
                    Next
                Catch ex As Exception
                End Try
            Else
                ' Same steps as the DataGridView5 branch above, applied to DataGridView500; any
                ' change to one branch has to be repeated in the other.
                If DataGridView500.Item(1, DataGridView500.CurrentRow.Index).Style.BackColor <> Color.Yellow And DataGridView500.Item(1, DataGridView500.CurrentRow.Index).Style.BackColor <> Color.FromArgb(255, 192, 192) Then
                    Dim Otv() As String

                    Dim i As Integer
                    i = DataGridView500.CurrentRow.Index
                    Otv = Convert.ToString(Me.DataGridView500.Item(0, i).Value).Split("."c)
                    If Otv.Length = 1 AndAlso Otv(0) = "" Then Otv = New String() {}
                    DataGridView500.Rows.RemoveAt(DataGridView500.CurrentRow.Index)
                    For i = i To DataGridView500.Rows.Count - 1
                        If DataGridView500.Item(1, i).Style.BackColor = Color.Yellow Or DataGridView500.Item(1, i).Style.BackColor = Color.FromArgb(255, 192, 192) Then Exit For
                        If Otv.Length = 1 Then
                            DataGridView500.Item(0, i).Value = Otv(0)
                            Otv(0) = CInt(Otv(0)) + 1
                        End If
                        If Otv.Length = 2 Then
                            DataGridView500.Item(0, i).Value = Otv(0) & "." & Otv(1)
                            Otv(1) = CInt(Otv(1)) + 1
                        End If
                        If Otv.Length = 3 Then
                            DataGridView500.Item(0, i).Value = Otv(0) & "." & Otv(1) & "." & Otv(2)
                            Otv(2) = CInt(Otv(2)) + 1
                        End If
                    Next
                    Try
                        Dim popup211 As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!") With {.Height = rng.Next(100, 100)}
                        popup211.Show()
                    Catch ex As Exception
                    End Try
                Else
                    If DataGridView500.Item(1, DataGridView500.CurrentRow.Index).Style.BackColor = Color.Yellow Then
                        Dim Otv, Zag As String
                        Dim Otvet As MsgBoxResult
                        Otv = "Вы уверены, что хотите удалить всю категорию из ТАБЛИЦЫ???"
                        Zag = "Сообщение"
                        Otvet = MsgBox(Otv, MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, Zag)
                        If Otvet = MsgBoxResult.No Or Otvet = MsgBoxResult.Cancel Or Otvet = MsgBoxResult.Abort Or Otvet = MsgBoxResult.Ignore Then
                            Exit Sub
                        End If
                        Dim i As Integer
                        Dim lastRow As Integer
                        i = DataGridView500.CurrentRow.Index
                        lastRow = DataGridView500.CurrentRow.Index
                        For i = i + 1 To DataGridView500.Rows.Count - 1
                            If DataGridView500.Item(1, i).Style.BackColor = Color.Yellow Or DataGridView500.Item(1, i).Style.BackColor = Color.FromArgb(255, 192, 192) Then Exit For
                            lastRow = i
                        Next
                        For i = lastRow To DataGridView500.CurrentRow.Index Step -1
                            DataGridView500.Rows.RemoveAt(i)
                        Next
                        MsgBox("Категория удалена, выполните нумерацию!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                    Else
                        Dim Otv, Zag As String
                        Dim Otvet As MsgBoxResult
                        Otv = "Вы уверены, что хотите удалить весь раздел из ТАБЛИЦЫ???"
                        Zag = "Сообщение"
                        Otvet = MsgBox(Otv, MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, Zag)
                        If Otvet = MsgBoxResult.No Or Otvet = MsgBoxResult.Cancel Or Otvet = MsgBoxResult.Abort Or Otvet = MsgBoxResult.Ignore Then
                            Exit Sub
                        End If
                        Dim i As Integer
                        Dim lastRow As Integer
                        i = DataGridView500.CurrentRow.Index
                        lastRow = DataGridView500.CurrentRow.Index
                        For i = i + 1 To DataGridView500.Rows.Count - 1
                            If DataGridView500.Item(1, i).Style.BackColor = Color.FromArgb(255, 192, 192) Then Exit For
                            lastRow = i
                        Next
                        For i = lastRow To DataGridView500.CurrentRow.Index Step -1
                            DataGridView500.Rows.RemoveAt(i)
                        Next
                        MsgBox("Раздел удален, выполните нумерацию!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                    End If
                End If
                Try
                    DataGridView500.Columns(11).Visible = False
                    For i As Integer = 0 To DataGridView500.Rows.Count - 1 Step +1
                        If DataGridView500.Item(10, i).Value <> "" And DataGridView500.Item(10, i).Value <> Nothing Then
                            DataGridView500.Columns(11).Visible = True
                            Exit For
                        End If
                    Next
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
        End Try
    End Sub
    ''' <summary>
    ''' Opens the Добавить form so the user can add a position, but refuses with an error while the
    ''' active grid has no rows. Any error in the handler is silently ignored.
    ''' </summary>
    Private Sub ToolStripButton16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton16.Click
        Try
            If PVidSPEC = 1 Then
                Try
                    If DataGridView5.Rows.Count = 0 Then
                        MsgBox("Сформируйте спецификацию!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
                Добавить.CheckBox1.Visible = False
                Добавить.CheckBox2.Visible = True
                ' Both branches show the form and set dobavit; the first branch also sets MOZHNO
                ' to 1 to record that the form has been opened. dobavit is 20 when DataGridView5
                ' is active and 500 when DataGridView500 is active, and it is set after Show.
                If MOZHNO = 0 Then
                    Добавить.Show()
                    Добавить.dobavit = 20
                    MOZHNO = 1
                Else
                    Добавить.Show()
                    Добавить.dobavit = 20
                End If
            Else
                Try
                    If DataGridView500.Rows.Count = 0 Then
                        MsgBox("Сформируйте спецификацию!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
                Добавить.CheckBox1.Visible = False
                Добавить.CheckBox2.Visible = True
                ' Same as the DataGridView5 branch, but dobavit is set to 500 for DataGridView500.
                If MOZHNO = 0 Then
                    Добавить.Show()
                    Добавить.dobavit = 500
                    MOZHNO = 1
                Else
                    Добавить.Show()
                    Добавить.dobavit = 500
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Runs on every mouse press in DataGridView5, selecting the pressed cell and rebuilding the
    ''' context menu for its row. Any failure is swallowed, which leaves the menu empty or partly
    ''' filled.
    ''' </summary>
    Private Sub DataGridView5_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView5.CellMouseDown
        Try
            ' Clearing first leaves only the pressed cell selected, whichever mouse button was
            ' used.
            Me.DataGridView5.ClearSelection()
            DataGridView5(e.ColumnIndex, e.RowIndex).Selected = True
            stroka20 = e.RowIndex
            stroka21 = e.ColumnIndex
            Try
                ' The menu is emptied on every press, so header rows and rows with no catalog
                ' match get no entries beyond what is added below.
                ContextMenuStrip11.Items.Clear()
                If DataGridView5.Item(1, stroka20).Style.BackColor <> Color.Yellow And DataGridView5.Item(1, stroka20).Style.BackColor <> Color.FromArgb(255, 192, 192) Then

                    Try
                        ' "АНАЛОГИ" is always the first entry for an item row, ahead of any
                        ' alternatives found.
                        ContextMenuStrip11.Items.Add("АНАЛОГИ")
                    Catch ex As Exception

                    End Try

                    If stroka21 = 2 Or stroka21 = 1 Then
                        ' A Tag of "1" on column 1 sends the lookup to the cable catalogs; any
                        ' other Tag uses the Каталог table.
                        If DataGridView5.Item(1, stroka20).Tag = "1" Then
                            Try
                                ' The Кабель table is used only for rows numbered "1" or "1.x"
                                ' when the grid's first row is titled "Кабельно-проводниковая
                                ' продукция". Every Кабель row whose column 5 equals grid column
                                ' 12 adds an entry made of its columns 1 and 4, without stopping
                                ' at the first match.
                                If (DataGridView5.Item(0, stroka20).Value = "1" Or DataGridView5.Item(0, stroka20).Value.ToString.StartsWith("1.")) And (DataGridView5.Item(1, 0).Value = "Кабельно-проводниковая продукция") Then
                                    For i As Integer = 0 To Form1.Database1DataSet1.Кабель.Rows.Count - 1
                                        If DataGridView5.Item(12, stroka20).Value = Form1.Database1DataSet1.Кабель.Rows(i).Item(5) Then
                                            Me.ContextMenuStrip11.Items.Add(Form1.Database1DataSet1.Кабель.Rows(i).Item(1) + " " + Form1.Database1DataSet1.Кабель.Rows(i).Item(4))
                                        End If
                                    Next
                                Else

                                    Dim result22 As String
                                    ' The name comes from column 2, falling back to column 1 when
                                    ' column 2 is empty.
                                    result22 = DataGridView5.Item(2, stroka20).Value
                                    If result22 = "" Then
                                        result22 = DataGridView5.Item(1, stroka20).Value
                                    End If
                                    For i As Integer = 0 To Form1.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                                        ' The key is the name plus a space plus grid column 3,
                                        ' compared with catalog columns 1 and 9 joined the same
                                        ' way. Only the first matching catalog row is used.
                                        If result22 + " " + DataGridView5.Item(3, stroka20).Value = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) + " " + Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9) Then
                                            Dim Otv4() As String
                                            ' Column 16 holds alternatives separated by "^", and
                                            ' each piece becomes a menu entry. Split returns at
                                            ' least one element, so an empty field still adds one
                                            ' blank entry.
                                            Otv4 = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(16).ToString.Split("^"c)
                                            If Otv4.Length > 0 Then
                                                For j As Integer = 0 To Otv4.Length - 1 Step +1
                                                    ContextMenuStrip11.Items.Add(Otv4(j))
                                                Next j
                                            End If
                                            Exit For
                                        End If
                                    Next

                                End If
                            Catch ex As Exception

                            End Try
                        Else
                            Try
                                For i As Integer = 0 To Form1.Database1DataSet1.Каталог.Rows.Count - 1
                                    ' For each catalog row the name is taken from column 2, or
                                    ' from column 1 when column 2 is empty, then joined with
                                    ' column 3 and compared with catalog columns 1 and 10.
                                    If DataGridView5.Item(2, stroka20).Value <> "" Then
                                        If Form1.Database1DataSet1.Каталог.Rows(i).Item(1) + " " + Form1.Database1DataSet1.Каталог.Rows(i).Item(10) = DataGridView5.Item(2, stroka20).Value + " " + DataGridView5.Item(3, stroka20).Value Then
                                            ' Alternatives come from column 14 split on "^"; a
                                            ' catalog row whose column 14 is empty adds nothing.
                                            If Form1.Database1DataSet1.Каталог.Rows(i).Item(14) <> Nothing Then
                                                Dim Otv1() As String
                                                Otv1 = Form1.Database1DataSet1.Каталог.Rows(i).Item(14).ToString.Split("^"c)

                                                For j As Integer = 0 To Otv1.Length - 1 Step +1
                                                    ContextMenuStrip11.Items.Add(Otv1(j))
                                                Next j
                                            End If
                                            ' The search ends at the first matching catalog row,
                                            ' even if that row had no alternatives to add.
                                            Exit For
                                        End If
                                    Else
                                        If Form1.Database1DataSet1.Каталог.Rows(i).Item(1) + " " + Form1.Database1DataSet1.Каталог.Rows(i).Item(10) = DataGridView5.Item(1, stroka20).Value + " " + DataGridView5.Item(3, stroka20).Value Then
                                            If Form1.Database1DataSet1.Каталог.Rows(i).Item(14) <> Nothing Then
                                                Dim Otv1() As String
                                                Otv1 = Form1.Database1DataSet1.Каталог.Rows(i).Item(14).ToString.Split("^"c)

                                                For j As Integer = 0 To Otv1.Length - 1 Step +1
                                                    ContextMenuStrip11.Items.Add(Otv1(j))
                                                Next j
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
        Catch
        End Try
    End Sub
#End Region
End Class
