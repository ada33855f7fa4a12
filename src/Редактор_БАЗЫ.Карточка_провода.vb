' When a cell in column 30 of DataGridView2 is clicked, the handler fills the Редактор_БАЗЫ_Info
' form with a card for the wire in that row. The card has 25 rows, one label and one value each,
' placed in the form's left grid. It then looks in DataGridView20 for a row with the same type,
' brand and manufacturer. If it finds one, it fills the right grid from that row, marks every row
' of the left grid with an equal or unequal image, and widens the form to show both grids. The
' list of typical projects is decoded from a "^"-separated flag string, checked against
' DataGridView1 on the left and DataGridView10 on the right. The form is shown only after all
' grids are filled.
Imports System.Data.OleDb
Imports Newtonsoft.Json

Partial Public Class Редактор_БАЗЫ
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only column 30 reacts. Everything else in the row is read by fixed column indexes of
    ''' DataGridView2. Source columns 7 and 10 are not placed on the card, and column 11 is used
    ''' only for the project tooltip.
    ''' </summary>
    Private Sub DataGridView2_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellClick

        ' The outer Try swallows any error. If a read fails partway, the info grids keep whatever
        ' was written up to that point, and the show step at the end is skipped. A header click
        ' gives RowIndex -1, which fails at the first read of the row.
        Try
            ' Setting RowCount to 0 and then to 25 throws away the previous card's rows, so old
            ' values, tooltips and red text do not carry over. It then creates exactly the 25 rows
            ' that the fixed indexes 0 to 24 below write into. The layout starts as a single
            ' 600-pixel grid with the mark column hidden, and it stays that way unless a catalog
            ' match is found.
            If e.ColumnIndex = 30 Then

                Редактор_БАЗЫ_Info.DataGridView1.RowCount = 0
                Редактор_БАЗЫ_Info.DataGridView2.RowCount = 0
                Редактор_БАЗЫ_Info.DataGridView1.RowCount = 25
                Редактор_БАЗЫ_Info.DataGridView2.RowCount = 25

                Редактор_БАЗЫ_Info.DataGridView1.Columns.Item(2).Visible = False
                Редактор_БАЗЫ_Info.SplitContainer1.Panel2Collapsed = True
                Редактор_БАЗЫ_Info.Width = 600
                Редактор_БАЗЫ_Info.Height = 618

                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 0).Value = "Тип провода" : Редактор_БАЗЫ_Info.DataGridView1.Item(1, 0).Value = DataGridView2.Item(2, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 1).Value = "Марка провода" : Редактор_БАЗЫ_Info.DataGridView1.Item(1, 1).Value = DataGridView2.Item(3, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 2).Value = "Наружный диаметр провода, мм" : Редактор_БАЗЫ_Info.DataGridView1.Item(1, 2).Value = DataGridView2.Item(4, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 3).Value = "Масса провода, кг/км" : Редактор_БАЗЫ_Info.DataGridView1.Item(1, 3).Value = DataGridView2.Item(5, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 4).Value = "Описание" : Редактор_БАЗЫ_Info.DataGridView1.Item(1, 4).Value = DataGridView2.Item(6, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 5).Value = "Завод-изготовитель" : Редактор_БАЗЫ_Info.DataGridView1.Item(1, 5).Value = DataGridView2.Item(8, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 6).Value = "Прочность при растяжении, кН" : Редактор_БАЗЫ_Info.DataGridView1.Item(1, 6).Value = DataGridView2.Item(9, e.RowIndex).Value

                'Получаем значение типовых проектов
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 7).Value = "Типовые проекты" : Редактор_БАЗЫ_Info.DataGridView1.Item(1, 7).Value = "наведите на ячейку мышь..."

                ' The inner Try keeps a bad or empty project string from stopping the card. If it
                ' fails, row 7 keeps its placeholder text with no tooltip.
                Try
                    ' Column 11 holds one flag per row of this form's DataGridView1, joined by
                    ' "^". A Nothing value in that cell throws at ToString and lands in the Catch.
                    Dim tp As String = "" : Dim stpp = DataGridView2.Item(11, e.RowIndex).Value.ToString.Split("^")
                    ' The flags are decoded only when their count equals the project list's row
                    ' count. For example, "1^0" against three rows is ignored, so the tooltip
                    ' reports no projects.
                    If stpp.Length = DataGridView1.RowCount Then
                        ' Flag i refers to row i of DataGridView1, and column 2 of that row
                        ' supplies the project name.
                        For i = 0 To stpp.Length - 1
                            ' Only the exact string "1" counts. Any other text, including "1 "
                            ' with a space, is skipped.
                            If stpp(i) = "1" Then
                                ' An empty tp means no name has been added yet, so the first name
                                ' goes in without a separator.
                                If tp = "" Then
                                    ' The cell value is an Object and is converted to String
                                    ' implicitly when assigned to tp.
                                    tp = DataGridView1.Item(2, i).Value
                                Else
                                    ' Names are joined with Chr(13), a carriage return. For
                                    ' example, flags "1^0^1" over rows A, B and C give "A" +
                                    ' Chr(13) + "C", which the tooltip shows on separate lines.
                                    tp = tp + Chr(13) + DataGridView1.Item(2, i).Value
                                End If
                            End If
                        Next
                    End If

                    ' An empty result covers both "no flag set" and "flag count did not match".
                    ' The tooltip shows the same message in either case.
                    If tp = "" Then
                        Редактор_БАЗЫ_Info.DataGridView1.Item(1, 7).ToolTipText = "Типовых проектов с таким проводом НЕТ!"
                    Else
                        Редактор_БАЗЫ_Info.DataGridView1.Item(1, 7).ToolTipText = tp
                    End If
                Catch ex As Exception

                End Try

                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 8).Value = "Сечение жилы, мм²" : Редактор_БАЗЫ_Info.DataGridView1.Item(1, 8).Value = DataGridView2.Item(12, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 9).Value = "Удельное активное сопротивление, Ом/км" : Редактор_БАЗЫ_Info.DataGridView1.Item(1, 9).Value = DataGridView2.Item(13, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 10).Value = "Удельное реактивное сопротивление, Ом/км" : Редактор_БАЗЫ_Info.DataGridView1.Item(1, 10).Value = DataGridView2.Item(14, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 11).Value = "Допустимый ток, А" : Редактор_БАЗЫ_Info.DataGridView1.Item(1, 11).Value = DataGridView2.Item(15, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 12).Value = "Сечение несущей жилы, мм²" : Редактор_БАЗЫ_Info.DataGridView1.Item(1, 12).Value = DataGridView2.Item(16, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 13).Value = "ГОСТ" : Редактор_БАЗЫ_Info.DataGridView1.Item(1, 13).Value = DataGridView2.Item(17, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 14).Value = "Допустимый ток КЗ, кА" : Редактор_БАЗЫ_Info.DataGridView1.Item(1, 14).Value = DataGridView2.Item(18, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 15).Value = "Минимальная температура эксплуатации, гр.С" : Редактор_БАЗЫ_Info.DataGridView1.Item(1, 15).Value = DataGridView2.Item(19, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 16).Value = "Максимальная температура эксплуатации, гр.С" : Редактор_БАЗЫ_Info.DataGridView1.Item(1, 16).Value = DataGridView2.Item(20, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 17).Value = "Минимальная температура монтажа, гр.С" : Редактор_БАЗЫ_Info.DataGridView1.Item(1, 17).Value = DataGridView2.Item(21, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 18).Value = "Количество фазных жил, шт." : Редактор_БАЗЫ_Info.DataGridView1.Item(1, 18).Value = DataGridView2.Item(22, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 19).Value = "Количество несущих/нулевых жил, шт." : Редактор_БАЗЫ_Info.DataGridView1.Item(1, 19).Value = DataGridView2.Item(23, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 20).Value = "Модуль упругости, Н/мм²" : Редактор_БАЗЫ_Info.DataGridView1.Item(1, 20).Value = DataGridView2.Item(24, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 21).Value = "Температурный коэффициент линейного расширения, гр.-1" : Редактор_БАЗЫ_Info.DataGridView1.Item(1, 21).Value = DataGridView2.Item(25, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 22).Value = "Удельное активное сопротивление нулевого провода, Ом/км" : Редактор_БАЗЫ_Info.DataGridView1.Item(1, 22).Value = DataGridView2.Item(26, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 23).Value = "Удельное реактивное сопротивление  нулевого провода, Ом/км" : Редактор_БАЗЫ_Info.DataGridView1.Item(1, 23).Value = DataGridView2.Item(27, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 24).Value = "Прочее..." : Редактор_БАЗЫ_Info.DataGridView1.Item(1, 24).Value = DataGridView2.Item(28, e.RowIndex).Value


                'ОПРЕДЕЛЯЕМ ТИПОРАЗМЕР ПРОВОДА для того, что бы найти в таблице Гост 839 позицию со сходным типоразмером
                If DataGridView20.RowCount <> 0 Then
                    ' Rows are scanned in order and only the first match is used. If nothing
                    ' matches, or DataGridView20 is empty, the single-grid layout from the start
                    ' remains.
                    For i = 0 To DataGridView20.RowCount - 1
                        ' A catalog row matches when type, brand and manufacturer (columns 2, 3
                        ' and 8) agree, each field compared on its own.
                        If РавныЗначения(DataGridView2.Item(2, e.RowIndex).Value, DataGridView20.Item(2, i).Value) AndAlso РавныЗначения(DataGridView2.Item(3, e.RowIndex).Value, DataGridView20.Item(3, i).Value) AndAlso
                           РавныЗначения(DataGridView2.Item(8, e.RowIndex).Value, DataGridView20.Item(8, i).Value) Then

                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 0).Value = "Тип провода" : Редактор_БАЗЫ_Info.DataGridView2.Item(0, 0).Value = DataGridView20.Item(2, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 1).Value = "Марка провода" : Редактор_БАЗЫ_Info.DataGridView2.Item(0, 1).Value = DataGridView20.Item(3, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 2).Value = "Наружный диаметр провода, мм" : Редактор_БАЗЫ_Info.DataGridView2.Item(0, 2).Value = DataGridView20.Item(4, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 3).Value = "Масса провода, кг/км" : Редактор_БАЗЫ_Info.DataGridView2.Item(0, 3).Value = DataGridView20.Item(5, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 4).Value = "Описание" : Редактор_БАЗЫ_Info.DataGridView2.Item(0, 4).Value = DataGridView20.Item(6, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 5).Value = "Завод-изготовитель" : Редактор_БАЗЫ_Info.DataGridView2.Item(0, 5).Value = DataGridView20.Item(8, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 6).Value = "Прочность при растяжении, кН" : Редактор_БАЗЫ_Info.DataGridView2.Item(0, 6).Value = DataGridView20.Item(9, i).Value

                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 7).Value = "Типовые проекты" : Редактор_БАЗЫ_Info.DataGridView2.Item(0, 7).Value = "наведите на ячейку мышь..."

                            ' This is the same project decoding as above, applied to the matched
                            ' catalog row. Its own Catch means a failure here still lets the rest
                            ' of the right grid fill.
                            Try
                                ' Here the flags come from column 11 of catalog row i. They are
                                ' checked against DataGridView10, not DataGridView1, so the two
                                ' sides can refer to different project lists.
                                Dim tp As String = "" : Dim stpp = DataGridView20.Item(11, i).Value.ToString.Split("^")
                                ' The check is a count match against DataGridView10's rows. On a
                                ' mismatch the right tooltip reports no projects.
                                If stpp.Length = DataGridView10.RowCount Then
                                    ' A separate counter, ii, is used so the outer catalog index i
                                    ' is left untouched inside the match block.
                                    For ii = 0 To stpp.Length - 1
                                        ' As on the left side, only an exact "1" marks the project
                                        ' at row ii of DataGridView10.
                                        If stpp(ii) = "1" Then
                                            ' An empty tp again means no name has been added yet.
                                            If tp = "" Then
                                                ' The project name is read from column 2 of
                                                ' DataGridView10.
                                                tp = DataGridView10.Item(2, ii).Value
                                            Else
                                                ' Names are joined with a carriage return, the same
                                                ' as the left tooltip, so the two tooltips can be
                                                ' compared as plain strings further down.
                                                tp = tp + Chr(13) + DataGridView10.Item(2, ii).Value
                                            End If
                                        End If
                                    Next
                                End If

                                ' This is the right-grid equivalent of the left tooltip choice.
                                ' The tooltip goes on column 0 because the right grid puts values
                                ' in column 0.
                                If tp = "" Then
                                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 7).ToolTipText = "Типовых проектов с таким проводом НЕТ!"
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 7).ToolTipText = tp
                                End If
                            Catch ex As Exception

                            End Try

                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 8).Value = "Сечение жилы, мм²" : Редактор_БАЗЫ_Info.DataGridView2.Item(0, 8).Value = DataGridView20.Item(12, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 9).Value = "Удельное активное сопротивление, Ом/км" : Редактор_БАЗЫ_Info.DataGridView2.Item(0, 9).Value = DataGridView20.Item(13, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 10).Value = "Удельное реактивное сопротивление, Ом/км" : Редактор_БАЗЫ_Info.DataGridView2.Item(0, 10).Value = DataGridView20.Item(14, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 11).Value = "Допустимый ток, А" : Редактор_БАЗЫ_Info.DataGridView2.Item(0, 11).Value = DataGridView20.Item(15, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 12).Value = "Сечение несущей жилы, мм²" : Редактор_БАЗЫ_Info.DataGridView2.Item(0, 12).Value = DataGridView20.Item(16, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 13).Value = "ГОСТ" : Редактор_БАЗЫ_Info.DataGridView2.Item(0, 13).Value = DataGridView20.Item(17, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 14).Value = "Допустимый ток КЗ, кА" : Редактор_БАЗЫ_Info.DataGridView2.Item(0, 14).Value = DataGridView20.Item(18, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 15).Value = "Минимальная температура эксплуатации, гр.С" : Редактор_БАЗЫ_Info.DataGridView2.Item(0, 15).Value = DataGridView20.Item(19, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 16).Value = "Максимальная температура эксплуатации, гр.С" : Редактор_БАЗЫ_Info.DataGridView2.Item(0, 16).Value = DataGridView20.Item(20, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 17).Value = "Минимальная температура монтажа, гр.С" : Редактор_БАЗЫ_Info.DataGridView2.Item(0, 17).Value = DataGridView20.Item(21, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 18).Value = "Количество фазных жил, шт." : Редактор_БАЗЫ_Info.DataGridView2.Item(0, 18).Value = DataGridView20.Item(22, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 19).Value = "Количество несущих/нулевых жил, шт." : Редактор_БАЗЫ_Info.DataGridView2.Item(0, 19).Value = DataGridView20.Item(23, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 20).Value = "Модуль упругости, Н/мм²" : Редактор_БАЗЫ_Info.DataGridView2.Item(0, 20).Value = DataGridView20.Item(24, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 21).Value = "Температурный коэффициент линейного расширения, гр.-1" : Редактор_БАЗЫ_Info.DataGridView2.Item(0, 21).Value = DataGridView20.Item(25, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 22).Value = "Удельное активное сопротивление нулевого провода, Ом/км" : Редактор_БАЗЫ_Info.DataGridView2.Item(0, 22).Value = DataGridView20.Item(26, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 23).Value = "Удельное реактивное сопротивление  нулевого провода, Ом/км" : Редактор_БАЗЫ_Info.DataGridView2.Item(0, 23).Value = DataGridView20.Item(27, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 24).Value = "Прочее..." : Редактор_БАЗЫ_Info.DataGridView2.Item(0, 24).Value = DataGridView20.Item(28, i).Value

                            'Создаем в первой таблице колонку со знаком "=" или "<>"
                            Try
                                ' Rows 0 to 24 match the 25 rows created above. In the right grid
                                ' the value is in column 0 and the label in column 1, the reverse
                                ' of the left grid, so left column 1 is compared with right column
                                ' 0. An exception on a row leaves only that row unmarked.
                                For ii = 0 To 24
                                    ' Each row gets its own Try, so one bad comparison cannot stop
                                    ' the marking of the rows after it.
                                    Try
                                    ' The cell Values are Objects and are compared with "=". A
                                    ' match places the равно image in mark column 2. A mismatch
                                    ' places Неравно and turns both sides' value text red, so the
                                    ' difference shows in both grids.
                                    If Редактор_БАЗЫ_Info.DataGridView1.Item(1, ii).Value = Редактор_БАЗЫ_Info.DataGridView2.Item(0, ii).Value Then
                                        Редактор_БАЗЫ_Info.DataGridView1.Item(2, ii).Value = My.Resources.равно
                                    Else
                                        Редактор_БАЗЫ_Info.DataGridView1.Item(2, ii).Value = My.Resources.Неравно
                                        Редактор_БАЗЫ_Info.DataGridView1.Item(1, ii).Style.ForeColor = Color.Red
                                        Редактор_БАЗЫ_Info.DataGridView2.Item(0, ii).Style.ForeColor = Color.Red
                                    End If
                                    Catch ex As Exception
                                    End Try
                                Next
                                ' Row 7 holds the same placeholder text on both sides, so the loop
                                ' above always marks it equal. This comparison then replaces that
                                ' mark with one based on the two tooltip project lists.
                                If Редактор_БАЗЫ_Info.DataGridView1.Item(1, 7).ToolTipText = Редактор_БАЗЫ_Info.DataGridView2.Item(0, 7).ToolTipText Then
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(2, 7).Value = My.Resources.равно
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(2, 7).Value = My.Resources.Неравно
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 7).Style.ForeColor = Color.Red
                                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 7).Style.ForeColor = Color.Red
                                End If
                            Catch ex As Exception

                            End Try

                            Редактор_БАЗЫ_Info.DataGridView1.Columns.Item(2).Visible = True
                            Редактор_БАЗЫ_Info.SplitContainer1.Panel2Collapsed = False
                            Редактор_БАЗЫ_Info.Width = 1200

                            ' Leaving the loop here means only the first matching catalog row is
                            ' ever shown or compared. Later duplicates are never read.
                            Exit For 'если уже нащел совпадение - то выходим из цикла
                        End If
                    Next

                End If

                Редактор_БАЗЫ_Info.Text = "Информация по проводу"
                ' If the form is already open it is brought to the front; otherwise it is opened
                ' with this form as its owner. Afterwards the current cell and selection of both
                ' grids are cleared, so no cell looks highlighted once the form is shown.
                If Редактор_БАЗЫ_Info.Visible Then Редактор_БАЗЫ_Info.Activate() Else Редактор_БАЗЫ_Info.Show(Me)

                Редактор_БАЗЫ_Info.DataGridView1.CurrentCell = Nothing
                Редактор_БАЗЫ_Info.DataGridView1.ClearSelection()

                Редактор_БАЗЫ_Info.DataGridView2.CurrentCell = Nothing
                Редактор_БАЗЫ_Info.DataGridView2.ClearSelection()
            End If

        Catch ex As Exception

        End Try

    End Sub

End Class
