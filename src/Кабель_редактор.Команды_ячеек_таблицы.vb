' Handles clicks on cell content in the route table DataGridView1 and acts according to the
' clicked column. Column 15 toggles a with/without-well flag and writes it into the drawing block
' found by the handle in column 0. Column 1 locks or unlocks a row and recolours it. Columns 5 and
' 7 fill the owned windows Кабель_редактор1 to Кабель_редактор4 from packed strings in the row and
' open them. Columns 21 and 22 run OBNOVLENIE or the ToolStripButton7 action. The flag koff is set
' to 1 on entry and returns to 0 at label 2, which every way out passes through, including each
' GoTo 2; each column section has its own Try with an empty Catch, so a failure stays silent and
' later sections still run.
Partial Class Кабель_редактор
    Inherits System.Windows.Forms.Form

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        ' A header click gives -1 for the row or column index. Such clicks skip every section and
        ' only reach the koff reset at label 2.
        If e.RowIndex >= 0 And e.ColumnIndex >= 0 Then
            ' koff is 1 while the handler works. The block writes below set it to 1 and then to 0,
            ' and label 2 clears it on every exit.
            koff = 1
            Try
                If e.ColumnIndex = 15 Then
                    ' Only an editable column-15 checkbox is processed. A click on a read-only one
                    ' is ignored, apart from the CurrentCell clearing further down.
                    If DataGridView1.Rows(e.RowIndex).Cells(15).ReadOnly = False Then
                        ' m starts at 0 and is passed to Кабель_основная.FunCADminus together with
                        ' AcadApp. After the call, the code chooses between the grid-only path and
                        ' the drawing path by testing whether m equals 1.
                        Dim m As Integer = 0
                        Кабель_основная.FunCADminus(m, AcadApp)
                        ' When m is 1 the drawing is not touched at all, and the click is only
                        ' undone in the grid.
                        If m = 1 Then
                            Dim i1 As Integer = e.RowIndex
                            ' Clearing CurrentCell ends the checkbox edit and commits the clicked
                            ' state to Value. Flipping Value once more then restores the state
                            ' from before the click, and the tooltip is set to match it.
                            DataGridView1.CurrentCell = Nothing
                            If DataGridView1.Rows(i1).Cells(15).Value = True Then
                                DataGridView1.Rows(i1).Cells(15).Value = False
                                DataGridView1(15, i1).ToolTipText = "На трассе: Без колодца"
                            Else
                                DataGridView1.Rows(i1).Cells(15).Value = True
                                DataGridView1(15, i1).ToolTipText = "На трассе: С колодцем"
                            End If
                        Else
                            Try
                                ' Activating Activdoc also tests that the drawing is still open.
                                ' If it throws, the message names the file by the form caption
                                ' with its fixed prefix removed. The click is then undone the same
                                ' way as above, and the handler leaves via label 2 without
                                ' touching any block.
                                Activdoc.Activate()
                            Catch ex As Exception
                                MsgBox("Файл: " & Text.Replace("Редактор трассы для файла: ", "") & " - ЗАКРЫТ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                Dim i2 As Integer = e.RowIndex
                                DataGridView1.CurrentCell = Nothing
                                If DataGridView1.Rows(i2).Cells(15).Value = True Then
                                    DataGridView1.Rows(i2).Cells(15).Value = False
                                    DataGridView1(15, i2).ToolTipText = "На трассе: Без колодца"
                                Else
                                    DataGridView1.Rows(i2).Cells(15).Value = True
                                    DataGridView1(15, i2).ToolTipText = "На трассе: С колодцем"
                                End If
                                GoTo 2
                            End Try
                            ' CurrentCell was not cleared on this path, so the edit is still
                            ' pending and Value holds the state from before the click. True means
                            ' the row had a well and is being switched to none; False means the
                            ' reverse, handled in the Else branch.
                            If DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(15).Value = True Then
                                Try
                                    ' Column 0 holds the handle of the section's block in the
                                    ' drawing. A failure here, in the property read or in the
                                    ' write goes to the Catch below. That Catch treats it as a
                                    ' deleted section and drops the row from the grid.
                                    BlockPAM = Activdoc.HandleToObject(DataGridView1(0, e.RowIndex).Value)
                                    vardynamicblockpropertiesBlPAM = BlockPAM.GetDynamicBlockProperties
                                    ' The new well state is written as text into the dynamic block
                                    ' property at index 58. The cell tooltip changes only after
                                    ' that write succeeds.
                                    vardynamicblockpropertiesBlPAM(58).value = "Без колодца"
                                    DataGridView1(15, e.RowIndex).ToolTipText = "На трассе: Без колодца"
                                    koff = 1
                                    Try
                                        ' The marker text in column 14 follows the well state.
                                        ' With the well removed, "МТ-" becomes "М-" (for example
                                        ' "МТ-3" turns into "М-3"), and the result goes to
                                        ' attribute 5 and to the tooltip. Errors in this inner
                                        ' block are swallowed, so the property change above stands
                                        ' even when the attribute step fails.
                                        varAttributesBlPAM = BlockPAM.GetAttributes
                                        DataGridView1.Rows(e.RowIndex).Cells(14).Value = DataGridView1.Rows(e.RowIndex).Cells(14).Value.ToString.Replace("МТ-", "М-")
                                        varAttributesBlPAM(5).TextString = DataGridView1.Rows(e.RowIndex).Cells(14).Value
                                        DataGridView1(14, e.RowIndex).ToolTipText = "На трассе: " + DataGridView1(14, e.RowIndex).Value
                                    Catch ex As Exception
                                    End Try
                                    ' koff drops to 0 here, before Update, and no later step sets
                                    ' it to 1 again during this call.
                                    koff = 0
                                    ' Update redraws the block so the changed property and
                                    ' attribute text appear in the drawing.
                                    BlockPAM.Update()
                                Catch ex As Exception
                                    ' Any failure in the block write is reported as a deleted
                                    ' route section. The click is undone in the grid, the stale
                                    ' row is removed and the handler exits via label 2.
                                    MsgBox("Участок трассы был удален!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    Dim i2 As Integer = e.RowIndex
                                    DataGridView1.CurrentCell = Nothing
                                    If DataGridView1.Rows(i2).Cells(15).Value = True Then
                                        DataGridView1.Rows(i2).Cells(15).Value = False
                                        DataGridView1(15, i2).ToolTipText = "На трассе: Без колодца"
                                    Else
                                        DataGridView1.Rows(i2).Cells(15).Value = True
                                        DataGridView1(15, i2).ToolTipText = "На трассе: С колодцем"
                                    End If
                                    DataGridView1.Rows.RemoveAt(e.RowIndex)
                                    GoTo 2
                                End Try
                            Else
                                Try
                                    BlockPAM = Activdoc.HandleToObject(DataGridView1(0, e.RowIndex).Value)
                                    vardynamicblockpropertiesBlPAM = BlockPAM.GetDynamicBlockProperties
                                    ' This mirrors the branch above. The row had no well, so "С
                                    ' колодцем" is written to the same property index 58.
                                    vardynamicblockpropertiesBlPAM(58).value = "С колодцем"
                                    DataGridView1(15, e.RowIndex).ToolTipText = "На трассе: С колодцем"
                                    koff = 1
                                    Try
                                        varAttributesBlPAM = BlockPAM.GetAttributes
                                        ' Adding the well turns "М-" into "МТ-", for example "М-3"
                                        ' becomes "МТ-3". A marker that already reads "МТ-3" holds
                                        ' no "М-" substring and is left unchanged.
                                        DataGridView1.Rows(e.RowIndex).Cells(14).Value = DataGridView1.Rows(e.RowIndex).Cells(14).Value.ToString.Replace("М-", "МТ-")
                                        varAttributesBlPAM(5).TextString = DataGridView1.Rows(e.RowIndex).Cells(14).Value
                                        DataGridView1(14, e.RowIndex).ToolTipText = "На трассе: " + DataGridView1(14, e.RowIndex).Value
                                    Catch ex As Exception
                                    End Try
                                    koff = 0
                                    BlockPAM.Update()
                                Catch ex As Exception
                                    ' Same deleted-section handling as in the other branch: undo
                                    ' the click, remove the row, leave via label 2.
                                    MsgBox("Участок трассы был удален!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                    Dim i2 As Integer = e.RowIndex
                                    DataGridView1.CurrentCell = Nothing
                                    If DataGridView1.Rows(i2).Cells(15).Value = True Then
                                        DataGridView1.Rows(i2).Cells(15).Value = False
                                        DataGridView1(15, i2).ToolTipText = "На трассе: Без колодца"
                                    Else
                                        DataGridView1.Rows(i2).Cells(15).Value = True
                                        DataGridView1(15, i2).ToolTipText = "На трассе: С колодцем"
                                    End If
                                    DataGridView1.Rows.RemoveAt(e.RowIndex)
                                    GoTo 2
                                End Try
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try

            Try
                ' On the drawing-update path CurrentCell has not been cleared yet. Clearing it
                ' here ends the checkbox edit, so the grid keeps the toggled state that now
                ' matches the block.
                If e.ColumnIndex = 15 Then
                    DataGridView1.CurrentCell = Nothing
                End If
            Catch ex As Exception
            End Try

            Try
                ' Column 1 is the row's active flag. As with column 15, Value is read before the
                ' edit is committed (the commit happens at the CurrentCell reset below), so True
                ' means the row was active before this click and is now being locked.
                If e.ColumnIndex = 1 Then
                    ' Here and in the later sections the row is taken from CurrentCell rather than
                    ' e.RowIndex. If CurrentCell is Nothing, the exception is caught and the
                    ' section ends quietly.
                    Dim s = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex)
                    If DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(1).Value = True Then
                        Try
                            For i = 0 To DataGridView1.Columns.Count - 1
                                ' Cells already coloured yellow keep their colours but are still
                                ' locked. The others get dark green when Первоначальная.STILLEPRPO
                                ' is 0 and gray when it is 1, always with white text. Any other
                                ' STILLEPRPO value changes only the text colour.
                                If Not DataGridView1(i, s.Index).Style.BackColor = Color.Yellow Then
                                    If Первоначальная.STILLEPRPO = 0 Then
                                        DataGridView1(i, s.Index).Style.BackColor = Color.DarkGreen
                                    End If
                                    If Первоначальная.STILLEPRPO = 1 Then
                                        DataGridView1(i, s.Index).Style.BackColor = Color.Gray
                                    End If
                                    DataGridView1(i, s.Index).Style.ForeColor = Color.White
                                End If

                                ' Column 1 is never locked, so the same checkbox can switch the
                                ' row back.
                                If Not i = 1 Then
                                    DataGridView1(i, s.Index).ReadOnly = True
                                End If

                            Next

                        Catch ex As Exception

                        End Try
                    Else
                        Try
                            For i = 0 To DataGridView1.Columns.Count - 1
                                ' On reactivation, both the colour and the set of unlocked columns
                                ' depend on the line type text in column 6. Columns not listed for
                                ' a type keep their ReadOnly state, and a type matching none of
                                ' the names is neither recoloured nor unlocked.
                                If Not DataGridView1(i, s.Index).Style.BackColor = Color.Yellow Then
                                    'Закрытый переход
                                    If DataGridView1(6, s.Index).Value = "Закрытый переход" Then
                                        DataGridView1(i, s.Index).Style.BackColor = Color.Blue
                                        DataGridView1(i, s.Index).Style.ForeColor = Color.White
                                    End If
                                    'Муфта
                                    If DataGridView1(6, s.Index).Value = "Муфта" Then
                                        DataGridView1(i, s.Index).Style.BackColor = Color.Red
                                        DataGridView1(i, s.Index).Style.ForeColor = Color.White
                                    End If

                                    'кабелей в полилинии
                                    If DataGridView1(6, s.Index).Value = "Кабельная линия" Or DataGridView1(6, s.Index).Value = "Кабельная полилиния" Or DataGridView1(6, s.Index).Value = "Кабельная мультилиния" Or DataGridView1(6, s.Index).Value = "Универсальная линия" Then
                                        ' All four cable line types share the same light pink
                                        ' background with black text.
                                        DataGridView1(i, s.Index).Style.BackColor = Color.FromArgb(255, 192, 192)
                                        DataGridView1(i, s.Index).Style.ForeColor = Color.Black
                                    End If

                                    'труб в трубном блоке
                                    If DataGridView1(6, s.Index).Value = "Трубный блок" Or DataGridView1(6, s.Index).Value = "Труба под дорогой" Or DataGridView1(6, s.Index).Value = "Труба с футляром" Then
                                        DataGridView1(i, s.Index).Style.BackColor = Color.FromArgb(192, 255, 255)
                                        ' Column 3 gets white text on the light cyan pipe
                                        ' background, unlike the rest of a pipe row.
                                        If i = 3 Then
                                            DataGridView1(i, s.Index).Style.ForeColor = Color.White
                                        Else
                                            DataGridView1(i, s.Index).Style.ForeColor = Color.Black
                                        End If
                                    End If
                                End If

                                'закрытый переход
                                If DataGridView1(6, s.Index).Value = "Закрытый переход" Then
                                    ' A closed crossing unlocks columns 2 to 5, 7, 9 to 11, 14, 16
                                    ' and 19.
                                    If i = 2 Or i = 3 Or i = 4 Or i = 5 Or i = 7 Or i = 9 Or i = 10 Or i = 11 Or i = 14 Or i = 16 Or i = 19 Then
                                        DataGridView1(i, s.Index).ReadOnly = False
                                    End If
                                End If

                                'муфта
                                If DataGridView1(6, s.Index).Value = "Муфта" Then
                                    ' A coupling unlocks the same columns as a crossing plus
                                    ' column 15, the well checkbox handled at the top of this
                                    ' method.
                                    If i = 2 Or i = 3 Or i = 4 Or i = 5 Or i = 7 Or i = 9 Or i = 10 Or i = 11 Or i = 14 Or i = 15 Or i = 16 Or i = 19 Then
                                        DataGridView1(i, s.Index).ReadOnly = False
                                    End If
                                End If

                                If DataGridView1(6, s.Index).Value = "Кабельная линия" Or DataGridView1(6, s.Index).Value = "Кабельная полилиния" Or DataGridView1(6, s.Index).Value = "Кабельная мультилиния" Or DataGridView1(6, s.Index).Value = "Универсальная линия" Then
                                    ' Cable line types unlock the crossing set without column 14,
                                    ' so their marker text in that column stays locked.
                                    If i = 2 Or i = 3 Or i = 4 Or i = 5 Or i = 7 Or i = 9 Or i = 10 Or i = 11 Or i = 16 Or i = 19 Then
                                        DataGridView1(i, s.Index).ReadOnly = False
                                    End If
                                End If

                                If DataGridView1(6, s.Index).Value = "Трубный блок" Or DataGridView1(6, s.Index).Value = "Труба под дорогой" Or DataGridView1(6, s.Index).Value = "Труба с футляром" Then
                                    ' Pipe types unlock only columns 4, 5, 7, 9, 14, 16 and 19,
                                    ' and columns 2, 3, 10 and 11 stay locked.
                                    If i = 4 Or i = 5 Or i = 7 Or i = 9 Or i = 14 Or i = 16 Or i = 19 Then
                                        DataGridView1(i, s.Index).ReadOnly = False
                                    End If

                                End If
                            Next

                        Catch ex As Exception

                        End Try

                    End If


                    ' Setting CurrentCell to Nothing and then back ends the checkbox edit and
                    ' commits the new active state, while the same cell stays selected. DLINA runs
                    ' only after that commit, so it sees the changed state.
                    Dim ss = DataGridView1.CurrentCell
                    DataGridView1.CurrentCell = Nothing
                    DataGridView1.CurrentCell = ss

                    DLINA()

                End If
            Catch ex As Exception
            End Try

            Try
                ' Column 5 opens the line and circuit names window Кабель_редактор1 for an active
                ' row.
                If e.ColumnIndex = 5 Then 'РЕКЛ_ИЗМЕНИТЬ
                    ' When ComboBox1 reads "!Все", the window is refused unless the combo holds
                    ' exactly two items.
                    If ComboBox1.Text = "!Все" And Not ComboBox1.Items.Count = 2 Then
                        MsgBox("Не рекомендуется изменение всех линий в файле!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Else
                        Кабель_редактор1.Koffic = 1
                        ' Кабель_редактор1.Koffic is set to 1 while its controls are being filled
                        ' and back to 0 afterwards. The reset also happens when the row is
                        ' inactive and only a message is shown.
                        Dim s = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex)
                        If DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(1).Value = True Then
                            Кабель_редактор1.DataGridView100.Rows.Clear()
                            Dim perv As String = ""
                            ' Column 18 packs the names: records are separated by "^" and fields
                            ' by "*". For "A*1^B" the table gets row 0 with A in column 1 and 1 in
                            ' column 2, and row 1 with only B. A third field goes to column 3 only
                            ' when the record has exactly three fields and that field is not
                            ' empty.
                            perv = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(18).Value
                            ' Column 2 is shown for any non-empty list, and column 3 only when the
                            ' row is a coupling. With an empty list both stay hidden and the names
                            ' table stays empty after the Clear above.
                            If Not perv = "" Then
                                Кабель_редактор1.DataGridView100.Columns(2).Visible = True
                                If DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(6).Value = "Муфта" Then
                                    Кабель_редактор1.DataGridView100.Columns(3).Visible = True
                                Else
                                    Кабель_редактор1.DataGridView100.Columns(3).Visible = False
                                End If
                                Dim perv1 As String() = perv.Split("^")

                                For i = 0 To perv1.Length - 1
                                    Кабель_редактор1.DataGridView100.Rows.Add()
                                    Dim perv2 As String() = perv1(i).Split("*")
                                    If perv2.Length = 1 Then
                                        Кабель_редактор1.DataGridView100(1, i).Value = perv2(0)
                                    Else
                                        Кабель_редактор1.DataGridView100(1, i).Value = perv2(0)
                                        Кабель_редактор1.DataGridView100(2, i).Value = perv2(1)
                                        If perv2.Length = 3 Then
                                            If Not perv2(2) = "" Then
                                                Кабель_редактор1.DataGridView100(3, i).Value = perv2(2)
                                            End If
                                        End If
                                    End If
                                Next
                                Кабель_редактор1.DataGridView100.CurrentCell = Nothing
                                Кабель_редактор1.DataGridView100.ClearSelection()
                            Else
                                Кабель_редактор1.DataGridView100.Columns(2).Visible = False
                                Кабель_редактор1.DataGridView100.Columns(3).Visible = False
                            End If

                            ' MASSIVPAM holds the project data. Records are separated by "#", and
                            ' each record splits on "^" into a line key compared with column 4, a
                            ' "*" list of variants in groups of six whose first item is the
                            ' variant name, and a "*" flag table. When MASSIVPAM is empty, only
                            ' the row's own variant is added and the caption reports that the
                            ' project is not filled.
                            If Not MASSIVPAM = "" Then
                                Dim PAM As String() = MASSIVPAM.Split("#")

                                For i = 0 To PAM.Length - 1
                                    Dim PAM_OTDEL As String() = PAM(i).Split("^")
                                    If PAM_OTDEL(0) = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(4).Value Then
                                        Dim PAM_VARIANTS As String() = PAM_OTDEL(1).Split("*")
                                        ' The loop bound uses floating division: 12 items give
                                        ' 12/6 - 1 = 1, so k runs from 0 to 1 and adds the names
                                        ' at positions 0 and 6.
                                        For k = 0 To PAM_VARIANTS.Length / 6 - 1
                                            Кабель_редактор1.ComboBox1.Items.Add(PAM_VARIANTS(k * 6))
                                        Next
                                    End If
                                Next

                                ' The variant stored in column 24 is selected. If the project has
                                ' no such variant, it is added anyway and the group caption turns
                                ' red to say so.
                                If Кабель_редактор1.ComboBox1.Items.Contains(DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(24).Value) Then
                                    Кабель_редактор1.ComboBox1.Text = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(24).Value
                                    Кабель_редактор1.GroupBox1.Text = "Вариант трассы:"
                                    Кабель_редактор1.GroupBox1.ForeColor = Color.Black
                                Else
                                    Кабель_редактор1.ComboBox1.Items.Add(DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(24).Value)
                                    Кабель_редактор1.ComboBox1.Text = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(24).Value
                                    Кабель_редактор1.GroupBox1.Text = "Такой вариант трассы отсутствует в проекте!!!"
                                    Кабель_редактор1.GroupBox1.ForeColor = Color.Red
                                End If

                                ' A second pass over the same records checks the names table
                                ' against the variant now selected in ComboBox1.
                                For i = 0 To PAM.Length - 1
                                    Dim PAM_OTDEL As String() = PAM(i).Split("^")
                                    If PAM_OTDEL(0) = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(4).Value Then
                                        Dim PAM_VARIANTS As String() = PAM_OTDEL(1).Split("*")
                                        Try
                                            Dim bb As Integer = 0
                                            ' An empty flag table skips the check, and the caption
                                            ' stays as set above.
                                            If Not PAM_OTDEL(2) = "" Then

                                                ' The flag table has rows that are n+1 items wide,
                                                ' where n is the number of variants: a name followed
                                                ' by one flag per variant. With 2 variants and 9
                                                ' items there are 3 rows, and the flag of variant k
                                                ' in row j sits at index j*3+1+k, with the name at
                                                ' j*3.
                                                Dim PAM_VARIANTS_AKT As String() = PAM_OTDEL(2).Split("*")
                                                ' Both counts are Double results stored in Integer,
                                                ' so a fractional result is rounded rather than cut
                                                ' off.
                                                Dim PAM_VARIANTS_AKTdl As Integer = PAM_VARIANTS_AKT.Length / (PAM_VARIANTS.Length / 6 + 1)

                                                Dim PAM_VARIANTS_AKTdl1 As Integer = PAM_VARIANTS.Length / 6 + 1

                                                For j = 0 To PAM_VARIANTS_AKTdl - 1
                                                    For k = 0 To PAM_VARIANTS.Length / 6 - 1
                                                        ' Only the selected variant's flags are examined.
                                                        ' Its names flagged "1" must appear in the names
                                                        ' table in the same order, starting at row 0, with
                                                        ' bb counting the matches so far.
                                                        If Кабель_редактор1.ComboBox1.SelectedIndex = k Then
                                                            If PAM_VARIANTS_AKT(j * PAM_VARIANTS_AKTdl1 + 1 + k) = "1" Then
                                                                ' The caption turns red when there are more flagged
                                                                ' names than table rows or when a name differs from
                                                                ' table row bb. Exit For leaves only the inner k
                                                                ' loop, so later rows j are still checked and may
                                                                ' set the same caption again.
                                                                If bb > Кабель_редактор1.DataGridView100.RowCount - 1 Then
                                                                    Кабель_редактор1.GroupBox1.Text = "Не соответствует проекту!!!"
                                                                    Кабель_редактор1.GroupBox1.ForeColor = Color.Red
                                                                    Exit For
                                                                Else
                                                                    If Кабель_редактор1.DataGridView100(1, bb).Value = PAM_VARIANTS_AKT(j * PAM_VARIANTS_AKTdl1) Then
                                                                        bb = bb + 1
                                                                    Else
                                                                        Кабель_редактор1.GroupBox1.Text = "Не соответствует проекту!!!"
                                                                        Кабель_редактор1.GroupBox1.ForeColor = Color.Red
                                                                        Exit For
                                                                    End If
                                                                End If
                                                            End If
                                                        End If
                                                    Next

                                                Next
                                            End If
                                        Catch ex As Exception
                                        End Try
                                    End If
                                Next
                            Else
                                Кабель_редактор1.ComboBox1.Items.Add(DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(24).Value)
                                Кабель_редактор1.ComboBox1.Text = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(24).Value
                                Кабель_редактор1.GroupBox1.Text = "Проект не заполнен!!!"
                                Кабель_редактор1.GroupBox1.ForeColor = Color.Red
                            End If

                            Кабель_редактор1.Show(Me)
                            Кабель_редактор1.Location = New System.Drawing.Point(System.Windows.Forms.Cursor.Position.X, System.Windows.Forms.Cursor.Position.Y)
                            ' The window is owned by this form and placed at the mouse pointer.
                            ' Its caption gains the point name from column 3 when that cell is not
                            ' empty.
                            If Not DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(3).Value = "" Then
                                Кабель_редактор1.Text = "Наименование линий/цепей (т." + DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(3).Value + ")"
                            End If
                            ' This form is disabled after the child window opens, so input goes
                            ' only to the child.
                            Me.Enabled = False
                        Else
                            MsgBox("Только для активной строки!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                        End If
                        Кабель_редактор1.Koffic = 0

                    End If
                End If
            Catch ex As Exception
            End Try

            Try
                ' Column 7 opens a geometry window chosen by the line type in column 6. It has the
                ' same "!Все" guard as column 5.
                If e.ColumnIndex = 7 Then 'СВОЙСТВА
                    If ComboBox1.Text = "!Все" And Not ComboBox1.Items.Count = 2 Then
                        MsgBox("Не рекомендуется изменение всех линий в файле!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Else

                        ' Polyline, multiline and universal line types only get a message here.
                        ' Every other type also needs an active row.
                        Select Case CStr(DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(6).Value)
                            Case "Кабельная полилиния", "Кабельная мультилиния"
                                MsgBox("Геометрию кабельной м/полилинии можно изменить с помощью свойств программы!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")

                            Case "Универсальная линия"
                                MsgBox("Геометрию универсальной линии можно изменить с помощью свойств программы!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")

                            Case Else
                                If DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(1).Value = True Then
                                    If DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(6).Value = "Кабельная линия" Or DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(6).Value = "Муфта" Then
                                        ' Column 17 holds the scheme parameters split by "^". Item
                                        ' 0 names the scheme, items 1 to 5 are copied into text
                                        ' boxes, and items 6 to 8 are flags shown as button
                                        ' images. Which items are used depends on the scheme.
                                        Dim perv As String() = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(17).Value.ToString.Split("^")
                                        ' Scheme "15) Точка" cannot be edited here, so the handler
                                        ' leaves via label 2 without opening the window.
                                        If perv(0) = "15) Точка" Then
                                            MsgBox("Данный участок трассы можно изменить только вручную!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                                            GoTo 2
                                        End If

                                        Кабель_редактор2.CheckBox12.Checked = False
                                        Кабель_редактор2.CheckBox11.Checked = False
                                        Кабель_редактор2.CheckBox10.Checked = False
                                        Кабель_редактор2.CheckBox9.Checked = False
                                        Кабель_редактор2.CheckBox8.Checked = False

                                        ' The five checkboxes above are cleared first, so only the
                                        ' boxes belonging to the current scheme end up checked.
                                        ' Schemes in this list fill CheckBox10 from text item 4
                                        ' and flag item 7.
                                        If perv(0) = "2) 1 Линия с ВОЛС" Or perv(0) = "8) 3 Линии с ВОЛС" Or perv(0) = "10) 3 Линии с ВОЛС (1 шт. ср)" Or perv(0) = "12) 3 Линии с ВОЛС (2 шт.нет в)" Or perv(0) = "14) 3 Линии с ВОЛС (2 шт.нет н)" Then
                                            Кабель_редактор2.CheckBox10.Checked = True
                                            Кабель_редактор2.TextBox18.Text = perv(4)
                                            ' A flag of "1" shows the Forward image and tags the
                                            ' button "0". Any other value shows Back with the tag
                                            ' "1", so the Tag always holds the opposite of the
                                            ' stored flag.
                                            If perv(7) = "1" Then
                                                Кабель_редактор2.Button5.BackgroundImage = My.Resources.Forward.ToBitmap
                                                Кабель_редактор2.Button5.Tag = "0"
                                            Else
                                                Кабель_редактор2.Button5.BackgroundImage = My.Resources.Back.ToBitmap
                                                Кабель_редактор2.Button5.Tag = "1"
                                            End If
                                        End If

                                        ' Two-line schemes store two values that are added with
                                        ' CDbl before display; for example, "2" and "3" give 5 in
                                        ' TextBox21.
                                        If perv(0) = "3) 2 Линии" Or perv(0) = "4) 2 Линии с ВОЛС (2 шт.)" Or perv(0) = "5) 2 Линии с ВОЛС (1 шт.в)" Or perv(0) = "6) 2 Линии с ВОЛС (1 шт.н)" Then
                                            Кабель_редактор2.CheckBox12.Checked = True
                                            Кабель_редактор2.TextBox21.Text = CDbl(perv(1)) + CDbl(perv(2))
                                        End If

                                        ' Three-line schemes keep items 1 and 2 in separate boxes
                                        ' and check both CheckBox12 and CheckBox11.
                                        If perv(0) = "7) 3 Линии" Or perv(0) = "8) 3 Линии с ВОЛС" Or perv(0) = "9) 3 Линии с ВОЛС (1 шт. в)" Or perv(0) = "10) 3 Линии с ВОЛС (1 шт. ср)" Or perv(0) = "11) 3 Линии с ВОЛС (1 шт. н)" Or perv(0) = "12) 3 Линии с ВОЛС (2 шт.нет в)" Or perv(0) = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or perv(0) = "14) 3 Линии с ВОЛС (2 шт.нет н)" Then
                                            Кабель_редактор2.CheckBox12.Checked = True
                                            Кабель_редактор2.CheckBox11.Checked = True
                                            Кабель_редактор2.TextBox21.Text = perv(1)
                                            Кабель_редактор2.TextBox20.Text = perv(2)
                                        End If

                                        ' Schemes 4 and 5 fill CheckBox9 from text item 3 and flag
                                        ' item 6.
                                        If perv(0) = "4) 2 Линии с ВОЛС (2 шт.)" Or perv(0) = "5) 2 Линии с ВОЛС (1 шт.в)" Then
                                            Кабель_редактор2.CheckBox9.Checked = True
                                            Кабель_редактор2.TextBox19.Text = perv(3)
                                            If perv(6) = "1" Then
                                                Кабель_редактор2.Button6.BackgroundImage = My.Resources.Forward.ToBitmap
                                                Кабель_редактор2.Button6.Tag = "0"
                                            Else
                                                Кабель_редактор2.Button6.BackgroundImage = My.Resources.Back.ToBitmap
                                                Кабель_редактор2.Button6.Tag = "1"
                                            End If
                                        End If

                                        ' Schemes 4 and 6 fill CheckBox10 from items 5 and 8, not
                                        ' from items 4 and 7 as the first block does for its
                                        ' schemes.
                                        If perv(0) = "4) 2 Линии с ВОЛС (2 шт.)" Or perv(0) = "6) 2 Линии с ВОЛС (1 шт.н)" Then
                                            Кабель_редактор2.CheckBox10.Checked = True
                                            Кабель_редактор2.TextBox18.Text = perv(5)
                                            If perv(8) = "1" Then
                                                Кабель_редактор2.Button5.BackgroundImage = My.Resources.Forward.ToBitmap
                                                Кабель_редактор2.Button5.Tag = "0"
                                            Else
                                                Кабель_редактор2.Button5.BackgroundImage = My.Resources.Back.ToBitmap
                                                Кабель_редактор2.Button5.Tag = "1"
                                            End If
                                        End If

                                        ' Schemes 8, 13 and 14 fill CheckBox9 from the same items
                                        ' 3 and 6 as schemes 4 and 5.
                                        If perv(0) = "8) 3 Линии с ВОЛС" Or perv(0) = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or perv(0) = "14) 3 Линии с ВОЛС (2 шт.нет н)" Then
                                            Кабель_редактор2.CheckBox9.Checked = True
                                            Кабель_редактор2.TextBox19.Text = perv(3)
                                            If perv(6) = "1" Then
                                                Кабель_редактор2.Button6.BackgroundImage = My.Resources.Forward.ToBitmap
                                                Кабель_редактор2.Button6.Tag = "0"
                                            Else
                                                Кабель_редактор2.Button6.BackgroundImage = My.Resources.Back.ToBitmap
                                                Кабель_редактор2.Button6.Tag = "1"
                                            End If
                                        End If

                                        ' CheckBox8 uses items 5 and 8 for schemes 8, 12 and 13.
                                        If perv(0) = "8) 3 Линии с ВОЛС" Or perv(0) = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or perv(0) = "12) 3 Линии с ВОЛС (2 шт.нет в)" Then
                                            Кабель_редактор2.CheckBox8.Checked = True
                                            Кабель_редактор2.TextBox17.Text = perv(5)
                                            If perv(8) = "1" Then
                                                Кабель_редактор2.Button4.BackgroundImage = My.Resources.Forward.ToBitmap
                                                Кабель_редактор2.Button4.Tag = "0"
                                            Else
                                                Кабель_редактор2.Button4.BackgroundImage = My.Resources.Back.ToBitmap
                                                Кабель_редактор2.Button4.Tag = "1"
                                            End If
                                        End If

                                        Кабель_редактор2.Show(Me)
                                        Кабель_редактор2.Location = New System.Drawing.Point(System.Windows.Forms.Cursor.Position.X, System.Windows.Forms.Cursor.Position.Y)
                                        If Not DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(3).Value = "" Then
                                            Кабель_редактор2.Text = "Параметры трассы (т." + DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(3).Value + ")"
                                        End If
                                    End If

                                    ' Closed crossings open Кабель_редактор3. Scheme "7) Кривое
                                    ' ГНБ" can only be changed by hand, so it exits via label 2.
                                    If DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(6).Value = "Закрытый переход" Then
                                        Dim perv As String() = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(17).Value.ToString.Split("^")
                                        If perv(0) = "7) Кривое ГНБ" Then
                                            MsgBox("Данный закрытый переход можно изменить только вручную!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                                            GoTo 2
                                        End If

                                        ' One-bore schemes set only the last text box, from item
                                        ' 4, and leave both checkboxes clear.
                                        If perv(0) = "1) ГНБ 1 прокол" Or perv(0) = "4) ГШБ 1 прокол" Then
                                            Кабель_редактор3.CheckBox1GS.Checked = False
                                            Кабель_редактор3.CheckBox3GS.Checked = False
                                            Кабель_редактор3.TextBox7GS.Text = perv(4)
                                        End If

                                        ' Two-bore schemes add items 1 and 2 with CDbl into
                                        ' TextBox4GS and take items 3 and 5 for the other boxes.
                                        If perv(0) = "2) ГНБ 2 прокола" Or perv(0) = "5) ГШБ 2 прокола" Then
                                            Кабель_редактор3.CheckBox1GS.Checked = True
                                            Кабель_редактор3.CheckBox3GS.Checked = False
                                            Кабель_редактор3.TextBox4GS.Text = CDbl(perv(1)) + CDbl(perv(2))
                                            Кабель_редактор3.TextBox6GS.Text = perv(3)
                                            Кабель_редактор3.TextBox7GS.Text = perv(5)
                                        End If

                                        ' Three-bore schemes copy items 1 to 5 into the five text
                                        ' boxes one for one.
                                        If perv(0) = "3) ГНБ 3 прокола" Or perv(0) = "6) ГШБ 3 прокола" Then
                                            Кабель_редактор3.CheckBox1GS.Checked = True
                                            Кабель_редактор3.CheckBox3GS.Checked = True
                                            Кабель_редактор3.TextBox4GS.Text = perv(1)
                                            Кабель_редактор3.TextBox5GS.Text = perv(2)
                                            Кабель_редактор3.TextBox6GS.Text = perv(3)
                                            Кабель_редактор3.TextBox7GS.Text = perv(4)
                                            Кабель_редактор3.TextBox8GS.Text = perv(5)
                                        End If

                                        ' Kamera is "1" for every ГШБ scheme and "0" for all other
                                        ' schemes, whatever their number of bores.
                                        If perv(0).Contains("ГШБ") Then
                                            Кабель_редактор3.Kamera = "1"
                                        Else
                                            Кабель_редактор3.Kamera = "0"
                                        End If

                                        Кабель_редактор3.Show(Me)
                                        Кабель_редактор3.Location = New System.Drawing.Point(System.Windows.Forms.Cursor.Position.X, System.Windows.Forms.Cursor.Position.Y)
                                        If Not DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(3).Value = "" Then
                                            Кабель_редактор3.Text = "Параметры трассы (т." + DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(3).Value + ")"
                                        End If
                                    End If
                                    If DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(6).Value = "Трубный блок" Or DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(6).Value = "Труба под дорогой" Or DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(6).Value = "Труба с футляром" Then
                                        Dim perv As String() = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(17).Value.ToString.Split("^")

                                        ' The pipe type selects index 0, 1 or 2 in the ComboBox1
                                        ' of Кабель_редактор4.
                                        If DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(6).Value = "Трубный блок" Then
                                            Кабель_редактор4.ComboBox1.SelectedIndex = 0
                                        End If

                                        If DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(6).Value = "Труба под дорогой" Then
                                            Кабель_редактор4.ComboBox1.SelectedIndex = 1
                                        End If

                                        If DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(6).Value = "Труба с футляром" Then
                                            Кабель_редактор4.ComboBox1.SelectedIndex = 2
                                        End If

                                        ' The line count in the scheme name sets CheckBox23 and
                                        ' CheckBox22. One line clears both, two lines check only
                                        ' CheckBox23, and three lines check both; any other name
                                        ' leaves them as they were.
                                        If perv(0) = "1) На 1 ЛИНИЮ" Or perv(0) = "6) Под дорогой 1 Линия" Then
                                            Кабель_редактор4.CheckBox23.Checked = False
                                            Кабель_редактор4.CheckBox22.Checked = False
                                        End If

                                        If perv(0) = "2) На 2 ЛИНИИ" Or perv(0) = "7) Под дорогой 2 Линии" Then
                                            Кабель_редактор4.CheckBox23.Checked = True
                                            Кабель_редактор4.CheckBox22.Checked = False
                                        End If

                                        ' TextBox43 below receives item 3 minus item 2, computed
                                        ' numerically from the strings; for example, "5" and "2"
                                        ' give 3.
                                        If perv(0) = "3) На 3 ЛИНИИ" Or perv(0) = "8) Под дорогой 3 Линии" Then
                                            Кабель_редактор4.CheckBox23.Checked = True
                                            Кабель_редактор4.CheckBox22.Checked = True
                                        End If

                                        Кабель_редактор4.TextBox40.Text = perv(1)
                                        Кабель_редактор4.TextBox45.Text = perv(2)
                                        Кабель_редактор4.TextBox43.Text = perv(3) - perv(2)
                                        Кабель_редактор4.TextBox47.Text = perv(4)
                                        Кабель_редактор4.TextBox46.Text = perv(5)
                                        Кабель_редактор4.TextBox48.Text = perv(8)
                                        Кабель_редактор4.TextBox41.Text = perv(6)
                                        Кабель_редактор4.TextBox42.Text = perv(7)

                                        Кабель_редактор4.Show(Me)
                                        Кабель_редактор4.Location = New System.Drawing.Point(System.Windows.Forms.Cursor.Position.X, System.Windows.Forms.Cursor.Position.Y)
                                        Кабель_редактор4.vid = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(6).Value

                                    End If
                                    ' This is reached for every active row of a type not handled
                                    ' by a message above, after the matching window has been
                                    ' shown.
                                    Me.Enabled = False
                                Else
                                    MsgBox("Только для активной строки!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                                End If

                        End Select
                    End If
                End If
            Catch ex As Exception
            End Try

            Try
                ' Column 21 refreshes one active row by passing its index to OBNOVLENIE. The three
                ' polyline-like types only get a message that this works for blocks so far.
                If e.ColumnIndex = 21 Then 'ОБНОВЛЕНИЕ
                    Dim tek_stroka = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex)
                    If DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(1).Value = True Then 'проверка - линия активна
                        If DataGridView1(6, tek_stroka.Index).Value = "Кабельная полилиния" Or DataGridView1(6, tek_stroka.Index).Value = "Кабельная мультилиния" Or DataGridView1(6, tek_stroka.Index).Value = "Универсальная линия" Then
                            MsgBox("пока только для блоков!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")

                        Else 'проверка - тип линии (полилиния)
                            Dim i = tek_stroka.Index
                            OBNOVLENIE(i)
                        End If
                    Else
                        MsgBox("Только для активной строки!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    End If
                End If

            Catch ex As Exception
            End Try

            Try
                ' Column 22 re-traces an active row by simulating a click on ToolStripButton7,
                ' which runs that button's Click handler.
                If e.ColumnIndex = 22 Then 'ПЕРЕТРАССИРОВКА одной линии
                    Dim tek_stroka = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex)
                    If Me.DataGridView1.Rows(Me.DataGridView1.CurrentCell.RowIndex).Cells(1).Value = True Then 'проверка - линия активна
                        Dim i = tek_stroka.Index

                        ToolStripButton7.PerformClick()

                    Else
                        MsgBox("Только для активной строки!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    End If
                End If

            Catch ex As Exception
            End Try

        End If
2:      koff = 0
    End Sub

End Class
