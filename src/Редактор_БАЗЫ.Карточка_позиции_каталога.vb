' Builds a labelled card in the Редактор_БАЗЫ_Info window for a catalog row when a cell in column
' 25 of DataGridView5 is clicked. If a matching row exists in DataGridView50, it fills a second
' card beside the first and marks each field as equal or different. Cells 2–23 of the clicked row
' go into rows 0–19 of the info form's DataGridView1, and fields that hold several "^"-separated
' parts are shown as tooltips. The matched row goes into DataGridView2 with its label and value
' columns swapped. Both cards must be complete before the comparison runs, and the window is shown
' only after all values are written.
Partial Public Class Редактор_БАЗЫ
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only a click in column 25 opens the card; every other column does nothing. The info form's
    ''' grids are reset to 20 empty rows before filling, so values, tooltips and red text from an
    ''' earlier click are gone, and the form returns to its single-card layout (comparison column
    ''' hidden, right panel collapsed, 600 wide).
    ''' </summary>
    Private Sub DataGridView5_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView5.CellClick
        ' Any exception ends the handler silently. A click on the column 25 header gives RowIndex
        ' -1, so the first read from the row throws after the info grids were already cleared, and
        ' the window is not shown or activated.
        Try
            If e.ColumnIndex = 25 Then
                Редактор_БАЗЫ_Info.DataGridView1.RowCount = 0
                Редактор_БАЗЫ_Info.DataGridView2.RowCount = 0
                Редактор_БАЗЫ_Info.DataGridView1.RowCount = 20
                Редактор_БАЗЫ_Info.DataGridView2.RowCount = 20
                Редактор_БАЗЫ_Info.DataGridView1.Columns(2).Visible = False
                Редактор_БАЗЫ_Info.SplitContainer1.Panel2Collapsed = True
                Редактор_БАЗЫ_Info.Width = 600
                Редактор_БАЗЫ_Info.Height = 512

                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 0).Value = "Марка позиции"
                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 0).Value = DataGridView5.Item(2, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 1).Value = "Наименование позиции"
                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 1).Value = DataGridView5.Item(3, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 2).Value = "Предназначение"
                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 2).Value = DataGridView5.Item(4, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 3).Value = "Масса, г"
                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 3).Value = DataGridView5.Item(5, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 4).Value = "Нагрузка (МРН), кН"
                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 4).Value = DataGridView5.Item(6, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 5).Value = "Тип"
                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 5).Value = DataGridView5.Item(7, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 6).Value = "Дополнительные свойства"
                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 6).Value = "наведите на ячейку мышь..."
                ' Each tooltip block has its own Try. A null cell makes ToString throw, which
                ' leaves only that row's tooltip unset while the rest of the card is still filled.
                Try
                    Dim name_IZM As String = ""
                    ' Column 9 holds property names and column 10 their values, each list
                    ' separated by "^". Items are paired by position.
                    Dim name_IZ() As String = DataGridView5.Item(9, e.RowIndex).Value.ToString.Split("^")
                    Dim znach_IZ() As String = DataGridView5.Item(10, e.RowIndex).Value.ToString.Split("^")
                    ' The lists are used only when they have the same count and are not the single
                    ' empty item that Split returns for "". For example, names "A^B" with values
                    ' "1^2" give "A - 1", then "B - 2", each ended by a carriage return. Names
                    ' "A^B" with values "1" give nothing, so the "not filled" tooltip is shown.
                    If name_IZ.Length = znach_IZ.Length AndAlso (name_IZ.Length > 1 OrElse name_IZ(0) <> "" OrElse znach_IZ(0) <> "") Then
                        For i = 0 To name_IZ.Length - 1
                            name_IZM = name_IZM + name_IZ(i) + " - " + znach_IZ(i) + vbCr
                        Next
                    End If
                    ' An empty result covers three cases: both cells empty, mismatched counts, or
                    ' every pair empty. All three get the same "not filled" message.
                    If name_IZM = "" Then
                        Редактор_БАЗЫ_Info.DataGridView1.Item(1, 6).ToolTipText = "Свойства не заполнены!"
                    Else
                        Редактор_БАЗЫ_Info.DataGridView1.Item(1, 6).ToolTipText = name_IZM
                    End If
                Catch ex As Exception

                End Try
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 7).Value = "Завод-изготовитель"
                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 7).Value = DataGridView5.Item(11, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 8).Value = "Картинка"
                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 8).Value = DataGridView5.Item(12, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 9).Value = "ГОСТ"
                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 9).Value = DataGridView5.Item(13, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 10).Value = "Единица измерения"
                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 10).Value = DataGridView5.Item(14, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 11).Value = "Аналоги позиции"
                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 11).Value = "наведите на ячейку мышь..."
                Try
                    ' The list of analogues is turned into one line per item by replacing each "^"
                    ' with a carriage return.
                    Dim name_5 As String = DataGridView5.Item(15, e.RowIndex).Value.ToString.Replace("^", vbCr)
                    If name_5 = "" Then
                        Редактор_БАЗЫ_Info.DataGridView1.Item(1, 11).ToolTipText = "Аналоги не заполнены!"
                    Else
                        Редактор_БАЗЫ_Info.DataGridView1.Item(1, 11).ToolTipText = name_5
                    End If
                Catch ex As Exception

                End Try
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 12).Value = "Напряжение, кВ"
                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 12).Value = DataGridView5.Item(16, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 13).Value = "Список проводов магистрали"
                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 13).Value = "наведите на ячейку мышь..."
                Try
                    Dim name_6 As String = DataGridView5.Item(17, e.RowIndex).Value.ToString.Replace("^", vbCr)
                    ' A cell holding just "0" is treated the same as an empty cell for the list of
                    ' main-line wires.
                    If name_6 = "0" Then name_6 = ""
                    If name_6 = "" Then
                        Редактор_БАЗЫ_Info.DataGridView1.Item(1, 13).ToolTipText = "Провода не заполнены!"
                    Else
                        Редактор_БАЗЫ_Info.DataGridView1.Item(1, 13).ToolTipText = name_6
                    End If
                Catch ex As Exception

                End Try
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 14).Value = "Список проводов ответвления"
                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 14).Value = "наведите на ячейку мышь..."
                Try
                    Dim name_7 As String = DataGridView5.Item(18, e.RowIndex).Value.ToString.Replace("^", vbCr)
                    ' Same rule for the list of branch wires: "0" counts as not filled.
                    If name_7 = "0" Then name_7 = ""
                    If name_7 = "" Then
                        Редактор_БАЗЫ_Info.DataGridView1.Item(1, 14).ToolTipText = "Провода не заполнены!"
                    Else
                        Редактор_БАЗЫ_Info.DataGridView1.Item(1, 14).ToolTipText = name_7
                    End If
                Catch ex As Exception

                End Try
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 15).Value = "Наименование по СТО"
                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 15).Value = Convert.ToString(DataGridView5.Item(19, e.RowIndex).Value).Replace("^", " - ")
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 16).Value = "Позиция заменена на:"
                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 16).Value = DataGridView5.Item(20, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 17).Value = "Если комплект, то состав"
                ' The kit composition is shown with its parts joined by " + ". For example, "X^Y"
                ' becomes "X + Y", and an empty cell shows "Не комплект!".
                If DataGridView5.Item(21, e.RowIndex).Value = "" Then
                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 17).Value = "Не комплект!"
                Else
                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 17).Value = DataGridView5.Item(21, e.RowIndex).Value.ToString.Replace("^", " + ")
                End If
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 18).Value = "Код/артикул"
                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 18).Value = DataGridView5.Item(22, e.RowIndex).Value
                Редактор_БАЗЫ_Info.DataGridView1.Item(0, 19).Value = "Дополнительно"
                Редактор_БАЗЫ_Info.DataGridView1.Item(1, 19).Value = DataGridView5.Item(23, e.RowIndex).Value

                ' Looks in DataGridView50 for a row that pairs with the clicked one. If the grid
                ' is empty or no row matches, DataGridView2 keeps 20 blank rows and the window
                ' stays in its single-card layout.
                If DataGridView50.RowCount <> 0 Then
                    ' The loop reuses the name i, so the inner loops below count with i2 to leave
                    ' the outer row index unchanged.
                    For i = 0 To DataGridView50.RowCount - 1
                        ' A row matches when brand and maker, each compared on its own, are equal and
                        ' the Tag objects in column 24 are equal. The first such row is used.
                        If РавныЗначения(DataGridView5.Item(2, e.RowIndex).Value, DataGridView50.Item(2, i).Value) And РавныЗначения(DataGridView5.Item(11, e.RowIndex).Value, DataGridView50.Item(11, i).Value) And (DataGridView5.Item(24, e.RowIndex).Tag = DataGridView50.Item(24, i).Tag) Then
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 0).Value = "Марка позиции"
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 0).Value = DataGridView50.Item(2, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 1).Value = "Наименование позиции"
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 1).Value = DataGridView50.Item(3, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 2).Value = "Предназначение"
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 2).Value = DataGridView50.Item(4, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 3).Value = "Масса, г"
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 3).Value = DataGridView50.Item(5, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 4).Value = "Нагрузка (МРН), кН"
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 4).Value = DataGridView50.Item(6, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 5).Value = "Тип"
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 5).Value = DataGridView50.Item(7, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 6).Value = "Дополнительные свойства"
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 6).Value = "наведите на ячейку мышь..."
                            ' The same "^" pairing rule as for the clicked row, read from the
                            ' matched row's columns 9 and 10. Its result goes into the tooltip of
                            ' DataGridView2 column 0, because that grid keeps values in column 0
                            ' and labels in column 1.
                            Try
                                Dim name_IZM As String = ""
                                Dim name_IZ() As String = DataGridView50.Item(9, i).Value.ToString.Split("^")
                                Dim znach_IZ() As String = DataGridView50.Item(10, i).Value.ToString.Split("^")
                                If name_IZ.Length = znach_IZ.Length AndAlso (name_IZ.Length > 1 OrElse name_IZ(0) <> "" OrElse znach_IZ(0) <> "") Then
                                    For i2 = 0 To name_IZ.Length - 1
                                        name_IZM = name_IZM + name_IZ(i2) + " - " + znach_IZ(i2) + vbCr
                                    Next
                                End If
                                If name_IZM = "" Then
                                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 6).ToolTipText = "Свойства не заполнены!"
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 6).ToolTipText = name_IZM
                                End If
                            Catch ex As Exception

                            End Try
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 7).Value = "Завод-изготовитель"
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 7).Value = DataGridView50.Item(11, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 8).Value = "Картинка"
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 8).Value = DataGridView50.Item(12, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 9).Value = "ГОСТ"
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 9).Value = DataGridView50.Item(13, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 10).Value = "Единица измерения"
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 10).Value = DataGridView50.Item(14, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 11).Value = "Аналоги позиции"
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 11).Value = "наведите на ячейку мышь..."
                            Try
                                ' The matched row's analogues get the same "^" to carriage-return
                                ' treatment, so the two tooltips can be compared as text below.
                                Dim name_5 As String = DataGridView50.Item(15, i).Value.ToString.Replace("^", vbCr)
                                If name_5 = "" Then
                                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 11).ToolTipText = "Аналоги не заполнены!"
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 11).ToolTipText = name_5
                                End If
                            Catch ex As Exception

                            End Try
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 12).Value = "Напряжение, кВ"
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 12).Value = DataGridView50.Item(16, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 13).Value = "Список проводов магистрали"
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 13).Value = "наведите на ячейку мышь..."
                            Try
                                ' The "0" means empty rule is repeated here so that "0" on one
                                ' side and an empty cell on the other still compare as equal
                                ' below.
                                Dim name_6 As String = DataGridView50.Item(17, i).Value.ToString.Replace("^", vbCr)
                                If name_6 = "0" Then name_6 = ""
                                If name_6 = "" Then
                                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 13).ToolTipText = "Провода не заполнены!"
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 13).ToolTipText = name_6
                                End If
                            Catch ex As Exception

                            End Try
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 14).Value = "Список проводов ответвления"
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 14).Value = "наведите на ячейку мышь..."
                            Try
                                ' The same rule for the matched row's branch wires.
                                Dim name_7 As String = DataGridView50.Item(18, i).Value.ToString.Replace("^", vbCr)
                                If name_7 = "0" Then name_7 = ""
                                If name_7 = "" Then
                                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 14).ToolTipText = "Провода не заполнены!"
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 14).ToolTipText = name_7
                                End If
                            Catch ex As Exception

                            End Try
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 15).Value = "Наименование по СТО"
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 15).Value = Convert.ToString(DataGridView50.Item(19, i).Value).Replace("^", " - ")
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 16).Value = "Позиция заменена на:"
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 16).Value = DataGridView50.Item(20, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 17).Value = "Если комплект, то состав"
                            ' The matched row's kit composition uses the same formatting as the
                            ' clicked row's, so identical kits produce identical text.
                            If DataGridView50.Item(21, i).Value = "" Then
                                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 17).Value = "Не комплект!"
                            Else
                                Редактор_БАЗЫ_Info.DataGridView2.Item(0, 17).Value = DataGridView50.Item(21, i).Value.ToString.Replace("^", " + ")
                            End If
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 18).Value = "Код/артикул"
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 18).Value = DataGridView50.Item(22, i).Value
                            Редактор_БАЗЫ_Info.DataGridView2.Item(1, 19).Value = "Дополнительно"
                            Редактор_БАЗЫ_Info.DataGridView2.Item(0, 19).Value = DataGridView50.Item(23, i).Value

                            ' The comparison runs only after both cards are filled. If any
                            ' comparison throws, the Catch skips the remaining rows and the
                            ' tooltip checks, and those rows keep no icon.
                            Try
                                ' The loop covers all 20 rows and compares DataGridView1 column 1
                                ' with DataGridView2 column 0. Each row gets an icon in
                                ' DataGridView1 column 2, and both cells of a differing row turn
                                ' red.
                                For i2 = 0 To 19
                                    ' Rows 6, 11, 13 and 14 hold the same placeholder text in both
                                    ' grids, so this loop always marks them equal. Their real
                                    ' contents are in tooltips and are checked separately below.
                                    If Редактор_БАЗЫ_Info.DataGridView1.Item(1, i2).Value = Редактор_БАЗЫ_Info.DataGridView2.Item(0, i2).Value Then
                                        Редактор_БАЗЫ_Info.DataGridView1.Item(2, i2).Value = My.Resources.равно
                                    Else
                                        Редактор_БАЗЫ_Info.DataGridView1.Item(2, i2).Value = My.Resources.Неравно
                                        Редактор_БАЗЫ_Info.DataGridView1.Item(1, i2).Style.ForeColor = Color.Red
                                        Редактор_БАЗЫ_Info.DataGridView2.Item(0, i2).Style.ForeColor = Color.Red
                                    End If
                                Next
                                ' This check replaces the loop's result for row 6 by comparing the
                                ' property tooltips. For example, "A - 1" on one side and "A - 2"
                                ' on the other turn the row red.
                                If Редактор_БАЗЫ_Info.DataGridView1.Item(1, 6).ToolTipText = Редактор_БАЗЫ_Info.DataGridView2.Item(0, 6).ToolTipText Then
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(2, 6).Value = My.Resources.равно
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(2, 6).Value = My.Resources.Неравно
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 6).Style.ForeColor = Color.Red
                                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 6).Style.ForeColor = Color.Red
                                End If
                                ' The same tooltip comparison, applied to the analogues in row 11.
                                If Редактор_БАЗЫ_Info.DataGridView1.Item(1, 11).ToolTipText = Редактор_БАЗЫ_Info.DataGridView2.Item(0, 11).ToolTipText Then
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(2, 11).Value = My.Resources.равно
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(2, 11).Value = My.Resources.Неравно
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 11).Style.ForeColor = Color.Red
                                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 11).Style.ForeColor = Color.Red
                                End If
                                ' The same tooltip comparison for the main-line wires in row 13.
                                If Редактор_БАЗЫ_Info.DataGridView1.Item(1, 13).ToolTipText = Редактор_БАЗЫ_Info.DataGridView2.Item(0, 13).ToolTipText Then
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(2, 13).Value = My.Resources.равно
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(2, 13).Value = My.Resources.Неравно
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 13).Style.ForeColor = Color.Red
                                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 13).Style.ForeColor = Color.Red
                                End If
                                ' The same tooltip comparison for the branch wires in row 14, the
                                ' last of the four tooltip rows.
                                If Редактор_БАЗЫ_Info.DataGridView1.Item(1, 14).ToolTipText = Редактор_БАЗЫ_Info.DataGridView2.Item(0, 14).ToolTipText Then
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(2, 14).Value = My.Resources.равно
                                Else
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(2, 14).Value = My.Resources.Неравно
                                    Редактор_БАЗЫ_Info.DataGridView1.Item(1, 14).Style.ForeColor = Color.Red
                                    Редактор_БАЗЫ_Info.DataGridView2.Item(0, 14).Style.ForeColor = Color.Red
                                End If
                            Catch ex As Exception

                            End Try

                            Редактор_БАЗЫ_Info.DataGridView1.Columns(2).Visible = True
                            Редактор_БАЗЫ_Info.SplitContainer1.Panel2Collapsed = False
                            Редактор_БАЗЫ_Info.Width = 1200
                            ' Only the first matching row is shown. Before leaving the loop, the
                            ' form switches to side-by-side layout: the comparison column is made
                            ' visible, the right panel opens and the width grows to 1200.
                            Exit For
                        End If
                    Next
                End If

                Редактор_БАЗЫ_Info.Text = "Информация по позиции каталога"
                ' An already open window is brought forward rather than shown twice. Otherwise it
                ' opens with this form as its owner, and the current cell and selection are
                ' cleared afterwards so no cell appears highlighted.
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
