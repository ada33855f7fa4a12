' Removes one wire from the wire list of an overhead line design and rebuilds everything that
' depends on the wire count. ToolStripMenuItem14_Click checks the smallest wire count allowed for
' the chosen design and removes the selected row of DataGridView3. It then refills DataGridView2
' with the pole types whose wire count matches the new list. Each pole's specification and branch
' entries go to the SPEC, SPECotv, SPECmag and SPECdop methods of other forms. Finally it clears
' the result grids and report captions, resets the PRAZDEL and PSORT fields, and refills
' ToolStripComboBox2 with the remaining wire names. The form field pred is 1 while the handler
' runs and 0 afterwards.
Partial Public Class Form200
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each stage sits in its own Try with an empty Catch. An exception skips the rest of that
    ''' stage only, and the later stages still run. Both early exits use GoTo Konec, which leaves
    ''' the nested Try blocks without running any later stage.
    ''' </summary>
    Private Sub ToolStripMenuItem14_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem14.Click
        pred = 1
        Try
            ' When ComboBox37 is shown, only a message is given and no wire is removed. The whole
            ' removal and rebuild sits in the Else branch.
            If ComboBox37.Visible = True Then
                MsgBox("Для ВЛН меняем количество проводов!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information + TopMostMsg, "Сообщение")
            Else
                Try
                    ' If the scan or the count check throws, the empty Catch lets removal go ahead
                    ' without the limit.
                    Try
                        ' minProvodov ends as the smallest wire count (Item(3)) among pole types of the
                        ' chosen design (Item(11) = ComboBox100.Text). Counts of 4 and 2 give
                        ' minProvodov = 2. With no matching pole type minProvodov stays 100, which blocks
                        ' removal for any list of up to 100 wires.
                        Dim minProvodov As Integer = 100
                        For i = 0 To My.Forms.Совместная_работа_ZENTATIX.Database1DataSet1.Опора.Count - 1
                            If My.Forms.Совместная_работа_ZENTATIX.Database1DataSet1.Опора.Rows(i).Item(11).ToString = ComboBox100.Text Then
                                If IsNumeric(My.Forms.Совместная_работа_ZENTATIX.Database1DataSet1.Опора.Rows(i).Item(3)) AndAlso CInt(My.Forms.Совместная_работа_ZENTATIX.Database1DataSet1.Опора.Rows(i).Item(3)) < minProvodov Then
                                    minProvodov = My.Forms.Совместная_работа_ZENTATIX.Database1DataSet1.Опора.Rows(i).Item(3)
                                End If
                            End If
                        Next
                        ' With minProvodov = 2, three wires may drop to two, but two may not drop to
                        ' one. Rows with a non-numeric Item(3) are left out of the scan.
                        If DataGridView3.Rows.Count <= minProvodov Then
                            MsgBox("Для данного типового проекта нельзя больше удалить провод!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information + TopMostMsg, "Сообщение")
                            ' Skips the removal and every rebuild, so the grids keep their current
                            ' contents.
                            GoTo Konec
                        End If
                    Catch ex As Exception
                    End Try
                    'удаление

                    If DataGridView3.Rows.Count = 1 Then
                        ' A single remaining row is never removed. Its name is cleared instead, so
                        ' DataGridView3 keeps one row and the header still reads "(1 шт.)".
                        ' Clearing CurrentCell leaves no current row.
                        DataGridView3.Rows(0).Cells(0).Value = ""
                        DataGridView3.Columns(0).HeaderText = "Провод" + " (" + DataGridView3.Rows.Count.ToString + " шт." + ")"
                        DataGridView3.CurrentCell = Nothing
                    End If
                    If DataGridView3.Rows.Count > 1 Then
                        ' Needs a current row. Without one a message is shown and nothing is
                        ' rebuilt.
                        If DataGridView3.CurrentRow Is Nothing Then
                            MsgBox("Выберите провод для удаления!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information + TopMostMsg, "Сообщение")
                            GoTo Konec
                        End If
                        ' The header count is taken after RemoveAt. With four rows and the third
                        ' one selected, three rows remain and the header shows "(3 шт.)".
                        DataGridView3.Rows.RemoveAt(DataGridView3.CurrentRow.Index)
                        DataGridView3.Columns(0).HeaderText = "Провод" + " (" + DataGridView3.Rows.Count.ToString + " шт." + ")"
                    End If
                Catch ex As Exception
                End Try
                'их добавление
                DataGridView2.Rows.Clear()
                Try
                    ' Row 0 of DataGridView2 is a heading row holding the design name, with
                    ' columns 3 and 4 set to DBNull and column 2 read-only. The pole rows are
                    ' added below it.
                    DataGridView2.Rows.Add()
                    DataGridView2.Item(0, DataGridView2.Rows.Count - 1).Value = ComboBox100.Text
                    DataGridView2.Item(3, DataGridView2.RowCount - 1).Value = DBNull.Value
                    DataGridView2.Item(4, DataGridView2.RowCount - 1).Value = DBNull.Value


                    DataGridView2.Item(2, DataGridView2.Rows.Count - 1).ReadOnly = True
                    ' The colour loops run while DataGridView2 holds only the heading row, so only
                    ' that row gets colours. STILLEPRPO 0 gives green, 1 gives dark grey, and any
                    ' other value leaves the style unchanged.
                    For kol = 0 To DataGridView2.ColumnCount - 1
                        For kol2 = 0 To DataGridView2.RowCount - 1
                            If My.Forms.Первоначальная.STILLEPRPO = 0 Then
                                DataGridView2.Item(kol, kol2).Style.BackColor = Color.Green
                                DataGridView2.Item(kol, kol2).Style.ForeColor = Color.White
                                DataGridView2.Item(kol, kol2).Style.SelectionBackColor = Color.Green
                                DataGridView2.Item(kol, kol2).Style.SelectionForeColor = Color.White
                            End If
                            If My.Forms.Первоначальная.STILLEPRPO = 1 Then
                                DataGridView2.Item(kol, kol2).Style.BackColor = Color.FromArgb(&H40, &H40, &H40)
                                DataGridView2.Item(kol, kol2).Style.ForeColor = Color.White
                                DataGridView2.Item(kol, kol2).Style.SelectionBackColor = Color.FromArgb(&H40, &H40, &H40)
                                DataGridView2.Item(kol, kol2).Style.SelectionForeColor = Color.White
                            End If

                        Next
                    Next

                Catch ex As Exception
                End Try




                Try
                    ' A pole type is listed only when it belongs to the chosen design and its wire
                    ' count Item(3) equals the new row count of DataGridView3 as a string. With
                    ' three wires left, only pole types whose Item(3) is "3" are added.
                    For i = 0 To My.Forms.Совместная_работа_ZENTATIX.Database1DataSet1.Опора.Rows.Count - 1
                        If My.Forms.Совместная_работа_ZENTATIX.Database1DataSet1.Опора.Rows(i).Item(11).ToString = ComboBox100.Text Then
                            If My.Forms.Совместная_работа_ZENTATIX.Database1DataSet1.Опора.Rows(i).Item(3) = CStr(DataGridView3.Rows.Count) Then

                                DataGridView2.Rows.Add()
                                DataGridView2.Item(0, DataGridView2.Rows.Count - 1).Value = My.Forms.Совместная_работа_ZENTATIX.Database1DataSet1.Опора.Rows(i).Item(1) 'название типового проекта
                                DataGridView2.Item(0, DataGridView2.Rows.Count - 1).ToolTipText = ComboBox100.Text
                                DataGridView2.Item(1, DataGridView2.Rows.Count - 1).Value = My.Forms.Совместная_работа_ZENTATIX.Database1DataSet1.Опора.Rows(i).Item(2) 'наименование опоры
                                DataGridView2.Item(2, DataGridView2.Rows.Count - 1).Value = "0" 'количество

                                Try
                                    ' str1, str2 and str3 come from the "^"-separated fields
                                    ' Item(4), Item(12) and Item(16). Only str1(0) and str2(0)
                                    ' feed column 5.
                                    Dim str1() As String = My.Forms.Совместная_работа_ZENTATIX.Database1DataSet1.Опора.Rows(i).Item(4).ToString.Split("^")
                                    ' Parts 1 to 3 of str2 are read only when present, so a
                                    ' value with fewer "^" parts still fills columns 6 to 9.
                                    Dim str2() As String = My.Forms.Совместная_работа_ZENTATIX.Database1DataSet1.Опора.Rows(i).Item(12).ToString.Split("^")
                                    Dim str3() As String = My.Forms.Совместная_работа_ZENTATIX.Database1DataSet1.Опора.Rows(i).Item(16).ToString.Split("^")


                                    Try
                                        ' Column 5 holds a "*"-separated entry built from the
                                        ' first part of Item(4), Item(5), the unit "шт." and the
                                        ' first part of Item(12). With str1(0) "X", Item(5) "Y"
                                        ' and str2(0) "Z" it reads "X*Y*шт.*Z".
                                        DataGridView2.Item(5, DataGridView2.Rows.Count - 1).Value = str1(0) + "*" + My.Forms.Совместная_работа_ZENTATIX.Database1DataSet1.Опора.Rows(i).Item(5) + "*" + "шт." + "*" + str2(0)

                                        DataGridView2.Item(5, DataGridView2.Rows.Count - 1).ToolTipText = str1(0) + "*" + My.Forms.Совместная_работа_ZENTATIX.Database1DataSet1.Опора.Rows(i).Item(5) + "*" + "шт." + "*" + str2(0)

                                        ' SPECobi collects the branch entries for column 6 as
                                        ' "0*name*value" items joined by "^". The order is
                                        ' 1-phase, 3-phase and main branch from str2 parts 1 to 3,
                                        ' then the str3 entries. Empty parts add nothing.
                                        Dim SPECobi As String = ""

                                        If str2.Length > 1 AndAlso str2(1) <> "" Then SPECobi = "0" + "*" + "Абонентское ответвление (1-фазное)" + "*" + str2(1)
                                        If str2.Length > 2 AndAlso str2(2) <> "" Then
                                            If SPECobi = "" Then
                                                SPECobi = "0" + "*" + "Абонентское ответвление (3-фазное)" + "*" + str2(2)
                                            Else
                                                SPECobi = SPECobi + "^" + "0" + "*" + "Абонентское ответвление (3-фазное)" + "*" + str2(2)
                                            End If
                                        End If
                                        If str2.Length > 3 AndAlso str2(3) <> "" Then
                                            If SPECobi = "" Then
                                                SPECobi = "0" + "*" + "Магистральное ответвление" + "*" + str2(3)
                                            Else
                                                SPECobi = SPECobi + "^" + "0" + "*" + "Магистральное ответвление" + "*" + str2(3)
                                            End If
                                        End If

                                        ' Each non-empty str3 entry loses everything up to and
                                        ' including its first "]" and is added as "0*rest". For
                                        ' example, "a]b*c" becomes "0*b*c".
                                        For w = 0 To str3.Length - 1

                                            If str3(w) <> "" Then
                                                If str3(w).Contains("]") = True Then str3(w) = str3(w).Remove(0, str3(w).IndexOf("]") + 1)
                                                If SPECobi = "" Then
                                                    SPECobi = "0" + "*" + str3(w)
                                                Else
                                                    SPECobi = SPECobi + "^" + "0" + "*" + str3(w)
                                                End If
                                            End If
                                        Next

                                        DataGridView2.Item(6, DataGridView2.Rows.Count - 1).Value = SPECobi

                                        Try
                                            Dim PERPO As String = ""
                                            ' Column 6 is repeated once per row of DataGridView3
                                            ' and joined by "#", so each wire gets its own copy.
                                            ' SPECobi "A^B" with three wires becomes
                                            ' "A^B#A^B#A^B". The "#" group index later selects the
                                            ' wire name.
                                            For PO = 0 To DataGridView3.RowCount - 1
                                                If PO = 0 Then
                                                    PERPO = DataGridView2.Item(6, DataGridView2.Rows.Count - 1).Value
                                                Else
                                                    PERPO = PERPO + "#" + DataGridView2.Item(6, DataGridView2.Rows.Count - 1).Value
                                                End If
                                            Next
                                            DataGridView2.Item(6, DataGridView2.Rows.Count - 1).Value = PERPO
                                        Catch ex As Exception

                                        End Try

                                        ' Columns 7 and 8 stay empty unless Item(12) has at least
                                        ' six "^" parts. In that case they take parts 5 and 4, in
                                        ' that order.
                                        DataGridView2.Item(7, DataGridView2.Rows.Count - 1).Value = ""
                                        DataGridView2.Item(8, DataGridView2.Rows.Count - 1).Value = ""
                                        If str2.Length > 5 Then
                                            DataGridView2.Item(7, DataGridView2.Rows.Count - 1).Value = str2(5)
                                            DataGridView2.Item(8, DataGridView2.Rows.Count - 1).Value = str2(4)
                                        End If

                                        ' Column 9 keeps the whole Item(4) text, and its tooltip
                                        ' keeps the text before the first "*" of str1(0). The
                                        ' later passes copy that tooltip into marcaOPOR before
                                        ' each call.
                                        DataGridView2.Item(9, DataGridView2.Rows.Count - 1).Value = My.Forms.Совместная_работа_ZENTATIX.Database1DataSet1.Опора.Rows(i).Item(4).ToString


                                        Dim split1 As String() = str1(0).Split("*")

                                        DataGridView2.Item(9, DataGridView2.Rows.Count - 1).ToolTipText = split1(0)
                                    Catch ex As Exception

                                    End Try
                                Catch ex As Exception

                                End Try
                            End If
                        End If
                    Next
                Catch ex As Exception

                End Try


                Try
                    ' DLINA15 joins the wire names of DataGridView3 with ";" and drops the
                    ' trailing ";", so wires "A" and "B" give "A;B". After the last wire's name
                    ' was cleared, the single empty row gives an empty DLINA15. DLINA15000 and
                    ' razdelStroki are passed to SPEC as empty strings.
                    Dim DLINA15 As String = ""
                    Dim DLINA15000 As String = ""
                    For w = 0 To DataGridView3.RowCount - 1
                        DLINA15 = DLINA15 + DataGridView3.Item(0, w).Value + ";"
                    Next
                    If DLINA15.EndsWith(";") = True Then DLINA15 = DLINA15.Remove(DLINA15.Length - 1, 1)

                    For w = 0 To DataGridView2.Rows.Count - 1
                        If DataGridView2.Item(5, w).Value <> "" Then
                            Dim razdelStroki As String = ""
                            ' marcaOPOR is set from the row's column 9 tooltip right before SPEC,
                            ' so each pole row's SPEC call sees that row's value.
                            My.Forms.Совместная_работа_ZENTATIX.marcaOPOR = DataGridView2.Item(9, w).ToolTipText

                            My.Forms.Совместная_работа_ZENTATIX.SPEC(DataGridView2.Item(5, w).Value, DLINA15, DLINA15000, razdelStroki)
                        End If

                    Next
                Catch ex As Exception

                End Try


                Try
                    ' DataGridView60 is cleared before this branch pass and again in the reset
                    ' stage that follows.
                    DataGridView60.Rows.Clear()
                    For w = 0 To DataGridView2.Rows.Count - 1
                        If DataGridView2.Item(6, w).Value <> "" Then
                            ' Column 6 is split first by "#" into one group per wire, then by "^"
                            ' into "0*name*value" items. Group index PO picks entry PO of
                            ' ToolStripComboBox2, which is refilled from DataGridView3 only at the
                            ' end of this handler.
                            Dim PERPO26() As String = DataGridView2.Item(6, w).Value.ToString.Split("#")
                            Dim PERPOPER26 As String = ""
                            For PO = 0 To PERPO26.Length - 1
                                Dim PERPO As String = ""
                                Dim PERPO1() As String = PERPO26(PO).Split("^")


                                For PO2 = 0 To PERPO1.Length - 1
                                    Dim poStr As String = ""
                                    If PERPO1(PO2) <> "" Then
                                        ' An item without a "*" makes split(1) throw, which ends
                                        ' this whole pass through the outer Catch.
                                        Dim split As String() = PERPO1(PO2).Split("*")

                                        ' The second "*" field picks the call. A 1-phase or
                                        ' 3-phase subscriber branch goes to Form1.SPECotv with
                                        ' cable "СИП-4 2х25" or "СИП-4 4х25". A main branch goes
                                        ' to SPECmag with the wire name passed twice. In each case
                                        ' poStr gets the item text after its first "*". CObj makes
                                        ' the calls on Form1 late-bound.
                                        If split(1) = "Абонентское ответвление (1-фазное)" Then
                                            poStr = PERPO1(PO2).Remove(0, PERPO1(PO2).IndexOf("*") + 1)
                                            My.Forms.Совместная_работа_ZENTATIX.marcaOPOR = DataGridView2.Item(9, w).ToolTipText
                                            CObj(Form1).SPECotv(poStr, ToolStripComboBox2.Items.Item(PO), "СИП-4 2х25")
                                        End If

                                        If split(1) = "Абонентское ответвление (3-фазное)" Then
                                            poStr = PERPO1(PO2).Remove(0, PERPO1(PO2).IndexOf("*") + 1)
                                            My.Forms.Совместная_работа_ZENTATIX.marcaOPOR = DataGridView2.Item(9, w).ToolTipText
                                            CObj(Form1).SPECotv(poStr, ToolStripComboBox2.Items.Item(PO), "СИП-4 4х25")
                                        End If

                                        If split(1) = "Магистральное ответвление" Then
                                            poStr = PERPO1(PO2).Remove(0, PERPO1(PO2).IndexOf("*") + 1)
                                            My.Forms.Совместная_работа_ZENTATIX.marcaOPOR = DataGridView2.Item(9, w).ToolTipText
                                            CObj(Form1).SPECmag(poStr, ToolStripComboBox2.Items.Item(PO), ToolStripComboBox2.Items.Item(PO))
                                        End If

                                        ' An item matching none of the three branch names leaves
                                        ' poStr empty here. It then goes to SPECdop with an empty
                                        ' third argument.
                                        If poStr = "" Then 'остальные компоненты не содержащие (1-фазное), (3-фазное) или магистраль
                                            poStr = PERPO1(PO2).Remove(0, PERPO1(PO2).IndexOf("*") + 1)
                                            My.Forms.Совместная_работа_ZENTATIX.marcaOPOR = DataGridView2.Item(9, w).ToolTipText
                                            My.Forms.Совместная_работа_ZENTATIX.SPECdop(poStr, ToolStripComboBox2.Items.Item(PO), "")
                                        End If

                                        ' Each item is rebuilt from its first "*" field and poStr.
                                        ' The items are rejoined with "^" and the groups with "#"
                                        ' before being written back to column 6.
                                        PERPO1(PO2) = split(0) + "*" + poStr

                                        If PO2 = 0 Then
                                            PERPO = PERPO1(PO2)
                                        Else
                                            PERPO = PERPO + "^" + PERPO1(PO2)
                                        End If
                                    End If

                                Next

                                If PO = 0 Then
                                    PERPOPER26 = PERPO
                                Else
                                    PERPOPER26 = PERPOPER26 + "#" + PERPO
                                End If

                            Next

                            DataGridView2.Item(6, w).Value = PERPOPER26

                        End If

                    Next
                Catch ex As Exception

                End Try


                Try
                    ' The reset stage empties the result grids and restores the captions of the
                    ' three report boxes. It also blanks ToolStripLabel3 and the dropdown text.
                    ' DataGridView5, DataGridView500 and DataGridView330 are hidden only when they
                    ' held rows.
                    DataGridView4.Rows.Clear()
                    DataGridView60.Rows.Clear()
                    DataGridView40.Rows.Clear()
                    DataGridView400.Rows.Clear()
                    TextBox22.Text = "Спецификация"
                    TextBox220.Text = "Дополнительное оборудование"
                    TextBox7.Text = "Ведомость объёмов работ"
                    ToolStripLabel3.Text = ""
                    ToolStripComboBox2.Text = Nothing

                    If DataGridView5.RowCount <> 0 Then
                        DataGridView5.Rows.Clear()
                        DataGridView5.Visible = 0
                    End If

                    If DataGridView500.RowCount <> 0 Then
                        DataGridView500.Rows.Clear()
                        DataGridView500.Visible = 0
                    End If

                    If DataGridView330.RowCount <> 0 Then
                        DataGridView330.Rows.Clear()
                        DataGridView330.Visible = 0
                    End If

                    Try
                        ' PRAZDEL, PRAZDELV and their "got" variants are set to empty, and PSORT2
                        ' and PSORTV2 to "0", inside their own Try.
                        PRAZDEL = ""
                        PRAZDELV = ""
                        PRAZDELgot = ""
                        PRAZDELVgot = ""
                        PSORT2 = "0"
                        PSORTV2 = "0"
                    Catch ex As Exception

                    End Try
                Catch ex As Exception

                End Try
                ' ToolStripComboBox2 is refilled from the remaining wire names, skipping empty
                ' ones. After the last wire's name was cleared, the dropdown stays empty.
                ToolStripComboBox2.Items.Clear()
                Try
                    For i = 0 To DataGridView3.RowCount - 1
                        If DataGridView3.Item(0, i).Value <> "" Then
                            ToolStripComboBox2.Items.Add(DataGridView3.Item(0, i).Value)
                        End If
                    Next
                Catch ex As Exception

                End Try
                Try
                    DataGridView2.ClearSelection()
                Catch ex As Exception
                End Try

            End If

        Catch ex As Exception

        End Try

Konec:
        ' Reached on every exit, including both GoTo jumps and any exception caught by the outer
        ' Catch, so pred always returns to 0.
        pred = 0
    End Sub
End Class
