' Handles clicks in the pole grid DataGridView40 and compares its rows with the local pole table
' shown in DataGridView4 and held in Database1DataSet1._Стойка_ж_б. A click in column 15 fills the
' info form's two grids with the clicked pole's fields. If a local row has the same brand and
' plant, it also fills that row's fields beside them, with an equal or unequal icon per field. A
' click in column 16 on a row tagged "2" asks for confirmation, inserts the pole under the next
' free key, saves it through the table adapter and re-marks both grids. The column 14 tags "0",
' "1" and "2" hold the comparison state of each row.
Partial Public Class Редактор_БАЗЫ
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Column 15 opens the comparison window. Column 16 adds the pole to the local table, but only
    ''' for rows tagged "2". A failure to add or save the pole is reported, any other exception is
    ''' swallowed, and the toolbar is restored at the end whichever column was clicked.
    ''' </summary>
    Private Sub DataGridView40_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView40.CellClick
        ' The outer Catch swallows everything, including the rethrows from the add and save steps
        ' below, so control always reaches the toolbar restore at the end of the method.
        Try
            ' Column 15 only reads values; it changes neither grid nor the dataset, only the info
            ' form.
            If e.ColumnIndex = 15 Then
                With Редактор_БАЗЫ_Info
                    ' Dropping both row counts to zero before setting them to 11 discards the old
                    ' rows, so red fore colours and icons left by a previous comparison do not
                    ' carry over.
                    .DataGridView1.RowCount = 0
                    .DataGridView2.RowCount = 0
                    .DataGridView1.RowCount = 11
                    .DataGridView2.RowCount = 11
                    ' The form starts in single-grid mode at 600 by 310 with the icon column
                    ' hidden. It widens to 1200 and shows panel 1 only when a local match is found
                    ' below.
                    .DataGridView1.Columns(2).Visible = False
                    .SplitContainer1.Panel1Collapsed = True
                    .Width = 600
                    .Height = 310
                    ' DataGridView2 keeps the value in column 0 and the label in column 1, while
                    ' DataGridView1 uses label, value, icon. Source columns 2 to 9 and 11 to 13
                    ' fill rows 0 to 10, and column 10 is not shown.
                    .DataGridView2.Item(1, 0).Value = "Марка стойки"
                    .DataGridView2.Item(0, 0).Value = DataGridView40.Item(2, e.RowIndex).Value
                    .DataGridView2.Item(1, 1).Value = "Описание стойки"
                    .DataGridView2.Item(0, 1).Value = DataGridView40.Item(3, e.RowIndex).Value
                    .DataGridView2.Item(1, 2).Value = "Длина стойки, мм"
                    .DataGridView2.Item(0, 2).Value = DataGridView40.Item(4, e.RowIndex).Value
                    .DataGridView2.Item(1, 3).Value = "Объём стойки, м" & ChrW(179)
                    .DataGridView2.Item(0, 3).Value = DataGridView40.Item(5, e.RowIndex).Value
                    .DataGridView2.Item(1, 4).Value = "Масса стойки, т"
                    .DataGridView2.Item(0, 4).Value = DataGridView40.Item(6, e.RowIndex).Value
                    .DataGridView2.Item(1, 5).Value = "Изгибающий момент, тс" & ChrW(183) & "м"
                    .DataGridView2.Item(0, 5).Value = DataGridView40.Item(7, e.RowIndex).Value
                    .DataGridView2.Item(1, 6).Value = "Морозостойкость"
                    .DataGridView2.Item(0, 6).Value = DataGridView40.Item(8, e.RowIndex).Value
                    .DataGridView2.Item(1, 7).Value = "Водонепроницаемость"
                    .DataGridView2.Item(0, 7).Value = DataGridView40.Item(9, e.RowIndex).Value
                    .DataGridView2.Item(1, 8).Value = "Тип стойки"
                    .DataGridView2.Item(0, 8).Value = DataGridView40.Item(11, e.RowIndex).Value
                    .DataGridView2.Item(1, 9).Value = "Завод-изготовитель"
                    .DataGridView2.Item(0, 9).Value = DataGridView40.Item(12, e.RowIndex).Value
                    .DataGridView2.Item(1, 10).Value = "ГОСТ"
                    .DataGridView2.Item(0, 10).Value = DataGridView40.Item(13, e.RowIndex).Value

                    ' The clicked row exists, so this count is non-zero whenever a row cell was
                    ' clicked.
                    If DataGridView40.RowCount <> 0 Then '//запуск если в табл ст-к - ж/б 1+ записей
                        For yuio = 0 To DataGridView4.RowCount - 1
                            ' A local row matches when brand (column 2) and plant (column 12)
                            ' are each equal. Only the first matching row is used,
                            ' because of the Exit For below.
                            If РавныЗначения(DataGridView40.Item(2, e.RowIndex).Value, DataGridView4.Item(2, yuio).Value) AndAlso РавныЗначения(DataGridView40.Item(12, e.RowIndex).Value, DataGridView4.Item(12, yuio).Value) Then
                                ' Rows 0 to 10 here take the same source columns in the same order
                                ' as DataGridView2 above. Row index uuu therefore pairs the same
                                ' field in both grids.
                                .DataGridView1.Item(0, 0).Value = "Марка стойки"
                                .DataGridView1.Item(1, 0).Value = DataGridView4.Item(2, yuio).Value
                                .DataGridView1.Item(0, 1).Value = "Описание стойки"
                                .DataGridView1.Item(1, 1).Value = DataGridView4.Item(3, yuio).Value
                                .DataGridView1.Item(0, 2).Value = "Длина стойки, мм"
                                .DataGridView1.Item(1, 2).Value = DataGridView4.Item(4, yuio).Value
                                .DataGridView1.Item(0, 3).Value = "Объём стойки, м" & ChrW(179)
                                .DataGridView1.Item(1, 3).Value = DataGridView4.Item(5, yuio).Value
                                .DataGridView1.Item(0, 4).Value = "Масса стойки, т"
                                .DataGridView1.Item(1, 4).Value = DataGridView4.Item(6, yuio).Value
                                .DataGridView1.Item(0, 5).Value = "Изгибающий момент, тс" & ChrW(183) & "м"
                                .DataGridView1.Item(1, 5).Value = DataGridView4.Item(7, yuio).Value
                                .DataGridView1.Item(0, 6).Value = "Морозостойкость"
                                .DataGridView1.Item(1, 6).Value = DataGridView4.Item(8, yuio).Value
                                .DataGridView1.Item(0, 7).Value = "Водонепроницаемость"
                                .DataGridView1.Item(1, 7).Value = DataGridView4.Item(9, yuio).Value
                                .DataGridView1.Item(0, 8).Value = "Тип стойки"
                                .DataGridView1.Item(1, 8).Value = DataGridView4.Item(11, yuio).Value
                                .DataGridView1.Item(0, 9).Value = "Завод-изготовитель"
                                .DataGridView1.Item(1, 9).Value = DataGridView4.Item(12, yuio).Value
                                .DataGridView1.Item(0, 10).Value = "ГОСТ"
                                .DataGridView1.Item(1, 10).Value = DataGridView4.Item(13, yuio).Value
                                ' The loop compares the local value with the remote one row by
                                ' row. If a comparison throws, the loop stops there and the rows
                                ' not yet reached get no icon or red colouring.
                                Try
                                    For uuu = 0 To 10
                                        ' Values are compared with late-bound "=", so for example
                                        ' a length of 9500 on both sides gets the equal icon, and
                                        ' differing descriptions turn both cells red.
                                        If .DataGridView1.Item(1, uuu).Value = .DataGridView2.Item(0, uuu).Value Then
                                            .DataGridView1.Item(2, uuu).Value = My.Resources.равно
                                        Else
                                            .DataGridView1.Item(2, uuu).Value = My.Resources.Неравно
                                            .DataGridView1.Item(1, uuu).Style.ForeColor = Color.Red
                                            .DataGridView2.Item(0, uuu).Style.ForeColor = Color.Red
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try
                                Редактор_БАЗЫ_Info.DataGridView1.Columns(2).Visible = True
                                Редактор_БАЗЫ_Info.SplitContainer1.Panel1Collapsed = False
                                Редактор_БАЗЫ_Info.Width = 1200
                                ' Only the first local row with the same brand and plant is shown.
                                Exit For
                            End If
                        Next
                    End If

                    Редактор_БАЗЫ_Info.Text = "Информация по стойке опоры"
                    ' Show(Me) makes the info form owned by this form on its first opening. If it
                    ' is already open it is only brought to the front and keeps the freshly filled
                    ' grids.
                    If Редактор_БАЗЫ_Info.Visible Then Редактор_БАЗЫ_Info.Activate() Else Редактор_БАЗЫ_Info.Show(Me)                '//и окно инф по одной разновидности стойки
                    Редактор_БАЗЫ_Info.DataGridView1.CurrentCell = Nothing
                    Редактор_БАЗЫ_Info.DataGridView1.ClearSelection()
                    Редактор_БАЗЫ_Info.DataGridView2.CurrentCell = Nothing
                    Редактор_БАЗЫ_Info.DataGridView2.ClearSelection()
                End With
            End If

            ' The add column acts only when the status cell's tag is "2". After a successful add
            ' the tag becomes "1", so a second click on the same row does nothing.
            If e.ColumnIndex = 16 Then ' '//желтая стойка
                If DataGridView40.Item(14, e.RowIndex).Tag = "2" Then

                    Dim msg As String = "Вы уверены, что хотите добавить стойку " + vbCr + DataGridView40.Item(2, e.RowIndex).Value + " ???"
                    Dim style = MsgBoxStyle.YesNoCancel
                    Dim title As String = "Сообщение"
                    ' Only Yes continues. No and Cancel both fall through to the toolbar restore
                    ' at the end.
                    Dim response = MsgBox(msg, style + MsgBoxStyle.Question + TopMostMsg, title)

                    If response = MsgBoxResult.Yes Then    ' User chose Yes.
                        ' The text box replaces the label and buttons while the pole is added.
                        ' Me.Update repaints at once so the change is visible before the work
                        ' below blocks the UI thread.
                        ToolStripTextBox1.Visible = True
                        ToolStripLabel1.Visible = False
                        ToolStripButton14.Visible = False
                        ToolStripSplitButton1.Visible = False
                        Me.Update()

                        ' ComboBox24 is put on its first entry before the local grid is read. The
                        ' assignment is skipped when it is already there.
                        If ComboBox24.SelectedIndex <> 0 Then
                            ComboBox24.SelectedIndex = 0
                        End If

                        ' Snapshot of every local row before the insert: slot 0 holds column 1's
                        ' value and slot 1 holds the comparison tag of column 14. With zero rows
                        ' the bounds are -1 and the array is empty.
                        Dim metkiStoek(DataGridView4.RowCount - 1, 2) As String
                        ' x11 keeps the pre-insert row count minus one and bounds the snapshot
                        ' search further down.
                        Dim x11 = DataGridView4.RowCount - 1                                 '//количество строк
                        Dim y11 As Integer = 0              'переменная для определения нужно ли создавать
                        Dim z11 As Int32 = 0                'номер последнего ID  в базе
                        Dim f11 As Integer                     '//перем для первого прохода, только чтобы узнать номер последнего ключа добавляемой стойки
                        Try
                            DataGridView4.CurrentCell = Nothing                '//чтоб не показывалась выделенная строка...
                            For jjjj = 0 To DataGridView4.RowCount - 1
                                metkiStoek(jjjj, 0) = DataGridView4.Item(1, jjjj).Value     '//марка стойки
                                metkiStoek(jjjj, 1) = DataGridView4.Item(14, jjjj).Tag       '//Типы сравнения стоек (сверка на их соответствие)
                            Next

                            ' f11 fixes the clicked row index so the new data row and the
                            ' re-marking both address the same DataGridView40 row.
                            f11 = e.RowIndex


                            If ComboBox24.SelectedIndex <> 0 Then
                                ComboBox24.SelectedIndex = 0
                            End If

                            ' y11 is always zero on reaching this point, so the next key is
                            ' computed from the table every time.
                            If y11 = 0 Then '//только для 1го запуска по расчету последнего номера опоры
                                Try
                                    ' The key is the largest value in column 0 plus one. Keys 3, 7
                                    ' and 5 give 8, and an empty table gives 1. If a cell cannot
                                    ' be compared, such as DBNull, the Catch keeps the largest
                                    ' value found so far.
                                    For z111 = 0 To Database1DataSet1._Стойка_ж_б.Rows.Count - 1
                                        If Database1DataSet1._Стойка_ж_б.Rows(z111).Item(0) > z11 Then z11 = Database1DataSet1._Стойка_ж_б.Rows(z111).Item(0)
                                    Next
                                Catch ex As Exception

                                End Try
                                z11 = z11 + 1                   'прибавляем к номеру последнего ключа  +1, для заполнения нового
                                ' y11 is set as soon as the key is computed. If building the row
                                ' fails later, the error is reported and neither the save nor the
                                ' toast runs.
                                y11 = 1
                            Else
                                z11 = z11 + 1                   'прибавляем к номеру последнего ключа  +1, для заполнения нового
                            End If

                            ' Remote columns 2 to 9 map to items 1 to 8, and columns 11 to 13 to
                            ' items 10 to 12. Item 9 is left at the table's default.
                            Dim newrow0 As DataRow = Database1DataSet1._Стойка_ж_б.NewRow
                            With newrow0
                                .Item(0) = z11
                                .Item(1) = DataGridView40.Item(2, f11).Value
                                .Item(2) = DataGridView40.Item(3, f11).Value
                                .Item(3) = DataGridView40.Item(4, f11).Value
                                .Item(4) = DataGridView40.Item(5, f11).Value
                                .Item(5) = DataGridView40.Item(6, f11).Value
                                .Item(6) = DataGridView40.Item(7, f11).Value
                                .Item(7) = DataGridView40.Item(8, f11).Value
                                .Item(8) = DataGridView40.Item(9, f11).Value
                                .Item(10) = DataGridView40.Item(11, f11).Value
                                .Item(11) = DataGridView40.Item(12, f11).Value
                                .Item(12) = DataGridView40.Item(13, f11).Value
                            End With

                            ' Adding the row can throw, for example on a key or column constraint.
                            ' That error is shown and rethrown, and the marking, save and toast
                            ' are then skipped.
                            Database1DataSet1._Стойка_ж_б.Rows.Add(newrow0)  '//создание строки данных

                            ' Tag "1" plus the equal icon and black text make the remote row read
                            ' as already present locally. Clearing column 16's value removes its
                            ' add image.
                            DataGridView40.Item(14, f11).Tag = "1"              ' ставим ключ сравнения, как будто они равны
                            DataGridView40.Item(14, f11).Value = My.Resources.равно  '//"желтая стойка =", что стойки равны в базе БД и желтая
                            DataGridView40.Item(14, f11).ToolTipText = "Стойки СООТВЕТСТВУЮТ!!!"
                            DataGridView40.Item(16, f11).Value = DBNull.Value
                            DataGridView40.Item(2, f11).Style.ForeColor = Color.Black
                            DataGridView40.Item(0, f11).Style.ForeColor = Color.Black
                            DataGridView40.Item(12, f11).Style.ForeColor = Color.Black
                        Catch ex As Exception
                            MsgBox(ex.Message, MsgBoxStyle.Critical + TopMostMsg, "Сообщение")
                            ' Rethrowing hands the error to the outer Catch, which ends the
                            ' handler silently after the message box.
                            Throw
                        End Try
                        ' y11 is 1 whenever the key was computed, because a failure before this
                        ' point has already left the method via the rethrow.
                        If y11 = 1 Then         '//если произошла добавка, то запускаем обновление листа БД
                            ' Control.Update forces DataGridView4 to repaint before the database
                            ' write.
                            DataGridView4.Update()

                            ' The table adapter writes the pending insert to the database. On
                            ' failure the message is shown and the rethrow skips AcceptChanges,
                            ' the re-marking and the toast.
                            Try
                                Стойка_ж_бTableAdapter.Update(Database1DataSet1._Стойка_ж_б)
                            Catch ex As Exception
                                MsgBox("Ошибка сохранения стоек: " & ex.Message, MsgBoxStyle.Critical + TopMostMsg, "Сообщение")
                                Throw
                            End Try
                            ' AcceptChanges marks the new row unchanged, so a later adapter Update
                            ' does not insert it a second time.
                            Database1DataSet1._Стойка_ж_б.AcceptChanges()                 '//подтверждаем изменения

                            Try
                                ' Column 0 is renumbered 1, 2, 3 and so on. Each row then gets
                                ' back the tag of the first snapshot entry whose column 1 value
                                ' matches. Tag "0" shows the unequal icon in red, "1" the equal
                                ' icon in black, and "2" the plus icon in red.
                                For jjjj = 0 To DataGridView4.RowCount - 1                 'запускаем проверку всех ВСЕХ строк, чтоб проставить символы =/+ на тех стойках для который не было проставлено подтверждение ст-к
                                    DataGridView4.Item(0, jjjj).Value = CStr(jjjj + 1) 'print number row opor
                                    ' Only the pre-insert rows are searched. A row whose column 1
                                    ' value is absent from the snapshot, such as the newly
                                    ' inserted pole, keeps whatever tag it has.
                                    For jjjjj = 0 To x11
                                        If DataGridView4.Item(1, jjjj).Value = metkiStoek(jjjjj, 0) Then
                                            DataGridView4.Item(14, jjjj).Tag = metkiStoek(jjjjj, 1)
                                            If metkiStoek(jjjjj, 1) = "0" Then
                                                DataGridView4.Item(14, jjjj).Value = My.Resources.Неравно
                                                DataGridView4.Item(14, jjjj).ToolTipText = "Стойки НЕ соответствуют!!!"
                                                DataGridView4.Item(2, jjjj).Style.ForeColor = Color.Red
                                                DataGridView4.Item(0, jjjj).Style.ForeColor = Color.Red
                                                DataGridView4.Item(12, jjjj).Style.ForeColor = Color.Red
                                            End If
                                            If metkiStoek(jjjjj, 1) = "1" Then
                                                DataGridView4.Item(14, jjjj).Value = My.Resources.равно
                                                DataGridView4.Item(14, jjjj).ToolTipText = "Стойки СООТВЕТСТВУЮТ!!!"
                                                DataGridView4.Item(2, jjjj).Style.ForeColor = Color.Black
                                                DataGridView4.Item(0, jjjj).Style.ForeColor = Color.Black
                                                DataGridView4.Item(12, jjjj).Style.ForeColor = Color.Black
                                            End If
                                            If metkiStoek(jjjjj, 1) = "2" Then
                                                DataGridView4.Item(14, jjjj).ToolTipText = "Новая стойка!!!"
                                                DataGridView4.Item(2, jjjj).Style.ForeColor = Color.Red
                                                DataGridView4.Item(0, jjjj).Style.ForeColor = Color.Red
                                                DataGridView4.Item(12, jjjj).Style.ForeColor = Color.Red
                                                DataGridView4.Item(14, jjjj).Value = My.Resources.Плюс
                                            End If
                                            Exit For
                                        End If
                                    Next
                                Next
                                ' Rows left with an empty or missing tag after the restore, such
                                ' as the inserted pole, are marked as matching with tag "1", the
                                ' equal icon and black text.
                                For jjjj = 0 To DataGridView4.RowCount - 1
                                    If DataGridView4.Item(14, jjjj).Tag = "" Or DataGridView4.Item(14, jjjj).Tag = Nothing Then
                                        DataGridView4.Item(14, jjjj).Tag = "1"
                                        DataGridView4.Item(14, jjjj).Value = My.Resources.равно
                                        DataGridView4.Item(14, jjjj).ToolTipText = "Стойки СООТВЕТСТВУЮТ!!!"
                                        DataGridView4.Item(2, jjjj).Style.ForeColor = Color.Black
                                        DataGridView4.Item(0, jjjj).Style.ForeColor = Color.Black
                                        DataGridView4.Item(12, jjjj).Style.ForeColor = Color.Black
                                    End If
                                Next
                            Catch ex As Exception

                            End Try

                        End If


                        Try
                            ' rng.Next(2000, 2000) always returns 2000 and rng.Next(100, 100)
                            ' always returns 100. The toast therefore always gets 2000 as its
                            ' first argument and a height of 100. Errors while showing it are
                            ' ignored.
                            With New ToastForm(rng.Next(2000, 2000), "Стойка добавлена!!!") 'create new instance of Form
                                .Height = rng.Next(100, 100)
                                .Show()
                            End With
                        Catch ex As Exception

                        End Try

                    End If
                End If
            End If


        Catch ex As Exception

        End Try
        ' This runs after every click, whatever the column or outcome, so the label and buttons
        ' return even when the add was cancelled or failed.
        ToolStripTextBox1.Visible = False
        ToolStripLabel1.Visible = True
        ToolStripButton14.Visible = True
        ToolStripSplitButton1.Visible = True
    End Sub


End Class
