' When a cell in column 25 of DataGridView6 is clicked, the handler fills the shared
' Редактор_БАЗЫ_Info window with a fixed 20-row card of the clicked item. It then scans
' DataGridView50 for the first matching row. If one is found, it fills a mirrored second card,
' marks each row equal or unequal and widens the window to show both cards side by side.
' Multi-value fields are stored "^"-separated and shown either in tooltips or as joined text.
' Every failure is swallowed, so a bad row leaves the card partly filled or unshown.
Partial Public Class Редактор_БАЗЫ
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The info window is one shared form, so each click rebuilds its two grids in place rather
    ''' than opening a new window. Everything it shows comes from the clicked row of DataGridView6
    ''' and, when matched, from one row of DataGridView50.
    ''' </summary>
    Private Sub DataGridView6_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView6.CellClick
        Try
            ' Only column 25 opens the card. A header click arrives with RowIndex -1, so the first
            ' source read below throws after the grids have already been reset, and the outer
            ' Catch ends the handler before the window is shown.
            If e.ColumnIndex = 25 Then
                ' Dropping to zero rows first discards the previous card entirely, including its
                ' tooltips and any red ForeColor set by an earlier comparison. The 20 new rows
                ' therefore start with default styles.
                ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.RowCount = 0
                ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.RowCount = 0

                'данные по анализируемой позиции каталога
                ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.RowCount = 20
                ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.RowCount = 20
                ' The card starts in the single-card layout: icon column hidden, second panel
                ' collapsed, 600 by 512. The two-card layout is switched on further down, and only
                ' when a matching reference row is found.
                ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Columns(2).Visible = False
                ZENTATIX.Редактор_БАЗЫ_Info.SplitContainer1.Panel2Collapsed = True
                ZENTATIX.Редактор_БАЗЫ_Info.Width = 600
                ZENTATIX.Редактор_БАЗЫ_Info.Height = 512
                ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(0, 0).Value = "Марка позиции"
                ' Values are copied as raw cell objects with no conversion. Source columns 2 to 7
                ' fill rows 0 to 5. Column 8 is never shown, and columns 9 and 10 together feed
                ' row 6.
                ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(1, 0).Value = DataGridView6.Item(2, e.RowIndex).Value
                ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(0, 1).Value = "Наименование позиции"
                ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(1, 1).Value = DataGridView6.Item(3, e.RowIndex).Value
                ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(0, 2).Value = "Предназначение"
                ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(1, 2).Value = DataGridView6.Item(4, e.RowIndex).Value
                ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(0, 3).Value = "Масса, г"
                ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(1, 3).Value = DataGridView6.Item(5, e.RowIndex).Value
                ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(0, 4).Value = "Нагрузка (МРН), кН"
                ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(1, 4).Value = DataGridView6.Item(6, e.RowIndex).Value
                ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(0, 5).Value = "Тип"
                ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(1, 5).Value = DataGridView6.Item(7, e.RowIndex).Value
                ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(0, 6).Value = "Дополнительные свойства"
                ' For rows 6, 11, 13 and 14 the visible value is only this hint text, and the real
                ' content goes into the cell's ToolTipText. The comparison at the end judges these
                ' four rows by their tooltips.
                ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(1, 6).Value = "наведите на ячейку мышь..."
                ' If a source cell holds Nothing, calling ToString on it throws. This inner Catch
                ' swallows that, leaving the tooltip empty while the rest of the card is still
                ' filled.
                Try
                    Dim svoistvaText As String = ""
                    ' Names (column 9) and values (column 10) are parallel "^"-separated lists
                    ' paired by position. For example, names "Цвет^Длина" with values "серый^5"
                    ' give "Цвет - серый", CR, "Длина - 5", CR. If the counts differ, such as two
                    ' names and one value, nothing is built. A single empty name with an empty
                    ' value is also treated as not filled.
                    Dim imenaSvoistv() As String = DataGridView6.Item(9, e.RowIndex).Value.ToString.Split("^")
                    Dim znachSvoistv() As String = DataGridView6.Item(10, e.RowIndex).Value.ToString.Split("^")
                    If imenaSvoistv.Length = znachSvoistv.Length AndAlso (imenaSvoistv.Length > 1 OrElse imenaSvoistv(0) <> "" OrElse znachSvoistv(0) <> "") Then
                        For j As Integer = 0 To imenaSvoistv.Length - 1
                            svoistvaText = svoistvaText + imenaSvoistv(j) + " - " + znachSvoistv(j) + vbCr
                        Next
                    End If
                    ' svoistvaText stays empty both for missing data and for mismatched counts, so
                    ' the tooltip shows the same "not filled" message in either case.
                    If svoistvaText = "" Then
                        ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(1, 6).ToolTipText = "Свойства не заполнены!"
                    Else
                        ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(1, 6).ToolTipText = svoistvaText
                    End If
                Catch ex As Exception

                End Try
                ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(0, 7).Value = "Завод-изготовитель"
                ' Columns 11 to 14 map straight to rows 7 to 10.
                ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(1, 7).Value = DataGridView6.Item(11, e.RowIndex).Value
                ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(0, 8).Value = "Картинка"
                ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(1, 8).Value = DataGridView6.Item(12, e.RowIndex).Value
                ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(0, 9).Value = "ГОСТ"
                ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(1, 9).Value = DataGridView6.Item(13, e.RowIndex).Value
                ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(0, 10).Value = "Единица измерения"
                ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(1, 10).Value = DataGridView6.Item(14, e.RowIndex).Value
                ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(0, 11).Value = "Аналоги позиции"
                ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(1, 11).Value = "наведите на ячейку мышь..."
                Try
                    ' Each "^"-separated analog becomes its own tooltip line, so "A^B" shows A and
                    ' B on two lines. An empty cell gives the "not filled" tooltip instead.
                    Dim analogi As String = DataGridView6.Item(15, e.RowIndex).Value.ToString.Replace("^", vbCr)
                    If analogi = "" Then
                        ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(1, 11).ToolTipText = "Аналоги не заполнены!"
                    Else
                        ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(1, 11).ToolTipText = analogi
                    End If
                Catch ex As Exception

                End Try
                ' Column 16 feeds row 12, while columns 15, 17 and 18 feed the tooltip-only rows
                ' 11, 13 and 14.
                ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(0, 12).Value = "Напряжение, кВ"
                ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(1, 12).Value = DataGridView6.Item(16, e.RowIndex).Value
                ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(0, 13).Value = "Список проводов магистрали"
                ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(1, 13).Value = "наведите на ячейку мышь..."
                Try
                    Dim provodaMag As String = DataGridView6.Item(17, e.RowIndex).Value.ToString.Replace("^", vbCr)
                    ' A cell holding just "0" counts as no wires. The check runs after the
                    ' replace, so only a lone "0" is blanked. For example, "0^0" becomes "0", CR,
                    ' "0" and is shown as two lines.
                    If provodaMag = "0" Then
                        provodaMag = ""
                    End If
                    If provodaMag = "" Then
                        ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(1, 13).ToolTipText = "Провода не заполнены!"
                    Else
                        ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(1, 13).ToolTipText = provodaMag
                    End If
                Catch ex As Exception

                End Try
                ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(0, 14).Value = "Список проводов ответвления"
                ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(1, 14).Value = "наведите на ячейку мышь..."
                Try
                    ' This follows the same rules as the main-line wire list, but reads column 18
                    ' into row 14.
                    Dim provodaOtv As String = DataGridView6.Item(18, e.RowIndex).Value.ToString.Replace("^", vbCr)
                    If provodaOtv = "0" Then
                        provodaOtv = ""
                    End If
                    If provodaOtv = "" Then
                        ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(1, 14).ToolTipText = "Провода не заполнены!"
                    Else
                        ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(1, 14).ToolTipText = provodaOtv
                    End If
                Catch ex As Exception

                End Try
                ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(0, 15).Value = "Наименование по СТО"
                ' Convert.ToString turns Nothing into an empty string, so this row does not throw
                ' on an empty cell, unlike the tooltip rows. Each "^" becomes " - ", so "X^Y"
                ' shows as "X - Y".
                ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(1, 15).Value = Convert.ToString(DataGridView6.Item(19, e.RowIndex).Value).Replace("^", " - ")
                ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(0, 16).Value = "Позиция заменена на:"
                ' Column 20 is copied as is into row 16.
                ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(1, 16).Value = DataGridView6.Item(20, e.RowIndex).Value
                ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(0, 17).Value = "Если комплект, то состав"
                ' Kit parts are "^"-separated and shown joined with " + ". This row has no
                ' inner Try, so an exception here goes to the outer Catch and the window is not
                ' shown at all.
                If DataGridView6.Item(21, e.RowIndex).Value = "" Then
                    ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(1, 17).Value = "Не комплект!"
                Else
                    ' Kit parts are joined for display, so "A^B^C" becomes "A + B + C".
                    ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(1, 17).Value = DataGridView6.Item(21, e.RowIndex).Value.ToString.Replace("^", " + ")
                End If
                ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(0, 18).Value = "Код/артикул"
                ' Columns 22 and 23 fill the last two rows. Column 24 is never displayed; it is
                ' read only through its Tag, for matching below.
                ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(1, 18).Value = DataGridView6.Item(22, e.RowIndex).Value
                ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(0, 19).Value = "Дополнительно"
                ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(1, 19).Value = DataGridView6.Item(23, e.RowIndex).Value

                'данные по эталонной позиции каталога
                If DataGridView50.RowCount <> 0 Then
                    ' The scan is linear and stops at the first matching row through Exit For. If
                    ' several reference rows match, only the earliest one is compared.
                    For j As Integer = 0 To DataGridView50.RowCount - 1
                        ' An item matches when its mark (column 2) and its manufacturer (column
                        ' 11) each equal those of the reference row, and the Tag
                        ' objects of column 24 are also equal. DataGridView2 is mirrored, with the
                        ' caption in column 1 and the value in column 0. The comparison below
                        ' pairs DataGridView1 column 1 with DataGridView2 column 0.
                        If РавныЗначения(DataGridView6.Item(2, e.RowIndex).Value, DataGridView50.Item(2, j).Value) And РавныЗначения(DataGridView6.Item(11, e.RowIndex).Value, DataGridView50.Item(11, j).Value) And DataGridView6.Item(24, e.RowIndex).Tag = DataGridView50.Item(24, j).Tag Then
                            ' The reference card uses the same source columns and row numbers as
                            ' the left card, so captions line up one to one. The comparison loop
                            ' relies on that alignment.
                            ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(1, 0).Value = "Марка позиции"
                            ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(0, 0).Value = DataGridView50.Item(2, j).Value
                            ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(1, 1).Value = "Наименование позиции"
                            ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(0, 1).Value = DataGridView50.Item(3, j).Value
                            ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(1, 2).Value = "Предназначение"
                            ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(0, 2).Value = DataGridView50.Item(4, j).Value
                            ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(1, 3).Value = "Масса, г"
                            ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(0, 3).Value = DataGridView50.Item(5, j).Value
                            ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(1, 4).Value = "Нагрузка (МРН), кН"
                            ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(0, 4).Value = DataGridView50.Item(6, j).Value
                            ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(1, 5).Value = "Тип"
                            ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(0, 5).Value = DataGridView50.Item(7, j).Value
                            ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(1, 6).Value = "Дополнительные свойства"
                            ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(0, 6).Value = "наведите на ячейку мышь..."
                            ' The pairing and empty-list rules here are the same as for row 6 of
                            ' the left card. Equal inputs therefore produce identical tooltip
                            ' strings, which the tooltip check below depends on.
                            Try
                                Dim svoistvaText As String = ""
                                Dim imenaSvoistv() As String = DataGridView50.Item(9, j).Value.ToString.Split("^")
                                Dim znachSvoistv() As String = DataGridView50.Item(10, j).Value.ToString.Split("^")
                                If imenaSvoistv.Length = znachSvoistv.Length AndAlso (imenaSvoistv.Length > 1 OrElse imenaSvoistv(0) <> "" OrElse znachSvoistv(0) <> "") Then
                                    For ff As Integer = 0 To imenaSvoistv.Length - 1
                                        svoistvaText = svoistvaText + imenaSvoistv(ff) + " - " + znachSvoistv(ff) + vbCr
                                    Next
                                End If
                                If svoistvaText = "" Then
                                    ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(0, 6).ToolTipText = "Свойства не заполнены!"
                                Else
                                    ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(0, 6).ToolTipText = svoistvaText
                                End If
                            Catch ex As Exception

                            End Try
                            ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(1, 7).Value = "Завод-изготовитель"
                            ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(0, 7).Value = DataGridView50.Item(11, j).Value
                            ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(1, 8).Value = "Картинка"
                            ' 7 + 1 addresses row 8, the picture row, just like the caption set on
                            ' the previous line.
                            ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(0, 7 + 1).Value = DataGridView50.Item(12, j).Value
                            ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(1, 9).Value = "ГОСТ"
                            ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(0, 9).Value = DataGridView50.Item(13, j).Value
                            ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(1, 10).Value = "Единица измерения"
                            ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(0, 10).Value = DataGridView50.Item(14, j).Value
                            ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(1, 11).Value = "Аналоги позиции"
                            ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(0, 11).Value = "наведите на ячейку мышь..."
                            Try
                                ' If this ToString throws on Nothing, the inner Catch leaves the
                                ' tooltip empty. The tooltip check below then compares that empty
                                ' string with the left card's tooltip.
                                Dim analogi As String = DataGridView50.Item(15, j).Value.ToString.Replace("^", vbCr)
                                If analogi = "" Then
                                    ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(0, 11).ToolTipText = "Аналоги не заполнены!"
                                Else
                                    ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(0, 11).ToolTipText = analogi
                                End If
                            Catch ex As Exception

                            End Try
                            ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(1, 12).Value = "Напряжение, кВ"
                            ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(0, 12).Value = DataGridView50.Item(16, j).Value
                            ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(1, 13).Value = "Список проводов магистрали"
                            ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(0, 13).Value = "наведите на ячейку мышь..."
                            Try
                                Dim provodaMag As String = DataGridView50.Item(17, j).Value.ToString.Replace("^", vbCr)
                                ' A lone "0" counts as no wires here too, so "0" and an empty cell
                                ' compare as equal between the two cards.
                                If provodaMag = "0" Then
                                    provodaMag = ""
                                End If
                                If provodaMag = "" Then
                                    ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(0, 13).ToolTipText = "Провода не заполнены!"
                                Else
                                    ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(0, 13).ToolTipText = provodaMag
                                End If
                            Catch ex As Exception

                            End Try
                            ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(1, 14).Value = "Список проводов ответвления"
                            ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(0, 14).Value = "наведите на ячейку мышь..."
                            Try
                                Dim provodaOtv As String = DataGridView50.Item(18, j).Value.ToString.Replace("^", vbCr)
                                If provodaOtv = "0" Then
                                    provodaOtv = ""
                                End If
                                If provodaOtv = "" Then
                                    ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(0, 14).ToolTipText = "Провода не заполнены!"
                                Else
                                    ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(0, 14).ToolTipText = provodaOtv
                                End If
                            Catch ex As Exception

                            End Try
                            ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(1, 15).Value = "Наименование по СТО"
                            ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(0, 15).Value = Convert.ToString(DataGridView50.Item(19, j).Value).Replace("^", " - ")
                            ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(1, 16).Value = "Позиция заменена на:"
                            ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(0, 16).Value = DataGridView50.Item(20, j).Value
                            ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(1, 17).Value = "Если комплект, то состав"
                            ' Unlike the tooltip rows, this kit check has no inner Try. A failure
                            ' here abandons the whole handler through the outer Catch.
                            If DataGridView50.Item(21, j).Value = "" Then
                                ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(0, 17).Value = "Не комплект!"
                            Else
                                ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(0, 17).Value = DataGridView50.Item(21, j).Value.ToString.Replace("^", " + ")
                            End If
                            ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(1, 18).Value = "Код/артикул"
                            ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(0, 18).Value = DataGridView50.Item(22, j).Value
                            ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(1, 19).Value = "Дополнительно"
                            ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(0, 19).Value = DataGridView50.Item(23, j).Value
                            ' Any exception inside this block skips every remaining comparison.
                            ' Rows not yet reached keep no icon and default colours, but the
                            ' window is still widened and shown.
                            Try
                                'проверка совпадения значений
                                For i As Integer = 0 To 19
                                    ' The left value (column 1) is compared with the reference
                                    ' value (column 0) using VB's late-bound = on the cell
                                    ' objects. Unequal rows get the Неравно image in column 2 and
                                    ' red text on both sides.
                                    If ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(1, i).Value = ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(0, i).Value Then
                                        ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(2, i).Value = My.Resources.равно
                                    Else
                                        ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(2, i).Value = My.Resources.Неравно
                                        ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(1, i).Style.ForeColor = Color.Red
                                        ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(0, i).Style.ForeColor = Color.Red
                                    End If
                                Next
                                ' Rows 6, 11, 13 and 14 hold the same hint text on both cards, so
                                ' the loop above always marks them equal. These four checks
                                ' re-judge them by tooltip content and overwrite the icon. For
                                ' example, differing analog lists make row 11 unequal here even
                                ' though the loop gave it равно.
                                If ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(1, 6).ToolTipText = ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(0, 6).ToolTipText Then
                                    ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(2, 6).Value = My.Resources.равно
                                Else
                                    ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(2, 6).Value = My.Resources.Неравно
                                    ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(1, 6).Style.ForeColor = Color.Red
                                    ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(0, 6).Style.ForeColor = Color.Red
                                End If
                                ' This compares the analog tooltips. Two empty analog cells both
                                ' yield the "not filled" message and so count as equal.
                                If ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(1, 11).ToolTipText = ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(0, 11).ToolTipText Then
                                    ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(2, 11).Value = My.Resources.равно
                                Else
                                    ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(2, 11).Value = My.Resources.Неравно
                                    ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(1, 11).Style.ForeColor = Color.Red
                                    ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(0, 11).Style.ForeColor = Color.Red
                                End If
                                ' This compares the main-line wire tooltips after the "0"-to-empty
                                ' rule, so "0" on one side and an empty cell on the other match.
                                If ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(1, 13).ToolTipText = ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(0, 13).ToolTipText Then
                                    ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(2, 13).Value = My.Resources.равно
                                Else
                                    ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(2, 13).Value = My.Resources.Неравно
                                    ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(1, 13).Style.ForeColor = Color.Red
                                    ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(0, 13).Style.ForeColor = Color.Red
                                End If
                                ' This compares the branch-line wire tooltips under the same rule
                                ' as row 13.
                                If ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(1, 14).ToolTipText = ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(0, 14).ToolTipText Then
                                    ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(2, 14).Value = My.Resources.равно
                                Else
                                    ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(2, 14).Value = My.Resources.Неравно
                                    ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Item(1, 14).Style.ForeColor = Color.Red
                                    ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.Item(0, 14).Style.ForeColor = Color.Red
                                End If
                            Catch ex As Exception

                            End Try
                            ' This is reached only on a match. It shows the icon column and the
                            ' reference panel and doubles the width to 1200, while the height
                            ' stays at 512.
                            ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.Columns(2).Visible = True
                            ZENTATIX.Редактор_БАЗЫ_Info.SplitContainer1.Panel2Collapsed = False
                            ZENTATIX.Редактор_БАЗЫ_Info.Width = 1200
                            Exit For
                        End If
                    Next
                End If
                ' The title is set after both branches, so it is the same whether or not a
                ' reference row was found.
                ZENTATIX.Редактор_БАЗЫ_Info.Text = "Информация по позиции каталога"
                ' The shared window is reused. If it is already open, it is brought to the front
                ' with the new content; otherwise it is shown with this editor as its owner.
                If ZENTATIX.Редактор_БАЗЫ_Info.Visible Then ZENTATIX.Редактор_БАЗЫ_Info.Activate() Else ZENTATIX.Редактор_БАЗЫ_Info.Show(Me)
                ' Clearing the current cell and selection after showing leaves no cell
                ' highlighted. Selected cells are drawn with the selection colours rather than the
                ' red ForeColor set by the comparison.
                ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.CurrentCell = Nothing
                ZENTATIX.Редактор_БАЗЫ_Info.DataGridView1.ClearSelection()
                ' The reference grid is cleared the same way, even when it was left blank and
                ' hidden because no match was found.
                ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.CurrentCell = Nothing
                ZENTATIX.Редактор_БАЗЫ_Info.DataGridView2.ClearSelection()
            End If
        Catch ex As Exception

        End Try

    End Sub

End Class
