' Handles every click on DataGridView5, a grid of positions whose structure is carried by colour:
' a yellow cell in column 1 marks a category header, a pink cell marks a section header, and a
' green cell in column 0 marks a row that takes no number, while column 0 holds dotted numbers
' such as 2 or 2.3. A click in column 13 removes a row or a whole header block, and a click in
' column 8 fills an information window from tables in Совместная_работа_ZENTATIX.Database1DataSet1
' or passes a key to INFOKATALOG. A click in column 11 replaces an assembly row by its parts from
' the Каталог table. Throughout, a position is identified by its marking, a space and its
' manufacturer, taken from grid columns 2 (or 1 when 2 is blank) and 3. Column 10 holds an
' assembly's composition and decides whether column 11 is shown, so the delete and split paths
' recheck it after changing rows. The split uses the grid's current cell as a search cursor, so
' the order in which it is moved matters.
Partial Public Class Form200
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every CellClick, whatever its name says. Three separate Try blocks run in turn:
    ''' column 13 deletes, column 8 shows catalogue information, and column 11 splits an assembly.
    ''' Each block swallows its own exceptions, so a failure in one still lets the later blocks run.
    ''' </summary>
    Private Sub DataGridView5_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView5.CellClick
        ' The delete block reads the clicked row through CurrentRow rather than e.RowIndex, so it
        ' relies on the click having already made that row current. Any exception, such as a
        ' non-numeric number part met while renumbering, ends the block with the grid left as far
        ' as it got, and the info and split blocks still run afterwards.
        Try
            ' RowIndex -1 is the column-header row, so clicks there never delete. VB's And
            ' evaluates both comparisons, which does no harm here because neither of them can
            ' throw.
            If e.ColumnIndex = 13 And e.RowIndex >= 0 Then
                ' Yellow in column 1 marks a category header, and pink (255,192,192) marks a
                ' section header. Ordinary rows are deleted at once with no confirmation; headers
                ' go to the confirmed branches below.
                If DataGridView5.Item(1, DataGridView5.CurrentRow.Index).Style.BackColor <> Color.Yellow And DataGridView5.Item(1, DataGridView5.CurrentRow.Index).Style.BackColor <> Color.FromArgb(255, 192, 192) Then
                    ' m is taken before the removal. Once the row is gone, the row that followed
                    ' it slides up into index m, so the renumbering loop below starts exactly at
                    ' the first row after the deleted one.
                    Dim m As Integer
                    ' n doubles as a running counter. Each following row is given the number n
                    ' currently spells, and then the last part of n is raised by one for the next
                    ' row.
                    Dim n() As String
                    m = DataGridView5.CurrentRow.Index
                    ' The deleted row's number is split into its dotted parts, so the rows that
                    ' follow can take over its numbering.
                    n = DataGridView5.Item(0, m).Value.ToString.Split(".")

                    ' RemoveAt shifts every later row up by one index. The loop bound Rows.Count -
                    ' 1 is read after this line, so it already reflects the smaller grid.
                    DataGridView5.Rows.RemoveAt(DataGridView5.CurrentRow.Index)
                    ' Renumbers only the rows after the deleted one, up to the next yellow or pink
                    ' header. The last part is incremented. Example: deleting 2.3 from 2.1–2.5
                    ' turns 2.4 and 2.5 into 2.3 and 2.4. Numbers with more than three parts are
                    ' left as they are.
                    For m = m To DataGridView5.Rows.Count - 1
                        ' A deleted row with an empty number splits into a single empty part, so
                        ' n(0) = "" and nothing is renumbered. When the deleted row was the last
                        ' one, m is already past Rows.Count - 1 and the loop body never runs.
                        If n(0) = "" Or DataGridView5.Item(1, m).Style.BackColor = Color.Yellow Or DataGridView5.Item(1, m).Style.BackColor = Color.FromArgb(255, 192, 192) Then Exit For
                        ' Rows marked green in column 0 keep whatever they hold and do not use up
                        ' a number. Example: after 2.3 is deleted from the run 2.3, green row,
                        ' 2.5, the green row is untouched and 2.5 becomes 2.3.
                        If DataGridView5.Item(0, m).Style.BackColor = Color.Green Then Continue For
                        ' For a one-part number, the whole number is the counter. CInt throws on
                        ' text that is not a whole number, and the outer Catch then stops the
                        ' renumbering midway. Storing CInt(n(0)) + 1 back into the String array
                        ' keeps its text form.
                        If n.Length = 1 Then
                            DataGridView5.Item(0, m).Value = n(0)
                            n(0) = CInt(n(0)) + 1
                        End If
                        ' With two parts only the second is counted, and the first part never
                        ' changes. The renumbering therefore keeps the category prefix of the
                        ' deleted row.
                        If n.Length = 2 Then
                            DataGridView5.Item(0, m).Value = n(0) & "." & n(1)
                            n(1) = CInt(n(1)) + 1
                        End If

                        ' With three parts only the third is counted. Example: deleting 1.2.5
                        ' gives the following rows 1.2.5, 1.2.6 and so on.
                        If n.Length = 3 Then
                            DataGridView5.Item(0, m).Value = n(0) & "." & n(1) & "." & n(2)
                            n(2) = CInt(n(2)) + 1
                        End If
                    Next
                    ' The toast appears only after a single-row delete, because header deletes
                    ' report through a message box instead. Any failure while building or showing
                    ' the toast is ignored.
                    Try
                        ' Random.Next(2000, 2000) always returns 2000, so the toast always gets
                        ' 2000 and a height of 100.
                        Dim MyTeost As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!") With {.Height = rng.Next(100, 100)}
                        MyTeost.Show()

                    Catch ex As Exception
                    End Try


                Else
                    ' Reached only for a header row. Yellow is tested first, so a row that is not
                    ' yellow here must be a pink section header.
                    If DataGridView5.Item(1, DataGridView5.CurrentRow.Index).Style.BackColor = Color.Yellow Then
                        Dim msg As String = "Вы уверены, что хотите удалить всю категорию из ТАБЛИЦЫ???"
                        Dim style As MsgBoxStyle = MsgBoxStyle.YesNoCancel
                        Dim title As String = "Сообщение"
                        Dim response As MsgBoxResult
                        ' The answer comes from a three-button question. Its style is built by
                        ' adding the YesNoCancel button set, the question icon and TopMostMsg.
                        response = MsgBox(msg, style + MsgBoxStyle.Question + TopMostMsg, title)
                        ' Only Yes goes on; every other answer leaves the table unchanged.
                        If response = MsgBoxResult.No Or response = MsgBoxResult.Cancel Or response = MsgBoxResult.Abort Or response = MsgBoxResult.Ignore Then Exit Sub
                        ' m is the header row itself and is the lower end of the bottom-up delete,
                        ' so the header is removed together with its rows.
                        Dim m As Integer
                        m = DataGridView5.CurrentRow.Index
                        ' Starting f at the clicked row means a header with no rows under it
                        ' deletes only itself.
                        Dim f As Integer = e.RowIndex
                        ' The category ends at the next yellow or pink header, so the following
                        ' category or section survives.
                        For i = DataGridView5.CurrentRow.Index + 1 To DataGridView5.Rows.Count - 1
                            ' Example: a yellow header at row 4, items at rows 5 to 7 and another
                            ' yellow header at row 8 leave f = 7, so rows 7, 6, 5 and 4 are
                            ' removed. A category at the bottom of the grid runs to the last row.
                            If DataGridView5.Item(1, i).Style.BackColor = Color.Yellow Or DataGridView5.Item(1, i).Style.BackColor = Color.FromArgb(255, 192, 192) Then Exit For
                            ' f always holds the last row found so far inside the block.
                            f = i
                        Next
                        ' Deleting from the bottom up keeps the lower indexes valid while rows are
                        ' removed.
                        For i = f To m Step -1
                            DataGridView5.Rows.RemoveAt(i)
                        Next
                        ' Deleting a category does not renumber; the message asks the user to do
                        ' it.
                        MsgBox("Категория удалена, выполните нумерацию!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    Else
                        Dim msg As String = "Вы уверены, что хотите удалить весь раздел из ТАБЛИЦЫ???"
                        Dim style As MsgBoxStyle = MsgBoxStyle.YesNoCancel
                        Dim title As String = "Сообщение"
                        Dim response As MsgBoxResult
                        response = MsgBox(msg, style + MsgBoxStyle.Question + TopMostMsg, title)
                        If response = MsgBoxResult.No Or response = MsgBoxResult.Cancel Or response = MsgBoxResult.Abort Or response = MsgBoxResult.Ignore Then Exit Sub
                        Dim m As Integer
                        ' m is the pink header's row, so the header is deleted along with
                        ' everything under it.
                        m = DataGridView5.CurrentRow.Index
                        Dim f As Integer = e.RowIndex
                        ' A section ends only at the next pink header, so all of its categories go
                        ' with it.
                        For i = DataGridView5.CurrentRow.Index + 1 To DataGridView5.Rows.Count - 1
                            ' Yellow rows do not stop this scan. Example: pink at row 10, yellow
                            ' at 11, items at 12 and 13, yellow at 14, an item at 15 and pink at
                            ' 16 give f = 15. Rows 15 down to 10 are removed, and the section
                            ' starting at 16 stays.
                            If DataGridView5.Item(1, i).Style.BackColor = Color.FromArgb(255, 192, 192) Then Exit For
                            f = i
                        Next
                        ' Same bottom-up removal as for a category, from the last row of the
                        ' section up to its header.
                        For i = f To m Step -1
                            DataGridView5.Rows.RemoveAt(i)
                        Next
                        ' As with a category, numbers are not redone here. The rows after the
                        ' removed block keep their old numbers until the user renumbers.
                        MsgBox("Раздел удален, выполните нумерацию!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    End If
                End If
                ' After any delete, the split column is shown only if some remaining row still has
                ' a composition in column 10.
                Try
                    ' Column 11 is hidden first so that it stays hidden when no row has a
                    ' composition left, including when the grid is now empty.
                    DataGridView5.Columns(11).Visible = False
                    For yyy As Integer = 0 To DataGridView5.Rows.Count - 1
                        ' A cell counts as filled only when its value is neither empty text nor
                        ' unset. In VB an unset value compares equal to "", so both tests reject
                        ' it.
                        If DataGridView5.Item(10, yyy).Value <> "" And DataGridView5.Item(10, yyy).Value <> Nothing Then
                            DataGridView5.Columns(11).Visible = True
                            Exit For
                        End If
                    Next
                Catch ex As Exception
                End Try
            End If

        Catch ex As Exception
        End Try
        ' The info block also runs on every click. A click on the column-header row gives
        ' e.RowIndex = -1, the first Item call below throws, and this Catch swallows it. After a
        ' delete in the first block, e.RowIndex may point to another row or past the end, but that
        ' click was on column 13, so the column-8 test keeps anything from opening.
        Try
            ' Only rows whose number has more than one character open information. A single-digit
            ' header number such as "3" is skipped, and the later Substring(0, 2) has enough
            ' characters.
            If DataGridView5.Item(0, e.RowIndex).Value.ToString.Length > 1 Then
                ' Both paths below test column 8 again, but this outer test is what keeps clicks
                ' on other columns from closing any of the information windows.
                If e.ColumnIndex = 8 Then
                    ' A Tag of "1" on column 1 sends the row to the cable and catalogue window.
                    ' Any other row goes to the wire window or INFOKATALOG. The opposite windows
                    ' are closed first, so only one information window stays open.
                    If DataGridView5.Item(1, e.RowIndex).Tag = "1" Then
                        ' Closing Информация1 and Инфо first leaves the cable window as the only
                        ' one of these open. Any exception from closing is ignored so the lookup
                        ' still goes on.
                        Try
                            Информация1.Close()
                            Инфо.Close()
                        Catch ex As Exception
                        End Try

                        ' Cable data is shown only for rows in category 1 ("1" or "1.…"), and only
                        ' when the first row of the grid is the cable-products category.
                        If e.ColumnIndex = 8 And (DataGridView5.Item(0, DataGridView5.CurrentCell.RowIndex).Value = "1" Or DataGridView5.Item(0, DataGridView5.CurrentCell.RowIndex).Value.ToString.Substring(0, 2) = "1.") And DataGridView5.Item(1, 0).Value = "Кабельно-проводниковая продукция" Then ' информация кабеля 

                            Кабель_информация.DataGridView1.Rows.Clear()
                            ' The grid was just cleared, so row k in the writes below is the k-th
                            ' row added. Each label-and-value pair relies on that order, and
                            ' adding or removing one Rows.Add shifts every index after it.
                            For i = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows.Count - 1
                                ' The key is marking (column 2) + " " + manufacturer (column 3),
                                ' compared with Кабель items 1 and 4. Exit For keeps only the
                                ' first match.
                                If DataGridView5.Item(2, e.RowIndex).Value + " " + DataGridView5.Item(3, e.RowIndex).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(1) + " " + Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(4) Then
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 0).Value = "Марка кабеля"
                                    Кабель_информация.DataGridView1.Item(1, 0).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(1)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 1).Value = "Наименование (спецификация)"
                                    Кабель_информация.DataGridView1.Item(1, 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(2)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 2).Value = "Наименование (объёмы работ)"
                                    Кабель_информация.DataGridView1.Item(1, 2).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(3)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 3).Value = "Завод-изготовитель"
                                    Кабель_информация.DataGridView1.Item(1, 3).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(4)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 4).Value = "Номинальное напряжение, кВ"
                                    Кабель_информация.DataGridView1.Item(1, 4).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(5)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 5).Value = "Сечение жилы, мм²"
                                    Кабель_информация.DataGridView1.Item(1, 5).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(6)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 6).Value = "Материал жилы"
                                    Кабель_информация.DataGridView1.Item(1, 6).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(7)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 7).Value = "Конструкция жилы"
                                    Кабель_информация.DataGridView1.Item(1, 7).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(8)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 8).Value = "Диаметр жилы, мм"
                                    Кабель_информация.DataGridView1.Item(1, 8).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(9)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 9).Value = "Сопротивление жилы постоянному току, Ом/км"
                                    Кабель_информация.DataGridView1.Item(1, 9).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(10)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 10).Value = "Наружный диаметр кабеля, мм"
                                    Кабель_информация.DataGridView1.Item(1, 10).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(11)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 11).Value = "Длительно допустимая температура жилы, С°"
                                    Кабель_информация.DataGridView1.Item(1, 11).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(12)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 12).Value = "Сечение экрана, мм²"
                                    Кабель_информация.DataGridView1.Item(1, 12).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(13)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 13).Value = "Материал экрана"
                                    Кабель_информация.DataGridView1.Item(1, 13).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(14)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 14).Value = "Конструкция экрана"
                                    Кабель_информация.DataGridView1.Item(1, 14).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(15)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 15).Value = "Толщина экрана, мм"
                                    Кабель_информация.DataGridView1.Item(1, 15).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(16)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 16).Value = "Толщина внутреннего полимерного электропроводящего слоя, мм"
                                    Кабель_информация.DataGridView1.Item(1, 16).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(17)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 17).Value = "Максимальная температура экрана, С°"
                                    Кабель_информация.DataGridView1.Item(1, 17).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(18)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 18).Value = "Сечение жилы по МЭК 228, мм²"
                                    Кабель_информация.DataGridView1.Item(1, 18).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(19)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 19).Value = "Ёмкость кабеля, мкФ/км"
                                    Кабель_информация.DataGridView1.Item(1, 19).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(20)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 20).Value = "Толщина изоляции из СПЭ, мм"
                                    Кабель_информация.DataGridView1.Item(1, 20).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(21)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 21).Value = "Толщина наружного полимерного электропроводящего слоя, мм"
                                    Кабель_информация.DataGridView1.Item(1, 21).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(22)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 22).Value = "Толщина электропроводящей водонабухающей ленты поверх электропроводящего слоя, мм"
                                    Кабель_информация.DataGridView1.Item(1, 22).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(23)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 23).Value = "Толщина электропроводящей водонабухающей ленты поверх экрана, мм"
                                    Кабель_информация.DataGridView1.Item(1, 23).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(24)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 24).Value = "Толщина алюмополимерной герметизирующей ленты, мм"
                                    Кабель_информация.DataGridView1.Item(1, 24).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(25)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 25).Value = "Удельное термическое сопротивление изоляции (СПЭ), К*м/Вт"
                                    Кабель_информация.DataGridView1.Item(1, 25).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(26)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 26).Value = "Удельное термическое сопротивление наружной полимерной оболочки, К*м/Вт"
                                    Кабель_информация.DataGridView1.Item(1, 26).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(27)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 27).Value = "Удельное термическое сопротивление обмоточных и влагозащищающих лент, К*м/Вт"
                                    Кабель_информация.DataGridView1.Item(1, 27).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(28)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 28).Value = "Макимально допустимая температура жилы кабеля при протекании Iкз, С°"
                                    Кабель_информация.DataGridView1.Item(1, 28).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(29)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 29).Value = "Макимально допустимая температура экрана кабеля при протекании Iкз, С°"
                                    Кабель_информация.DataGridView1.Item(1, 29).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(30)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 30).Value = "Количество трубок оптических волокон, шт."
                                    Кабель_информация.DataGridView1.Item(1, 30).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(31)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 31).Value = "Объемная удельная теплоемкость водонаб. слоя, Дж*(К*м3)"
                                    Кабель_информация.DataGridView1.Item(1, 31).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(32)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 32).Value = "Объемная удельная теплоемкость полупроводящего полиэтилена, Дж*(К*м3)"
                                    Кабель_информация.DataGridView1.Item(1, 32).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(33)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 33).Value = "Коэффициент диэлектрических потерь для СПЭ"
                                    Кабель_информация.DataGridView1.Item(1, 33).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(34)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 34).Value = "Относительная диэлектричская проницаемость для СПЭ"
                                    Кабель_информация.DataGridView1.Item(1, 34).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(35)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 35).Value = "Наличие металлической ленты поверх проволок экрана"
                                    Кабель_информация.DataGridView1.Item(1, 35).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(36)
                                    ' Image paths are relative to put1. An empty name or a missing
                                    ' file hides the picture instead of failing.
                                    If Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(37) = "" Then
                                        Кабель_информация.PictureBox1.Visible = False
                                    Else
                                        ' If the file check or the image load throws,
                                        ' ReplacePicture is not reached, and the picture box keeps
                                        ' its previous image and visibility.
                                        Try
                                            ' The stored name is appended to put1 by plain
                                            ' concatenation, so put1 must already end with any
                                            ' separator the name needs.
                                            If System.IO.File.Exists(put1 + Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(37)) = True Then
                                                ' The box is made visible only after the new picture
                                                ' has been handed to it.
                                                ReplacePicture(Кабель_информация.PictureBox1, LoadImageCopy(put1 + Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(37)))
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
                                    Кабель_информация.DataGridView1.Item(1, 36).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(38)

                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 37).Value = "Минимальный радиус изгиба кабеля, см"
                                    Кабель_информация.DataGridView1.Item(1, 37).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(39)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 38).Value = "Допустимое усилие тяжения, кн"
                                    Кабель_информация.DataGridView1.Item(1, 38).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(40)

                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 39).Value = "Количество жил, шт."
                                    Кабель_информация.DataGridView1.Item(1, 39).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(42)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 40).Value = "ГОСТ"
                                    Кабель_информация.DataGridView1.Item(1, 40).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i).Item(43)

                                    Exit For
                                End If
                            Next
                            ' An empty grid here means no row matched, and the window title says
                            ' so.
                            If Кабель_информация.DataGridView1.Rows.Count = 0 Then
                                Кабель_информация.Text = "Такого кабеля нет в базе!!!"
                            Else
                                Кабель_информация.Text = "Информация"
                            End If

                        Else


                            ' When column 2 is blank, the name in column 1 is used as the marking.
                            ' This matches how split rows are filled when the catalogue has no
                            ' separate name.
                            Dim haracterstika As String = DataGridView5.Item(2, e.RowIndex).Value
                            ' Nothing compares equal to "" in VB, so an unset column-2 cell also
                            ' falls back to column 1.
                            If haracterstika = "" Then haracterstika = DataGridView5.Item(1, e.RowIndex).Value

                            Кабель_информация.DataGridView1.Rows.Clear()
                            ' Same cleared-grid rule as in the cable path. Row k is the k-th row
                            ' added, so the fixed indexes 0 to 10 and the 11 + rty rows below
                            ' follow the order of the Rows.Add calls.
                            For i = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                                ' The key is marking + " " + manufacturer, compared with
                                ' Каталог_для_КЛ items 1 and 9.
                                If haracterstika + " " + DataGridView5.Item(3, e.RowIndex).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) + " " + Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9) Then
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 0).Value = "Марка позиции"
                                    Кабель_информация.DataGridView1.Item(1, 0).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 1).Value = "Наименование"
                                    Кабель_информация.DataGridView1.Item(1, 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(2)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 2).Value = "Категория"
                                    Кабель_информация.DataGridView1.Item(1, 2).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(3)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 3).Value = "Тип"
                                    Кабель_информация.DataGridView1.Item(1, 3).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(4)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 4).Value = "Масса, кг"

                                    ' An empty mass stays empty, because CDbl("") would throw.
                                    ' Otherwise kilograms are shown in thousands with three
                                    ' decimals; 2500 becomes 2.500.
                                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(5) = "" Then
                                        Кабель_информация.DataGridView1.Item(1, 4).Value = ""
                                    Else
                                        Кабель_информация.DataGridView1.Item(1, 4).Value = Format((CDbl(Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(5)) / 1000), "0.000")
                                    End If
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 5).Value = "Объём, м³"
                                    Кабель_информация.DataGridView1.Item(1, 5).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(6)

                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 6).Value = "Размеры"
                                    Кабель_информация.DataGridView1.Item(1, 6).Value = ""
                                    ' Plates and trays store dimensions as "L^W^H", and pipes
                                    ' store them as "D^wall". Any other part count leaves
                                    ' "Размеры" blank. Example: "500^300^100" shows as "500 , 300
                                    ' , 100".
                                    If Кабель_информация.DataGridView1.Item(1, 2).Value = "Плита" Or Кабель_информация.DataGridView1.Item(1, 2).Value = "Лоток" Then
                                        ' A DBNull dimension field becomes "" through ToString,
                                        ' splits into one part and so leaves "Размеры" blank. Any
                                        ' error while reading item 7 is caught here and has the
                                        ' same effect.
                                        Try
                                            Dim str() As String = (Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(7).ToString.Split("^"))
                                            ' Example: a plate stored as "500^300" has only two
                                            ' parts and shows no dimensions, because exactly three
                                            ' are required here.
                                            If str.Length = 3 Then
                                                Кабель_информация.DataGridView1.Item(0, 6).Value = "Длина, Ширина, Высота, мм"
                                                Кабель_информация.DataGridView1.Item(1, 6).Value = str(0) & " , " & str(1) & " , " & str(2)
                                            End If
                                        Catch ex As Exception
                                        End Try
                                    End If
                                    ' The category is read back from row 2 of the information
                                    ' grid, which was filled from item 3 just above. Both tests
                                    ' therefore depend on that row having been added first.
                                    If Кабель_информация.DataGridView1.Item(1, 2).Value = "Труба" Then
                                        Try
                                            Dim str() As String = (Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(7).ToString.Split("^"))

                                            ' Example: a pipe stored as "110^6.3" shows "110 ,
                                            ' 6.3" under "Диаметр, Толщина стенки, мм". A third
                                            ' part would leave the row blank.
                                            If str.Length = 2 Then
                                                Кабель_информация.DataGridView1.Item(0, 6).Value = "Диаметр, Толщина стенки, мм"
                                                Кабель_информация.DataGridView1.Item(1, 6).Value = str(0) & " , " & str(1)
                                            End If
                                        Catch ex As Exception
                                        End Try

                                    End If

                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 7).Value = "Еденица измерения"
                                    Кабель_информация.DataGridView1.Item(1, 7).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(8)
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 8).Value = "Завод-изготовитель"
                                    Кабель_информация.DataGridView1.Item(1, 8).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9)
                                    ' Same picture rule as for cables, but the file name is in
                                    ' item 10. An empty name hides the picture box without
                                    ' touching the file system.
                                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(10) = "" Then
                                        Кабель_информация.PictureBox1.Visible = False
                                    Else
                                        Try
                                            If System.IO.File.Exists(put1 + Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(10)) = True Then
                                                ReplacePicture(Кабель_информация.PictureBox1, LoadImageCopy(put1 + Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(10)))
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
                                    Кабель_информация.DataGridView1.Item(1, 9).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(11)
                                    'пошёл цикл 
                                    Кабель_информация.DataGridView1.Rows.Add()
                                    Кабель_информация.DataGridView1.Item(0, 10).Value = "Назначение"
                                    Кабель_информация.DataGridView1.Item(1, 10).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(13)
                                    ' Items 14 and 15 are parallel "^"-lists of captions and
                                    ' values, added as rows from index 11 on. If the value list is
                                    ' shorter, the catch ends the loop early.
                                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(14) <> "" Then
                                        Try
                                            Dim zagolovki() As String = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(14).ToString.Split("^")
                                            ' Example: captions "A^B^C" with values "1^2" add rows
                                            ' A = 1 and B = 2. A third row is then added and its
                                            ' caption C written before reading the missing value
                                            ' throws, so that row stays with an empty value.
                                            Dim znacheniya() As String = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(15).ToString.Split("^")
                                            ' The loop is bounded by the caption count, so values
                                            ' past the last caption are never shown.
                                            For rty = 0 To zagolovki.Length - 1

                                                Кабель_информация.DataGridView1.Rows.Add()
                                                Кабель_информация.DataGridView1.Item(0, 11 + rty).Value = zagolovki(rty)
                                                Кабель_информация.DataGridView1.Item(1, 11 + rty).Value = znacheniya(rty)
                                            Next

                                        Catch ex As Exception
                                        End Try
                                    End If
                                    ' Leaving at the first match keeps a later row with the same
                                    ' key from appending a second block of rows after the first.
                                    Exit For
                                End If
                            Next
                            ' An empty grid after the scan means no catalogue row matched, because
                            ' a match always adds rows before any step that can fail.
                            If Кабель_информация.DataGridView1.Rows.Count = 0 Then Кабель_информация.Text = "Такой позиции нет в базе!!!" Else Кабель_информация.Text = "Информация"
                        End If 'Иначе

                        ' Any error from showing or restoring the window is ignored. The current
                        ' cell and the selection are cleared afterwards in either case, so no row
                        ' appears highlighted.
                        Try
                            ' A minimized window is restored rather than shown again. Show(Me)
                            ' makes this form its owner.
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
                        ' For rows whose Tag is not "1", the cable window is closed so that it
                        ' does not stay open beside the wire window or the catalogue window.
                        Try
                            Кабель_информация.Close()
                        Catch ex As Exception
                        End Try
                        ' Same category-1 test as in the cable path. Here it chooses the wire
                        ' window Информация1, and every other row goes to INFOKATALOG. The row is
                        ' taken from CurrentCell rather than e.RowIndex.
                        If e.ColumnIndex = 8 And (DataGridView5.Item(0, DataGridView5.CurrentCell.RowIndex).Value = "1" Or DataGridView5.Item(0, DataGridView5.CurrentCell.RowIndex).Value.ToString.Substring(0, 2) = "1.") And DataGridView5.Item(1, 0).Value = "Кабельно-проводниковая продукция" Then
                            'Провода, Кабель
                            Try
                                Информация1.ComboBox2.Items.Clear()
                                Информация1.ComboBox2.Items.Add(DataGridView5.Rows.Item(DataGridView5.CurrentRow.Index).Cells(2).Value)
                                Информация1.ComboBox2.Text = DataGridView5.Rows.Item(DataGridView5.CurrentRow.Index).Cells(2).Value
                                ' A failure inside the search ends it silently, without the
                                ' not-found message.
                                Try
                                    ' The key is read back from ComboBox2.Text, which was set from
                                    ' column 2 just above, so those two steps must stay in this
                                    ' order.
                                    For i = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                                        ' Wires match on marking + " " + section (items 1 and 2)
                                        ' against column 2, and on manufacturer (item 7) against
                                        ' column 3.
                                        If Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(1).ToString & " " & Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(2).ToString = Информация1.ComboBox2.Text And DataGridView5.Item(3, DataGridView5.CurrentCell.RowIndex).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(7).ToString Then

                                            Информация1.RichTextBox1.Text = Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(5).ToString
                                            Информация1.DataGridView1.Rows.Clear()
                                            Информация1.DataGridView1.RowCount = 16
                                            Информация1.DataGridView1.Item(0, 0).Value = "Масса провода, кг/км"
                                            Информация1.DataGridView1.Item(1, 0).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(4).ToString
                                            Информация1.DataGridView1.Item(0, 1).Value = "Наружный диаметр провода, мм"
                                            Информация1.DataGridView1.Item(1, 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(3).ToString
                                            Информация1.DataGridView1.Item(0, 2).Value = "Завод-изготовитель"
                                            Информация1.DataGridView1.Item(1, 2).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(7).ToString
                                            Информация1.DataGridView1.Item(0, 3).Value = "Допустимый ток нагрузки, А"
                                            Информация1.DataGridView1.Item(1, 3).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(14).ToString
                                            Информация1.DataGridView1.Item(0, 4).Value = "Допустимый ток КЗ, кА"
                                            Информация1.DataGridView1.Item(1, 4).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(17).ToString
                                            Информация1.DataGridView1.Item(0, 5).Value = "Удельное активное сопротивление, Ом/км:"
                                            Информация1.DataGridView1.Item(1, 5).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(12).ToString
                                            Информация1.DataGridView1.Item(0, 6).Value = "Удельное реактивное сопротивление, Ом/км:"
                                            Информация1.DataGridView1.Item(1, 6).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(13).ToString
                                            Информация1.DataGridView1.Item(0, 7).Value = "Прочность при растяжении жилы, кН:"
                                            Информация1.DataGridView1.Item(1, 7).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(8).ToString
                                            Информация1.DataGridView1.Item(0, 8).Value = "Максимальная температура эксплуатации, гр.С:"
                                            Информация1.DataGridView1.Item(1, 8).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(19).ToString
                                            Информация1.DataGridView1.Item(0, 9).Value = "Минимальная температура эксплуатации, гр.С:"
                                            Информация1.DataGridView1.Item(1, 9).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(18).ToString
                                            Информация1.DataGridView1.Item(0, 10).Value = "Минимальная температура монтажа, гр.С:"
                                            Информация1.DataGridView1.Item(1, 10).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(20).ToString
                                            Информация1.DataGridView1.Item(0, 15).Value = "ГОСТ:"
                                            Информация1.DataGridView1.Item(1, 15).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(16).ToString
                                            Информация1.DataGridView1.Item(0, 11).Value = "Количество фазных жил, шт.:"
                                            Информация1.DataGridView1.Item(1, 11).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(21).ToString
                                            Информация1.DataGridView1.Item(0, 12).Value = "Количество несущих / нулевых жил, шт.:"
                                            Информация1.DataGridView1.Item(1, 12).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(22).ToString
                                            Информация1.DataGridView1.Item(0, 13).Value = "Модуль упругости, Н/мм²:"
                                            Информация1.DataGridView1.Item(1, 13).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(23).ToString
                                            Информация1.DataGridView1.Item(0, 14).Value = "Температурный коэффициент линейного расширения, гр.-1:"
                                            Информация1.DataGridView1.Item(1, 14).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(24).ToString
                                            ' The manufacturer picture is shown only for that
                                            ' manufacturer.
                                            If Информация1.DataGridView1.Item(1, 2).Value.ToString.Contains("Ункомтех") Then
                                                Информация1.PictureBox2.Visible = True
                                            Else
                                                Информация1.PictureBox2.Visible = False
                                            End If

                                            ' Only these markings have a built-in picture; other
                                            ' markings keep the image already shown.
                                            If Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(1).ToString = "СИП-1" Then Информация1.PictureBox1.Image = My.Resources.СИП_1
                                            ' Each test compares the same marking with a different
                                            ' text, so at most one of these lines replaces the
                                            ' picture.
                                            If Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(1).ToString = "СИП-2" Then Информация1.PictureBox1.Image = My.Resources.СИП_2
                                            If Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(1).ToString = "СИП-3" Then Информация1.PictureBox1.Image = My.Resources.СИП_3
                                            If Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(1).ToString = "СИП-4" Then Информация1.PictureBox1.Image = My.Resources.СИП_4
                                            If Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(1).ToString = "АС" Then Информация1.PictureBox1.Image = My.Resources.Провод_АС
                                            Информация1.Show(Me)
                                            Информация1.provod = 6
                                            ' Leaving at the match also skips the not-found check
                                            ' below, so a match on the last row never shows the
                                            ' message.
                                            Exit For

                                        End If
                                        ' Reached only when the last row is checked without a
                                        ' match, because a match exits the loop first. An empty
                                        ' table shows no message.
                                        If i = Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1 Then
                                            ' When nothing matches, Информация1 is not shown,
                                            ' although its ComboBox2 already holds the new text.
                                            MsgBox("Провода НЕТ в БАЗЕ!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try

                            Catch ex As Exception


                            End Try
                        Else
                            ' The column is checked through CurrentCell here, so the INFOKATALOG
                            ' call depends on the clicked cell being the current one.
                            If DataGridView5.CurrentCell.ColumnIndex = 8 Then
                                ' Same marking fallback as above: column 2 when filled, otherwise
                                ' column 1, followed by the manufacturer.
                                If DataGridView5.Item(2, DataGridView5.CurrentCell.RowIndex).Value <> "" Then
                                    Совместная_работа_ZENTATIX.INFOKATALOG(DataGridView5.Item(2, DataGridView5.CurrentCell.RowIndex).Value + " " + DataGridView5.Item(3, DataGridView5.CurrentCell.RowIndex).Value)
                                Else
                                    Совместная_работа_ZENTATIX.INFOKATALOG(DataGridView5.Item(1, DataGridView5.CurrentCell.RowIndex).Value + " " + DataGridView5.Item(3, DataGridView5.CurrentCell.RowIndex).Value)

                                End If
                            End If

                        End If

                    End If

                End If
            End If

        Catch ex As Exception
        End Try
        ' The split is keyed on the current cell's column rather than e.ColumnIndex, so it follows
        ' wherever the earlier blocks left the current cell. An exception that escapes the inner
        ' Try blocks ends the split here, with no renumbering and no column-11 check.
        Try
            If DataGridView5.CurrentCell.ColumnIndex = 11 Then
                ' A row without a composition has nothing to split.
                If DataGridView5.Item(10, e.RowIndex).Value = "" Or DataGridView5.Item(10, e.RowIndex).Value = Nothing Then
                    ' Exit Sub ends the handler. Because this is the last block, nothing else is
                    ' skipped.
                    Exit Sub
                End If
                ' The question names the assembly by its number from column 0, so the user sees
                ' which row is about to be replaced.
                Dim msg As String = "Вы уверены, что хотитете разбить узел №" + DataGridView5.Item(0, e.RowIndex).Value + "???"
                Dim style As MsgBoxStyle = MsgBoxStyle.YesNoCancel
                Dim title As String = "Сообщение"
                Dim response As MsgBoxResult
                response = MsgBox(msg, style + MsgBoxStyle.Question + TopMostMsg, title)
                ' Only Yes starts the split. No, Cancel or closing the box leaves the row as it
                ' is.
                If response = MsgBoxResult.Yes Then
                    ' Column 10 holds the assembly's parts as "^"-separated entries. Each entry is
                    ' "marking manufacturer*factor*…". Only the part before the first "*" is the
                    ' lookup key.
                    Dim massiv() As String = DataGridView5.Item(10, e.RowIndex).Value.ToString.Split("^")
                    ' OBEM is the assembly's quantity from column 5, converted by VB from the cell
                    ' value in the current culture. Text that does not convert throws here, before
                    ' the assembly row is removed, so the grid stays unchanged.
                    Dim OBEM As Double = DataGridView5.Item(5, e.RowIndex).Value
                    ' Clearing the selection first lets the rows the parts were written to stand
                    ' out as selected once the split is over.
                    DataGridView5.ClearSelection()
                    Dim g As Integer = 0
                    For i = e.RowIndex To 0 Step -1
                        If DataGridView5.Item(0, i).Style.BackColor = Color.Green Then
                            g = i
                            Exit For
                        End If
                    Next
                    ' Row above the assembly (row 0 when the assembly is first), saved before the
                    ' assembly row is removed. Every part's search starts from here, so parts land
                    ' near where the assembly stood.
                    Dim row As Integer = Math.Max(e.RowIndex - 1, 0)
                    ' From here on the assembly row is gone. Its quantity survives only in OBEM,
                    ' and a failure later in the split does not bring the row back.
                    DataGridView5.Rows.RemoveAt(e.RowIndex)
                    Dim ff As Integer = 0
                    ' Parts whose placing failed, one a line.
                    Dim neRazmesheny As String = ""
                    ' An entry that matches no catalogue row is neither placed nor reported,
                    ' because only an exception inside the per-part Try adds a name to
                    ' neRazmesheny. An empty entry, such as one after a trailing "^", matches
                    ' nothing, since every catalogue key contains a space.
                    For m = 0 To massiv.Length - 1
                        ' Example: "ABC Maker*2.5*шт" splits into "ABC Maker", "2.5" and "шт". The
                        ' first part must equal catalogue item 1, a space and item 10 exactly.
                        Dim vett() As String = massiv(m).Split("*")
                        ' VB converts the factor from text in the current culture. That conversion
                        ' sits outside the per-part Try, so a factor that does not convert ends
                        ' the whole split through the outer Catch. By then the assembly row is
                        ' already removed, and no renumbering follows.
                        Dim vasyya As Double = 1
                        ' The scaling factor is read only when an entry has exactly three
                        ' "*"-parts; otherwise each part gets the assembly's own quantity.
                        ' Example: assembly quantity 4 and entry "X Y*2.5*шт" give 4 × 2.5 = 10.
                        If vett.Length = 3 Then vasyya = vett(1)
                        ' The current cell is reset for each part, because the previous part's
                        ' search moved it.
                        DataGridView5.CurrentCell = DataGridView5.Item(0, row)
                        ' proverka0 = 0 means the part gets a fresh row. A value of 1 means the
                        ' part was found in an existing row, and its quantity is added to that
                        ' row's.
                        Dim proverka0 As Integer = 0
                        ' Any exception for this part appends the part's key to neRazmesheny, and
                        ' the loop moves on to the next part.
                        Try
                            For y = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows.Count - 1
                                If vett(0) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(y).Item(1) + " " + Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(y).Item(10) Then
                                    ' -1 marks that no target row has been chosen yet for this
                                    ' part.
                                    Dim strokazamena As Integer = -1
                                    ' If placement throws while strokazamena is still -1,
                                    ' selecting row -1 below throws in turn, and the part is
                                    ' reported as not placed.
                                    Try
                                        Dim z, k As Integer
                                        Try
                                            ' z starts at row, the row above the old assembly,
                                            ' because the current cell was reset there for this
                                            ' part.
                                            z = DataGridView5.CurrentCell.RowIndex
                                            ' Walks upward to the nearest pink section header, or
                                            ' to row 0 if there is none. The search for an
                                            ' existing or new row then starts just below that
                                            ' header.
                                            For k = z To 0 Step -1
                                                ' Example: with a pink header at row 3 and row = 7,
                                                ' the current cell moves to row 3 and the scan below
                                                ' starts at row 4.
                                                If DataGridView5.Item(0, k).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                                                    DataGridView5.CurrentCell = DataGridView5.Item(0, k)
                                                    Exit For
                                                End If

                                                ' When no pink row lies above, the walk ends at row
                                                ' 0 and the scan starts at row 1. A pink row 0 is
                                                ' caught by the test above first.
                                                If k = 0 Then DataGridView5.CurrentCell = DataGridView5.Item(0, k)

                                            Next
                                        Catch ex As Exception
                                            ' If reading the rows fails, the search falls back to
                                            ' the top of the grid.
                                            DataGridView5.CurrentCell = DataGridView5.Item(0, 0)
                                        End Try


                                        ' Scans the section downward. A row with the same marking
                                        ' (column 2) and manufacturer (column 3) is reused, and
                                        ' proverka0 = 1 makes the quantity add up instead of
                                        ' overwrite.
                                        For r = DataGridView5.CurrentCell.RowIndex + 1 To DataGridView5.RowCount - 1
                                            Try
                                                Dim g1, v1 As String

                                                g1 = ""
                                                v1 = ""

                                                ' Converting catalogue item 1 or item 10 to String
                                                ' throws on DBNull. The Catch then skips only the
                                                ' match test, and the header checks below still run
                                                ' for this row.
                                                g1 = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(y).Item(1)
                                                v1 = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(y).Item(10)

                                                ' A row written for a part with no catalogue name
                                                ' holds "" in column 2, as the name rule further
                                                ' down sets it. A later part of that kind therefore
                                                ' does not match here and gets a row of its own.
                                                If DataGridView5.Item(2, r).Value = g1 And DataGridView5.Item(3, r).Value = v1 Then
                                                    strokazamena = r
                                                    DataGridView5.CurrentCell = DataGridView5.Item(1, strokazamena)
                                                    proverka0 = 1
                                                    Exit For
                                                End If
                                            Catch ex As Exception
                                            End Try

                                            ' Reaching the next section header with no match
                                            ' inserts a blank row at the header's own index. That
                                            ' pushes the header down one row and makes the part
                                            ' the last row of the current section.
                                            If DataGridView5.Item(0, r).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                                                If strokazamena = -1 Then
                                                    Dim plyz As Integer = r
                                                    DataGridView5.Rows.Insert(plyz)
                                                    strokazamena = plyz
                                                    DataGridView5.CurrentCell = DataGridView5.Item(1, strokazamena)
                                                    Exit For
                                                End If

                                            End If

                                            ' The scan reached the last row without a match, so
                                            ' the part is appended at the end of the grid. The For
                                            ' bound was fixed at loop start, so the added row is
                                            ' not scanned.
                                            If r = DataGridView5.RowCount - 1 Then
                                                DataGridView5.Rows.Add()
                                                strokazamena = DataGridView5.RowCount - 1
                                                DataGridView5.CurrentCell = DataGridView5.Item(1, strokazamena)

                                            End If
                                            ' A yellow category row whose text equals the
                                            ' catalogue category (item 6) limits the search to
                                            ' that category. A missing part is then placed inside
                                            ' it instead of at the end of the grid.
                                            If DataGridView5.Item(1, r).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(y).Item(6) And (DataGridView5.Item(1, r).Style.BackColor = Color.Yellow) Then
                                                ' The inner scan starts just under the matching
                                                ' category header and looks for the part only inside
                                                ' that category.
                                                For a = r + 1 To DataGridView5.RowCount - 1
                                                    Try
                                                        Dim g1, v1 As String
                                                        g1 = ""
                                                        v1 = ""

                                                        g1 = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(y).Item(1)
                                                        v1 = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(y).Item(10)

                                                        ' Same column-2 and column-3 test as the outer scan,
                                                        ' limited to the rows of the category.
                                                        If DataGridView5.Item(2, a).Value = g1 And DataGridView5.Item(3, a).Value = v1 Then
                                                            strokazamena = a
                                                            DataGridView5.CurrentCell = DataGridView5.Item(1, strokazamena)
                                                            proverka0 = 1
                                                            Exit For
                                                        End If
                                                    Catch ex As Exception
                                                    End Try
                                                    ' No match was found yet, so the new row is inserted
                                                    ' just before the next category or section header.
                                                    ' That keeps the part as the last row of its own
                                                    ' category.
                                                    If proverka0 = 0 Then
                                                        ' Here yellow is read from column 1 and pink from
                                                        ' column 0. Example: a category header at 5, items
                                                        ' at 6 to 8 and a pink row at 9 put a new part at
                                                        ' row 9, and the pink header moves to 10.
                                                        If DataGridView5.Item(1, a).Style.BackColor = Color.Yellow Or DataGridView5.Item(0, a).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                                                            DataGridView5.Rows.Insert(a)
                                                            strokazamena = a
                                                            DataGridView5.CurrentCell = DataGridView5.Item(1, strokazamena)
                                                            Exit For
                                                        End If

                                                    End If

                                                Next

                                                ' The category runs to the end of the grid, so the
                                                ' part is appended as the last row.
                                                If strokazamena = -1 Then
                                                    DataGridView5.Rows.Add()
                                                    strokazamena = DataGridView5.RowCount - 1
                                                    DataGridView5.CurrentCell = DataGridView5.Item(1, strokazamena)
                                                End If
                                                ' The category has been handled, and scanning
                                                ' further sections must not pick a second target
                                                ' row.
                                                Exit For

                                            End If

                                        Next
                                        ' The search start is the last row, so the loop did not
                                        ' run: the part is appended at the end.
                                        If strokazamena = -1 Then
                                            DataGridView5.Rows.Add()
                                            strokazamena = DataGridView5.RowCount - 1
                                            DataGridView5.CurrentCell = DataGridView5.Item(1, strokazamena)
                                        End If
                                    Catch ex As Exception
                                    End Try

                                    ' Marks the target row, so that the rows selected at the end
                                    ' of the split show where the parts went.
                                    DataGridView5.Rows.Item(strokazamena).Selected = True

                                    ' When the catalogue has a name (item 2), the name goes to
                                    ' column 1 and the marking to column 2. Otherwise the marking
                                    ' goes to column 1 and column 2 is blank. This is why the
                                    ' information lookups fall back to column 1 when column 2 is
                                    ' empty.
                                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(y).Item(2).ToString <> "" Then
                                        DataGridView5.Item(1, strokazamena).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(y).Item(2)
                                        DataGridView5.Item(2, strokazamena).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(y).Item(1)
                                    Else
                                        DataGridView5.Item(1, strokazamena).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(y).Item(1)
                                        DataGridView5.Item(2, strokazamena).Value = ""
                                    End If
                                    ' Column 3 takes the manufacturer, which the column-2 and
                                    ' column-3 match uses to find this row again for a later part.
                                    DataGridView5.Item(3, strokazamena).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(y).Item(10)
                                    ' Units are shown with superscripts, so "м2" becomes "м²" and
                                    ' "м3" becomes "м³".
                                    DataGridView5.Item(4, strokazamena).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(y).Item(13).ToString.Replace("м2", "м²").Replace("м3", "м³")
                                    ' A new row takes the scaled quantity, and a reused row
                                    ' accumulates it. Example: existing 3 plus 4 × 2.5 gives 13.
                                    If proverka0 = 0 Then
                                        ' Example: quantity 4 and factor 2.5 store the text "10".
                                        ' The text form follows the current culture, so a
                                        ' fractional result such as 1.5 may show with a comma.
                                        DataGridView5.Item(5, strokazamena).Value = CStr(OBEM * vasyya)
                                    Else
                                        ' The existing value is converted back with CDbl, and the
                                        ' sum is stored as a number rather than text. A
                                        ' non-numeric existing quantity throws, and the part is
                                        ' listed as not placed after its name, manufacturer and
                                        ' unit were already rewritten.
                                        DataGridView5.Item(5, strokazamena).Value = CDbl(DataGridView5.Item(5, strokazamena).Value) + CDbl(CStr(OBEM * vasyya))
                                    End If
                                    Try
                                        ' Catalogue mass is divided by 1000 and shown with three
                                        ' decimals; 1500 becomes 1.500 in the current culture's
                                        ' separator. If the value can't be parsed, the cell keeps
                                        ' whatever it held.
                                        DataGridView5.Item(6, strokazamena).Value = (Format((CDbl(Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(y).Item(4)) / 1000), "0.000"))
                                    Catch ex As Exception
                                    End Try
                                    ' Column 7 takes catalogue item 12 as it is.
                                    DataGridView5.Item(7, strokazamena).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(y).Item(12)
                                    ' Column 9 is cleared first so a reused row does not keep an
                                    ' old value when item 21 is empty or DBNull.
                                    DataGridView5.Item(9, strokazamena).Value = ""
                                    ' The DBNull test comes first so that the text comparison runs
                                    ' only on a real value.
                                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(y).Item(21) IsNot DBNull.Value Then
                                        If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(y).Item(21) <> "" Then
                                            ' Example: item 21 "A^B" leaves "A" in column 9.
                                            Dim massiv1() As String = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(y).Item(21).ToString.Split("^")
                                            ' Only the first "^"-separated element of item 21 goes
                                            ' to column 9.
                                            DataGridView5.Item(9, strokazamena).Value = massiv1(0)
                                        End If
                                    End If


                                    ' Copying the part's own composition into column 10 lets a
                                    ' part that is itself an assembly be split again later. An
                                    ' empty or DBNull composition clears both column 10 and column
                                    ' 11.
                                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(y).Item(20) IsNot DBNull.Value Then
                                        If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(y).Item(20) = "" Then
                                            DataGridView5.Item(10, strokazamena).Value = ""
                                            DataGridView5.Item(11, strokazamena).Value = DBNull.Value
                                        Else
                                            ' A non-empty composition is copied as it is, and
                                            ' column 11 is left untouched.
                                            DataGridView5.Item(10, strokazamena).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(y).Item(20)
                                        End If
                                    Else
                                        DataGridView5.Item(10, strokazamena).Value = ""
                                        DataGridView5.Item(11, strokazamena).Value = DBNull.Value
                                    End If

                                    ' This pass only turns column 11 on. Hiding it is left to the
                                    ' full check after all parts are placed.
                                    Try
                                        For i = 0 To DataGridView5.Rows.Count - 1
                                            If DataGridView5.Item(10, i).Value <> "" And DataGridView5.Item(10, i).Value <> Nothing Then
                                                DataGridView5.Columns(11).Visible = True
                                                Exit For
                                            End If
                                        Next
                                    Catch ex As Exception
                                    End Try
                                    Try
                                        Dim kolichestvo As String = DataGridView5.Item(6, strokazamena).Value

                                        ' For strings, VB treats Nothing and "" as equal, so both
                                        ' tests say the same thing: the stripping runs only on a
                                        ' non-empty mass.
                                        If kolichestvo <> Nothing Or kolichestvo <> "" Then

                                            ' Strips trailing zeros and then a dangling separator:
                                            ' "1,500" becomes "1,5", and "2,000" becomes "2".
                                            ' Setting i to the new length makes Next step back to
                                            ' the new last character, so each zero is re-checked.
                                            For i = kolichestvo.Length - 1 To 0 Step -1
                                                ' Example: "0,000" loses its three zeros one at a
                                                ' time, then the comma, and becomes "0".
                                                If kolichestvo(i) = "0" Then
                                                    kolichestvo = kolichestvo.Substring(0, kolichestvo.Length - 1)
                                                    i = kolichestvo.Length
                                                Else
                                                    ' Only a trailing "," or "." is dropped. Any other
                                                    ' last character stops the loop and leaves the text
                                                    ' as it is.
                                                    If kolichestvo(i) = "," Or kolichestvo(i) = "." Then
                                                        kolichestvo = kolichestvo.Substring(0, kolichestvo.Length - 1)
                                                    End If
                                                    Exit For
                                                End If

                                            Next
                                            DataGridView5.Item(6, strokazamena).Value = kolichestvo
                                        End If
                                    Catch ex As Exception
                                    End Try

                                    ff = 1
                                    ' Only the first catalogue row matching the key is used for
                                    ' each part.
                                    Exit For
                                End If
                            Next
                        Catch ex As Exception
                            ' The key before the first "*" is listed, after a line break, so the
                            ' final message shows one key per line.
                            neRazmesheny = neRazmesheny & vbCrLf & vett(0)
                        End Try

                    Next

                    ' Full renumbering after the split. Yellow rows get 1, 2, 3…, and every other
                    ' row gets "category.n"; rows green in column 0 and pink section headers get no
                    ' number. Example: yellow, item, item, yellow, item gives 1, 1.1, 1.2, 2, 2.1.
                    ' Rows before the first yellow row get "0.n", because c starts at 1.
                    Try
                        ' c counts categories and c2 counts the items within the current category.
                        ' c2 restarts at 1 at each yellow row.
                        Dim c As Integer = 1
                        Dim c2 As Integer = 1
                        For i = 0 To DataGridView5.RowCount - 1
                            ' Rows green in column 0 and pink section headers are blanked, and
                            ' they do not advance either counter.
                            If DataGridView5.Item(0, i).Style.BackColor <> Color.Green And DataGridView5.Item(0, i).Style.BackColor <> Color.FromArgb(255, 192, 192) Then
                                If DataGridView5.Item(1, i).Style.BackColor = Color.Yellow Then
                                    DataGridView5.Item(0, i).Value = CStr(c)
                                    c = c + 1
                                    c2 = 1
                                Else
                                    ' c - 1 is the number of the category seen most recently.
                                    ' Example: after the second yellow row c is 3, so its items
                                    ' get 2.1, 2.2 and so on.
                                    DataGridView5.Item(0, i).Value = c - 1 & "." & c2
                                    c2 = c2 + 1
                                End If
                            Else
                                DataGridView5.Item(0, i).Value = ""
                            End If
                        Next
                    Catch ex As Exception

                    End Try

                    ' Column 11 is hidden first and shown again only if some row still has a
                    ' composition in column 10. The split button therefore disappears once no
                    ' assembly is left.
                    Try
                        DataGridView5.Columns(11).Visible = False
                        For yyy As Integer = 0 To DataGridView5.Rows.Count - 1
                            If DataGridView5.Item(10, yyy).Value <> "" And DataGridView5.Item(10, yyy).Value <> Nothing Then
                                DataGridView5.Columns(11).Visible = True
                                Exit For
                            End If
                        Next
                    Catch ex As Exception
                    End Try


                    ' A part that could not be placed is named, and the split is not reported as done.
                    If neRazmesheny <> "" Then MsgBox("Не размещены позиции узла:" & neRazmesheny, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Exit Sub
                    ' The success toast is reached whenever no part raised an exception, so it
                    ' also appears when some entries matched nothing in the catalogue.
                    Try
                        Dim MyTeost As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!") With {.Height = rng.Next(100, 100)}
                        MyTeost.Show()
                    Catch ex As Exception
                    End Try


                End If

            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
