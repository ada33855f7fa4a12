' Shows a two-panel info window for a pole post when the user clicks column 15 of DataGridView4.
' Eleven fields of the clicked row are copied as label/value pairs into the left grid of
' Редактор_БАЗЫ_Info. DataGridView40 is then searched for a row with the same grade and maker. If
' one is found, its fields fill the right grid and each row gets an equal or unequal icon. The
' window then widens to show both panels. Any exception ends the handler silently, and the window
' is not shown.
Partial Public Class Редактор_БАЗЫ
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only column 15 reacts. A click on that column's header gives RowIndex -1, so the first
    ''' DataGridView4(…, e.RowIndex) read throws. The outer Catch then swallows it, and no window
    ''' appears.
    ''' </summary>
    Private Sub DataGridView4_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView4.CellClick
        Try
            ' Setting RowCount to 0 and then back to 11 discards the rows from the previous click.
            ' Their values, icons and red fore colours go with them, so each card starts from
            ' fresh default cell styles.
            If e.ColumnIndex = 15 Then
                Редактор_БАЗЫ_Info.DataGridView1.RowCount = 0
                Редактор_БАЗЫ_Info.DataGridView2.RowCount = 0
                Редактор_БАЗЫ_Info.DataGridView1.RowCount = 11
                Редактор_БАЗЫ_Info.DataGridView2.RowCount = 11

                Редактор_БАЗЫ_Info.DataGridView1.Columns(2).Visible = False
                Редактор_БАЗЫ_Info.SplitContainer1.Panel2Collapsed = True
                Редактор_БАЗЫ_Info.Width = 600
                Редактор_БАЗЫ_Info.Height = 310

                Редактор_БАЗЫ_Info.DataGridView1(0, 0).Value = "Марка стойки"
                Редактор_БАЗЫ_Info.DataGridView1(1, 0).Value = DataGridView4(2, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 1).Value = "Описание стойки"
                Редактор_БАЗЫ_Info.DataGridView1(1, 1).Value = DataGridView4(3, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 2).Value = "Длина стойки, мм"
                Редактор_БАЗЫ_Info.DataGridView1(1, 2).Value = DataGridView4(4, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 3).Value = "Объём стойки, м³"
                Редактор_БАЗЫ_Info.DataGridView1(1, 3).Value = DataGridView4(5, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 4).Value = "Масса стойки, т"
                Редактор_БАЗЫ_Info.DataGridView1(1, 4).Value = DataGridView4(6, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 5).Value = "Изгибающий момент, тс·м"
                Редактор_БАЗЫ_Info.DataGridView1(1, 5).Value = DataGridView4(7, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 6).Value = "Морозостойкость"
                Редактор_БАЗЫ_Info.DataGridView1(1, 6).Value = DataGridView4(8, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 7).Value = "Водонепроницаемость"
                Редактор_БАЗЫ_Info.DataGridView1(1, 7).Value = DataGridView4(9, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 8).Value = "Тип стойки"
                Редактор_БАЗЫ_Info.DataGridView1(1, 8).Value = DataGridView4(11, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 9).Value = "Завод-изготовитель"
                Редактор_БАЗЫ_Info.DataGridView1(1, 9).Value = DataGridView4(12, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1(0, 10).Value = "ГОСТ"
                Редактор_БАЗЫ_Info.DataGridView1(1, 10).Value = DataGridView4(13, e.RowIndex).Value

                ' If DataGridView40 has no rows, the loop is skipped and only the left card is
                ' shown.
                If DataGridView40.RowCount <> 0 Then
                    ' This is a linear scan of DataGridView40. The outer loop stops at the first
                    ' matching row.
                    For i As Integer = 0 To DataGridView40.RowCount - 1
                        ' A match needs grade (column 2) and maker (column 12) to agree. Each
                        ' column is compared on its own. In the second grid the label goes to
                        ' column 1 and the value to column 0.
                        If РавныЗначения(DataGridView4(2, e.RowIndex).Value, DataGridView40(2, i).Value) AndAlso РавныЗначения(DataGridView4(12, e.RowIndex).Value, DataGridView40(12, i).Value) Then
                            Редактор_БАЗЫ_Info.DataGridView2(1, 0).Value = "Марка стойки"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 0).Value = DataGridView40(2, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2(1, 1).Value = "Описание стойки"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 1).Value = DataGridView40(3, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2(1, 2).Value = "Длина стойки, мм"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 2).Value = DataGridView40(4, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2(1, 3).Value = "Объём стойки, м³"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 3).Value = DataGridView40(5, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2(1, 4).Value = "Масса стойки, т"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 4).Value = DataGridView40(6, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2(1, 5).Value = "Изгибающий момент, тс·м"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 5).Value = DataGridView40(7, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2(1, 6).Value = "Морозостойкость"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 6).Value = DataGridView40(8, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2(1, 7).Value = "Водонепроницаемость"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 7).Value = DataGridView40(9, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2(1, 8).Value = "Тип стойки"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 8).Value = DataGridView40(11, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2(1, 9).Value = "Завод-изготовитель"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 9).Value = DataGridView40(12, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2(1, 10).Value = "ГОСТ"
                            Редактор_БАЗЫ_Info.DataGridView2(0, 10).Value = DataGridView40(13, i).Value
                            ' This inner Try lets the window still widen if a comparison throws,
                            ' and only the row that failed stays unmarked.
                            For d As Integer = 0 To 10
                                Try
                                    ' Both cells are compared as Objects with Visual Basic's
                                    ' late-bound equality, not by reference. For example, if the
                                    ' left row 2 holds a length of 10000 and the right holds 9500,
                                    ' row d = 2 gets the unequal icon. Its value text is then red
                                    ' on both sides.
                                    If Редактор_БАЗЫ_Info.DataGridView1(1, d).Value = Редактор_БАЗЫ_Info.DataGridView2(0, d).Value Then
                                        Редактор_БАЗЫ_Info.DataGridView1(2, d).Value = My.Resources.равно
                                    Else
                                        Редактор_БАЗЫ_Info.DataGridView1(2, d).Value = My.Resources.Неравно
                                        Редактор_БАЗЫ_Info.DataGridView1(1, d).Style.ForeColor = Color.Red
                                        Редактор_БАЗЫ_Info.DataGridView2(0, d).Style.ForeColor = Color.Red
                                    End If
                                Catch ex As Exception
                                End Try
                            Next

                            Редактор_БАЗЫ_Info.DataGridView1.Columns(2).Visible = True
                            Редактор_БАЗЫ_Info.SplitContainer1.Panel2Collapsed = False
                            Редактор_БАЗЫ_Info.Width = 1200

                            ' Any later rows in DataGridView40 with the same grade and maker are
                            ' ignored.
                            Exit For
                        End If
                    Next
                End If

                Редактор_БАЗЫ_Info.Text = "Информация по стойке опоры"
                ' The same window is refilled on every click. If it is already open, it is only
                ' brought to the front. Otherwise it is shown modeless with this form as owner.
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
