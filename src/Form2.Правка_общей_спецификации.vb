' Handles every cell click on DataGridView5, a numbered table whose row kinds come from cell
' colours: yellow in column 1 marks a category, the pink FromArgb(255, 192, 192) marks a section
' header, and green in column 0 marks rows that keep no number. Deletion tests the pink in column
' 1, and the split tests it in column 0. A click runs three stages in order, each inside its own
' Try so that an exception in one still lets the next run. Column 13 deletes a row, a category or
' a section. Column 8 fills an info window from a Form1.Database1DataSet1 table, or passes a key
' to Form1.INFOKATALOG. Column 11 splits the row's column 10 list into rows taken from the Каталог
' table. Lookups build a key from two grid texts joined by one space, compare it with two table
' columns joined the same way, and use the first match; an Exit Sub in an earlier stage, such as a
' declined prompt, skips the later stages.
Partial Public Class Form2
    Inherits Form

    ''' <summary>
    ''' Wired to CellClick, so it fires for a click on any cell, including column headers, where
    ''' RowIndex is -1. The delete branches act on CurrentRow and the split stage tests CurrentCell,
    ''' while the column tests and several lookups use e.RowIndex.
    ''' </summary>
    Private Sub DataGridView5_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView5.CellClick

        ' Any exception in the delete stage is swallowed here, for example a null column 0 value
        ' or a number part that is not a whole number. Rows already removed stay removed, and
        ' renumbering may stop part way through.
        Try
            If e.ColumnIndex = 13 And e.RowIndex >= 0 Then
                ' A row whose column 1 is neither yellow nor pink is a single position: it is
                ' deleted alone and the rows below are renumbered. A yellow row removes its whole
                ' category and a pink row its whole section, each after a prompt.
                If DataGridView5.Item(1, DataGridView5.CurrentRow.Index).Style.BackColor <> Color.Yellow And DataGridView5.Item(1, DataGridView5.CurrentRow.Index).Style.BackColor <> Color.FromArgb(255, 192, 192) Then
                    ' The index is kept before RemoveAt. Once the row is gone, the rows below move
                    ' up one place, so this same index then names the first row that needs a new
                    ' number.
                    Dim removedRow As Int32 = DataGridView5.CurrentRow.Index
                    ' The deleted row's own number, split on the dot, is the first number handed
                    ' out below, which closes the gap. Example: deleting "2.3" gives {"2", "3"}. A
                    ' null value in column 0 throws here, before anything is removed.
                    Dim numberParts As String() = DataGridView5.Item(0, removedRow).Value.ToString().Split(".")
                    DataGridView5.Rows.RemoveAt(DataGridView5.CurrentRow.Index)
                    ' Starts at the row that moved into the deleted row's place. When the last row
                    ' was deleted the range is empty and nothing is renumbered.
                    For d = removedRow To DataGridView5.Rows.Count - 1
                        ' Renumbering stays inside the current block. It stops at the next yellow
                        ' category or pink section header, and it stops at once when the deleted
                        ' row had an empty number.
                        If numberParts(0) = "" Or DataGridView5.Item(1, d).Style.BackColor = Color.Yellow Or DataGridView5.Item(1, d).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                            Exit For
                        End If
                        ' A green row keeps its column 0 value and does not use up a number; the
                        ' next plain row receives that number instead.
                        If DataGridView5.Item(0, d).Style.BackColor = Color.Green Then Continue For
                        ' The counter is the last part of the deleted number, whether it has one,
                        ' two or three parts. Example: deleting "2.3" above "2.4" and "2.5" writes
                        ' "2.3" and then "2.4", and leaves the counter at 5. A number with four or
                        ' more parts matches none of these branches, so the rows below keep their
                        ' numbers.
                        If numberParts.Length = 1 Then
                            DataGridView5.Item(0, d).Value = numberParts(0)
                            ' CInt converts the text part for the addition, and the Integer result
                            ' is stored back into the String array as text. A part that is not a
                            ' whole number throws and ends the renumbering through the outer
                            ' Catch.
                            numberParts(0) = CInt(numberParts(0)) + 1
                        End If
                        If numberParts.Length = 2 Then
                            DataGridView5.Item(0, d).Value = numberParts(0) + "." + numberParts(1)
                            numberParts(1) = CInt(numberParts(1)) + 1
                        End If
                        If numberParts.Length = 3 Then
                            DataGridView5.Item(0, d).Value = numberParts(0) + "." + numberParts(1) + "." + numberParts(2)
                            numberParts(2) = CInt(numberParts(2)) + 1
                        End If
                    Next
                    Try
                        ' Random.Next with equal lower and upper bounds returns that bound, so
                        ' this passes 2000 and sets the height to 100 every time. A failure to
                        ' create or show the toast is ignored and does not undo the delete.
                        Dim tt As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!") With {.Height = rng.Next(100, 100)}
                        tt.Show()
                    Catch ex As Exception

                    End Try
                Else
                    ' Yellow rows are categories; pink rows fall to the Else branch below and are
                    ' treated as section headers.
                    If DataGridView5.Item(1, DataGridView5.CurrentRow.Index).Style.BackColor = Color.Yellow Then
                        Dim t1 As String = "Вы уверены, что хотите удалить всю категорию из ТАБЛИЦЫ???"
                        Dim t2 As String = "Сообщение"
                        Dim ty As MsgBoxStyle = MsgBoxStyle.YesNoCancel
                        ' Only Yes goes on. No or Cancel exits the whole handler, so the later
                        ' stages do not run for this click either. The style adds TopMostMsg to
                        ' the exclamation and three-button flags.
                        Dim dd As MsgBoxResult = MsgBox(t1, ty + vbExclamation + TopMostMsg, t2)
                        If dd = vbNo Or dd = vbCancel Or dd = vbAbort Or dd = vbIgnore Then Exit Sub
                        ' goodold is the category row. goodnew starts at the clicked row and moves
                        ' down to the last row before the next yellow or pink header, which gives
                        ' the inclusive range to delete. If the category is the last row, or a
                        ' header follows it directly, goodnew stays at e.RowIndex.
                        Dim goodold As Int32 = DataGridView5.CurrentRow.Index
                        Dim goodnew As Int32 = e.RowIndex
                        For d = goodold + 1 To DataGridView5.Rows.Count - 1
                            If DataGridView5.Item(1, d).Style.BackColor = Color.Yellow Or DataGridView5.Item(1, d).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                                Exit For
                            End If
                            goodnew = d
                        Next
                        ' Deleting from the bottom up keeps the indices still to be removed valid,
                        ' because each removal shifts only the rows below it. Example: a category
                        ' at 4, items at 5 and 6 and a header at 7 give goodnew 6, and rows 6, 5
                        ' and 4 are removed.
                        For d = goodnew To goodold Step -1
                            DataGridView5.Rows.RemoveAt(d)
                        Next
                        ' The numbers of the rows below are not rewritten here, so the message
                        ' asks for the table to be renumbered.
                        MsgBox("Категория удалена, выполните нумерацию!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    Else
                        ' Section delete: only a pink row ends the range, so every category and
                        ' item inside the section goes with it.
                        Dim t1 As String = "Вы уверены, что хотите удалить весь раздел из ТАБЛИЦЫ???"
                        Dim t2 As String = "Сообщение"
                        Dim ty As MsgBoxStyle = MsgBoxStyle.YesNoCancel
                        Dim dd As MsgBoxResult = MsgBox(t1, ty + vbExclamation + TopMostMsg, t2)
                        If dd = vbNo Or dd = vbCancel Or dd = vbAbort Or dd = vbIgnore Then Exit Sub
                        Dim goodold As Int32 = DataGridView5.CurrentRow.Index
                        Dim goodnew As Int32 = e.RowIndex
                        ' Same range search as for a category, except that yellow rows do not stop
                        ' it. Example: a section at 0, a category at 1, items at 2 and 3 and the
                        ' next section at 4 remove rows 3 down to 0.
                        For d = goodold + 1 To DataGridView5.Rows.Count - 1
                            If DataGridView5.Item(1, d).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                                Exit For
                            End If
                            goodnew = d
                        Next
                        For d = goodnew To goodold Step -1
                            DataGridView5.Rows.RemoveAt(d)
                        Next
                        MsgBox("Раздел удален, выполните нумерацию!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    End If
                End If
                ' Column 11 is shown only while some row still has text in column 10, since a
                ' delete may have removed the last such row. The column is hidden first and shown
                ' again at the first non-empty value. A null value counts as empty because Nothing
                ' compares equal to "" in VB.
                Try
                    DataGridView5.Columns(11).Visible = False
                    For a = 0 To DataGridView5.Rows.Count - 1
                        If DataGridView5.Item(10, a).Value <> "" And DataGridView5.Item(10, a).Value <> Nothing Then
                            DataGridView5.Columns(11).Visible = True
                            Exit For
                        End If
                    Next
                Catch ex As Exception

                End Try
            End If

        Catch ex As Exception

        End Try
        ' Stage 2 runs after the delete stage on every click but acts only on column 8. For a
        ' header click e.RowIndex is -1, so the Item call throws into the bare Catch and the stage
        ' ends quietly.
        Try
            ' Only rows whose column 0 text is longer than one character qualify. One-character
            ' numbers such as "3" and empty numbers open nothing, and a null value throws and is
            ' caught.
            If DataGridView5.Item(0, e.RowIndex).Value.ToString().Length > 1 Then
                If e.ColumnIndex = 8 Then
                    ' A column 1 Tag of "1" selects the path through Кабель_информация. Any other
                    ' Tag goes through Информация1 or Form1.INFOKATALOG.
                    If DataGridView5.Item(1, e.RowIndex).Tag = "1" Then
                        ' Информация1 and Инфо are closed before Кабель_информация is filled. Both
                        ' closes share one Try, so a failure on the first skips the second, and
                        ' either failure is ignored.
                        Try
                            Информация1.Close()
                            Инфо.Close()
                        Catch ex As Exception

                        End Try
                        ' The Кабель table is used only when the current row number is "1" or
                        ' starts with "1.", and the first grid row's column 1 holds that exact
                        ' title. Every other row on this path is looked up in Каталог_для_КЛ.
                        If e.ColumnIndex = 8 And (DataGridView5.Item(0, DataGridView5.CurrentCell.RowIndex).Value = "1" Or DataGridView5.Item(0, DataGridView5.CurrentCell.RowIndex).Value.ToString().Substring(0, 2) = "1.") And DataGridView5.Item(1, 0).Value = "Кабельно-проводниковая продукция" Then
                            Кабель_информация.DataGridView1.Rows.Clear()
                            ' A linear scan that stops at the first table row whose columns 1 and
                            ' 4, joined by a space, equal the grid's columns 2 and 3 joined the
                            ' same way. Example: grid texts "A" and "B" match a table row holding
                            ' "A" and "B". The info grid is cleared first, so ending with zero
                            ' rows means no match.
                            For e11111 = 0 To Form1.Database1DataSet1.Кабель.Rows.Count - 1
                                ' Each property becomes one added grid row with a fixed label.
                                ' Grid rows 0 to 35 take table columns 1 to 36 in order, and
                                ' column 37 names the picture file. Rows 36 to 38 take columns 38
                                ' to 40, and rows 39 and 40 take columns 42 and 43; column 41 is
                                ' not read. Rows are written by fixed index, which relies on the
                                ' grid having been cleared.
                                If DataGridView5.Item(2, e.RowIndex).Value + " " + DataGridView5.Item(3, e.RowIndex).Value = Form1.Database1DataSet1.Кабель.Rows(e11111)(1) + " " + Form1.Database1DataSet1.Кабель.Rows(e11111)(4) Then
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 0).Value = "Марка кабеля"
                                    Кабель_информация.DataGridView1.Item(1, 0).Value = Form1.Database1DataSet1.Кабель.Rows(e11111)(1)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 1).Value = "Наименование (спецификация)"
                                    Кабель_информация.DataGridView1.Item(1, 1).Value = Form1.Database1DataSet1.Кабель.Rows(e11111)(2)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 2).Value = "Наименование (объёмы работ)"
                                    Кабель_информация.DataGridView1.Item(1, 2).Value = Form1.Database1DataSet1.Кабель.Rows(e11111)(3)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 3).Value = "Завод-изготовитель"
                                    Кабель_информация.DataGridView1.Item(1, 3).Value = Form1.Database1DataSet1.Кабель.Rows(e11111)(4)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 4).Value = "Номинальное напряжение, кВ"
                                    Кабель_информация.DataGridView1.Item(1, 4).Value = Form1.Database1DataSet1.Кабель.Rows(e11111)(5)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 5).Value = "Сечение жилы, мм²"
                                    Кабель_информация.DataGridView1.Item(1, 5).Value = Form1.Database1DataSet1.Кабель.Rows(e11111)(6)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 6).Value = "Материал жилы"
                                    Кабель_информация.DataGridView1.Item(1, 6).Value = Form1.Database1DataSet1.Кабель.Rows(e11111)(7)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 7).Value = "Конструкция жилы"
                                    Кабель_информация.DataGridView1.Item(1, 7).Value = Form1.Database1DataSet1.Кабель.Rows(e11111)(8)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 8).Value = "Диаметр жилы, мм"
                                    Кабель_информация.DataGridView1.Item(1, 8).Value = Form1.Database1DataSet1.Кабель.Rows(e11111)(9)

                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 9).Value = "Сопротивление жилы постоянному току, Ом/км"
                                    Кабель_информация.DataGridView1.Item(1, 9).Value = Form1.Database1DataSet1.Кабель.Rows(e11111)(10)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 10).Value = "Наружный диаметр кабеля, мм"
                                    Кабель_информация.DataGridView1.Item(1, 10).Value = Form1.Database1DataSet1.Кабель.Rows(e11111)(11)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 11).Value = "Длительно допустимая температура жилы, С°"
                                    Кабель_информация.DataGridView1.Item(1, 11).Value = Form1.Database1DataSet1.Кабель.Rows(e11111)(12)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 12).Value = "Сечение экрана, мм²"
                                    Кабель_информация.DataGridView1.Item(1, 12).Value = Form1.Database1DataSet1.Кабель.Rows(e11111)(13)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 13).Value = "Материал экрана"
                                    Кабель_информация.DataGridView1.Item(1, 13).Value = Form1.Database1DataSet1.Кабель.Rows(e11111)(14)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 14).Value = "Конструкция экрана"
                                    Кабель_информация.DataGridView1.Item(1, 14).Value = Form1.Database1DataSet1.Кабель.Rows(e11111)(15)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 15).Value = "Толщина экрана, мм"
                                    Кабель_информация.DataGridView1.Item(1, 15).Value = Form1.Database1DataSet1.Кабель.Rows(e11111)(16)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 16).Value = "Толщина внутреннего полимерного электропроводящего слоя, мм"
                                    Кабель_информация.DataGridView1.Item(1, 16).Value = Form1.Database1DataSet1.Кабель.Rows(e11111)(17)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 17).Value = "Максимальная температура экрана, С°"
                                    Кабель_информация.DataGridView1.Item(1, 17).Value = Form1.Database1DataSet1.Кабель.Rows(e11111)(18)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 18).Value = "Сечение жилы по МЭК 228, мм²"
                                    Кабель_информация.DataGridView1.Item(1, 18).Value = Form1.Database1DataSet1.Кабель.Rows(e11111)(19)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 19).Value = "Ёмкость кабеля, мкФ/км"
                                    Кабель_информация.DataGridView1.Item(1, 19).Value = Form1.Database1DataSet1.Кабель.Rows(e11111)(20)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 20).Value = "Толщина изоляции из СПЭ, мм"
                                    Кабель_информация.DataGridView1.Item(1, 20).Value = Form1.Database1DataSet1.Кабель.Rows(e11111)(21)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 21).Value = "Толщина наружного полимерного электропроводящего слоя, мм"
                                    Кабель_информация.DataGridView1.Item(1, 21).Value = Form1.Database1DataSet1.Кабель.Rows(e11111)(22)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 22).Value = "Толщина электропроводящей водонабухающей ленты поверх электропроводящего слоя, мм"
                                    Кабель_информация.DataGridView1.Item(1, 22).Value = Form1.Database1DataSet1.Кабель.Rows(e11111)(23)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 23).Value = "Толщина электропроводящей водонабухающей ленты поверх экрана, мм"
                                    Кабель_информация.DataGridView1.Item(1, 23).Value = Form1.Database1DataSet1.Кабель.Rows(e11111)(24)

                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 24).Value = "Толщина алюмополимерной герметизирующей ленты, мм"
                                    Кабель_информация.DataGridView1.Item(1, 24).Value = Form1.Database1DataSet1.Кабель.Rows(e11111)(25)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 25).Value = "Удельное термическое сопротивление изоляции (СПЭ), К*м/Вт"
                                    Кабель_информация.DataGridView1.Item(1, 25).Value = Form1.Database1DataSet1.Кабель.Rows(e11111)(26)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 26).Value = "Удельное термическое сопротивление наружной полимерной оболочки, К*м/Вт"
                                    Кабель_информация.DataGridView1.Item(1, 26).Value = Form1.Database1DataSet1.Кабель.Rows(e11111)(27)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 27).Value = "Удельное термическое сопротивление обмоточных и влагозащищающих лент, К*м/Вт"
                                    Кабель_информация.DataGridView1.Item(1, 27).Value = Form1.Database1DataSet1.Кабель.Rows(e11111)(28)

                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 28).Value = "Макимально допустимая температура жилы кабеля при протекании Iкз, С°"
                                    Кабель_информация.DataGridView1.Item(1, 28).Value = Form1.Database1DataSet1.Кабель.Rows(e11111)(29)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 29).Value = "Макимально допустимая температура экрана кабеля при протекании Iкз, С°"
                                    Кабель_информация.DataGridView1.Item(1, 29).Value = Form1.Database1DataSet1.Кабель.Rows(e11111)(30)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 30).Value = "Количество трубок оптических волокон, шт."
                                    Кабель_информация.DataGridView1.Item(1, 30).Value = Form1.Database1DataSet1.Кабель.Rows(e11111)(31)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 31).Value = "Объемная удельная теплоемкость водонаб. слоя, Дж*(К*м3)"
                                    Кабель_информация.DataGridView1.Item(1, 31).Value = Form1.Database1DataSet1.Кабель.Rows(e11111)(32)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 32).Value = "Объемная удельная теплоемкость полупроводящего полиэтилена, Дж*(К*м3)"
                                    Кабель_информация.DataGridView1.Item(1, 32).Value = Form1.Database1DataSet1.Кабель.Rows(e11111)(33)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 33).Value = "Коэффициент диэлектрических потерь для СПЭ"
                                    Кабель_информация.DataGridView1.Item(1, 33).Value = Form1.Database1DataSet1.Кабель.Rows(e11111)(34)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 34).Value = "Относительная диэлектричская проницаемость для СПЭ"
                                    Кабель_информация.DataGridView1.Item(1, 34).Value = Form1.Database1DataSet1.Кабель.Rows(e11111)(35)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 35).Value = "Наличие металлической ленты поверх проволок экрана"
                                    Кабель_информация.DataGridView1.Item(1, 35).Value = Form1.Database1DataSet1.Кабель.Rows(e11111)(36)
                                    ' An empty file name in column 37 only hides the picture box;
                                    ' the image it last held stays assigned.
                                    If Form1.Database1DataSet1.Кабель.Rows(e11111)(37) = "" Then
                                        Кабель_информация.PictureBox1.Visible = False
                                    Else
                                        Try
                                            ' The file name is appended to put1 with no separator
                                            ' added, so put1 must end with whatever separator the
                                            ' path needs. A missing file clears the image through
                                            ' ReplacePicture with Nothing and hides the box. Any
                                            ' exception while loading is ignored, and the
                                            ' remaining rows are still filled.
                                            If System.IO.File.Exists(put1 + Form1.Database1DataSet1.Кабель.Rows(e11111)(37)) Then
                                                ReplacePicture(Кабель_информация.PictureBox1, LoadImageCopy(put1 + Form1.Database1DataSet1.Кабель.Rows(e11111)(37)))
                                                Кабель_информация.PictureBox1.Visible = True
                                            Else
                                                ReplacePicture(Кабель_информация.PictureBox1, Nothing)
                                                Кабель_информация.PictureBox1.Visible = False
                                            End If
                                        Catch ex As Exception

                                        End Try
                                    End If
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 36).Value = "Масса кабеля, кг/км"
                                    Кабель_информация.DataGridView1.Item(1, 36).Value = Form1.Database1DataSet1.Кабель.Rows(e11111)(38)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 37).Value = "Минимальный радиус изгиба кабеля, см"
                                    Кабель_информация.DataGridView1.Item(1, 37).Value = Form1.Database1DataSet1.Кабель.Rows(e11111)(39)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 38).Value = "Допустимое усилие тяжения, кн"
                                    Кабель_информация.DataGridView1.Item(1, 38).Value = Form1.Database1DataSet1.Кабель.Rows(e11111)(40)

                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 39).Value = "Количество жил, шт."
                                    Кабель_информация.DataGridView1.Item(1, 39).Value = Form1.Database1DataSet1.Кабель.Rows(e11111)(42)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 40).Value = "ГОСТ"
                                    Кабель_информация.DataGridView1.Item(1, 40).Value = Form1.Database1DataSet1.Кабель.Rows(e11111)(43)

                                    ' Only the first matching table row is shown; later rows with
                                    ' the same key are ignored.
                                    Exit For
                                End If
                            Next
                            ' The title tells the user whether the key was found, judged by
                            ' whether the cleared grid received any rows.
                            If Кабель_информация.DataGridView1.Rows.Count = 0 Then
                                Кабель_информация.Text = "Такого кабеля нет в базе!!!"
                            Else
                                Кабель_информация.Text = "Информация"
                            End If
                        Else
                            ' The key falls back to column 1 when column 2 is empty, then joins
                            ' column 3 with a space. The table side joins Каталог_для_КЛ columns 1
                            ' and 9. Example: with column 2 empty, column 1 "X" and column 3 "Y",
                            ' the search is for "X Y".
                            Dim d3 As String = DataGridView5.Item(2, e.RowIndex).Value
                            If d3 = "" Then d3 = DataGridView5.Item(1, e.RowIndex).Value
                            Кабель_информация.DataGridView1.Rows.Clear()
                            For e11111 = 0 To Form1.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                                If d3 + " " + DataGridView5.Item(3, e.RowIndex).Value = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(e11111)(1) + " " + Form1.Database1DataSet1.Каталог_для_КЛ.Rows(e11111)(9) Then
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 0).Value = "Марка позиции"
                                    Кабель_информация.DataGridView1.Item(1, 0).Value = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(e11111)(1)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 1).Value = "Наименование"
                                    Кабель_информация.DataGridView1.Item(1, 1).Value = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(e11111)(2)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 2).Value = "Категория"
                                    Кабель_информация.DataGridView1.Item(1, 2).Value = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(e11111)(3)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 3).Value = "Тип"
                                    Кабель_информация.DataGridView1.Item(1, 3).Value = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(e11111)(4)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 4).Value = "Масса, кг"
                                    ' The mass in column 5 is divided by 1000 and shown with three
                                    ' decimals in the current culture. Example: "2500" becomes
                                    ' 2.500. An empty value gives an empty cell. A non-numeric
                                    ' value throws, which ends the stage before the window is
                                    ' shown.
                                    If Form1.Database1DataSet1.Каталог_для_КЛ.Rows(e11111)(5) = "" Then
                                        Кабель_информация.DataGridView1.Item(1, 4).Value = ""
                                    Else
                                        Кабель_информация.DataGridView1.Item(1, 4).Value = Format(CDbl(Form1.Database1DataSet1.Каталог_для_КЛ.Rows(e11111)(5)) / 1000, "0.000")
                                    End If



                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 5).Value = "Объём, м³"
                                    Кабель_информация.DataGridView1.Item(1, 5).Value = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(e11111)(6)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 6).Value = "Размеры"
                                    Кабель_информация.DataGridView1.Item(1, 6).Value = ""
                                    ' The dimensions row depends on the category value just
                                    ' written to grid row 2. For "Плита" or "Лоток", column 7 must
                                    ' hold exactly three "^"-separated parts; for example,
                                    ' "100^50^20" shows "100 , 50 , 20". Any other count leaves
                                    ' the row labelled "Размеры" with an empty value.
                                    If Кабель_информация.DataGridView1.Item(1, 2).Value = "Плита" Or Кабель_информация.DataGridView1.Item(1, 2).Value = "Лоток" Then
                                        Try
                                            Dim ee As String() = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(e11111)(7).ToString().Split("^")

                                            If ee.Length = 3 Then
                                                Кабель_информация.DataGridView1.Item(0, 6).Value = "Длина, Ширина, Высота, мм"
                                                Кабель_информация.DataGridView1.Item(1, 6).Value = ee(0) + " , " + ee(1) + " , " + ee(2)
                                            End If
                                        Catch ex As Exception

                                        End Try
                                    End If

                                    ' For "Труба", exactly two parts are expected; for example,
                                    ' "57^3" shows "57 , 3". Any other count leaves the row empty
                                    ' as above.
                                    If Кабель_информация.DataGridView1.Item(1, 2).Value = "Труба" Then
                                        Try
                                            Dim ee As String() = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(e11111)(7).ToString().Split("^")

                                            If ee.Length = 2 Then
                                                Кабель_информация.DataGridView1.Item(0, 6).Value = "Диаметр, Толщина стенки, мм"
                                                Кабель_информация.DataGridView1.Item(1, 6).Value = ee(0) + " , " + ee(1)
                                            End If
                                        Catch ex As Exception

                                        End Try
                                    End If


                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 7).Value = "Еденица измерения"
                                    Кабель_информация.DataGridView1.Item(1, 7).Value = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(e11111)(8)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 8).Value = "Завод-изготовитель"
                                    Кабель_информация.DataGridView1.Item(1, 8).Value = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(e11111)(9)

                                    ' The picture comes from column 10 under the same rules as for
                                    ' the Кабель table: an empty name hides the box, and a missing
                                    ' file clears and hides it.
                                    If Form1.Database1DataSet1.Каталог_для_КЛ.Rows(e11111)(10) = "" Then
                                        Кабель_информация.PictureBox1.Visible = False
                                    Else
                                        Try
                                            If System.IO.File.Exists(put1 + Form1.Database1DataSet1.Каталог_для_КЛ.Rows(e11111)(10)) Then
                                                ReplacePicture(Кабель_информация.PictureBox1, LoadImageCopy(put1 + Form1.Database1DataSet1.Каталог_для_КЛ.Rows(e11111)(10)))
                                                Кабель_информация.PictureBox1.Visible = True
                                            Else
                                                ReplacePicture(Кабель_информация.PictureBox1, Nothing)
                                                Кабель_информация.PictureBox1.Visible = False
                                            End If
                                        Catch ex As Exception

                                        End Try
                                    End If

                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 9).Value = "ГОСТ"
                                    Кабель_информация.DataGridView1.Item(1, 9).Value = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(e11111)(11)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 10).Value = "Назначение"
                                    Кабель_информация.DataGridView1.Item(1, 10).Value = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(e11111)(13)

                                    ' Extra properties arrive as two parallel "^" lists, names in
                                    ' column 14 and values in column 15, added in pairs from grid
                                    ' row 11. Example: "A^B" with "1^2" adds rows 11 and 12. If
                                    ' column 15 has fewer parts, the first missing value throws
                                    ' after its row and name were added, and the Catch keeps the
                                    ' rows added so far.
                                    If Form1.Database1DataSet1.Каталог_для_КЛ.Rows(e11111)(14) <> "" Then
                                        Try

                                            Dim paramNazv As String() = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(e11111)(14).ToString().Split("^")
                                            Dim paramZnach As String() = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(e11111)(15).ToString().Split("^")

                                            For e123 = 0 To paramNazv.Length - 1
                                                Кабель_информация.DataGridView1.Rows.Add()
                                                Кабель_информация.DataGridView1.Item(0, 11 + e123).Value = paramNazv(e123)
                                                Кабель_информация.DataGridView1.Item(1, 11 + e123).Value = paramZnach(e123)
                                            Next


                                        Catch ex As Exception

                                        End Try
                                    End If


                                    Exit For
                                End If
                            Next
                            ' Same found or not-found title as for the Кабель table.
                            If Кабель_информация.DataGridView1.Rows.Count = 0 Then
                                Кабель_информация.Text = "Такой позиции нет в базе!!!"
                            Else
                                Кабель_информация.Text = "Информация"
                            End If
                        End If
                        ' A minimized window is only restored; otherwise Show(Me) opens it with
                        ' this form as its owner. Clearing the current cell and the selection
                        ' leaves nothing highlighted in the freshly filled grid.
                        Try
                            If Кабель_информация.WindowState = FormWindowState.Minimized Then
                                Кабель_информация.WindowState = FormWindowState.Normal
                            Else
                                Кабель_информация.Show(Me)
                            End If
                        Catch ex As Exception

                        End Try
                        Кабель_информация.DataGridView1.CurrentCell = Nothing
                        Кабель_информация.DataGridView1.ClearSelection()
                    Else
                        ' On this path Кабель_информация is closed first; a failed close is
                        ' ignored.
                        Try
                            Кабель_информация.Close()
                        Catch ex As Exception

                        End Try
                        ' The same first-category test as on the other path, but here it leads to
                        ' the Провода_Ункомтех table and the Информация1 window. Other rows go to
                        ' Form1.INFOKATALOG.
                        If e.ColumnIndex = 8 And (DataGridView5.Item(0, DataGridView5.CurrentCell.RowIndex).Value = "1" Or DataGridView5.Item(0, DataGridView5.CurrentCell.RowIndex).Value.ToString().Substring(0, 2) = "1.") And DataGridView5.Item(1, 0).Value = "Кабельно-проводниковая продукция" Then
                            ' ComboBox2 is reset to a single item, the row's column 2 text, and
                            ' its Text becomes the search key below.
                            Try
                                Информация1.ComboBox2.Items.Clear()
                                Информация1.ComboBox2.Items.Add(DataGridView5.Rows(DataGridView5.CurrentRow.Index).Cells(2).Value)
                                Информация1.ComboBox2.Text = DataGridView5.Rows(DataGridView5.CurrentRow.Index).Cells(2).Value
                                Try
                                    ' A table row matches when its columns 1 and 2, joined by a
                                    ' space, equal ComboBox2's text and grid column 3 equals table
                                    ' column 7. An exception inside the scan ends it quietly, with
                                    ' no window and no message.
                                    For e11111 = 0 To Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                                        ' On a match, the description goes to RichTextBox1 and the
                                        ' grid is resized to 16 rows in one step. Rows can then be
                                        ' filled by index in any order, which is why the ГОСТ row
                                        ' 15 is written before rows 11 to 14.
                                        If Form1.Database1DataSet1.Провода_Ункомтех.Rows(e11111)(1).ToString() + " " + Form1.Database1DataSet1.Провода_Ункомтех.Rows(e11111)(2).ToString() = Информация1.ComboBox2.Text And DataGridView5.Item(3, DataGridView5.CurrentCell.RowIndex).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(e11111)(7).ToString() Then
                                            Информация1.RichTextBox1.Text = Form1.Database1DataSet1.Провода_Ункомтех.Rows(e11111)(5).ToString()
                                            Информация1.DataGridView1.Rows.Clear()
                                            Информация1.DataGridView1.RowCount = 16
                                            Информация1.DataGridView1.Item(0, 0).Value = "Масса провода, кг/км"
                                            Информация1.DataGridView1.Item(1, 0).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(e11111)(4).ToString()

                                            Информация1.DataGridView1.Item(0, 1).Value = "Наружный диаметр провода, мм"
                                            Информация1.DataGridView1.Item(1, 1).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(e11111)(3).ToString()

                                            Информация1.DataGridView1.Item(0, 2).Value = "Завод-изготовитель"
                                            Информация1.DataGridView1.Item(1, 2).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(e11111)(7).ToString()

                                            Информация1.DataGridView1.Item(0, 3).Value = "Допустимый ток нагрузки, А"
                                            Информация1.DataGridView1.Item(1, 3).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(e11111)(14).ToString()

                                            Информация1.DataGridView1.Item(0, 4).Value = "Допустимый ток КЗ, кА"
                                            Информация1.DataGridView1.Item(1, 4).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(e11111)(17).ToString()

                                            Информация1.DataGridView1.Item(0, 5).Value = "Удельное активное сопротивление, Ом/км:"
                                            Информация1.DataGridView1.Item(1, 5).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(e11111)(12).ToString()

                                            Информация1.DataGridView1.Item(0, 6).Value = "Удельное реактивное сопротивление, Ом/км:"
                                            Информация1.DataGridView1.Item(1, 6).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(e11111)(13).ToString()

                                            Информация1.DataGridView1.Item(0, 7).Value = "Прочность при растяжении жилы, кН:"
                                            Информация1.DataGridView1.Item(1, 7).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(e11111)(8).ToString()

                                            Информация1.DataGridView1.Item(0, 8).Value = "Максимальная температура эксплуатации, гр.С:"
                                            Информация1.DataGridView1.Item(1, 8).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(e11111)(19).ToString()

                                            Информация1.DataGridView1.Item(0, 9).Value = "Минимальная температура эксплуатации, гр.С:"
                                            Информация1.DataGridView1.Item(1, 9).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(e11111)(18).ToString()

                                            Информация1.DataGridView1.Item(0, 10).Value = "Минимальная температура монтажа, гр.С:"
                                            Информация1.DataGridView1.Item(1, 10).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(e11111)(20).ToString()

                                            Информация1.DataGridView1.Item(0, 15).Value = "ГОСТ:"
                                            Информация1.DataGridView1.Item(1, 15).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(e11111)(16).ToString()

                                            Информация1.DataGridView1.Item(0, 11).Value = "Количество фазных жил, шт.:"
                                            Информация1.DataGridView1.Item(1, 11).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(e11111)(21).ToString()

                                            Информация1.DataGridView1.Item(0, 12).Value = "Количество несущих / нулевых жил, шт.:"
                                            Информация1.DataGridView1.Item(1, 12).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(e11111)(22).ToString()

                                            Информация1.DataGridView1.Item(0, 13).Value = "Модуль упругости, Н/мм²:"
                                            Информация1.DataGridView1.Item(1, 13).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(e11111)(23).ToString()

                                            Информация1.DataGridView1.Item(0, 14).Value = "Температурный коэффициент линейного расширения, гр.-1:"
                                            Информация1.DataGridView1.Item(1, 14).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows(e11111)(24).ToString()

                                            ' PictureBox2 is shown only when the value in grid row
                                            ' 2 contains one fixed substring; otherwise it is
                                            ' hidden.
                                            If Информация1.DataGridView1.Item(1, 2).Value.ToString().Contains("Zalnonix") Then Информация1.PictureBox2.Visible = True Else Информация1.PictureBox2.Visible = False

                                            ' The main picture is chosen by an exact match of
                                            ' table column 1 against five fixed values. Any other
                                            ' value leaves the image from the previous lookup in
                                            ' place.
                                            If Form1.Database1DataSet1.Провода_Ункомтех.Rows(e11111)(1).ToString() = "СИП-1" Then Информация1.PictureBox1.Image = My.Resources.СИП_1
                                            If Form1.Database1DataSet1.Провода_Ункомтех.Rows(e11111)(1).ToString() = "СИП-2" Then Информация1.PictureBox1.Image = My.Resources.СИП_2
                                            If Form1.Database1DataSet1.Провода_Ункомтех.Rows(e11111)(1).ToString() = "СИП-3" Then Информация1.PictureBox1.Image = My.Resources.СИП_3
                                            If Form1.Database1DataSet1.Провода_Ункомтех.Rows(e11111)(1).ToString() = "СИП-4" Then Информация1.PictureBox1.Image = My.Resources.СИП_4
                                            If Form1.Database1DataSet1.Провода_Ункомтех.Rows(e11111)(1).ToString() = "АС" Then Информация1.PictureBox1.Image = My.Resources.Провод_АС

                                            Информация1.Show(Me)
                                            Информация1.provod = 6

                                            Exit For
                                        End If
                                        ' Reached only when the last table row did not match,
                                        ' because a match leaves the loop first. An empty table
                                        ' runs no iteration and shows no message.
                                        If e11111 = Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1 Then
                                            MsgBox("Провода НЕТ в БАЗЕ!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try
                            Catch

                            End Try
                        Else
                            ' Other rows pass their key to Form1.INFOKATALOG: column 2 and column
                            ' 3 joined by a space, or column 1 and column 3 when column 2 is
                            ' empty. This branch also requires the current cell, not only the
                            ' clicked one, to be in column 8.
                            If DataGridView5.CurrentCell.ColumnIndex = 8 Then
                                If DataGridView5.Item(2, DataGridView5.CurrentCell.RowIndex).Value <> "" Then

                                    Form1.INFOKATALOG(DataGridView5.Item(2, DataGridView5.CurrentCell.RowIndex).Value + " " + DataGridView5.Item(3, DataGridView5.CurrentCell.RowIndex).Value)
                                Else
                                    Form1.INFOKATALOG(DataGridView5.Item(1, DataGridView5.CurrentCell.RowIndex).Value + " " + DataGridView5.Item(3, DataGridView5.CurrentCell.RowIndex).Value)
                                End If
                            End If
                        End If
                    End If




                End If
            End If
        Catch

        End Try

        'Разбитие узла
        Try
            ' Stage 3 is chosen by the current cell's column, not by e.ColumnIndex. A null or
            ' empty column 10 leaves the handler, and either test catches both cases because
            ' Nothing equals "" in VB comparison.
            If DataGridView5.CurrentCell.ColumnIndex = 11 Then
                If DataGridView5.Item(10, e.RowIndex).Value = "" Or DataGridView5.Item(10, e.RowIndex).Value = Nothing Then Exit Sub
                ' The prompt quotes the row's number. Only Yes splits the row; No or Cancel leaves
                ' the table untouched.
                Dim t1 As String = "Вы уверены, что хотитете разбить узел №" + DataGridView5.Item(0, e.RowIndex).Value + "???"
                Dim t2 As String = "Сообщение"
                Dim ty As MsgBoxStyle = MsgBoxStyle.YesNoCancel
                Dim dd As MsgBoxResult = MsgBox(t1, ty + vbExclamation + TopMostMsg, t2)
                If dd = vbYes Then
                    ' The list is split on "^" into component entries, and each entry's own fields
                    ' are split on "*" further down.
                    Dim komponenty As String() = DataGridView5.Item(10, e.RowIndex).Value.ToString().Split("^")
                    ' countA is the node's quantity from column 5. A value that cannot become a
                    ' Double throws here, before anything is removed, and the split is abandoned.
                    Dim countA As Double = DataGridView5.Item(5, e.RowIndex).Value
                    DataGridView5.ClearSelection()

                    Dim rowNumNaz As Integer = 0
                    For rg = e.RowIndex To 0 Step -1
                        If DataGridView5.Item(0, rg).Style.BackColor = Color.Green Then
                            rowNumNaz = rg
                            Exit For
                        End If
                    Next
                    ' rowa is the row just above the node, or 0 for the first row, and every
                    ' component starts its search from it. Example: splitting row 7 gives rowa 6,
                    ' and after row 7 is removed, row 6 is still the same row.
                    Dim rowa As Integer = Math.Max(e.RowIndex - 1, 0)

                    '!!!удаляем строку
                    DataGridView5.Rows.RemoveAt(e.RowIndex)

                    Dim tyre As Integer = 0
                    ' Components whose placing failed, one a line.
                    Dim neRazmesheny As String = ""
                    ' Each component is placed on its own, so a failure for one does not stop the
                    ' others.
                    For aaa = 0 To komponenty.Length - 1


                        ' Each column 10 item is "key*factor*..." separated by "^". The factor is
                        ' read only when the item has exactly three parts. One or two parts give
                        ' factor 1. polyaKomponenta(0) must equal catalogue column 1 + " " + column 10.
                        Dim polyaKomponenta As String() = komponenty(aaa).Split("*")
                        Dim countF As Double = 1
                        ' Example: "A*2*x" gives factor 2, while "A*2" gives 1. A factor that
                        ' cannot become a Double throws outside the catalogue Try. That ends the
                        ' split stage with the node row already removed and the remaining
                        ' components not placed.
                        If polyaKomponenta.Length = 3 Then countF = polyaKomponenta(1)
                        ' The current cell goes back to rowa before each component, because
                        ' placing the previous component moved it to the row that component was
                        ' written to.
                        DataGridView5.CurrentCell = DataGridView5.Item(0, rowa)
                        ' rowFound becomes 1 when an existing row with the same columns 2 and 3 is
                        ' reused; the quantity is then added rather than set.
                        Dim rowFound As Integer = 0
                        Try
                            ' Takes the first catalogue row whose columns 1 and 10, joined by a
                            ' space, equal the entry's key. A key that matches no row adds nothing
                            ' and is not named in the error message, because only an exception
                            ' records a component.
                            For e11111 = 0 To Form1.Database1DataSet1.Каталог.Rows.Count - 1

                                If polyaKomponenta(0) = Form1.Database1DataSet1.Каталог.Rows(e11111)(1) + " " + Form1.Database1DataSet1.Каталог.Rows(e11111)(10) Then

                                    ' rowNomer stays -1 until a target row is chosen.
                                    Dim rowNomer As Integer = -1
                                    Try
                                        'Ищем строку, в выделенной ячейке, нужной категории

                                        Dim t0 As Integer
                                        Dim ist As Integer
                                        Try
                                            ' Walks up from the current cell to the nearest row
                                            ' with a pink column 0 and makes it current. With none
                                            ' above, row 0 becomes current. That row is where the
                                            ' search for this component's place begins.
                                            t0 = DataGridView5.CurrentCell.RowIndex
                                            For ist = t0 To 0 Step -1
                                                If DataGridView5.Item(0, ist).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                                                    DataGridView5.CurrentCell = DataGridView5.Item(0, ist)
                                                    Exit For
                                                Else
                                                    If ist = 0 Then DataGridView5.CurrentCell = DataGridView5.Item(0, ist)
                                                End If
                                            Next
                                        Catch ex As Exception
                                            ' If the walk throws, row 0 is made current instead.
                                            DataGridView5.CurrentCell = DataGridView5.Item(0, 0)
                                        End Try

                                        ' Searches from the row after the section start. An
                                        ' existing row with the same column 2 and 3 is reused, and
                                        ' its quantity is added to (rowFound = 1). Reaching the next
                                        ' section header with no match inserts a new row before
                                        ' it. Reaching the last row appends a row. Reaching the
                                        ' component's own category header switches to a search
                                        ' inside that category.
                                        For i = DataGridView5.CurrentCell.RowIndex + 1 To DataGridView5.RowCount - 1
                                            Try
                                                Dim marka As String = ""
                                                Dim izgotovitel As String = ""
                                                marka = Form1.Database1DataSet1.Каталог.Rows(e11111)(1)
                                                izgotovitel = Form1.Database1DataSet1.Каталог.Rows(e11111)(10)
                                                ' The grid's columns 2 and 3 are compared with
                                                ' catalogue columns 1 and 10, the same pair that
                                                ' forms the component key, so a row carrying that
                                                ' pair is reused. An exception during the comparison
                                                ' is ignored, and the row is then checked as a
                                                ' header or as the end of the table.
                                                If DataGridView5.Item(2, i).Value = marka And DataGridView5.Item(3, i).Value = izgotovitel Then
                                                    rowNomer = i
                                                    DataGridView5.CurrentCell = DataGridView5.Item(1, rowNomer)
                                                    rowFound = 1
                                                    GoTo lll
                                                End If
                                            Catch ex As Exception

                                            End Try
                                            ' Reaching the next section header means there was no
                                            ' match. With CheckBox2 ticked, a new yellow category
                                            ' row titled from catalogue column 6 is inserted at
                                            ' the header's place and the item row goes directly
                                            ' under it. Unticked, only the item row is inserted
                                            ' before the header.
                                            If DataGridView5.Item(0, i).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                                                If rowNomer = -1 Then

                                                    Dim rowsNomer As Integer = i

                                                    If CheckBox2.Checked Then
                                                        DataGridView5.Rows.Insert(i)

                                                        DataGridView5.Item(1, rowsNomer).Style.BackColor = Color.Yellow
                                                        DataGridView5.Item(1, rowsNomer).Value = Form1.Database1DataSet1.Каталог.Rows(e11111)(6)
                                                        DataGridView5.Item(1, rowsNomer).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                        DataGridView5.Item(8, rowsNomer).Value = DBNull.Value
                                                        DataGridView5.Item(11, rowsNomer).Value = DBNull.Value


                                                        If DataGridView5.RowCount = 1 Then
                                                            DataGridView5.Item(0, DataGridView5.RowCount - 1).Value = "1"
                                                        Else
                                                            Dim prevNumberParts As String()
                                                            Dim GGGG As String = ""
                                                            ' A new category row is numbered one above the part
                                                            ' before the dot of the row above it, as the comment
                                                            ' below shows. If the row above has one or three
                                                            ' parts, the new category stays unnumbered until the
                                                            ' renumbering at the end.
                                                            prevNumberParts = DataGridView5.Item(0, rowsNomer - 1).Value.ToString().Split(".")
                                                            If prevNumberParts.Length = 2 Then
                                                                ' prevNumberParts(0) + 1 mixes a String and an Integer, so VB
                                                                ' adds them as numbers: "3" + 1 is 4, not "31".
                                                                DataGridView5.Item(0, rowsNomer).Value = CStr(CInt(prevNumberParts(0) + 1))
                                                            End If
                                                        End If

                                                        ' The item row goes directly after the new category,
                                                        ' so the category heads it.
                                                        DataGridView5.Rows.Insert(rowsNomer + 1)
                                                        rowNomer = rowsNomer + 1
                                                    Else
                                                        ' Unticked, the item row takes the header's index
                                                        ' and pushes the header down.
                                                        DataGridView5.Rows.Insert(rowsNomer)
                                                        rowNomer = rowsNomer

                                                    End If


                                                    DataGridView5.CurrentCell = DataGridView5.Item(1, rowNomer)


                                                    GoTo lll
                                                End If
                                            End If

                                            ' On the last row, with no match and no header found,
                                            ' the component is appended at the end, after a new
                                            ' category row when CheckBox2 is ticked. This test
                                            ' comes before the category test below, which still
                                            ' runs for the same row.
                                            If i = DataGridView5.RowCount - 1 Then
                                                If CheckBox2.Checked Then
                                                    DataGridView5.Rows.Add()

                                                    DataGridView5.Item(1, DataGridView5.RowCount - 1).Style.BackColor = Color.Yellow
                                                    DataGridView5.Item(1, DataGridView5.RowCount - 1).Value = Form1.Database1DataSet1.Каталог.Rows(e11111)(6)
                                                    DataGridView5.Item(1, DataGridView5.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                    DataGridView5.Item(8, DataGridView5.RowCount - 1).Value = DBNull.Value
                                                    DataGridView5.Item(11, DataGridView5.RowCount - 1).Value = DBNull.Value

                                                    If DataGridView5.RowCount = 1 Then
                                                        DataGridView5.Item(0, DataGridView5.RowCount - 1).Value = "1"
                                                    Else
                                                        Dim prevNumberParts As String()
                                                        Dim GGGG As String = ""
                                                        ' Same numbering as for an inserted category, read
                                                        ' from the row that is now second to last.
                                                        prevNumberParts = DataGridView5.Item(0, DataGridView5.RowCount - 2).Value.ToString().Split(".")
                                                        If prevNumberParts.Length = 2 Then
                                                            DataGridView5.Item(0, DataGridView5.RowCount - 1).Value = CStr(CInt(prevNumberParts(0) + 1))
                                                        End If
                                                    End If

                                                End If

                                                ' The item row itself, appended after any new
                                                ' category.
                                                DataGridView5.Rows.Add()
                                                rowNomer = DataGridView5.RowCount - 1
                                                DataGridView5.CurrentCell = DataGridView5.Item(1, rowNomer)
                                            End If
                                            ' Reaching a yellow row titled like catalogue column 6
                                            ' means the component's category exists in this
                                            ' section. The search moves inside that category, and
                                            ' the outer scan ends whatever the result.
                                            If DataGridView5.Item(1, i).Value = Form1.Database1DataSet1.Каталог.Rows(e11111)(6) And DataGridView5.Item(1, i).Style.BackColor = Color.Yellow Then

                                                ' Inside the category, a row with equal columns 2
                                                ' and 3 is reused. Otherwise the item is inserted
                                                ' before the next yellow category or pink header,
                                                ' which keeps it inside this category.
                                                For ggg = i + 1 To DataGridView5.RowCount - 1

                                                    Try
                                                        Dim marka As String = ""
                                                        Dim izgotovitel As String = ""
                                                        marka = Form1.Database1DataSet1.Каталог.Rows(e11111)(1)
                                                        izgotovitel = Form1.Database1DataSet1.Каталог.Rows(e11111)(10)
                                                        If DataGridView5.Item(2, ggg).Value = marka And DataGridView5.Item(3, ggg).Value = izgotovitel Then
                                                            rowNomer = ggg
                                                            DataGridView5.CurrentCell = DataGridView5.Item(1, rowNomer)
                                                            rowFound = 1
                                                            GoTo lll
                                                        End If
                                                    Catch ex As Exception

                                                    End Try
                                                    If rowFound = 0 Then
                                                        If DataGridView5.Item(1, ggg).Style.BackColor = Color.Yellow Or DataGridView5.Item(0, ggg).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                                                            DataGridView5.Rows.Insert(ggg)
                                                            rowNomer = ggg
                                                            DataGridView5.CurrentCell = DataGridView5.Item(1, rowNomer)
                                                            Exit For
                                                        End If

                                                    End If
                                                Next

                                                ' The category ran to the end of the table, so the
                                                ' item is appended as its last row.
                                                If rowNomer = -1 Then
                                                    DataGridView5.Rows.Add()
                                                    rowNomer = DataGridView5.RowCount - 1
                                                    DataGridView5.CurrentCell = DataGridView5.Item(1, rowNomer)
                                                End If

                                                Exit For
                                            End If
                                        Next
                                        ' The search start is the last row, so the loop did not
                                        ' run: the component is appended at the end.
                                        If rowNomer = -1 Then
                                            ' With CheckBox2 ticked, a category row is appended
                                            ' first without a number; the renumbering after all
                                            ' components gives it one.
                                            If CheckBox2.Checked Then
                                                DataGridView5.Rows.Add()
                                                DataGridView5.Item(1, DataGridView5.RowCount - 1).Style.BackColor = Color.Yellow
                                                DataGridView5.Item(1, DataGridView5.RowCount - 1).Value = Form1.Database1DataSet1.Каталог.Rows(e11111)(6)
                                                DataGridView5.Item(1, DataGridView5.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                                                DataGridView5.Item(8, DataGridView5.RowCount - 1).Value = DBNull.Value
                                                DataGridView5.Item(11, DataGridView5.RowCount - 1).Value = DBNull.Value
                                            End If
                                            DataGridView5.Rows.Add()
                                            rowNomer = DataGridView5.RowCount - 1
                                            DataGridView5.CurrentCell = DataGridView5.Item(1, rowNomer)
                                        End If
                                    Catch ex As Exception

                                    End Try
' Reached both by GoTo and by falling through. If the search left rowNomer at -1, Rows(-1) throws,
' and the Catch at the end of the catalogue loop skips this component and names it in the error below.
lll:
                                    DataGridView5.Rows(rowNomer).Selected = True

                                    ' When catalogue column 2 has text, it becomes the shown
                                    ' column 1 and catalogue column 1 goes to column 2, the field
                                    ' the reuse test compares. When catalogue column 2 is empty,
                                    ' column 1 shows catalogue column 1 and column 2 is cleared.
                                    If Form1.Database1DataSet1.Каталог.Rows(e11111)(2).ToString <> "" Then
                                        DataGridView5.Item(1, rowNomer).Value = Form1.Database1DataSet1.Каталог.Rows(e11111)(2)
                                        DataGridView5.Item(2, rowNomer).Value = Form1.Database1DataSet1.Каталог.Rows(e11111)(1)
                                    Else
                                        DataGridView5.Item(1, rowNomer).Value = Form1.Database1DataSet1.Каталог.Rows(e11111)(1)
                                        DataGridView5.Item(2, rowNomer).Value = ""
                                    End If


                                    DataGridView5.Item(3, rowNomer).Value = Form1.Database1DataSet1.Каталог.Rows(e11111)(10)
                                    ' Column 3 gets catalogue column 10, the second half of the
                                    ' reuse test. In the unit text, "м2" and "м3" become "м²" and
                                    ' "м³".
                                    DataGridView5.Item(4, rowNomer).Value = Form1.Database1DataSet1.Каталог.Rows(e11111)(13).ToString().Replace("м2", "м²").Replace("м3", "м³")
                                    If rowFound = 0 Then
                                        ' A new row takes the node quantity times the factor.
                                        ' Example: a node quantity of 3 and a factor of 2 give
                                        ' "6".
                                        DataGridView5.Item(5, rowNomer).Value = CStr(countA * countF)
                                    Else
                                        ' A reused row adds to its old quantity. CDbl of the old
                                        ' value plus the product as text makes VB add them as
                                        ' numbers, so 4 plus "6" stores 10.
                                        DataGridView5.Item(5, rowNomer).Value = CDbl(DataGridView5.Item(5, rowNomer).Value) + CStr(countA * countF)
                                    End If
                                    Try
                                        ' Column 6 is catalogue column 4 divided by 1000, with
                                        ' three decimals. A non-numeric value leaves column 6 as
                                        ' it was.
                                        DataGridView5.Item(6, rowNomer).Value = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(e11111)(4)) / 1000, "0.000")
                                    Catch ex As Exception

                                    End Try
                                    DataGridView5.Item(7, rowNomer).Value = Form1.Database1DataSet1.Каталог.Rows(e11111)(12)
                                    DataGridView5.Item(9, rowNomer).Value = ""
                                    ' Column 9 gets the first "^" part of catalogue column 21, or
                                    ' stays empty. DBNull is tested first, so the comparison with
                                    ' "" is made only on real values.
                                    If Form1.Database1DataSet1.Каталог.Rows(e11111)(21) IsNot DBNull.Value Then
                                        If Form1.Database1DataSet1.Каталог.Rows(e11111)(21) <> "" Then
                                            Dim ee As String() = Form1.Database1DataSet1.Каталог.Rows(e11111)(21).ToString().Split("^")
                                            DataGridView5.Item(9, rowNomer).Value = ee(0)
                                        End If
                                    End If

                                    ' A component whose catalogue column 20 has text carries that
                                    ' list into column 10, so its row can itself be split later.
                                    ' Otherwise columns 10 and 11 are cleared.
                                    If Form1.Database1DataSet1.Каталог.Rows(e11111)(20) IsNot DBNull.Value Then
                                        If Form1.Database1DataSet1.Каталог.Rows(e11111)(20) = "" Then
                                            DataGridView5.Item(10, rowNomer).Value = ""
                                            DataGridView5.Item(11, rowNomer).Value = DBNull.Value
                                        Else
                                            DataGridView5.Item(10, rowNomer).Value = Form1.Database1DataSet1.Каталог.Rows(e11111)(20)
                                        End If
                                    Else
                                        DataGridView5.Item(10, rowNomer).Value = ""
                                        DataGridView5.Item(11, rowNomer).Value = DBNull.Value
                                    End If

                                    Try
                                        ' Shows column 11 as soon as any row has column 10 text.
                                        ' The column is never hidden here; the full recheck after
                                        ' the loop does that.
                                        For a = 0 To DataGridView5.Rows.Count - 1
                                            If DataGridView5.Item(10, a).Value <> "" And DataGridView5.Item(10, a).Value <> Nothing Then
                                                DataGridView5.Columns(11).Visible = True
                                                Exit For
                                            End If
                                        Next
                                    Catch ex As Exception

                                    End Try

                                    Try
                                        Dim chisloText As String = DataGridView5.Item(6, rowNomer).Value
                                        ' Cuts trailing zeros from the column 6 text, then a
                                        ' trailing separator. Example: "2.500" becomes "2.5" and
                                        ' "3.000" becomes "3". Empty text is skipped, because
                                        ' Nothing compares equal to "" in VB.
                                        If chisloText <> Nothing Or chisloText <> "" Then
                                            For a = chisloText.Length - 1 To 0 Step -1
                                                If chisloText(a) = "0" Then
                                                    chisloText = chisloText.Substring(0, chisloText.Length - 1)
                                                    ' Setting a to the new length makes the loop's step
                                                    ' of -1 land on the new last character, so after
                                                    ' each cut the scan starts again at the end.
                                                    a = chisloText.Length
                                                Else
                                                    If chisloText(a) = "," Or chisloText(a) = "." Then
                                                        chisloText = chisloText.Substring(0, chisloText.Length - 1)
                                                    End If
                                                    Exit For
                                                End If
                                            Next

                                            DataGridView5.Item(6, rowNomer).Value = chisloText
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    tyre = 1
                                    ' Only the first catalogue match is placed.
                                    Exit For
                                End If
                            Next
                        Catch ex As Exception
                            ' Each failed component is added on a new line, so the final message
                            ' lists one per line.
                            neRazmesheny = neRazmesheny & vbCrLf & polyaKomponenta(0)
                        End Try
                    Next

                    ' Full renumbering after a split. Rows with Green or the pink of a section
                    ' header in column 0 get an empty number and do not advance the counters.
                    ' Yellow category rows get 1, 2, 3. Every other row gets "category.sub", and
                    ' sub restarts at 1 after each category. Example: category, row, row, category,
                    ' row gives 1, 1.1, 1.2, 2, 2.1. Rows above the first category get "0.1",
                    ' "0.2".
                    Try
                        Dim NomeraKat As Integer = 1
                        Dim NomeraSub As Integer = 1
                        ' This pass overwrites every number written earlier in the split,
                        ' including those of inserted categories.
                        For r = 0 To DataGridView5.RowCount - 1
                            If DataGridView5.Item(0, r).Style.BackColor <> Color.Green And DataGridView5.Item(0, r).Style.BackColor <> Color.FromArgb(255, 192, 192) Then
                                If DataGridView5.Item(1, r).Style.BackColor = Color.Yellow Then 'если категория
                                    DataGridView5.Item(0, r).Value = CStr(NomeraKat)
                                    NomeraKat = NomeraKat + 1
                                    NomeraSub = 1
                                Else 'если позиция
                                    DataGridView5.Item(0, r).Value = NomeraKat - 1 & "." & NomeraSub
                                    NomeraSub = NomeraSub + 1
                                End If
                            Else
                                DataGridView5.Item(0, r).Value = ""
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                    Try
                        ' Rechecked after the split because the removed node row may have been the
                        ' only one with column 10 text, while the placed components may have added
                        ' some.
                        DataGridView5.Columns(11).Visible = False
                        For a = 0 To DataGridView5.Rows.Count - 1
                            If DataGridView5.Item(10, a).Value <> "" And DataGridView5.Item(10, a).Value <> Nothing Then
                                DataGridView5.Columns(11).Visible = True
                                Exit For
                            End If
                        Next
                    Catch ex As Exception

                    End Try

                    ' A component that could not be placed is named, and the split is not reported as done.
                    If neRazmesheny <> "" Then MsgBox("Не размещены позиции узла:" & neRazmesheny, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Exit Sub
                    Try
                        ' Reached only when no component was listed as failed; uses the same fixed
                        ' values as the toast after a single-row delete.
                        Dim t As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!") With {.Height = rng.Next(100, 100)}
                        t.Show()
                    Catch ex As Exception

                    End Try
                End If
            End If
        Catch

        End Try
    End Sub

End Class
