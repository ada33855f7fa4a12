' Edits a specification grid: it deletes single rows or whole blocks, opens the add form, and
' fills a per-row context menu from lookup tables. Each action works on DataGridView5 when
' PVidSPEC is 1 and on DataGridView500 otherwise, with the same logic for both grids. Rows are
' grouped by the back color of column 1: yellow rows and pink (255,192,192) rows are block
' headers, and the ordinary rows between them carry dotted numbers in column 0. Deleting an
' ordinary row renumbers the rest of its block, but deleting a header removes the whole block and
' leaves renumbering to the user. The context menu reads rows from tables of the dataset
' Совместная_работа_ZENTATIX.Database1DataSet1.
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Data.SqlServerCe
Imports System.Drawing.Printing

Partial Public Class Form200
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Its value equals MsgBoxStyle.SystemModal (4096), so adding it to the style makes the
    ''' confirmation prompts system-modal.
    ''' </summary>
    Const TopMostMsg As Integer = &H1000 ' Макросы необходимые для передачи Win32 типа MsgBox вторым параметром в MsgBox
    ''' <summary>
    ''' Deletes at the current row of the active grid. An ordinary row is removed alone and the rows
    ''' after it are renumbered. A header row is removed together with the rows under it, but only
    ''' after a Yes answer. Any exception, including a missing current row, is reported in an error
    ''' box.
    ''' </summary>
    Private Sub ToolStripButton15_Click(sender As Object, e As EventArgs) Handles ToolStripButton15.Click
        Try
            If PVidSPEC = 1 Then
                ' Ordinary rows have neither header color in column 1. Yellow marks one header
                ' kind and pink (255,192,192) marks the other, and both end a renumbering run.
                If (DataGridView5.Item(1, DataGridView5.CurrentRow.Index).Style.BackColor <> Color.Yellow) And (DataGridView5.Item(1, DataGridView5.CurrentRow.Index).Style.BackColor <> Color.FromArgb(255, 192, 192)) Then
                    Dim ind() As String
                    Dim kuda As Integer = DataGridView5.CurrentRow.Index
                    ' The deleted row's own number becomes the starting value for the rows that
                    ' move up into its place, so it must be read before RemoveAt.
                    ind = Convert.ToString(DataGridView5.Item(0, kuda).Value).Split(".")
                    ' Splitting an empty string yields one empty element. Resetting it to an empty
                    ' array means none of the length branches below match, and no row is
                    ' renumbered.
                    If ind.Length = 1 AndAlso ind(0) = "" Then ind = New String() {}
                    DataGridView5.Rows.RemoveAt(DataGridView5.CurrentRow.Index)

                    ' After the removal, index kuda holds the row that followed the deleted one.
                    ' For example, deleting "2.3" turns the following "2.4" and "2.5" into "2.3"
                    ' and "2.4". The run stops at the next header row.
                    For i As Integer = kuda To DataGridView5.Rows.Count - 1 Step +1
                        If (DataGridView5.Item(1, i).Style.BackColor = Color.Yellow) Or (DataGridView5.Item(1, i).Style.BackColor = Color.FromArgb(255, 192, 192)) Then
                            Exit For
                        End If
                        ' Only the last part of the number is incremented, so one-, two- and
                        ' three-part numbers keep their prefix. A number with four or more parts
                        ' matches no branch and leaves the following rows unchanged.
                        If ind.Length = 1 Then
                            DataGridView5.Item(0, i).Value = ind(0)
                            ' The part is converted to Integer and back to String. A non-numeric
                            ' part therefore throws, and the outer Catch reports it.
                            ind(0) = CType(ind(0), Integer) + 1
                        End If
                        If ind.Length = 2 Then
                            DataGridView5.Item(0, i).Value = ind(0) + "." + ind(1)
                            ind(1) = CType(ind(1), Integer) + 1
                        End If
                        If ind.Length = 3 Then
                            DataGridView5.Item(0, i).Value = ind(0) + "." + ind(1) + "." + ind(2)
                            ind(2) = CType(ind(2), Integer) + 1
                        End If
                    Next
                    Try
                        ' Random.Next with equal bounds returns the lower bound, so these calls
                        ' always give 2000 and 100. Any failure of the toast is ignored.
                        Dim dd As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                        dd.Height = rng.Next(100, 100)
                        dd.Show()
                    Catch ex As Exception

                    End Try
                Else
                    ' A yellow block ends at the next yellow or pink row. A pink block ends only
                    ' at the next pink row, so it also takes the yellow rows and their contents
                    ' inside it.
                    If DataGridView5.Item(1, DataGridView5.CurrentRow.Index).Style.BackColor = Color.Yellow Then
                        Dim strr As String = "Вы уверены, что хотите удалить всю категорию из ТАБЛИЦЫ???"
                        Dim otvet As MsgBoxResult
                        Dim buttons As MsgBoxStyle = MsgBoxStyle.YesNoCancel
                        Dim Title As String = "Сообщение"
                        otvet = MsgBox(strr, CType(buttons + MsgBoxStyle.Question + TopMostMsg, Microsoft.VisualBasic.MsgBoxStyle), Title)
                        ' Only Yes continues. Every other answer leaves the grid untouched.
                        If (otvet = MsgBoxResult.No) Or (otvet = MsgBoxResult.Cancel) Or (otvet = MsgBoxResult.Abort) Or (otvet = MsgBoxResult.Ignore) Then
                            Exit Sub
                        End If
                        Dim kuda As Integer = DataGridView5.CurrentRow.Index
                        ' kuprov ends as the index of the last row before the next boundary. If
                        ' the header is the last row or is followed directly by a boundary, kuprov
                        ' stays on the header and only the header is deleted.
                        Dim kuprov As Integer = DataGridView5.CurrentRow.Index
                        For i As Integer = kuda + 1 To DataGridView5.Rows.Count - 1 Step +1
                            If (DataGridView5.Item(1, i).Style.BackColor = Color.Yellow) Or (DataGridView5.Item(1, i).Style.BackColor = Color.FromArgb(255, 192, 192)) Then
                                Exit For
                            End If
                            kuprov = i
                        Next
                        ' Rows are removed from the bottom up so that each removal does not shift
                        ' the indices still to be deleted. For example, with the header at 4 and
                        ' the next boundary at 7, rows 6, 5 and 4 are removed.
                        For i As Integer = kuprov To kuda Step -1
                            DataGridView5.Rows.RemoveAt(i)
                        Next
                        ' Rows after the removed block keep their old numbers, which is why the
                        ' message asks for renumbering.
                        MsgBox("Категория удалена, выполните нумерацию!!!", MsgBoxStyle.Information Or MsgBoxStyle.SystemModal, "Сообщение")
                    Else
                        Dim strr As String = "Вы уверены, что хотите удалить весь раздел из ТАБЛИЦЫ???"
                        Dim otvet As MsgBoxResult
                        Dim buttons As MsgBoxStyle = MsgBoxStyle.YesNoCancel
                        Dim Title As String = "Сообщение"
                        otvet = MsgBox(strr, CType(buttons + MsgBoxStyle.Question + TopMostMsg, Microsoft.VisualBasic.MsgBoxStyle), Title)
                        If (otvet = MsgBoxResult.No) Or (otvet = MsgBoxResult.Cancel) Or (otvet = MsgBoxResult.Abort) Or (otvet = MsgBoxResult.Ignore) Then
                            Exit Sub
                        End If
                        Dim kuda As Integer = DataGridView5.CurrentRow.Index
                        Dim kuprov As Integer = DataGridView5.CurrentRow.Index
                        ' Only a pink row ends this scan, so any yellow blocks under the pink
                        ' header are deleted with it.
                        For i As Integer = kuda + 1 To DataGridView5.Rows.Count - 1 Step +1
                            If (DataGridView5.Item(1, i).Style.BackColor = Color.FromArgb(255, 192, 192)) Then
                                Exit For
                            End If
                            kuprov = i
                        Next
                        For i As Integer = kuprov To kuda Step -1
                            DataGridView5.Rows.RemoveAt(i)
                        Next
                        MsgBox("Раздел удален, выполните нумерацию!!!", MsgBoxStyle.Information Or MsgBoxStyle.SystemModal, "Сообщение")
                    End If
                End If

                ' Column 11 is shown only while at least one row has text in column 10, and is
                ' hidden as soon as no row does. Errors here are ignored so that the deletion
                ' itself stands.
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
                ' Mirrors the DataGridView5 branch above step for step, but for DataGridView500.
                If (DataGridView500.Item(1, DataGridView500.CurrentRow.Index).Style.BackColor <> Color.Yellow) And (DataGridView500.Item(1, DataGridView500.CurrentRow.Index).Style.BackColor <> Color.FromArgb(255, 192, 192)) Then
                    Dim ind() As String
                    Dim kuda As Integer = DataGridView500.CurrentRow.Index
                    ind = Convert.ToString(DataGridView500.Item(0, kuda).Value).Split(".")
                    If ind.Length = 1 AndAlso ind(0) = "" Then ind = New String() {}
                    DataGridView500.Rows.RemoveAt(DataGridView500.CurrentRow.Index)

                    For i As Integer = kuda To DataGridView500.Rows.Count - 1 Step +1
                        If (DataGridView500.Item(1, i).Style.BackColor = Color.Yellow) Or (DataGridView500.Item(1, i).Style.BackColor = Color.FromArgb(255, 192, 192)) Then
                            Exit For
                        End If
                        If ind.Length = 1 Then
                            DataGridView500.Item(0, i).Value = ind(0)
                            ind(0) = CType(ind(0), Integer) + 1
                        End If
                        If ind.Length = 2 Then
                            DataGridView500.Item(0, i).Value = ind(0) + "." + ind(1)
                            ind(1) = CType(ind(1), Integer) + 1
                        End If
                        If ind.Length = 3 Then
                            DataGridView500.Item(0, i).Value = ind(0) + "." + ind(1) + "." + ind(2)
                            ind(2) = CType(ind(2), Integer) + 1
                        End If
                    Next
                    Try
                        Dim dd As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                        dd.Height = rng.Next(100, 100)
                        dd.Show()
                    Catch ex As Exception

                    End Try
                Else
                    If DataGridView500.Item(1, DataGridView500.CurrentRow.Index).Style.BackColor = Color.Yellow Then
                        Dim strr As String = "Вы уверены, что хотите удалить всю категорию из ТАБЛИЦЫ???"
                        Dim otvet As MsgBoxResult
                        Dim buttons As MsgBoxStyle = MsgBoxStyle.YesNoCancel
                        Dim Title As String = "Сообщение"
                        otvet = MsgBox(strr, CType(buttons + MsgBoxStyle.Question + TopMostMsg, Microsoft.VisualBasic.MsgBoxStyle), Title)
                        If (otvet = MsgBoxResult.No) Or (otvet = MsgBoxResult.Cancel) Or (otvet = MsgBoxResult.Abort) Or (otvet = MsgBoxResult.Ignore) Then
                            Exit Sub
                        End If
                        Dim kuda As Integer = DataGridView500.CurrentRow.Index
                        Dim kuprov As Integer = DataGridView500.CurrentRow.Index
                        For i As Integer = kuda + 1 To DataGridView500.Rows.Count - 1 Step +1
                            If (DataGridView500.Item(1, i).Style.BackColor = Color.Yellow) Or (DataGridView500.Item(1, i).Style.BackColor = Color.FromArgb(255, 192, 192)) Then
                                Exit For
                            End If
                            kuprov = i
                        Next
                        For i As Integer = kuprov To kuda Step -1
                            DataGridView500.Rows.RemoveAt(i)
                        Next
                        MsgBox("Категория удалена, выполните нумерацию!!!", MsgBoxStyle.Information Or MsgBoxStyle.SystemModal, "Сообщение")
                    Else
                        Dim strr As String = "Вы уверены, что хотите удалить весь раздел из ТАБЛИЦЫ???"
                        Dim otvet As MsgBoxResult
                        Dim buttons As MsgBoxStyle = MsgBoxStyle.YesNoCancel
                        Dim Title As String = "Сообщение"
                        otvet = MsgBox(strr, CType(buttons + MsgBoxStyle.Question + TopMostMsg, Microsoft.VisualBasic.MsgBoxStyle), Title)
                        If (otvet = MsgBoxResult.No) Or (otvet = MsgBoxResult.Cancel) Or (otvet = MsgBoxResult.Abort) Or (otvet = MsgBoxResult.Ignore) Then
                            Exit Sub
                        End If
                        Dim kuda As Integer = DataGridView500.CurrentRow.Index
                        Dim kuprov As Integer = DataGridView500.CurrentRow.Index
                        For i As Integer = kuda + 1 To DataGridView500.Rows.Count - 1 Step +1
                            If (DataGridView500.Item(1, i).Style.BackColor = Color.FromArgb(255, 192, 192)) Then
                                Exit For
                            End If
                            kuprov = i
                        Next
                        For i As Integer = kuprov To kuda Step -1
                            DataGridView500.Rows.RemoveAt(i)
                        Next
                        MsgBox("Раздел удален, выполните нумерацию!!!", MsgBoxStyle.Information Or MsgBoxStyle.SystemModal, "Сообщение")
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
            ' Reports any unexpected failure, such as there being no current row, instead of
            ' letting it escape the click handler.
            MsgBox(ex.Message, MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the add form for the active grid. dobavit is set to 20 for DataGridView5 and to 500
    ''' for DataGridView500. MOZHNO is set to 1 on the first open, and both branches otherwise do
    ''' the same thing.
    ''' </summary>
    Private Sub ToolStripButton16_Click(sender As Object, e As EventArgs) Handles ToolStripButton16.Click
        Try
            If PVidSPEC = 1 Then
                Try
                    ' An empty grid blocks the add form. A failure of this check is ignored, and
                    ' the form still opens.
                    If DataGridView5.Rows.Count = 0 Then
                        MsgBox("Сформируйте спецификацию!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                        Exit Sub
                    End If
                Catch ex As Exception

                End Try
                Добавить.CheckBox1.Visible = False
                Добавить.CheckBox2.Visible = True
                ' MOZHNO changes only this flag, and the form is shown with the same dobavit
                ' either way. dobavit is assigned after Show, so it is set once the form is
                ' already visible.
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
                        MsgBox("Сформируйте спецификацию!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                        Exit Sub
                    End If
                Catch ex As Exception

                End Try
                Добавить.CheckBox1.Visible = False
                Добавить.CheckBox2.Visible = True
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
    ''' A mouse press on a cell selects that cell alone and records its row and column in stroka20
    ''' and stroka21. The context menu is then rebuilt for that row. Every exception is swallowed,
    ''' so a press on a header cell, whose index is -1, just does nothing.
    ''' </summary>
    Private Sub DataGridView5_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView5.CellMouseDown
        Try
            DataGridView5.ClearSelection()
            DataGridView5.Item(e.ColumnIndex, e.RowIndex).Selected = True
            stroka20 = e.RowIndex
            stroka21 = e.ColumnIndex
            Try
                ' The menu is cleared first, so a header row is left with an empty menu and stale
                ' items from an earlier row never remain.
                ContextMenuStrip11.Items.Clear()
                If (DataGridView5.Item(1, stroka20).Style.BackColor <> Color.Yellow) And (DataGridView5.Item(1, stroka20).Style.BackColor <> Color.FromArgb(255, 192, 192)) Then
                    Try
                        ' "АНАЛОГИ" is always the first item for an ordinary row. The lookup items
                        ' below are added only when column 1 or column 2 was clicked.
                        ContextMenuStrip11.Items.Add("АНАЛОГИ")
                    Catch ex As Exception

                    End Try
                    If stroka21 = 2 Or stroka21 = 1 Then
                        ' A Tag of "1" on column 1 routes the lookup to the Кабель and
                        ' Каталог_для_КЛ tables. Any other tag uses Каталог.
                        If DataGridView5.Item(1, stroka20).Tag = "1" Then
                            Try
                                ' The Кабель lookup applies only to rows numbered "1" or "1.x",
                                ' and only when the first grid row's column 1 holds the exact text
                                ' "Кабельно-проводниковая продукция".
                                If (DataGridView5.Item(0, stroka20).Value = "1" Or DataGridView5.Item(0, stroka20).Value.ToString.StartsWith("1.", StringComparison.Ordinal)) And DataGridView5.Item(1, 0).Value = "Кабельно-проводниковая продукция" Then
                                    ' Every Кабель row whose column 5 equals the grid row's column
                                    ' 12 adds an item of table columns 1 and 4 joined by a space.
                                    ' Several matches give several items.
                                    For i As Integer = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows.Count - 1 Step +1
                                        If DataGridView5.Item(12, stroka20).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i)(5) Then
                                            ContextMenuStrip11.Items.Add(Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i)(1) + " " + Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i)(4))
                                        End If
                                    Next
                                Else
                                    ' The key falls back from column 2 to column 1 when column 2
                                    ' is empty. It is then joined with column 3 and compared with
                                    ' table columns 1 and 9.
                                    Dim analdvig As String = DataGridView5.Item(2, stroka20).Value
                                    If analdvig = "" Then
                                        analdvig = DataGridView5.Item(1, stroka20).Value
                                    End If
                                    For i As Integer = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1 Step +1
                                        If analdvig + " " + DataGridView5.Item(3, stroka20).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1) + " " + Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(9) Then
                                            ' Column 16 holds the alternatives separated by "^".
                                            ' For example, "A^B" adds the items "A" and "B". Only
                                            ' the first matching table row is used.
                                            Dim split() As String = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(16).ToString.Split("^")
                                            If split.Length > 0 Then
                                                For j As Integer = 0 To split.Length - 1 Step +1
                                                    ContextMenuStrip11.Items.Add(split(j))
                                                Next
                                            End If
                                            Exit For
                                        End If
                                    Next
                                End If
                            Catch ex As Exception

                            End Try
                        Else
                            ' Каталог is matched on table columns 1 and 10, joined by a space. The
                            ' key is grid column 2 plus column 3, or column 1 plus column 3 when
                            ' column 2 is empty.
                            Try
                                For i As Integer = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows.Count - 1 Step +1
                                    If DataGridView5.Item(2, stroka20).Value <> "" Then
                                        If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i)(1) + " " + Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i)(10) = DataGridView5.Item(2, stroka20).Value + " " + DataGridView5.Item(3, stroka20).Value Then
                                            ' A row with no column 14 adds nothing, but it still
                                            ' ends the search because it is the first match.
                                            If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i)(14) <> Nothing Then
                                                Dim split() As String = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i)(14).ToString.Split("^")
                                                For j As Integer = 0 To split.Length - 1 Step +1
                                                    ContextMenuStrip11.Items.Add(split(j))
                                                Next
                                            End If
                                            Exit For
                                        End If
                                    Else
                                        ' This is the same match keyed on column 1, used for rows
                                        ' whose column 2 is empty.
                                        If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i)(1) + " " + Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i)(10) = DataGridView5.Item(1, stroka20).Value + " " + DataGridView5.Item(3, stroka20).Value Then
                                            If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i)(14) <> Nothing Then
                                                Dim split() As String = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i)(14).ToString.Split("^")
                                                For j As Integer = 0 To split.Length - 1 Step +1
                                                    ContextMenuStrip11.Items.Add(split(j))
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

        Catch ex As Exception

        End Try
    End Sub
End Class
