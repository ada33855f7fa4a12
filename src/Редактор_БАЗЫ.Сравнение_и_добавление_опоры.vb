' Compares a support row picked in the imported grid DataGridView30 with the matching row of the
' local support grid DataGridView3, and copies a picked imported support into the local data set
' together with the stands and catalogue items it refers to. A click in column 28 fills the two
' grids of the Редактор_БАЗЫ_Info form side by side. It turns the packed "^" and "*" strings into
' readable text and marks each differing line with an icon and red text. A click in column 29 asks
' for confirmation and builds a new Опора row; for each stand or catalogue item it references that
' is still tagged "2" in DataGridView40 or DataGridView50, it adds a row to _Стойка_ж_б or
' Каталог. Each table that received a row is then written through its table adapter, and the
' status tags of the local grids, saved before the write, are put back by matching column 1. Every
' path ends at the ennnd label, which restores the toolbar hidden while adding.
Imports System.Data.OleDb
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports System.Data.SqlServerCe
Imports System.Data.SQLite
Imports ZENTATIX.Модуль1

Partial Public Class Редактор_БАЗЫ
    Inherits System.Windows.Forms.Form

#Region "Обработка событий при клике на ячейку DataGridView30"

    ''' <summary>
    ''' Reacts only to clicks in column 28 (show comparison) and column 29 (add support); any other
    ''' column just passes to the final toolbar restore. The whole body sits in one Try with an
    ''' empty Catch, so an exception anywhere stops the remaining steps without a message and
    ''' control falls through to ennnd. For column 28, both info grids are first cut to zero rows
    ''' and then regrown to 20. This drops values, tooltips and red styles left over from an earlier
    ''' click, which the comparison would otherwise inherit.
    ''' </summary>
    Private Sub DataGridView30_CellClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView30.CellClick

        'Добавление опоры в базу ПК
        Try

            'если ячейка в столбце 28
            If e.ColumnIndex = 28 Then

                'удаляем строки
                Редактор_БАЗЫ_Info.DataGridView1.RowCount = 0
                Редактор_БАЗЫ_Info.DataGridView2.RowCount = 0

                'добавляем строки
                Редактор_БАЗЫ_Info.DataGridView1.RowCount = 20
                Редактор_БАЗЫ_Info.DataGridView2.RowCount = 20

                Редактор_БАЗЫ_Info.DataGridView1.Columns(2).Visible = False

                Редактор_БАЗЫ_Info.SplitContainer1.Panel1Collapsed = True

                Редактор_БАЗЫ_Info.Width = 600
                Редактор_БАЗЫ_Info.Height = 512

                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 0).Value = "Марка опоры"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 0).Value = DataGridView30.Item(2, e.RowIndex).Value

                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 1).Value = "Описание опоры"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 1).Value = DataGridView30.Item(3, e.RowIndex).Value

                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 2).Value = "Коичество цепей, шт."
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 2).Value = DataGridView30.Item(4, e.RowIndex).Value

                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 3).Value = "Варианты стоек"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 3).Value = DataGridView30.Item(5, e.RowIndex).Value.ToString.Replace("*", " ").Replace("^", "; ")

                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 4).Value = "Количество стоек, шт."
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 4).Value = DataGridView30.Item(6, e.RowIndex).Value

                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 5).Value = "Высота подвеса нижнего провода"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 5).Value = DataGridView30.Item(7, e.RowIndex).Value.ToString.Replace("^", "; ")

                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 6).Value = "Заглубление стойки, мм"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 6).Value = DataGridView30.Item(8, e.RowIndex).Value.ToString.Replace("^", "; ")

                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 7).Value = "Расстояние между стойками, мм"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 7).Value = DataGridView30.Item(9, e.RowIndex).Value.ToString.Replace("^", "; ")

                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 8).Value = "Максимальный угол, гр."
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 8).Value = DataGridView30.Item(10, e.RowIndex).Value

                'Справка - в колонке 12 = 11 ...
                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 9).Value = "Типовой проект"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 9).Value = DataGridView30.Item(12, e.RowIndex).Value

                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 10).Value = "Основная спецификация"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 10).Value = "наведите на ячейку мышь..."

                ' The main specification cell itself shows only a hint; the decoded text goes into
                ' its tooltip. This inner Try keeps a malformed value from cancelling the rest of
                ' the dialog.
                Try

                    ' Column 13 holds groups separated by "^". Group 0 is the basic list, and
                    ' groups 1, 2 and 3 get their own headings below. An empty cell still yields
                    ' one empty group, so the loop runs once.
                    Dim s11s = DataGridView30.Item(13, e.RowIndex).Value.ToString.Split("^")
                    ' The text starts with a heading line; chr(13) serves as the line break inside
                    ' the tooltip, and the same break ends every item line.
                    Dim sttmp = "Основная спецификация:" & chr(13)

                    ' Groups are walked in stored order, and the index alone decides which
                    ' heading, if any, is written before a group's items.
                    For yy = 0 To s11s.Length - 1

                        ' Group 0 gets no heading because the opening heading already covers it.
                        ' Any group past index 3 also gets none, so its items run on under the
                        ' last heading written.
                        If yy = 1 Then
                            sttmp = sttmp & "1ф. абонентское ответвление:" & chr(13)
                        End If

                        If yy = 2 Then
                            sttmp = sttmp & "3ф. абонентское ответвление:" & chr(13)
                        End If

                        If yy = 3 Then
                            sttmp = sttmp & "Магистральное ответвление:" & chr(13)
                        End If

                        ' Inside a group the items are a flat "*" list read as consecutive triples
                        ' of name, quantity and unit.
                        Dim s11n = s11s(yy).Split("*")

                        ' An index error on a malformed group is swallowed here, so only that
                        ' group is cut short and later groups are still decoded.
                        Try

                            ' The bound Length / 3 - 1 is a fractional division, and the loop
                            ' variable takes the Double type of that bound, so only whole triples
                            ' are printed. With 6 parts yyy runs 0 and 1; with 5 parts the bound
                            ' is about 0.67 and only yyy = 0 runs; with 1 or 2 parts nothing is
                            ' printed.
                            For yyy = 0 To s11n.Length / 3 - 1
                                ' For the parts "A", "2" and "шт" this appends the line "A =2 шт".
                                sttmp = sttmp & s11n(yyy * 3) & " =" & s11n(yyy * 3 + 1) & " " & s11n(yyy * 3 + 2) & chr(13)
                            Next

                        Catch ex As Exception
                        End Try

                    Next

                    ' The text equals the bare heading only when nothing was appended: an empty
                    ' cell, or a single group without one whole triple. Once a "^" is present, the
                    ' group headings alone make the text differ. The comparison further down reads
                    ' this tooltip, not the cell value.
                    If sttmp = "Основная спецификация:" & chr(13) Then
                        Редактор_БАЗЫ_Info.DataGridView2.Item(0, 10).ToolTipText = "Спецификация не заполнена!"
                    Else
                        Редактор_БАЗЫ_Info.DataGridView2.Item(0, 10).ToolTipText = sttmp
                    End If


                Catch ex As Exception
                End Try


                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 11).Value = "Картинка опоры"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 11).Value = DataGridView30.Item(14, e.RowIndex).Value

                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 12).Value = "Выбор опоры для построения"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 12).Value = DataGridView30.Item(15, e.RowIndex).Value

                ' Column 15 stores a short code. The four codes tested here are replaced by full
                ' names; any other value stays as copied on the line above.
                If DataGridView30.Item(15, e.RowIndex).Value = "ОП" Then
                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 12).Value = "Опора промежуточная"
                End If
                If DataGridView30.Item(15, e.RowIndex).Value = "ОУП" Then
                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 12).Value = "Опора угловая промежуточная"
                End If
                If DataGridView30.Item(15, e.RowIndex).Value = "ОА" Then
                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 12).Value = "Опора анкерная"
                End If
                If DataGridView30.Item(15, e.RowIndex).Value = "ОУА" Then
                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 12).Value = "Опора угловая анкерная"
                End If

                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 13).Value = "Наличие оттяжки"

                ' Column 16 is stored as "count*length". Replacing "*" turns "2*3000" into "2шт.;
                ' L=3000 мм". An empty cell leaves the value cell blank.
                If DataGridView30.Item(16, e.RowIndex).Value <> "" Then
                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 13).Value = DataGridView30.Item(16, e.RowIndex).Value.ToString.Replace("*", "шт.; L=") & " мм"
                End If


                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 14).Value = "Дополнительная спецификация"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 14).Value = "наведите на ячейку мышь..."

                ' Decodes the additional specification into the tooltip of row 14 in the same way;
                ' a failure here leaves that tooltip unset but does not stop the dialog.
                Try

                    ' Column 17 is also grouped by "^", but here each group starts with its own
                    ' name, followed by the item triples.
                    Dim s11s = DataGridView30.Item(17, e.RowIndex).Value.ToString.Split("^")
                    ' The heading is written even when nothing follows; emptiness is judged from
                    ' the raw cell further down, not from this text.
                    Dim sttmp = "Дополнительная спецификация:" & chr(13)

                    For yy = 0 To s11s.Length - 1

                        ' Part 0 of the group is the group name; parts from index 1 onward are the
                        ' name, quantity and unit triples.
                        Dim s11n = s11s(yy).Split("*")

                        Try

                            ' A name may carry a prefix ending in "]". Everything up to and
                            ' including the first "]" is removed before display, so "[x]Name" is
                            ' shown as "Name:".
                            If s11n(0).Contains("]") = False Then
                                sttmp = sttmp & s11n(0) & ":" & chr(13)
                            Else
                                sttmp = sttmp & s11n(0).Remove(0, s11n(0).IndexOf("]") + 1) & ":" & chr(13)
                            End If

                            ' Because part 0 is the name, triples start at index 1 and the bound
                            ' becomes (Length - 1) / 3 - 1. "N*A*2*шт" has 4 parts, so one triple
                            ' is printed as "A =2 шт"; a leftover partial triple is skipped by the
                            ' same fractional bound as above.
                            For yyy = 0 To (s11n.Length - 1) / 3 - 1

                                sttmp = sttmp & s11n(yyy * 3 + 1) & " =" & s11n(yyy * 3 + 2) & " " & s11n(yyy * 3 + 3) & chr(13)
                            Next

                        Catch ex As Exception
                        End Try

                    Next

                    ' Unlike the main specification, emptiness is tested on the raw cell. A cell
                    ' that holds only a group name still gets its decoded text rather than the
                    ' "not filled" note.
                    If DataGridView30.Item(17, e.RowIndex).Value.ToString = "" Then
                        Редактор_БАЗЫ_Info.DataGridView2.Item(0, 14).ToolTipText = "Спецификация не заполнена!"
                    Else
                        Редактор_БАЗЫ_Info.DataGridView2.Item(0, 14).ToolTipText = sttmp
                    End If


                Catch ex As Exception
                End Try


                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 15).Value = "Расположение провода"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 15).Value = "наведите на ячейку мышь..."

                'Расположение проводов
                Try

                    ' Collects the wire layout text; it stays empty when column 18 is empty, which
                    ' selects the "НЕ заполнено!" tooltip below.
                    Dim rowload = ""

                    ' An empty column 18 skips decoding entirely, so no side headings are written
                    ' for it.
                    If DataGridView30.Item(18, e.RowIndex).Value <> "" Then
                        ' Column 18 holds up to two sides separated by "^": side 0 is the left,
                        ' side 1 the right. Any further side would be printed under the right-hand
                        ' heading.
                        Dim storony = DataGridView30.Item(18, e.RowIndex).Value.ToString.Split("^")

                        ' Each side gets its heading first and then its wires, so the tooltip
                        ' lists left before right.
                        For yy = 0 To storony.Length - 1

                            'Расположение слево
                            If yy = 0 Then
                                rowload = rowload & "Расположение слево:" & chr(13)
                            End If

                            'Расположение Справо
                            If yy = 1 Then
                                rowload = rowload & "Расположение справо:" & chr(13)
                            End If

                            ' Each side is a flat "*" list of triples: wire name, height H and
                            ' distance S, both in millimetres.
                            Dim chastiStorony = storony(yy).Split("*")

                            ' A malformed side is cut short here without affecting the other side.
                            Try

                                ' Same fractional bound as the specifications, so only whole
                                ' triples are printed and a trailing partial one is dropped.
                                For yyy = 0 To chastiStorony.Length / 3 - 1
                                    ' The parts "A", "8000" and "500" give the line "A H=8000 мм;
                                    ' S=500 мм".
                                    rowload = rowload & chastiStorony(yyy * 3) & " " & "H=" & chastiStorony(yyy * 3 + 1) & " мм; " & "S=" & chastiStorony(yyy * 3 + 2) & " мм" & chr(13)
                                Next

                            Catch ex As Exception
                            End Try

                        Next

                    End If

                    ' The placeholder tooltip is used only when column 18 was empty; a filled
                    ' column always yields at least a side heading.
                    If rowload = "" Then
                        Редактор_БАЗЫ_Info.DataGridView2.Item(0, 15).ToolTipText = "НЕ заполнено!"
                    Else
                        Редактор_БАЗЫ_Info.DataGridView2.Item(0, 15).ToolTipText = rowload
                    End If

                Catch ex As Exception
                End Try

                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 16).Value = "Дополнительно:"
                ' Column 19 is "kind*length". An empty cell leaves row 16 without a value.
                If DataGridView30.Item(19, e.RowIndex).Value <> "" Then

                    ' strn(0) selects the label and strn(1) is the length, so "1*1500" is shown as
                    ' "Консоль (освещение), L=1500 мм".
                    Dim strn = DataGridView30.Item(19, e.RowIndex).Value.ToString.Split("*")

                    ' Kinds 0, 1 and 2 are the only ones recognised; any other kind leaves the
                    ' value cell blank.
                    If strn(0) = "0" Then
                        Редактор_БАЗЫ_Info.DataGridView2.Item(0, 16).Value = "Подкос (отличный от стойки)" & ", L=" & strn(1) & " мм"
                    End If

                    If strn(0) = "1" Then
                        Редактор_БАЗЫ_Info.DataGridView2.Item(0, 16).Value = "Консоль (освещение)" & ", L=" & strn(1) & " мм"
                    End If

                    If strn(0) = "2" Then
                        Редактор_БАЗЫ_Info.DataGridView2.Item(0, 16).Value = "Траверса" & ", L=" & strn(1) & " мм"
                    End If

                End If


                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 17).Value = "Вид опоры"

                ' Column 20 has three forms. Empty means square with the default length 1000. "1"
                ' means round with 1000. Anything else is "kind*length", where kind "0" is square
                ' and every other kind round; for example, "0*1200" gives "Квадратная, L=1200 мм".
                If DataGridView30.Item(20, e.RowIndex).Value = "" Then
                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 17).Value = "Квадратная" & ", L=" & "1000" & " мм"
                Else

                    If DataGridView30.Item(20, e.RowIndex).Value = "1" Then
                        Редактор_БАЗЫ_Info.DataGridView2.Item(0, 17).Value = "Круглая" & ", L=" & "1000" & " мм"
                    Else


                        ' Reached only for a value that is neither empty nor "1", so it is
                        ' expected to carry a length after "*".
                        Dim strn = DataGridView30.Item(20, e.RowIndex).Value.ToString.Split("*")

                        If strn(0) = "0" Then
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 17).Value = "Квадратная" & ", L=" & strn(1) & " мм"
                        Else
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 17).Value = "Круглая" & ", L=" & strn(1) & " мм"
                        End If


                    End If


                End If

                'Дополнительная линия (перспектива)

                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 18).Value = "Дополнительная линия (перспектива)"
                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 18).Value = DataGridView30.Item(21, e.RowIndex).Value


                Редактор_БАЗЫ_Info.DataGridView2.Item(1, 19).Value = "Наличие файла dwg"
                ' Only the presence of column 22 is shown: any non-empty value shows "ДА", empty
                ' shows "НЕТ".
                If DataGridView30.Item(22, e.RowIndex).Value = "" Then
                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 19).Value = "НЕТ"
                Else
                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 19).Value = "ДА"
                End If


                ' Looks for the local counterpart of the clicked row. The first row that
                ' РавныЗначения accepts on both keys is used. If none is found, the left grid
                ' stays empty, its icon column hidden and its panel collapsed, so only the
                ' imported data is shown.
                If DataGridView3.RowCount <> 0 Then
                    For A = 0 To DataGridView3.RowCount - 1
                        ' Local and imported rows are matched on the mark (column 2) and the
                        ' typical project (column 12), each compared on its own.
                        If РавныЗначения(DataGridView3.Item(2, A).Value, DataGridView30.Item(2, e.RowIndex).Value) AndAlso РавныЗначения(DataGridView3.Item(12, A).Value, DataGridView30.Item(12, e.RowIndex).Value) Then

                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 0).Value = "Марка опоры"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 0).Value = DataGridView3.Item(2, A).Value

                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 1).Value = "Описание опоры"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 1).Value = DataGridView3.Item(3, A).Value

                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 2).Value = "Коичество цепей, шт."
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 2).Value = DataGridView3.Item(4, A).Value

                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 3).Value = "Варианты стоек"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 3).Value = DataGridView3.Item(5, A).Value.ToString.Replace("*", " ").Replace("^", "; ")

                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 4).Value = "Количество стоек, шт."
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 4).Value = DataGridView3.Item(6, A).Value

                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 5).Value = "Высота подвеса нижнего провода"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 5).Value = DataGridView3.Item(7, A).Value.ToString.Replace("^", "; ")

                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 6).Value = "Заглубление стойки, мм"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 6).Value = DataGridView3.Item(8, A).Value.ToString.Replace("^", "; ")

                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 7).Value = "Расстояние между стойками, мм"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 7).Value = DataGridView3.Item(9, A).Value.ToString.Replace("^", "; ")

                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 8).Value = "Максимальный угол, гр."
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 8).Value = DataGridView3.Item(10, A).Value

                            'Справка - в колонке 12 = 11 ...
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 9).Value = "Типовой проект"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 9).Value = DataGridView3.Item(12, A).Value

                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 10).Value = "Основная спецификация"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 10).Value = "наведите на ячейку мышь..."

                            ' Same decoding as for the imported row, applied to column 13 of the
                            ' local row. Both tooltips are built identically, so they can be
                            ' compared as plain text further down.
                            Try

                                Dim s11s = DataGridView3.Item(13, A).Value.ToString.Split("^")
                                Dim sttmp = "Основная спецификация:" & chr(13)

                                For yy = 0 To s11s.Length - 1

                                    ' Group headings are chosen by index exactly as on the
                                    ' imported side; any change to one side's format must be made
                                    ' to both, or matching data would compare as different.
                                    If yy = 1 Then
                                        sttmp = sttmp & "1ф. абонентское ответвление:" & chr(13)
                                    End If

                                    If yy = 2 Then
                                        sttmp = sttmp & "3ф. абонентское ответвление:" & chr(13)
                                    End If

                                    If yy = 3 Then
                                        sttmp = sttmp & "Магистральное ответвление:" & chr(13)
                                    End If

                                    Dim s11n = s11s(yy).Split("*")

                                    Try

                                        ' Same fractional bound: only whole triples of the local
                                        ' group are printed.
                                        For yyy = 0 To s11n.Length / 3 - 1
                                            sttmp = sttmp & s11n(yyy * 3) & " =" & s11n(yyy * 3 + 1) & " " & s11n(yyy * 3 + 2) & chr(13)
                                        Next

                                    Catch ex As Exception
                                    End Try

                                Next

                                ' Empty when no group printed anything; the text is then identical
                                ' to the imported side's empty result, so the check below treats
                                ' the two as equal.
                                If sttmp = "Основная спецификация:" & chr(13) Then
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 10).ToolTipText = "Спецификация не заполнена!"
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 10).ToolTipText = sttmp
                                End If


                            Catch ex As Exception
                            End Try


                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 11).Value = "Картинка опоры"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 11).Value = DataGridView3.Item(14, A).Value

                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 12).Value = "Выбор опоры для построения"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 12).Value = DataGridView3.Item(15, A).Value

                            ' Same code-to-name mapping as for the imported row, so equal codes
                            ' compare as equal names.
                            If DataGridView3.Item(15, A).Value = "ОП" Then
                                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 12).Value = "Опора промежуточная"
                            End If
                            If DataGridView3.Item(15, A).Value = "ОУП" Then
                                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 12).Value = "Опора угловая промежуточная"
                            End If
                            If DataGridView3.Item(15, A).Value = "ОА" Then
                                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 12).Value = "Опора анкерная"
                            End If
                            If DataGridView3.Item(15, A).Value = "ОУА" Then
                                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 12).Value = "Опора угловая анкерная"
                            End If

                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 13).Value = "Наличие оттяжки"

                            ' Same "count*length" formatting as on the imported side; an empty
                            ' local value leaves the cell blank.
                            If DataGridView3.Item(16, A).Value <> "" Then
                                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 13).Value = DataGridView3.Item(16, A).Value.ToString.Replace("*", "шт.; L=") & " мм"
                            End If


                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 14).Value = "Дополнительная спецификация"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 14).Value = "наведите на ячейку мышь..."

                            Try

                                ' Local additional specification decoded the same way as the
                                ' imported one, for the tooltip check on row 14.
                                Dim s11s = DataGridView3.Item(17, A).Value.ToString.Split("^")
                                Dim sttmp = "Дополнительная спецификация:" & chr(13)

                                For yy = 0 To s11s.Length - 1

                                    Dim s11n = s11s(yy).Split("*")

                                    Try

                                        ' The "]" prefix is removed on both sides, so rows that
                                        ' differ only in that prefix compare as equal.
                                        If s11n(0).Contains("]") = False Then
                                            sttmp = sttmp & s11n(0) & ":" & chr(13)
                                        Else
                                            sttmp = sttmp & s11n(0).Remove(0, s11n(0).IndexOf("]") + 1) & ":" & chr(13)
                                        End If

                                        ' Triples start after the group name, with the same
                                        ' (Length - 1) / 3 - 1 bound.
                                        For yyy = 0 To (s11n.Length - 1) / 3 - 1

                                            sttmp = sttmp & s11n(yyy * 3 + 1) & " =" & s11n(yyy * 3 + 2) & " " & s11n(yyy * 3 + 3) & chr(13)
                                        Next

                                    Catch ex As Exception
                                    End Try

                                Next

                                ' Emptiness is again judged from the raw local cell.
                                If DataGridView3.Item(17, A).Value.ToString = "" Then
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 14).ToolTipText = "Спецификация не заполнена!"
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 14).ToolTipText = sttmp
                                End If


                            Catch ex As Exception
                            End Try


                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 15).Value = "Расположение провода"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 15).Value = "наведите на ячейку мышь..."

                            'Расположение проводов
                            Try

                                Dim rowload = ""

                                ' An empty local column 18 keeps rowload empty and gives the "НЕ
                                ' заполнено!" tooltip.
                                If DataGridView3.Item(18, A).Value <> "" Then
                                    Dim storony = DataGridView3.Item(18, A).Value.ToString.Split("^")

                                    For yy = 0 To storony.Length - 1

                                        'Расположение слево
                                        If yy = 0 Then
                                            rowload = rowload & "Расположение слево:" & chr(13)
                                        End If

                                        'Расположение Справо
                                        If yy = 1 Then
                                            rowload = rowload & "Расположение справо:" & chr(13)
                                        End If

                                        Dim chastiStorony = storony(yy).Split("*")

                                        Try

                                            ' Same whole-triple rule for the local wires.
                                            For yyy = 0 To chastiStorony.Length / 3 - 1
                                                rowload = rowload & chastiStorony(yyy * 3) & " " & "H=" & chastiStorony(yyy * 3 + 1) & " мм; " & "S=" & chastiStorony(yyy * 3 + 2) & " мм" & chr(13)
                                            Next

                                        Catch ex As Exception
                                        End Try

                                    Next

                                End If

                                If rowload = "" Then
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 15).ToolTipText = "НЕ заполнено!"
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 15).ToolTipText = rowload
                                End If

                            Catch ex As Exception
                            End Try


                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 16).Value = "Дополнительно:"
                            ' Same "kind*length" decoding for the local column 19; unknown kinds
                            ' leave the cell blank.
                            If DataGridView3.Item(19, A).Value <> "" Then

                                Dim strn = DataGridView3.Item(19, A).Value.ToString.Split("*")

                                If strn(0) = "0" Then
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 16).Value = "Подкос (отличный от стойки)" & ", L=" & strn(1) & " мм"
                                End If

                                If strn(0) = "1" Then
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 16).Value = "Консоль (освещение)" & ", L=" & strn(1) & " мм"
                                End If

                                If strn(0) = "2" Then
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 16).Value = "Траверса" & ", L=" & strn(1) & " мм"
                                End If

                            End If


                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 17).Value = "Вид опоры"

                            ' Same three forms for the local column 20, with 1000 as the default
                            ' length.
                            If DataGridView3.Item(20, A).Value = "" Then
                                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 17).Value = "Квадратная" & ", L=" & "1000" & " мм"
                            Else

                                If DataGridView3.Item(20, A).Value = "1" Then
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 17).Value = "Круглая" & ", L=" & "1000" & " мм"
                                Else

                                    Dim strn = DataGridView3.Item(20, A).Value.ToString.Split("*")

                                    If strn(0) = "0" Then
                                        Редактор_БАЗЫ_Info.DataGridView1.Item(1, 17).Value = "Квадратная" & ", L=" & strn(1) & " мм"
                                    Else
                                        Редактор_БАЗЫ_Info.DataGridView1.Item(1, 17).Value = "Круглая" & ", L=" & strn(1) & " мм"
                                    End If


                                End If


                            End If


                            'Дополнительная линия (перспектива)
                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 18).Value = "Дополнительная линия (перспектива)"
                            Редактор_БАЗЫ_Info.DataGridView1.Item(1, 18).Value = DataGridView3.Item(21, A).Value


                            Редактор_БАЗЫ_Info.DataGridView1.Item(0, 19).Value = "Наличие файла dwg"
                            ' Only presence of the local column 22 is shown.
                            If DataGridView3.Item(22, A).Value = "" Then
                                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 19).Value = "НЕТ"
                            Else
                                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 19).Value = "ДА"
                            End If


                            ' The field check runs only when a local match exists. For each of
                            ' rows 0 to 19, unequal values get the Неравно icon in column 2 of
                            ' DataGridView1 and red text on both sides. A failure here leaves the
                            ' remaining rows unchecked.
                            Try

                                'Сравниваем две строки
                                For p = 0 To 19

                                    ' Rows 10, 14 and 15 hold the same hint text on both sides, so
                                    ' this test always marks them equal. The tooltip checks below
                                    ' then decide those three rows.
                                    If Редактор_БАЗЫ_Info.DataGridView1.Item(1, p).Value = Редактор_БАЗЫ_Info.DataGridView2.Item(0, p).Value Then
                                        Редактор_БАЗЫ_Info.DataGridView1.Item(2, p).Value = My.Resources.равно
                                    Else
                                        Редактор_БАЗЫ_Info.DataGridView1.Item(2, p).Value = My.Resources.Неравно
                                        Редактор_БАЗЫ_Info.DataGridView1.Item(1, p).Style.ForeColor = Color.Red
                                        Редактор_БАЗЫ_Info.DataGridView2.Item(0, p).Style.ForeColor = Color.Red
                                    End If

                                Next

                                ' Row 10 is judged again on the decoded main specification held in
                                ' the tooltips. Differing text replaces the equal icon set by the
                                ' loop.
                                If Редактор_БАЗЫ_Info.DataGridView1.Item(1, 10).ToolTipText = Редактор_БАЗЫ_Info.DataGridView2.Item(0, 10).ToolTipText Then
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(2, 10).Value = My.Resources.равно
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(2, 10).Value = My.Resources.Неравно
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 10).Style.ForeColor = Color.Red
                                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 10).Style.ForeColor = Color.Red
                                End If

                                ' Row 14 is decided by the decoded additional specification text
                                ' in the same way.
                                If Редактор_БАЗЫ_Info.DataGridView1.Item(1, 14).ToolTipText = Редактор_БАЗЫ_Info.DataGridView2.Item(0, 14).ToolTipText Then
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(2, 14).Value = My.Resources.равно
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(2, 14).Value = My.Resources.Неравно
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 14).Style.ForeColor = Color.Red
                                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 14).Style.ForeColor = Color.Red
                                End If

                                ' Row 15 is decided by the decoded wire layout text in the same
                                ' way.
                                If Редактор_БАЗЫ_Info.DataGridView1.Item(1, 15).ToolTipText = Редактор_БАЗЫ_Info.DataGridView2.Item(0, 15).ToolTipText Then
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(2, 15).Value = My.Resources.равно
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(2, 15).Value = My.Resources.Неравно
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 15).Style.ForeColor = Color.Red
                                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 15).Style.ForeColor = Color.Red
                                End If

                            Catch ex As Exception
                            End Try


                            'Заполнение информацией Редактор_БАЗЫ_Info
                            Редактор_БАЗЫ_Info.DataGridView1.Columns(2).Visible = True


                            Редактор_БАЗЫ_Info.SplitContainer1.Panel1Collapsed = False

                            Редактор_БАЗЫ_Info.Width = 1200

                            ' Only the first matching local row is shown; any later row with the
                            ' same keys is ignored.
                            Exit For
                        End If

                    Next

                End If


                Редактор_БАЗЫ_Info.Text = "Информация по опоре"

                ' Shows the info form owned by this form, or brings it to the front if it is
                ' already open. Current cell and selection are cleared only after showing, so no
                ' cell appears highlighted.
                If Редактор_БАЗЫ_Info.Visible Then Редактор_БАЗЫ_Info.Activate() Else Редактор_БАЗЫ_Info.Show(Me)
                Редактор_БАЗЫ_Info.DataGridView1.CurrentCell = Nothing
                Редактор_БАЗЫ_Info.DataGridView1.ClearSelection()

                Редактор_БАЗЫ_Info.DataGridView2.CurrentCell = Nothing
                Редактор_БАЗЫ_Info.DataGridView2.ClearSelection()


            End If

            'если ячейка в столбце 29
            If e.ColumnIndex = 29 Then

                'Добавляем только при наличии возможности добавления
                If DataGridView30.Item(27, e.RowIndex).Tag = "2" Then

                    ' The prompt names the imported mark from column 2.
                    Dim msgb As String = "Вы уверены, что хотите добавить опору " + vbCr + DataGridView30.Item(2, e.RowIndex).Value + " ???"

                    Dim msgbtitle As String
                    Dim msgbstyle As MsgBoxStyle

                    msgbstyle = MsgBoxStyle.YesNoCancel
                    msgbtitle = "Сообщение"

                    ' When Без_вопроса is set, the prompt is skipped and the answer counts as Yes.
                    ' Otherwise TopMostMsg is added to the style flags of the box.
                    Dim otvet As MsgBoxResult = If(Без_вопроса, MsgBoxResult.Yes, MsgBox(msgb, msgbstyle + vbExclamation + TopMostMsg, msgbtitle))
                    ' Only Yes continues. No and Cancel jump to ennnd, as do Abort and Ignore,
                    ' which a Yes/No/Cancel box does not return.
                    Select Case otvet
                        Case MsgBoxResult.No : GoTo ennnd
                        Case MsgBoxResult.Cancel : GoTo ennnd
                        Case MsgBoxResult.Abort : GoTo ennnd
                        Case MsgBoxResult.Ignore : GoTo ennnd
                    End Select


                    'Проверка на наличие типового проекта
                    Dim projectFound = 0

                    ' An exception during these checks is swallowed, and the add goes on with the
                    ' projectFound value reached so far.
                    Try

                        ' projectFound becomes 1 when the imported typical project (column 12) is
                        ' already listed in column 2 of DataGridView1.
                        For kj = 0 To DataGridView1.RowCount - 1

                            ' The first row with the same project text ends the scan.
                            If DataGridView1.Item(2, kj).Value = DataGridView30.Item(12, e.RowIndex).Value Then
                                projectFound = 1
                                Exit For
                            End If

                        Next

                        'Проверка на наличии опоры в основной базе данных
                        If projectFound = 0 Then
                            ' When the project is unknown, the new row will be stored with an
                            ' empty project. The add is therefore refused if a local row with the
                            ' same mark already has an empty project, since adding it would create
                            ' a second such row.
                            For dd = 0 To DataGridView3.RowCount - 1

                                If (DataGridView3.Item(2, dd).Value = DataGridView30.Item(2, e.RowIndex).Value) And (DataGridView3.Item(12, dd).Value = "") Then
                                    ' The message names both the missing project and the mark; the
                                    ' GoTo leaves before anything is changed.
                                    MsgBox("Типовой проект " + DataGridView30.Item(12, e.RowIndex).Value + " не добавлен!" + vbCr + "Опора " + DataGridView30.Item(2, e.RowIndex).Value + " уже добавлена!", MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                                    GoTo ennnd
                                End If
                            Next
                        End If

                    Catch ex As Exception
                    End Try

                    ' The toolbar text box replaces the label and buttons while the add runs, and
                    ' ennnd restores them. Me.Update repaints at once, so the change is visible
                    ' before the long work that follows.
                    ToolStripTextBox1.Visible = True
                    ToolStripLabel1.Visible = False
                    ToolStripButton14.Visible = False
                    ToolStripSplitButton1.Visible = False
                    Me.Update()

                    ' Before a support row is added, ComboBox23 is set back to its first entry;
                    ' ComboBox24 and ComboBox21 get the same treatment before stands and catalogue
                    ' items are added.
                    If ComboBox23.SelectedIndex <> 0 Then ComboBox23.SelectedIndex = 0

                    'Добавление опоры в БД1 (Опора - Опоры)

                    Dim mrkop(DataGridView3.RowCount - 1, 2) As String
                    ' For each row of DataGridView3, 4 and 5 respectively, mrkop, mrkol and mrkok
                    ' hold the column 1 value in slot 0 and the status tag in slot 1. Tags are not
                    ' part of the table data, so they are kept here and reapplied by matching
                    ' column 1 once the table adapters have saved.
                    Dim mrkol(DataGridView4.RowCount - 1, 2) As String
                    Dim mrkok(DataGridView5.RowCount - 1, 2) As String

                    ' Last valid row index of each grid, later used as the upper bound when
                    ' searching the kept tags.
                    Dim kolvorok = DataGridView3.RowCount - 1
                    Dim kolvorol = DataGridView4.RowCount - 1
                    Dim kolvorok1 = DataGridView5.RowCount - 1

                    ' Clears the current cell and ends any pending edit in DataGridView3 before
                    ' its table is changed.
                    DataGridView3.CurrentCell = Nothing
                    DataGridView3.EndEdit()

                    ' nalbd1, nalbd2 and nalbd3 become 1 once a row has been added to Опора,
                    ' _Стойка_ж_б or Каталог. They limit the tag copy and the max-ID scan to the
                    ' first row added per table, and they decide which tables are saved and
                    ' relabelled at the end.
                    Dim nalbd1 As Integer
                    nalbd1 = 0
                    Dim nalbd2 As Integer
                    nalbd2 = 0
                    Dim nalbd3 As Integer
                    nalbd3 = 0

                    ' kol1, kol2 and kol3 hold the last ID given out in Опора, _Стойка_ж_б and
                    ' Каталог; each new row takes the next one.
                    Dim kol1 As Integer = 0
                    Dim kol2 As Integer = 0
                    Dim kol3 As Integer = 0

                    ' nalbd1 was set to 0 just above, so this branch always runs: the local
                    ' support tags are kept and the next support ID is computed.
                    If nalbd1 = 0 Then
                        'Заполняем при первом переборе таблицы DataGridView X - Код тов Картинки
                        For A5 = 0 To DataGridView3.RowCount - 1

                            ' Slot 0 is the column 1 value used as the lookup key; slot 1 is the
                            ' status tag of column 27.
                            mrkop(A5, 0) = DataGridView3.Item(1, A5).Value
                            mrkop(A5, 1) = DataGridView3.Item(27, A5).Tag

                        Next

                        'Нахождение макс ID + 1
                        Try

                            ' The new ID is the largest column 0 value plus one: IDs 3, 7 and 5
                            ' give 8, and an empty table gives 1. If a row's ID cannot be
                            ' compared, the swallowed exception ends the scan early, keeping the
                            ' maximum found so far.
                            For A3 = 0 To Database1DataSet1.Опора.Rows.Count - 1

                                If Database1DataSet1.Опора.Rows(A3).Item(0) > kol1 Then
                                    kol1 = Database1DataSet1.Опора.Rows(A3).Item(0)
                                End If

                            Next

                        Catch ex As Exception
                        End Try

                        ' The increment follows the scan, so it also turns the start value 0 into
                        ' 1 for an empty table.
                        kol1 = kol1 + 1
                        nalbd1 = 1

                    Else
                        kol1 = kol1 + 1
                    End If

                    ' A20 is the clicked imported row. DRow is created now but is added to Опора
                    ' only at the end of the With block, after the stands and catalogue items it
                    ' refers to have been added.
                    Dim A20 = e.RowIndex
                    Dim DRow As DataRow = Database1DataSet1.Опора.NewRow()

                    'Заполняем строку в Bd2
                    With DRow
                        ' Column 0 of Опора receives the computed ID rather than anything from the
                        ' imported grid.
                        .Item(0) = kol1

                        ' Through Item(9), each Item(k) takes imported column k + 1; column 0 of
                        ' the grid is not stored.
                        .Item(1) = DataGridView30.Item(2, A20).Value
                        .Item(2) = DataGridView30.Item(3, A20).Value
                        .Item(3) = DataGridView30.Item(4, A20).Value
                        .Item(4) = DataGridView30.Item(5, A20).Value


                        'Теперь в DataGridView40 выискиваем аналогичные стойки

                        Try

                            ' Clears the current cell of DataGridView4 before rows are added to
                            ' the stand table.
                            DataGridView4.CurrentCell = Nothing

                            ' Column 5 lists the stand variants separated by "^", each in the form
                            ' "mark*project"; the same string is stored unchanged in Item(4)
                            ' above.
                            Dim variantyStoek = DataGridView30.Item(5, A20).Value.ToString.Split("^")
                            DataGridView4.EndEdit()
                            ' Every variant is looked up on its own, so a support with three
                            ' variants may add up to three stands.
                            For yu = 0 To variantyStoek.Length - 1

                                For yy = 0 To DataGridView40.RowCount - 1
                                    ' A variant matches a DataGridView40 row when its column 2
                                    ' mark, "*" and its column 12 project equal it exactly, and
                                    ' its column 14 tag is "2", the value the relabel code below
                                    ' shows as a new item. After adding, the tag becomes "1", so
                                    ' the same stand cannot be added twice, even within one call.
                                    If (variantyStoek(yu) = (DataGridView40.Item(2, yy).Value + "*" + DataGridView40.Item(12, yy).Value)) And (DataGridView40.Item(14, yy).Tag = "2") Then

                                        If ComboBox24.SelectedIndex <> 0 Then ComboBox24.SelectedIndex = 0

                                        'Добавление стойки в БД3 (Стойка_ж_б)
                                        If nalbd2 = 0 Then
                                            'Заполняем при первом переборе таблицы DataGridView X - Код тов Картинки
                                            For A5 = 0 To DataGridView4.RowCount - 1

                                                mrkol(A5, 0) = DataGridView4.Item(1, A5).Value
                                                mrkol(A5, 1) = DataGridView4.Item(14, A5).Tag

                                            Next

                                            'Нахождение макс ID + 1
                                            Try

                                                ' Same max-ID rule for the stand table: the largest
                                                ' column 0 plus one, or 1 when empty.
                                                For A3 = 0 To Database1DataSet1._Стойка_ж_б.Rows.Count - 1

                                                    If Database1DataSet1._Стойка_ж_б.Rows(A3).Item(0) > kol2 Then
                                                        kol2 = Database1DataSet1._Стойка_ж_б.Rows(A3).Item(0)
                                                    End If

                                                Next

                                            Catch ex As Exception
                                            End Try

                                            kol2 = kol2 + 1
                                            nalbd2 = 1

                                        Else
                                            ' Later stands in the same call only take the next ID;
                                            ' no rescan is needed because the rows added here are
                                            ' the only new ones.
                                            kol2 = kol2 + 1
                                        End If

                                        ' Each stand row takes Item(k) from DataGridView40 column
                                        ' k + 1 for k 1 to 8 and 10 to 12; Item(9) is left unset
                                        ' here.
                                        Dim DRow2 As DataRow = Database1DataSet1._Стойка_ж_б.NewRow()

                                        'Заполняем строку в Bd2
                                        With DRow2
                                            .Item(0) = kol2

                                            .Item(1) = DataGridView40.Item(2, yy).Value
                                            .Item(2) = DataGridView40.Item(3, yy).Value
                                            .Item(3) = DataGridView40.Item(4, yy).Value
                                            .Item(4) = DataGridView40.Item(5, yy).Value
                                            .Item(5) = DataGridView40.Item(6, yy).Value
                                            .Item(6) = DataGridView40.Item(7, yy).Value
                                            .Item(7) = DataGridView40.Item(8, yy).Value
                                            .Item(8) = DataGridView40.Item(9, yy).Value
                                            .Item(10) = DataGridView40.Item(11, yy).Value
                                            .Item(11) = DataGridView40.Item(12, yy).Value
                                            .Item(12) = DataGridView40.Item(13, yy).Value

                                            'Добавляем строку в таблицу
                                            Database1DataSet1._Стойка_ж_б.Rows.Add(DRow2)

                                        End With

                                        ' After adding, the imported stand is marked as matching,
                                        ' its add image in column 16 is cleared and its red text
                                        ' turns black, as for the support row further down.
                                        DataGridView40.Item(14, yy).Tag = "1"
                                        DataGridView40.Item(14, yy).Value = My.Resources.равно
                                        DataGridView40.Item(14, yy).ToolTipText = "Стойки СООТВЕТСТВУЮТ!!!"

                                        DataGridView40.Item(16, yy).Value = System.DBNull.Value      'Очищаем лишнюю картинку
                                        DataGridView40.Item(2, yy).Style.ForeColor = Color.Black
                                        DataGridView40.Item(0, yy).Style.ForeColor = Color.Black
                                        DataGridView40.Item(12, yy).Style.ForeColor = Color.Black

                                        ' Only the first matching row is added for each variant.
                                        Exit For

                                    End If
                                Next
                            Next

                        Catch ex As Exception

                        End Try

                        ' Items 5 to 9 continue the column k + 1 mapping; they are set only after
                        ' the stand loop because the With block was left open for it.
                        .Item(5) = DataGridView30.Item(6, A20).Value
                        .Item(6) = DataGridView30.Item(7, A20).Value
                        .Item(7) = DataGridView30.Item(8, A20).Value
                        .Item(8) = DataGridView30.Item(9, A20).Value
                        .Item(9) = DataGridView30.Item(10, A20).Value

                        'Текст Типовых проектов
                        If projectFound = 0 Then
                            ' With no known project, the project is stored empty, which is the
                            ' state the duplicate check above guards against.
                            .Item(11) = ""
                        Else
                            .Item(11) = DataGridView30.Item(12, A20).Value
                        End If

                        ' The packed main specification is stored as is; the loop below only adds
                        ' the catalogue items it names.
                        .Item(12) = DataGridView30.Item(13, A20).Value

                        'Проверка на наличие основной спецификации по коду строки
                        'пробегаем по основной спецификации в поисках кода строки
                        Try

                            DataGridView5.CurrentCell = Nothing

                            ' Same "^" groups and "*" triples as in the display; the first part of
                            ' each triple is the item name used as the key.
                            Dim gruppySpec = DataGridView30.Item(13, A20).Value.ToString.Split("^")
                            DataGridView5.EndEdit()
                            For kkh = 0 To gruppySpec.Length - 1

                                Dim chastiGruppy = gruppySpec(kkh).Split("*")

                                ' Same fractional bound as the display, so only items in whole
                                ' triples are looked up.
                                For klo = 0 To chastiGruppy.Length / 3 - 1

                                    For yy = 0 To DataGridView50.RowCount - 1
                                        ' A catalogue row matches when its column 2, a space and
                                        ' its column 11 equal the item name exactly, and its
                                        ' column 24 tag is "2". After adding, the tag turns "1",
                                        ' so an item named in several groups is added once.
                                        If (chastiGruppy(klo * 3) = (DataGridView50.Item(2, yy).Value + " " + DataGridView50.Item(11, yy).Value)) And (DataGridView50.Item(24, yy).Tag = "2") Then

                                            If ComboBox21.SelectedIndex <> 0 Then ComboBox21.SelectedIndex = 0

                                            'Добавление арматуры в БД3 (Каталог)

                                            If nalbd3 = 0 Then
                                                'Заполняем при первом переборе таблицы DataGridView X - Код тов Картинки
                                                For A5 = 0 To DataGridView5.RowCount - 1

                                                    mrkok(A5, 0) = DataGridView5.Item(1, A5).Value
                                                    mrkok(A5, 1) = DataGridView5.Item(24, A5).Tag
                                                Next

                                                'Нахождение макс ID + 1
                                                Try

                                                    ' Same max-ID rule for Каталог. Since nalbd3 is
                                                    ' shared with the additional specification loop
                                                    ' below, the scan runs only for the first catalogue
                                                    ' item added by either loop.
                                                    For A3 = 0 To Database1DataSet1.Каталог.Rows.Count - 1
                                                        If Database1DataSet1.Каталог.Rows(A3).Item(0) > kol3 Then
                                                            kol3 = Database1DataSet1.Каталог.Rows(A3).Item(0)
                                                        End If
                                                    Next

                                                Catch ex As Exception
                                                End Try

                                                kol3 = kol3 + 1
                                                nalbd3 = 1

                                            Else
                                                kol3 = kol3 + 1
                                            End If

                                            ' Each catalogue row takes Item(k) from DataGridView50
                                            ' column k + 1 for k 1 to 6 and 8 to 22; Item(7) is
                                            ' left unset here.
                                            Dim DRow3 As DataRow = Database1DataSet1.Каталог.NewRow()

                                            'Заполняем строку в Bd3
                                            With DRow3
                                                .Item(0) = kol3

                                                .Item(1) = DataGridView50.Item(2, yy).Value
                                                .Item(2) = DataGridView50.Item(3, yy).Value
                                                .Item(3) = DataGridView50.Item(4, yy).Value
                                                .Item(4) = DataGridView50.Item(5, yy).Value
                                                .Item(5) = DataGridView50.Item(6, yy).Value
                                                .Item(6) = DataGridView50.Item(7, yy).Value

                                                .Item(8) = DataGridView50.Item(9, yy).Value
                                                .Item(9) = DataGridView50.Item(10, yy).Value
                                                .Item(10) = DataGridView50.Item(11, yy).Value
                                                .Item(11) = DataGridView50.Item(12, yy).Value
                                                .Item(12) = DataGridView50.Item(13, yy).Value
                                                .Item(13) = DataGridView50.Item(14, yy).Value

                                                .Item(14) = DataGridView50.Item(15, yy).Value
                                                .Item(15) = DataGridView50.Item(16, yy).Value
                                                .Item(16) = DataGridView50.Item(17, yy).Value
                                                .Item(17) = DataGridView50.Item(18, yy).Value
                                                .Item(18) = DataGridView50.Item(19, yy).Value
                                                .Item(19) = DataGridView50.Item(20, yy).Value
                                                .Item(20) = DataGridView50.Item(21, yy).Value
                                                .Item(21) = DataGridView50.Item(22, yy).Value
                                                .Item(22) = DataGridView50.Item(23, yy).Value

                                                'Добавляем строку в таблицу
                                                Database1DataSet1.Каталог.Rows.Add(DRow3)

                                            End With

                                            ' After adding, the catalogue item is marked as
                                            ' matching, shown in black, and its add image in
                                            ' column 26 is cleared.
                                            DataGridView50.Item(24, yy).Tag = "1"
                                            DataGridView50.Item(24, yy).Value = My.Resources.равно
                                            DataGridView50.Item(24, yy).ToolTipText = "Позиции СООТВЕТСТВУЮТ!!!"

                                            DataGridView50.Item(2, yy).Style.ForeColor = Color.Black
                                            DataGridView50.Item(3, yy).Style.ForeColor = Color.Black
                                            DataGridView50.Item(0, yy).Style.ForeColor = Color.Black
                                            DataGridView50.Item(11, yy).Style.ForeColor = Color.Black
                                            DataGridView50.Item(26, yy).Value = System.DBNull.Value 'Очищаем лишнюю картинку
                                            ' Only the first matching catalogue row is added for
                                            ' each item name.
                                            Exit For

                                        End If
                                    Next
                                Next
                            Next

                        Catch ex As Exception

                        End Try

                        ' An absent picture becomes "", so Item(13) receives a string rather than
                        ' Nothing.
                        If DataGridView30.Item(14, A20).Value = Nothing Then DataGridView30.Item(14, A20).Value = ""
                        .Item(13) = DataGridView30.Item(14, A20).Value
                        ' Items 14 to 16 take columns 15 to 17, continuing the k + 1 mapping from
                        ' Item(11) on.
                        .Item(14) = DataGridView30.Item(15, A20).Value
                        .Item(15) = DataGridView30.Item(16, A20).Value
                        .Item(16) = DataGridView30.Item(17, A20).Value

                        'Дополнительная спецификация
                        Try

                            ' The additional specification is decoded like the display: part 0 of
                            ' each group is the group name, and triples start at index 1.
                            Dim gruppySpec = DataGridView30.Item(17, A20).Value.ToString.Split("^")
                            For kkh = 0 To gruppySpec.Length - 1

                                Dim chastiGruppy = gruppySpec(kkh).Split("*")

                                ' Bound (Length - 1) / 3 - 1 as in the display, so "N*A*2*шт"
                                ' yields one triple, and the name looked up is "A".
                                For klo = 0 To (chastiGruppy.Length - 1) / 3 - 1

                                    For yy = 0 To DataGridView50.RowCount - 1

                                        ' Same match rule as for the main specification, but the
                                        ' name is the second part of each triple because of the
                                        ' leading group name.
                                        If (chastiGruppy(klo * 3 + 1) = (DataGridView50.Item(2, yy).Value + " " + DataGridView50.Item(11, yy).Value)) And (DataGridView50.Item(24, yy).Tag = "2") Then

                                            If ComboBox21.SelectedIndex <> 0 Then ComboBox21.SelectedIndex = 0

                                            'Добавление арматуры в БД3 (Каталог)

                                            If nalbd3 = 0 Then
                                                'Заполняем при первом переборе таблицы DataGridView X - Код тов Картинки
                                                For A5 = 0 To DataGridView5.RowCount - 1

                                                    mrkok(A5, 0) = DataGridView5.Item(1, A5).Value
                                                    mrkok(A5, 1) = DataGridView5.Item(24, A5).Tag

                                                Next

                                                'Нахождение макс ID + 1
                                                Try

                                                    For A3 = 0 To Database1DataSet1.Каталог.Rows.Count - 1

                                                        If Database1DataSet1.Каталог.Rows(A3).Item(0) > kol3 Then
                                                            kol3 = Database1DataSet1.Каталог.Rows(A3).Item(0)
                                                        End If

                                                    Next

                                                Catch ex As Exception
                                                End Try

                                                kol3 = kol3 + 1
                                                nalbd3 = 1

                                            Else
                                                ' IDs keep counting from the value reached in the
                                                ' main specification loop, so catalogue rows added
                                                ' by both loops get distinct consecutive IDs.
                                                kol3 = kol3 + 1

                                            End If



                                            Dim DRow3 As DataRow = Database1DataSet1.Каталог.NewRow()

                                            'Заполняем строку в Bd3
                                            With DRow3
                                                .Item(0) = kol3

                                                .Item(1) = DataGridView50.Item(2, yy).Value
                                                .Item(2) = DataGridView50.Item(3, yy).Value
                                                .Item(3) = DataGridView50.Item(4, yy).Value
                                                .Item(4) = DataGridView50.Item(5, yy).Value
                                                .Item(5) = DataGridView50.Item(6, yy).Value
                                                .Item(6) = DataGridView50.Item(7, yy).Value

                                                .Item(8) = DataGridView50.Item(9, yy).Value
                                                .Item(9) = DataGridView50.Item(10, yy).Value
                                                .Item(10) = DataGridView50.Item(11, yy).Value
                                                .Item(11) = DataGridView50.Item(12, yy).Value
                                                .Item(12) = DataGridView50.Item(13, yy).Value
                                                .Item(13) = DataGridView50.Item(14, yy).Value

                                                .Item(14) = DataGridView50.Item(15, yy).Value
                                                .Item(15) = DataGridView50.Item(16, yy).Value
                                                .Item(16) = DataGridView50.Item(17, yy).Value
                                                .Item(17) = DataGridView50.Item(18, yy).Value
                                                .Item(18) = DataGridView50.Item(19, yy).Value
                                                .Item(19) = DataGridView50.Item(20, yy).Value
                                                .Item(20) = DataGridView50.Item(21, yy).Value
                                                .Item(21) = DataGridView50.Item(22, yy).Value
                                                .Item(22) = DataGridView50.Item(23, yy).Value

                                                'Добавляем строку в таблицу
                                                Database1DataSet1.Каталог.Rows.Add(DRow3)


                                            End With

                                            ' Same marking as for main specification items: tag
                                            ' "1", equal icon, black text, add image cleared.
                                            DataGridView50.Item(24, yy).Tag = "1"
                                            DataGridView50.Item(24, yy).Value = My.Resources.равно
                                            DataGridView50.Item(24, yy).ToolTipText = "Позиции СООТВЕТСТВУЮТ!!!"

                                            DataGridView50.Item(2, yy).Style.ForeColor = Color.Black
                                            DataGridView50.Item(3, yy).Style.ForeColor = Color.Black
                                            DataGridView50.Item(0, yy).Style.ForeColor = Color.Black
                                            DataGridView50.Item(11, yy).Style.ForeColor = Color.Black
                                            DataGridView50.Item(26, yy).Value = System.DBNull.Value 'Очищаем лишнюю картинку
                                            Exit For

                                        End If
                                    Next
                                Next
                            Next

                        Catch ex As Exception

                        End Try

                        ' Items 17 to 21 take columns 18 to 22 unchanged, in their packed form.
                        .Item(17) = DataGridView30.Item(18, A20).Value
                        .Item(18) = DataGridView30.Item(19, A20).Value
                        .Item(19) = DataGridView30.Item(20, A20).Value
                        .Item(20) = DataGridView30.Item(21, A20).Value
                        .Item(21) = DataGridView30.Item(22, A20).Value

                        ' A missing value in column 23 is stored as "" rather than Nothing.
                        If DataGridView30.Item(23, A20).Value <> Nothing Then  'Очень важно, так как может быть пустая строка
                            .Item(22) = DataGridView30.Item(23, A20).Value
                        Else
                            .Item(22) = ""
                        End If

                        ' Items 23 to 25 start empty for every support added here.
                        .Item(23) = ""
                        .Item(24) = ""
                        .Item(25) = ""

                        'Добавляем строку в таблицу
                        Database1DataSet1.Опора.Rows.Add(DRow)
                    End With

                    ' The imported row is now marked as matching; its add image in column 29 is
                    ' cleared, so the row cannot be added again by a later click.
                    DataGridView30.Item(27, A20).Tag = "1"
                    DataGridView30.Item(27, A20).Value = My.Resources.равно
                    DataGridView30.Item(27, A20).ToolTipText = "Опоры СООТВЕТСТВУЮТ!!!"

                    DataGridView30.Item(29, A20).Value = System.DBNull.Value 'Очищаем лишнюю картинку
                    DataGridView30.Item(2, A20).Style.ForeColor = Color.Black
                    DataGridView30.Item(0, A20).Style.ForeColor = Color.Black
                    DataGridView30.Item(3, A20).Style.ForeColor = Color.Black
                    DataGridView30.Item(12, A20).Style.ForeColor = Color.Black


                    ' nalbd1 is always 1 on this path, because the branch that computes kol1 sets
                    ' it.
                    If nalbd1 = 1 Then ' Если строки опорном БД, то обновляем основную базу данных и в ручную записываем tag
                        ' DataGridView3.Update only repaints the control; the data itself is
                        ' written by ОпораTableAdapter.Update. If that fails, the message is
                        ' shown, RejectChanges removes the newly added row from the table, and the
                        ' imported row's tag goes back to "2".
                        DataGridView3.Update()
                        Try
                            ОпораTableAdapter.Update(Database1DataSet1.Опора)
                        Catch ex As Exception
                            MsgBox(ex.Message, MsgBoxStyle.Critical + vbSystemModal, "Ошибка")
                            DRow.RejectChanges()
                            DataGridView30.Item(27, A20).Tag = "2"
                        End Try
                        ' Runs whether or not the save succeeded, leaving every row of Опора in
                        ' the unchanged state.
                        Database1DataSet1.Опора.AcceptChanges()

                        'Перезаписываем значение после обноления с помощью массива mrkop

                        'поиск двух значений

                        Try

                            ' Renumbers column 0 from 1 in display order and reapplies each row's
                            ' kept tag, found by its column 1 value.
                            For a1 = 0 To DataGridView3.RowCount - 1

                                DataGridView3.Item(0, a1).Value = CStr(a1 + 1)
                                'обработка основной базы данных опор


                                For a2 = 0 To kolvorok

                                    ' The first kept entry with the same column 1 value is used;
                                    ' rows are searched linearly, so the cost grows with the
                                    ' square of the row count.
                                    If (DataGridView3.Item(1, a1).Value = mrkop(a2, 0)) Then

                                        DataGridView3.Item(27, a1).Tag = mrkop(a2, 1)

                                        ' Tag "0" means the local support differs: Неравно icon
                                        ' and red text.
                                        If mrkop(a2, 1) = "0" Then
                                            DataGridView3.Item(27, a1).Value = My.Resources.Неравно
                                            DataGridView3.Item(27, a1).ToolTipText = "Опоры НЕ соответствуют!!!"

                                            DataGridView3.Item(2, a1).Style.ForeColor = Color.Red
                                            DataGridView3.Item(0, a1).Style.ForeColor = Color.Red
                                            DataGridView3.Item(3, a1).Style.ForeColor = Color.Red
                                            DataGridView3.Item(12, a1).Style.ForeColor = Color.Red
                                        End If

                                        ' Tag "1" means the support matches: equal icon and black
                                        ' text.
                                        If mrkop(a2, 1) = "1" Then
                                            DataGridView3.Item(27, a1).Value = My.Resources.равно
                                            DataGridView3.Item(27, a1).ToolTipText = "Опоры СООТВЕТСТВУЮТ!!!"

                                            DataGridView3.Item(2, a1).Style.ForeColor = Color.Black
                                            DataGridView3.Item(0, a1).Style.ForeColor = Color.Black
                                            DataGridView3.Item(3, a1).Style.ForeColor = Color.Black
                                            DataGridView3.Item(12, a1).Style.ForeColor = Color.Black
                                        End If

                                        ' Tag "2" means a new support: Плюс icon and red text.
                                        If mrkop(a2, 1) = "2" Then
                                            DataGridView3.Item(27, a1).ToolTipText = "Новая опора!!!"

                                            DataGridView3.Item(2, a1).Style.ForeColor = Color.Red
                                            DataGridView3.Item(0, a1).Style.ForeColor = Color.Red
                                            DataGridView3.Item(3, a1).Style.ForeColor = Color.Red
                                            DataGridView3.Item(12, a1).Style.ForeColor = Color.Red

                                            DataGridView3.Item(27, a1).Value = My.Resources.Плюс
                                        End If

                                        Exit For

                                    End If

                                Next

                            Next

                            'Перед этим проверку обновить - 
                            For a1 = 0 To DataGridView3.RowCount - 1
                                ' Rows whose column 1 value was not kept, such as the support just
                                ' added, have no tag and are marked as matching.
                                If (DataGridView3.Item(27, a1).Tag = "") Or (DataGridView3.Item(27, a1).Tag = Nothing) Then

                                    DataGridView3.Item(27, a1).Tag = "1"
                                    DataGridView3.Item(27, a1).Value = My.Resources.равно
                                    DataGridView3.Item(27, a1).ToolTipText = "Опоры СООТВЕТСТВУЮТ!!!"

                                    DataGridView3.Item(2, a1).Style.ForeColor = Color.Black
                                    DataGridView3.Item(0, a1).Style.ForeColor = Color.Black
                                    DataGridView3.Item(3, a1).Style.ForeColor = Color.Black
                                    DataGridView3.Item(12, a1).Style.ForeColor = Color.Black

                                End If
                            Next


                        Catch ex As Exception
                        End Try

                    End If


                    ' Saved only when a stand was added. This adapter call has no Try of its own,
                    ' so an error here ends the method at ennnd, skipping the catalogue save and
                    ' the message.
                    If nalbd2 = 1 Then ' Если строки в базе данных БД3 _Стойка_ж_б, то обновляем основную базу данных и в ручную записываем tag
                        'Обновляем базу данных с помощью метода быстрой записи
                        DataGridView4.Update()
                        Стойка_ж_бTableAdapter.Update(Database1DataSet1._Стойка_ж_б)

                        ' Marks all stand rows unchanged after the save.
                        Database1DataSet1._Стойка_ж_б.AcceptChanges()
                        'Перезаписываем значение после обноления с помощью массива mrkol

                        'поиск двух значений

                        Try

                            ' Renumbers DataGridView4 from 1 and reapplies each kept stand tag by
                            ' column 1, as for supports.
                            For b1 = 0 To DataGridView4.RowCount - 1

                                DataGridView4.Item(0, b1).Value = CStr(b1 + 1)

                                'обработка основной базы данных стоек

                                For b2 = 0 To kolvorol

                                    If (DataGridView4.Item(1, b1).Value = mrkol(b2, 0)) Then

                                        DataGridView4.Item(14, b1).Tag = mrkol(b2, 1)

                                        ' Tag "0", a differing stand, gets Неравно and red text in
                                        ' columns 2, 0 and 12.
                                        If mrkol(b2, 1) = "0" Then
                                            DataGridView4.Item(14, b1).Value = My.Resources.Неравно
                                            DataGridView4.Item(14, b1).ToolTipText = "Стойки НЕ соответствуют!!!"

                                            DataGridView4.Item(2, b1).Style.ForeColor = Color.Red
                                            DataGridView4.Item(0, b1).Style.ForeColor = Color.Red
                                            DataGridView4.Item(12, b1).Style.ForeColor = Color.Red
                                        End If

                                        ' Tag "1", a matching stand, gets the equal icon and black
                                        ' text.
                                        If mrkol(b2, 1) = "1" Then
                                            DataGridView4.Item(14, b1).Value = My.Resources.равно
                                            DataGridView4.Item(14, b1).ToolTipText = "Стойки СООТВЕТСТВУЮТ!!!"

                                            DataGridView4.Item(2, b1).Style.ForeColor = Color.Black
                                            DataGridView4.Item(0, b1).Style.ForeColor = Color.Black
                                            DataGridView4.Item(12, b1).Style.ForeColor = Color.Black
                                        End If

                                        ' Tag "2", a new stand, gets Плюс and red text.
                                        If mrkol(b2, 1) = "2" Then
                                            DataGridView4.Item(14, b1).ToolTipText = "Новая стойка!!!"

                                            DataGridView4.Item(2, b1).Style.ForeColor = Color.Red
                                            DataGridView4.Item(0, b1).Style.ForeColor = Color.Red
                                            DataGridView4.Item(12, b1).Style.ForeColor = Color.Red

                                            DataGridView4.Item(14, b1).Value = My.Resources.Плюс
                                        End If

                                        Exit For

                                    End If

                                Next

                            Next

                            'Перед этим проверку обновить - 
                            For b1 = 0 To DataGridView4.RowCount - 1
                                ' Stands without a kept tag, including those just added, are
                                ' marked as matching.
                                If (DataGridView4.Item(14, b1).Tag = "") Or (DataGridView4.Item(14, b1).Tag = Nothing) Then
                                    DataGridView4.Item(14, b1).Tag = "1"
                                    DataGridView4.Item(14, b1).Value = My.Resources.равно
                                    DataGridView4.Item(14, b1).ToolTipText = "Стойки СООТВЕТСТВУЮТ!!!"

                                    DataGridView4.Item(2, b1).Style.ForeColor = Color.Black
                                    DataGridView4.Item(0, b1).Style.ForeColor = Color.Black
                                    DataGridView4.Item(12, b1).Style.ForeColor = Color.Black
                                End If
                            Next


                        Catch ex As Exception
                        End Try

                    End If

                    ' Saved only when a catalogue item was added by either specification loop; as
                    ' with stands, an adapter error ends the method at ennnd.
                    If nalbd3 = 1 Then ' Если строки в базе данных БД3 
                        'Обновляем базу данных с помощью метода быстрой записи
                        DataGridView5.Update()
                        КаталогTableAdapter.Update(Database1DataSet1.Каталог)

                        Database1DataSet1.Каталог.AcceptChanges()
                        'Перезаписываем значение после обноления с помощью массива mrkok

                        'поиск двух значений

                        Try

                            ' Renumbers DataGridView5 from 1 and reapplies each kept catalogue tag
                            ' by column 1.
                            For c1 = 0 To DataGridView5.RowCount - 1

                                DataGridView5.Item(0, c1).Value = CStr(c1 + 1)

                                'обработка основной базы данных арматуры

                                For c2 = 0 To kolvorok1

                                    If (DataGridView5.Item(1, c1).Value = mrkok(c2, 0)) Then

                                        DataGridView5.Item(24, c1).Tag = mrkok(c2, 1)

                                        ' Tag "0", a differing item, gets Неравно and red text in
                                        ' columns 2, 3, 0 and 11.
                                        If mrkok(c2, 1) = "0" Then
                                            DataGridView5.Item(24, c1).Value = My.Resources.Неравно
                                            DataGridView5.Item(24, c1).ToolTipText = "Позиции НЕ соответствуют!!!"

                                            DataGridView5.Item(2, c1).Style.ForeColor = Color.Red
                                            DataGridView5.Item(3, c1).Style.ForeColor = Color.Red
                                            DataGridView5.Item(0, c1).Style.ForeColor = Color.Red
                                            DataGridView5.Item(11, c1).Style.ForeColor = Color.Red
                                        End If

                                        ' Tag "1", a matching item, gets the equal icon and black
                                        ' text.
                                        If mrkok(c2, 1) = "1" Then
                                            DataGridView5.Item(24, c1).Value = My.Resources.равно
                                            DataGridView5.Item(24, c1).ToolTipText = "Позиции СООТВЕТСТВУЮТ!!!"

                                            DataGridView5.Item(2, c1).Style.ForeColor = Color.Black
                                            DataGridView5.Item(3, c1).Style.ForeColor = Color.Black
                                            DataGridView5.Item(0, c1).Style.ForeColor = Color.Black
                                            DataGridView5.Item(11, c1).Style.ForeColor = Color.Black
                                        End If

                                        ' Tag "2", a new item, gets Плюс and red text.
                                        If mrkok(c2, 1) = "2" Then
                                            DataGridView5.Item(24, c1).ToolTipText = "Новая позиция арматуры!!!"

                                            DataGridView5.Item(2, c1).Style.ForeColor = Color.Red
                                            DataGridView5.Item(3, c1).Style.ForeColor = Color.Red
                                            DataGridView5.Item(0, c1).Style.ForeColor = Color.Red
                                            DataGridView5.Item(11, c1).Style.ForeColor = Color.Red

                                            DataGridView5.Item(24, c1).Value = My.Resources.Плюс
                                        End If

                                        Exit For

                                    End If

                                Next

                            Next

                            'Перед этим проверку обновить - 
                            For c1 = 0 To DataGridView5.RowCount - 1
                                ' Catalogue rows without a kept tag, including those just added,
                                ' are marked as matching.
                                If (DataGridView5.Item(24, c1).Tag = "") Or (DataGridView5.Item(24, c1).Tag = Nothing) Then
                                    DataGridView5.Item(24, c1).Tag = "1"
                                    DataGridView5.Item(24, c1).Value = My.Resources.равно
                                    DataGridView5.Item(24, c1).ToolTipText = "Позиции СООТВЕТСТВУЮТ!!!"

                                    DataGridView5.Item(2, c1).Style.ForeColor = Color.Black
                                    DataGridView5.Item(3, c1).Style.ForeColor = Color.Black
                                    DataGridView5.Item(0, c1).Style.ForeColor = Color.Black
                                    DataGridView5.Item(11, c1).Style.ForeColor = Color.Black
                                End If
                            Next


                        Catch ex As Exception
                        End Try

                    End If

                    ' The message states whether the typical project was found, since otherwise it
                    ' was stored empty.
                    If projectFound = 1 Then
                        Try
                            ' rng.Next(2000, 2000) returns 2000, because Random.Next returns the
                            ' lower bound when both bounds are equal; likewise the height is
                            ' always 100. Failures while showing the message are ignored.
                            Dim myToast As New ToastForm(rng.Next(2000, 2000), "Опора добавлена!!!")
                            myToast.Height = rng.Next(100, 100)
                            myToast.Show()
                        Catch ex As Exception
                        End Try

                    Else
                        Try
                            ' Names the imported project that was left out of the stored row.
                            Dim myToast As New ToastForm(rng.Next(2000, 2000), "Опора добавлена, но типового проекта " + DataGridView30.Item(12, e.RowIndex).Value + " нет в базе данных!")
                            myToast.Height = rng.Next(100, 100)
                            myToast.Show()
                        Catch ex As Exception
                        End Try

                    End If

                    ' Moves the current cell to column 0 of the row, away from the add column that
                    ' was clicked.
                    DataGridView30.ClearSelection()
                    DataGridView30.CurrentCell = DataGridView30.Item(0, e.RowIndex)

                End If

            End If

        Catch ex As Exception
        End Try

' Reached on normal completion, by GoTo after a refused prompt or a blocked duplicate, and after
' any exception caught by the method-wide handler.
ennnd:

        ' Undoes the toolbar swap made before adding. It also runs after column 28 clicks and
        ' other columns, where the toolbar was never changed, and leaves it in its normal state.
        ToolStripTextBox1.Visible = False
        ToolStripLabel1.Visible = True
        ToolStripButton14.Visible = True
        ToolStripSplitButton1.Visible = True

    End Sub

#End Region

End Class
