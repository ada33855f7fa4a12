' Builds a combined specification in DataGridView5 after checking the inputs and asking for
' confirmation. Section 1 comes first: wires from DataGridView3 are matched against the wire
' catalogue and the selected project's flags, then cables named in the crossing entries of
' DataGridView10K are added, merged by name and numbered 1.1, 1.2 and so on with one counter
' shared by both. Equipment then flows from the line and pole strings of DataGridView2 and from
' non-cable crossing entries into ten local string tables with row counters. This happens directly
' or through PZapolnenie1 and KZapolnenie1, with the parallel PRAZDEL and PRAZDELgot lists turning
' labels into section names. PVIVOD1 receives those tables, after which trailing zeros are
' trimmed.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole build in one pass. Almost every step sits in its own Try with an empty Catch,
    ''' so a row or item that throws is left out and the build carries on with the next one.
    ''' </summary>
    Private Sub ToolStripButton13_Click(sender As Object, e As EventArgs) Handles ToolStripButton13.Click
        ' j is the number shown before the dot in column 0 of section 1 rows. It stays 1 until the
        ' cable pass ends.
        Dim j As Integer = 1
        Try
            ' PVidSPEC is set to 1 at once, before any check, so it keeps that value even when the
            ' method exits early below.
            PVidSPEC = 1
            DataGridView5.Visible = False
            DataGridView500.Visible = False
            ' Both result grids are emptied on every run, so a new build never adds to an old one.
            ' DataGridView500 stays hidden afterwards.
            DataGridView5.Rows.Clear()
            DataGridView500.Rows.Clear()
            ' Clearing the current cell takes both source grids out of any cell edit before their
            ' values are read below.
            DataGridView2.CurrentCell = Nothing
            DataGridView10K.CurrentCell = Nothing
        Catch ex As Exception
        End Try
        ' At least one of the two source grids needs rows. When both are empty there is nothing to
        ' build, and the method stops before the confirmation prompt.
        If DataGridView2.RowCount = 0 And DataGridView10K.RowCount = 0 Then
            MsgBox("Не заполнены исходные данные для ZENTATIX!!!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "Ошибка")
            Exit Sub
        End If
        Try
            ' With no line rows, the crossing grid alone must carry data: at least one row needs a
            ' column 4 value other than empty or "0". An unset cell compares equal to "" here, so
            ' it does not count. When DataGridView2 has rows, this check is skipped entirely.
            If DataGridView2.RowCount = 0 Then
                Try
                    Dim k As Integer = 0
                    For j1 = 0 To DataGridView10K.Rows.Count - 1
                        If DataGridView10K.Item(4, j1).Value <> "" And DataGridView10K.Item(4, j1).Value <> "0" Then
                            k = 1
                        End If
                    Next
                    If k = 0 Then
                        MsgBox("Не заполнены исходные данные для ZENTATIX!!!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "Ошибка")
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
        End Try
        ' The reserve goes into every length, so it must be a number.
        If Not IsNumeric(TextBox106.Text) Then
            MsgBox("Неверное значение запаса!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            Exit Sub
        End If
        Dim Message, Caption As String
        Dim Buttons As MsgBoxStyle
        Dim myValue As MsgBoxResult
        ' Задаем сообщение.
        Message = "Вы уверены, что хотите сформировать общую спецификацию?"
        Buttons = MsgBoxStyle.YesNoCancel  ' Определяем кнопки.
        Caption = "Сообщение"  ' Заголовок.
        ' Отображаем сообщение.
        myValue = MsgBox(Message, Buttons + MsgBoxStyle.Question + TopMostMsg, Caption)
        ' Only Yes goes on. No, Cancel and the other results all stop here, with the result grids
        ' already cleared and hidden.
        If myValue = MsgBoxResult.No Or myValue = MsgBoxResult.Cancel Or myValue = MsgBoxResult.Abort Or myValue = MsgBoxResult.Ignore Then
            Exit Sub
        End If

        ' Only DataGridView5 is made visible; every later step writes its output there.
        DataGridView5.Visible = True
        Try
            ' k numbers the items of section 1 and is shared by wires and cables, so a cable that
            ' follows three wires becomes 1.4.
            Dim k As Integer = 1
            Try
                ' Row 0 is the section 1 heading: number "1", a centred yellow title, and DBNull
                ' in columns 8 and 11. Its columns 2 and 9 stay empty, so the merge lookups below
                ' never match it against a named item.
                DataGridView5.Rows.Add()
                DataGridView5.Item(0, DataGridView5.Rows.Count - 1).Value = "1"
                DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Value = "Кабельно-проводниковая продукция"
                DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Style.BackColor = Color.Yellow
                DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                DataGridView5.Item(8, DataGridView5.RowCount - 1).Value = DBNull.Value
                DataGridView5.Item(11, DataGridView5.RowCount - 1).Value = DBNull.Value
            Catch ex As Exception
            End Try
            ' h is the index of the selected project in the Проект table, found by comparing
            ' column 1 with ComboBox100. If no row matches, h stays 0, the first project's flags
            ' are used, and Информация1.proect is not updated.
            Dim h As Integer = 0
            Try
                For hh = 0 To Form1.Database1DataSet1.Проект.Rows.Count - 1
                    If Form1.Database1DataSet1.Проект.Rows.Item(hh).Item(1).ToString = ComboBox100.Text Then
                        h = hh
                        Информация1.proect = ComboBox100.Text
                        Exit For
                    End If
                Next
            Catch ex As Exception
            End Try
            ' Each entry in column 0 of DataGridView3 is a wire name. It is looked up in the wire
            ' catalogue by columns 1 and 2 joined with a space.
            For y = 0 To DataGridView3.Rows.Count - 1
                Try
                    For j1 = 0 To Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                        ' Column 10 of the wire catalogue is a ^-separated list of flags in Проект
                        ' row order. For example "1^0^1" with h = 1 gives "0", and the wire is
                        ' skipped for this project. A list shorter than h + 1 counts as not
                        ' flagged for this project.
                        Dim words() As String = Form1.Database1DataSet1.Провода_Ункомтех.Rows.Item(j1).Item(10).ToString.Split(New Char() {"^"c})
                        ' AndAlso evaluates the bound test before words(h), so a short flag list
                        ' is never indexed past its end.
                        If Form1.Database1DataSet1.Провода_Ункомтех.Rows.Item(j1).Item(1).ToString + " " + Form1.Database1DataSet1.Провода_Ункомтех.Rows.Item(j1).Item(2).ToString = DataGridView3.Item(0, y).Value AndAlso h < words.Length AndAlso words(h) = "1" Then
                            ' DataGridView5 always has at least the heading row here, so this loop
                            ' runs. A row whose column 2 already holds the same wire gets the new
                            ' length added. Otherwise, on reaching the last row, a new row is
                            ' appended. The loop bound is fixed when the loop starts, so the
                            ' appended row is not visited again.
                            For y1 = 0 To DataGridView5.Rows.Count - 1
                                If DataGridView5.Item(2, y1).Value = DataGridView3.Item(0, y).Value Then
                                    Try
                                        ' Length is TextBox101 times the reserve factor. With
                                        ' ComboBox37 shown it is also multiplied by that box's
                                        ' value. Otherwise names without СИП-1, СИП-2 or СИП-4
                                        ' count three times. For example, 100 with a reserve of 5
                                        ' gives 105 for a СИП-2 name, 315 for another name, and
                                        ' 420 with ComboBox37 at 4.
                                        If ComboBox37.Visible = True Then
                                            ' The cell holds a string such as "315". Using + with
                                            ' a number adds numerically, so a second run of 315
                                            ' stores "630". Format "0" rounds to a whole metre.
                                            DataGridView5.Item(5, y1).Value = Format(DataGridView5.Item(5, y1).Value + TextBox101.Text * ComboBox37.Text * (1 + TextBox106.Text / 100), "0")
                                        Else
                                            If Not DataGridView3.Item(0, y).Value.ToString.Contains("СИП-1") And Not DataGridView3.Item(0, y).Value.ToString.Contains("СИП-2") And Not DataGridView3.Item(0, y).Value.ToString.Contains("СИП-4") Then
                                                DataGridView5.Item(5, y1).Value = Format(DataGridView5.Item(5, y1).Value + 3 * TextBox101.Text * (1 + TextBox106.Text / 100), "0")
                                            Else
                                                DataGridView5.Item(5, y1).Value = Format(DataGridView5.Item(5, y1).Value + TextBox101.Text * (1 + TextBox106.Text / 100), "0")
                                            End If
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    Exit For
                                End If
                                If y1 = DataGridView5.Rows.Count - 1 Then

                                    ' The new row takes its number j.k, catalogue column 5 as its
                                    ' text, the grid's wire name in column 2 (the merge key above)
                                    ' and catalogue column 7 in column 3.
                                    DataGridView5.Rows.Add()
                                    DataGridView5.Item(0, DataGridView5.Rows.Count - 1).Value = j & "." & k
                                    DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows.Item(j1).Item(5).ToString
                                    DataGridView5.Item(2, DataGridView5.Rows.Count - 1).Value = DataGridView3.Item(0, y).Value
                                    DataGridView5.Item(3, DataGridView5.Rows.Count - 1).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows.Item(j1).Item(7).ToString
                                    DataGridView5.Item(4, DataGridView5.Rows.Count - 1).Value = "м"
                                    Try
                                        If ComboBox37.Visible = True Then
                                            ' Same length rule as in a merge, without an existing
                                            ' value to add to.
                                            DataGridView5.Item(5, DataGridView5.Rows.Count - 1).Value = Format(TextBox101.Text * ComboBox37.Text * (1 + TextBox106.Text / 100), "0")
                                        Else
                                            If Not DataGridView3.Item(0, y).Value.ToString.Contains("СИП-1") And Not DataGridView3.Item(0, y).Value.ToString.Contains("СИП-2") And Not DataGridView3.Item(0, y).Value.ToString.Contains("СИП-4") Then
                                                DataGridView5.Item(5, DataGridView5.Rows.Count - 1).Value = Format(3 * TextBox101.Text * (1 + TextBox106.Text / 100), "0")
                                            Else
                                                DataGridView5.Item(5, DataGridView5.Rows.Count - 1).Value = Format(TextBox101.Text * (1 + TextBox106.Text / 100), "0")
                                            End If
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    ' Column 6 is catalogue column 4 divided by 1000 with three
                                    ' decimals, so 250 becomes "0.250" and is trimmed later to
                                    ' "0.25". A blank or non-numeric value throws, which leaves
                                    ' the cell empty.
                                    Try
                                        DataGridView5.Item(6, DataGridView5.Rows.Count - 1).Value = Format(Form1.Database1DataSet1.Провода_Ункомтех.Rows.Item(j1).Item(4).ToString / 1000, "0.000")
                                    Catch ex As Exception
                                    End Try
                                    DataGridView5.Item(7, DataGridView5.Rows.Count - 1).Value = Form1.Database1DataSet1.Провода_Ункомтех.Rows.Item(j1).Item(16).ToString
                                    DataGridView5.Item(11, DataGridView5.RowCount - 1).Value = DBNull.Value
                                    ' k moves on only when a row is added, never on a merge, so
                                    ' the item numbers stay consecutive.
                                    k = k + 1
                                End If
                            Next
                            ' The first catalogue row that matches both the name and the flag ends
                            ' the search for this wire.
                            Exit For
                        End If
                        ' Reached for a wire only if no earlier catalogue row ended the search. On
                        ' the last catalogue row, when that row's name differs, a row is added
                        ' with just the grid name, the unit and TextBox101 with the reserve. It
                        ' gets no catalogue data and no ×3 or ComboBox37 factor. A name found in
                        ' no catalogue row is listed this way. There is no merge check on this
                        ' path, so a repeated name gets one row per occurrence.
                        If j1 = Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1 And Form1.Database1DataSet1.Провода_Ункомтех.Rows.Item(j1).Item(1).ToString + " " + Form1.Database1DataSet1.Провода_Ункомтех.Rows.Item(j1).Item(2).ToString <> DataGridView3.Item(0, y).Value Then
                            DataGridView5.Rows.Add()
                            DataGridView5.Item(0, DataGridView5.Rows.Count - 1).Value = j & "." & k
                            DataGridView5.Item(2, DataGridView5.Rows.Count - 1).Value = DataGridView3.Item(0, y).Value
                            DataGridView5.Item(4, DataGridView5.Rows.Count - 1).Value = "м"
                            Try
                                DataGridView5.Item(5, DataGridView5.Rows.Count - 1).Value = Format(TextBox101.Text * (1 + TextBox106.Text / 100), "0")
                            Catch ex As Exception
                            End Try
                            DataGridView5.Item(11, DataGridView5.RowCount - 1).Value = DBNull.Value
                            k = k + 1
                        End If
                    Next
                Catch ex As Exception
                End Try
            Next
            ' Cables come from DataGridView10K rows that have a quantity in column 4 and a
            ' ^-separated list of *-separated entries in column 5. Field 0 is the name and field 1
            ' the flag; only "1" is used. "Закрытый переход" rows keep amount, unit, section and
            ' type at 2, 3, 6 and 7. Other rows keep them at 3, 4, 9 and 8, with a divisor at 5.
            ' A failure inside one crossing drops only that crossing.
            For y = 0 To DataGridView10K.Rows.Count - 1
                Try
                ' Only crossings with a quantity in column 4 and a non-empty entry list in column
                ' 5 contribute cables.
                If DataGridView10K.Item(4, y).Value <> "" And DataGridView10K.Item(4, y).Value <> "0" Then
                    If DataGridView10K.Item(5, y).Value <> "" And DataGridView10K.Item(5, y).Value <> Nothing Then
                        Dim words() As String = DataGridView10K.Item(5, y).Value.ToString.Split(New Char() {"^"c})
                        If DataGridView10K.Item(1, y).Value = "Закрытый переход" Then
                            ' Each ^-separated entry is one item of the crossing. Entries whose
                            ' flag field is anything other than "1" are ignored.
                            For y1 = 0 To words.Length - 1
                                Dim words1() As String = words(y1).Split(New Char() {"*"c})
                                ' An entry with fewer than 8 fields (9 in the other branch) throws
                                ' here, which drops the rest of this crossing.
                                If words1(7) = "Кабель" And words1(1) = "1" Then
                                    For j1 = 0 To Form1.Database1DataSet1.Кабель.Rows.Count - 1
                                        ' The cable catalogue is matched on columns 1 and 4 joined
                                        ' with a space. The same key is stored in DataGridView5
                                        ' column 9 for later merges.
                                        If words1(0) = Form1.Database1DataSet1.Кабель.Rows.Item(j1).Item(1) + " " + Form1.Database1DataSet1.Кабель.Rows.Item(j1).Item(4) Then
                                            Dim rowMerged As Integer = 0
                                            ' Merging looks only at column 9, which is filled only
                                            ' on cable rows, so a cable never merges into a wire
                                            ' row or the heading. Merged sums are formatted
                                            ' "0.00"; new rows use "0".
                                            For y2 = 0 To DataGridView5.RowCount - 1
                                                If DataGridView5.Item(9, y2).Value = words1(0) Then
                                                    Try
                                                        ' For a "шт." unit the amount is per crossing and is
                                                        ' multiplied by the crossing count. For any other
                                                        ' unit the amount is taken as it is. With amount 50,
                                                        ' count 2 and reserve 10, that gives 110 against 55.
                                                        If words1(3) = "шт." Then
                                                            DataGridView5.Item(5, y2).Value = Format(DataGridView10K.Item(4, y).Value * (1 + TextBox106.Text / 100) * words1(2) + DataGridView5.Item(5, y2).Value, "0.00")
                                                        Else
                                                            DataGridView5.Item(5, y2).Value = Format((1 + TextBox106.Text / 100) * words1(2) + DataGridView5.Item(5, y2).Value, "0.00")
                                                        End If
                                                    Catch ex As Exception
                                                    End Try
                                                    rowMerged = 1
                                                    Exit For
                                                End If
                                            Next
                                            If rowMerged = 0 Then
                                                ' A new cable row is numbered j.k like the wires,
                                                ' with catalogue columns 2, 1 and 4 in grid columns
                                                ' 1, 2 and 3. The Tag of column 1 is set to "1" only
                                                ' on cable rows.
                                                DataGridView5.Rows.Add()
                                                DataGridView5.Item(0, DataGridView5.RowCount - 1).Value = j & "." & k
                                                DataGridView5.Item(1, DataGridView5.RowCount - 1).Value = Form1.Database1DataSet1.Кабель.Rows.Item(j1).Item(2)
                                                DataGridView5.Item(1, DataGridView5.RowCount - 1).Tag = "1"
                                                DataGridView5.Item(2, DataGridView5.RowCount - 1).Value = Form1.Database1DataSet1.Кабель.Rows.Item(j1).Item(1)
                                                DataGridView5.Item(3, DataGridView5.RowCount - 1).Value = Form1.Database1DataSet1.Кабель.Rows.Item(j1).Item(4)
                                                DataGridView5.Item(4, DataGridView5.RowCount - 1).Value = "м"
                                                ' New rows use the same amount rule as merges,
                                                ' rounded to a whole number.
                                                If words1(3) = "шт." Then
                                                    DataGridView5.Item(5, DataGridView5.RowCount - 1).Value = Format(DataGridView10K.Item(4, y).Value * (1 + TextBox106.Text / 100) * words1(2), "0")
                                                Else
                                                    DataGridView5.Item(5, DataGridView5.RowCount - 1).Value = Format((1 + TextBox106.Text / 100) * words1(2), "0")
                                                End If
                                                ' Column 6 stays empty when catalogue column 38 is
                                                ' blank. Otherwise it holds column 38 divided by
                                                ' 1000 with three decimals.
                                                If Form1.Database1DataSet1.Кабель.Rows.Item(j1).Item(38).ToString <> "" And Form1.Database1DataSet1.Кабель.Rows.Item(j1).Item(38).ToString <> Nothing Then
                                                    DataGridView5.Item(6, DataGridView5.RowCount - 1).Value = Format(Form1.Database1DataSet1.Кабель.Rows.Item(j1).Item(38) / 1000, "0.000")
                                                End If
                                                ' Column 9 keeps the match key for later merges, and
                                                ' column 12 takes catalogue column 5.
                                                DataGridView5.Item(9, DataGridView5.RowCount - 1).Value = Form1.Database1DataSet1.Кабель.Rows.Item(j1).Item(1) + " " + Form1.Database1DataSet1.Кабель.Rows.Item(j1).Item(4)
                                                DataGridView5.Item(12, DataGridView5.RowCount - 1).Value = Form1.Database1DataSet1.Кабель.Rows.Item(j1).Item(5)
                                                DataGridView5.Item(11, DataGridView5.RowCount - 1).Value = DBNull.Value
                                                k = k + 1
                                            End If
                                            ' Only the first catalogue row with the key is used,
                                            ' even if more rows share it.
                                            Exit For
                                        End If
                                    Next
                                End If
                            Next
                        Else
                            For y1 = 0 To words.Length - 1
                                Dim words1() As String = words(y1).Split(New Char() {"*"c})
                                ' Same steps as the closed-crossing branch, with the amount, unit
                                ' and type fields one position further on.
                                If words1(8) = "Кабель" And words1(1) = "1" Then
                                    For j1 = 0 To Form1.Database1DataSet1.Кабель.Rows.Count - 1
                                        If words1(0) = Form1.Database1DataSet1.Кабель.Rows.Item(j1).Item(1) + " " + Form1.Database1DataSet1.Кабель.Rows.Item(j1).Item(4) Then
                                            Dim rowMerged As Integer = 0
                                            For y2 = 0 To DataGridView5.RowCount - 1
                                                If DataGridView5.Item(9, y2).Value = words1(0) Then
                                                    Try
                                                        If words1(4) = "шт." Then
                                                            DataGridView5.Item(5, y2).Value = Format(DataGridView10K.Item(4, y).Value * (1 + TextBox106.Text / 100) * words1(3) + DataGridView5.Item(5, y2).Value, "0.00")
                                                        Else
                                                            DataGridView5.Item(5, y2).Value = Format((1 + TextBox106.Text / 100) * words1(3) + DataGridView5.Item(5, y2).Value, "0.00")
                                                        End If
                                                    Catch ex As Exception
                                                    End Try
                                                    rowMerged = 1
                                                    Exit For
                                                End If
                                            Next
                                            ' Unlike the closed-crossing branch, a new row here
                                            ' leaves column 11 unset.
                                            If rowMerged = 0 Then
                                                DataGridView5.Rows.Add()
                                                DataGridView5.Item(0, DataGridView5.RowCount - 1).Value = j & "." & k
                                                DataGridView5.Item(1, DataGridView5.RowCount - 1).Value = Form1.Database1DataSet1.Кабель.Rows.Item(j1).Item(2)
                                                DataGridView5.Item(1, DataGridView5.RowCount - 1).Tag = "1"
                                                DataGridView5.Item(2, DataGridView5.RowCount - 1).Value = Form1.Database1DataSet1.Кабель.Rows.Item(j1).Item(1)
                                                DataGridView5.Item(3, DataGridView5.RowCount - 1).Value = Form1.Database1DataSet1.Кабель.Rows.Item(j1).Item(4)
                                                DataGridView5.Item(4, DataGridView5.RowCount - 1).Value = "м"
                                                If words1(4) = "шт." Then
                                                    DataGridView5.Item(5, DataGridView5.RowCount - 1).Value = Format(DataGridView10K.Item(4, y).Value * (1 + TextBox106.Text / 100) * words1(3), "0")
                                                Else
                                                    DataGridView5.Item(5, DataGridView5.RowCount - 1).Value = Format((1 + TextBox106.Text / 100) * words1(3), "0")
                                                End If
                                                If Form1.Database1DataSet1.Кабель.Rows.Item(j1).Item(38).ToString <> "" And Form1.Database1DataSet1.Кабель.Rows.Item(j1).Item(38).ToString <> Nothing Then
                                                    DataGridView5.Item(6, DataGridView5.RowCount - 1).Value = Format(Form1.Database1DataSet1.Кабель.Rows.Item(j1).Item(38) / 1000, "0.000")
                                                End If
                                                DataGridView5.Item(9, DataGridView5.RowCount - 1).Value = Form1.Database1DataSet1.Кабель.Rows.Item(j1).Item(1) + " " + Form1.Database1DataSet1.Кабель.Rows.Item(j1).Item(4)
                                                DataGridView5.Item(12, DataGridView5.RowCount - 1).Value = Form1.Database1DataSet1.Кабель.Rows.Item(j1).Item(5)
                                                k = k + 1
                                            End If
                                            Exit For
                                        End If
                                    Next
                                End If
                            Next
                        End If
                    End If
                End If
                Catch ex As Exception
                End Try
            Next
            ' Section 1 is complete, so j becomes 2, and that value is what PVIVOD1 receives
            ' below.
            j = j + 1
        Catch ex As Exception
        End Try
        ' Ten tables of up to 1001 rows and 12 columns, each paired with a counter of rows in use.
        ' Rows filled here copy catalogue columns 2, 1 and 11 into columns 0 to 2, then hold the
        ' unit in 3, the quantity in 4, a scaled catalogue value in 5, catalogue column 12 in 6
        ' and the section name in 10. A write past index 1000 throws, and the enclosing handler
        ' drops that item.
        Dim PlusObor_ж_б(1000, 11) As String
        Dim PPlusObor_ж_б As Integer = 0
        Dim PlusObor(1000, 11) As String
        Dim PPlusObor As Integer = 0
        Dim PlusObor_металлические(1000, 11) As String
        Dim PPlusObor_металлические As Integer = 0
        Dim PlusObor_деревянные(1000, 11) As String
        Dim PPlusObor_деревянные As Integer = 0
        Dim PlusObor500(1000, 11) As String
        Dim PPlusObor500 As Integer = 0
        Dim PlusObor_материалы(1000, 11) As String
        Dim PPlusObor_материалы As Integer = 0
        Dim PlusObor10кВ(1000, 11) As String
        Dim PPlusObor10кВ As Integer = 0
        Dim PlusObor6кВ(1000, 11) As String
        Dim PPlusObor6кВ As Integer = 0
        Dim PlusObor04кВ(1000, 11) As String
        Dim PPlusObor04кВ As Integer = 0
        Dim PlusObor1000кВ(1000, 11) As String
        Dim PPlusObor1000кВ As Integer = 0
        Try
            ' Only line rows with a count in column 2 other than empty or "0" are used. That count
            ' multiplies every quantity taken from the row.
            For y = 0 To DataGridView2.Rows.Count - 1
                If DataGridView2.Item(2, y).Value <> "0" And DataGridView2.Item(2, y).Value <> "" Then
                    Try
                        Dim oborLine As String = DataGridView2.Item(5, y).Value 'Оборудование на линии
                        ' Column 5 is a *-separated list of triples, and the first triple
                        ' describes the pole. Its first '*' is replaced by a space so that the
                        ' first two fields form one key, matching catalogue columns 1 and 11
                        ' joined by a space. For example, "A*B*2*x" becomes "A B*2*x", which
                        ' splits into three fields.
                        Dim oborLine2 As String = oborLine.Substring(0, oborLine.IndexOf("*")) + " " + oborLine.Substring((oborLine.IndexOf("*")) + 1, oborLine.Length - oborLine.IndexOf("*") - 1)
                        Dim ObLine() As String = oborLine2.Split("*")
                        ' The / is floating division and the Integer assignment rounds, so 3
                        ' fields give n = 1, 4 give 1 and 5 give 2. Indexes r * 3 and r * 3 + 1
                        ' therefore stay inside the array for any length.
                        Dim n As Integer = ObLine.Length / 3
                        ' Column 7 holds one section label per triple, separated by '*'. The
                        ' labels are used only when their count equals n.
                        Dim linPriz() As String = Convert.ToString(DataGridView2.Item(7, y).Value).Split("*")
                        For r = 0 To n - 1
                            ' The first triple is looked up in the pole catalogue and sorted into
                            ' one of four tables by catalogue column 10. Every later triple is
                            ' passed to PZapolnenie1 instead.
                            If r = 0 Then
                                Try
                                    ' Catalogue rows are scanned in order, keyed on catalogue
                                    ' column 1, a space and column 11.
                                    For j1 = 0 To Form1.Database1DataSet1._Стойка_ж_б.Rows.Count - 1
                                        If Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(1) + " " + Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(11) = ObLine(r * 3) Then
                                            Dim linRazdel As String = ""
                                            ' PRAZDEL and PRAZDELgot are parallel ^-separated
                                            ' lists: the label at index t in PRAZDEL maps to the
                                            ' section name at index t in PRAZDELgot. A label not
                                            ' found, or a label list of the wrong length, leaves
                                            ' the pole's section empty, since this triple has no
                                            ' fallback.
                                            If linPriz.Length = n Then
                                                Dim words() As String = PRAZDEL.Split(New Char() {"^"c})
                                                Dim wordsgot() As String = PRAZDELgot.Split(New Char() {"^"c})
                                                For t = 0 To words.Length - 1
                                                    If linPriz(r) = words(t) Then
                                                        linRazdel = wordsgot(t)
                                                        Exit For
                                                    End If
                                                Next
                                            End If
                                            ' A column 10 value other than the four tested leaves
                                            ' the item out of every table.
                                            If Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(10) = "Железобетонные элементы" Then
                                                ' The first item of a table goes straight into row
                                                ' 0. Later items are merged or appended by the loop
                                                ' below.
                                                If PPlusObor_ж_б = 0 Then
                                                    PlusObor_ж_б(PPlusObor_ж_б, 0) = Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(2)
                                                    PlusObor_ж_б(PPlusObor_ж_б, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(1)
                                                    PlusObor_ж_б(PPlusObor_ж_б, 2) = Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(11)
                                                    PlusObor_ж_б(PPlusObor_ж_б, 3) = "шт."
                                                    ' Quantity is the triple's count times the line
                                                    ' row's count. Both are strings multiplied as
                                                    ' numbers, so "2" and "3" store "6". The unit in
                                                    ' column 3 is always "шт." in all four tables.
                                                    PlusObor_ж_б(PPlusObor_ж_б, 4) = ObLine(r * 3 + 1) * DataGridView2.Item(2, y).Value
                                                    ' An empty column 5 is written as "0" here, as in
                                                    ' the other three categories.
                                                    If IsDBNull(Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(5)) OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(5) = "" OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(5) = Nothing Then
                                                        PlusObor_ж_б(PPlusObor_ж_б, 5) = "0"
                                                    Else
                                                        ' Column 5 gets catalogue column 5 times 1000 with
                                                        ' three decimals, so 0.85 becomes "850.000".
                                                        PlusObor_ж_б(PPlusObor_ж_б, 5) = Format(Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(5) * 1000, "0.000")
                                                    End If
                                                    PlusObor_ж_б(PPlusObor_ж_б, 6) = Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(12)
                                                    PlusObor_ж_б(PPlusObor_ж_б, 10) = linRazdel
                                                    PPlusObor_ж_б = PPlusObor_ж_б + 1
                                                Else
                                                    For y1 = 0 To PPlusObor_ж_б - 1
                                                        ' With PSORT2 at "0", items merge on column 1 alone,
                                                        ' across sections. Otherwise column 1 and the
                                                        ' section must both match, so the same item in two
                                                        ' sections stays in two rows.
                                                        If PSORT2 = "0" Then 'сорт не выбран
                                                            If PlusObor_ж_б(y1, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(1) Then
                                                                ' Merging adds to column 4 numerically: "6" plus a
                                                                ' new 4 stores "10".
                                                                PlusObor_ж_б(y1, 4) = PlusObor_ж_б(y1, 4) + ObLine(r * 3 + 1) * DataGridView2.Item(2, y).Value
                                                                Exit For
                                                            End If
                                                        Else
                                                            If PlusObor_ж_б(y1, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(1) And PlusObor_ж_б(y1, 10) = linRazdel Then
                                                                PlusObor_ж_б(y1, 4) = PlusObor_ж_б(y1, 4) + ObLine(r * 3 + 1) * DataGridView2.Item(2, y).Value
                                                                Exit For
                                                            End If
                                                        End If
                                                        ' This is reached on the last row only when that row
                                                        ' did not match, which means no row matched. The
                                                        ' item is then appended at the counter's index and
                                                        ' the counter grows by one.
                                                        If y1 = PPlusObor_ж_б - 1 And (PlusObor_ж_б(y1, 1) <> Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(1) Or PlusObor_ж_б(y1, 10) <> linRazdel) Then
                                                            PlusObor_ж_б(PPlusObor_ж_б, 0) = Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(2)
                                                            PlusObor_ж_б(PPlusObor_ж_б, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(1)
                                                            PlusObor_ж_б(PPlusObor_ж_б, 2) = Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(11)
                                                            PlusObor_ж_б(PPlusObor_ж_б, 3) = "шт."
                                                            PlusObor_ж_б(PPlusObor_ж_б, 4) = ObLine(r * 3 + 1) * DataGridView2.Item(2, y).Value
                                                            ' OrElse stops at IsDBNull, so a DBNull value is
                                                            ' never compared with a string.
                                                            If IsDBNull(Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(5)) OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(5) = "" OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(5) = Nothing Then
                                                                PlusObor_ж_б(PPlusObor_ж_б, 5) = "0"
                                                            Else
                                                                PlusObor_ж_б(PPlusObor_ж_б, 5) = Format(Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(5) * 1000, "0.000")
                                                            End If
                                                            PlusObor_ж_б(PPlusObor_ж_б, 6) = Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(12)
                                                            PlusObor_ж_б(PPlusObor_ж_б, 10) = linRazdel
                                                            PPlusObor_ж_б = PPlusObor_ж_б + 1
                                                        End If
                                                    Next
                                                End If
                                            End If

                                            ' Wooden items follow the same first-row, merge and
                                            ' append steps into their own table and counter.
                                            If Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(10) = "Деревянные изделия" Then
                                                If PPlusObor_деревянные = 0 Then
                                                    PlusObor_деревянные(PPlusObor_деревянные, 0) = Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(2)
                                                    PlusObor_деревянные(PPlusObor_деревянные, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(1)
                                                    PlusObor_деревянные(PPlusObor_деревянные, 2) = Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(11)
                                                    PlusObor_деревянные(PPlusObor_деревянные, 3) = "шт."
                                                    PlusObor_деревянные(PPlusObor_деревянные, 4) = ObLine(r * 3 + 1) * DataGridView2.Item(2, y).Value
                                                    If IsDBNull(Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(5)) OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(5) = "" OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(5) = Nothing Then
                                                        PlusObor_деревянные(PPlusObor_деревянные, 5) = "0"
                                                    Else
                                                        PlusObor_деревянные(PPlusObor_деревянные, 5) = Format(Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(5) * 1000, "0.000")
                                                    End If
                                                    PlusObor_деревянные(PPlusObor_деревянные, 6) = Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(12)
                                                    PlusObor_деревянные(PPlusObor_деревянные, 10) = linRazdel
                                                    PPlusObor_деревянные = PPlusObor_деревянные + 1
                                                Else
                                                    For y1 = 0 To PPlusObor_деревянные - 1
                                                        If PSORT2 = "0" Then 'сорт не выбран
                                                            If PlusObor_деревянные(y1, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(1) Then
                                                                PlusObor_деревянные(y1, 4) = PlusObor_деревянные(y1, 4) + ObLine(r * 3 + 1) * DataGridView2.Item(2, y).Value
                                                                Exit For
                                                            End If
                                                        Else
                                                            If PlusObor_деревянные(y1, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(1) And PlusObor_деревянные(y1, 10) = linRazdel Then
                                                                PlusObor_деревянные(y1, 4) = PlusObor_деревянные(y1, 4) + ObLine(r * 3 + 1) * DataGridView2.Item(2, y).Value
                                                                Exit For
                                                            End If
                                                        End If
                                                        If y1 = PPlusObor_деревянные - 1 And (PlusObor_деревянные(y1, 1) <> Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(1) Or PlusObor_деревянные(y1, 10) <> linRazdel) Then
                                                            PlusObor_деревянные(PPlusObor_деревянные, 0) = Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(2)
                                                            PlusObor_деревянные(PPlusObor_деревянные, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(1)
                                                            PlusObor_деревянные(PPlusObor_деревянные, 2) = Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(11)
                                                            PlusObor_деревянные(PPlusObor_деревянные, 3) = "шт."
                                                            PlusObor_деревянные(PPlusObor_деревянные, 4) = ObLine(r * 3 + 1) * DataGridView2.Item(2, y).Value
                                                            If IsDBNull(Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(5)) OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(5) = "" OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(5) = Nothing Then
                                                                PlusObor_деревянные(PPlusObor_деревянные, 5) = "0"
                                                            Else
                                                                PlusObor_деревянные(PPlusObor_деревянные, 5) = Format(Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(5) * 1000, "0.000")
                                                            End If
                                                            PlusObor_деревянные(PPlusObor_деревянные, 6) = Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(12)
                                                            PlusObor_деревянные(PPlusObor_деревянные, 10) = linRazdel
                                                            PPlusObor_деревянные = PPlusObor_деревянные + 1
                                                        End If
                                                    Next
                                                End If
                                            End If

                                            ' Metal items follow the same steps into their own
                                            ' table and counter.
                                            If Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(10) = "Металлические конструкции" Then
                                                If PPlusObor_металлические = 0 Then
                                                    PlusObor_металлические(PPlusObor_металлические, 0) = Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(2)
                                                    PlusObor_металлические(PPlusObor_металлические, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(1)
                                                    PlusObor_металлические(PPlusObor_металлические, 2) = Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(11)
                                                    PlusObor_металлические(PPlusObor_металлические, 3) = "шт."
                                                    PlusObor_металлические(PPlusObor_металлические, 4) = ObLine(r * 3 + 1) * DataGridView2.Item(2, y).Value
                                                    If IsDBNull(Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(5)) OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(5) = "" OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(5) = Nothing Then
                                                        PlusObor_металлические(PPlusObor_металлические, 5) = "0"
                                                    Else
                                                        PlusObor_металлические(PPlusObor_металлические, 5) = Format(Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(5) * 1000, "0.000")
                                                    End If
                                                    PlusObor_металлические(PPlusObor_металлические, 6) = Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(12)
                                                    PlusObor_металлические(PPlusObor_металлические, 10) = linRazdel
                                                    PPlusObor_металлические = PPlusObor_металлические + 1
                                                Else
                                                    For y1 = 0 To PPlusObor_металлические - 1
                                                        If PSORT2 = "0" Then 'сорт не выбран
                                                            If PlusObor_металлические(y1, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(1) Then
                                                                PlusObor_металлические(y1, 4) = PlusObor_металлические(y1, 4) + ObLine(r * 3 + 1) * DataGridView2.Item(2, y).Value
                                                                Exit For
                                                            End If
                                                        Else
                                                            If PlusObor_металлические(y1, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(1) And PlusObor_металлические(y1, 10) = linRazdel Then
                                                                PlusObor_металлические(y1, 4) = PlusObor_металлические(y1, 4) + ObLine(r * 3 + 1) * DataGridView2.Item(2, y).Value
                                                                Exit For
                                                            End If
                                                        End If
                                                        If y1 = PPlusObor_металлические - 1 And (PlusObor_металлические(y1, 1) <> Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(1) Or PlusObor_металлические(y1, 10) <> linRazdel) Then
                                                            PlusObor_металлические(PPlusObor_металлические, 0) = Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(2)
                                                            PlusObor_металлические(PPlusObor_металлические, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(1)
                                                            PlusObor_металлические(PPlusObor_металлические, 2) = Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(11)
                                                            PlusObor_металлические(PPlusObor_металлические, 3) = "шт."
                                                            PlusObor_металлические(PPlusObor_металлические, 4) = ObLine(r * 3 + 1) * DataGridView2.Item(2, y).Value
                                                            If IsDBNull(Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(5)) OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(5) = "" OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(5) = Nothing Then
                                                                PlusObor_металлические(PPlusObor_металлические, 5) = "0"
                                                            Else
                                                                PlusObor_металлические(PPlusObor_металлические, 5) = Format(Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(5) * 1000, "0.000")
                                                            End If
                                                            PlusObor_металлические(PPlusObor_металлические, 6) = Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(12)
                                                            PlusObor_металлические(PPlusObor_металлические, 10) = linRazdel
                                                            PPlusObor_металлические = PPlusObor_металлические + 1
                                                        End If
                                                    Next
                                                End If
                                            End If

                                            ' Items in the Материалы category follow the same
                                            ' steps into the fourth table.
                                            If Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(10) = "Материалы" Then
                                                If PPlusObor_материалы = 0 Then
                                                    PlusObor_материалы(PPlusObor_материалы, 0) = Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(2)
                                                    PlusObor_материалы(PPlusObor_материалы, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(1)
                                                    PlusObor_материалы(PPlusObor_материалы, 2) = Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(11)
                                                    PlusObor_материалы(PPlusObor_материалы, 3) = "шт."
                                                    PlusObor_материалы(PPlusObor_материалы, 4) = ObLine(r * 3 + 1) * DataGridView2.Item(2, y).Value
                                                    If IsDBNull(Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(5)) OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(5) = "" OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(5) = Nothing Then
                                                        PlusObor_материалы(PPlusObor_материалы, 5) = "0"
                                                    Else
                                                        PlusObor_материалы(PPlusObor_материалы, 5) = Format(Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(5) * 1000, "0.000")
                                                    End If
                                                    PlusObor_материалы(PPlusObor_материалы, 6) = Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(12)
                                                    PlusObor_материалы(PPlusObor_материалы, 10) = linRazdel
                                                    PPlusObor_материалы = PPlusObor_материалы + 1
                                                Else
                                                    For y1 = 0 To PPlusObor_материалы - 1
                                                        If PSORT2 = "0" Then 'сорт не выбран
                                                            If PlusObor_материалы(y1, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(1) Then
                                                                PlusObor_материалы(y1, 4) = PlusObor_материалы(y1, 4) + ObLine(r * 3 + 1) * DataGridView2.Item(2, y).Value
                                                                Exit For
                                                            End If
                                                        Else
                                                            If PlusObor_материалы(y1, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(1) And PlusObor_материалы(y1, 10) = linRazdel Then
                                                                PlusObor_материалы(y1, 4) = PlusObor_материалы(y1, 4) + ObLine(r * 3 + 1) * DataGridView2.Item(2, y).Value
                                                                Exit For
                                                            End If
                                                        End If
                                                        If y1 = PPlusObor_материалы - 1 And (PlusObor_материалы(y1, 1) <> Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(1) Or PlusObor_материалы(y1, 10) <> linRazdel) Then
                                                            PlusObor_материалы(PPlusObor_материалы, 0) = Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(2)
                                                            PlusObor_материалы(PPlusObor_материалы, 1) = Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(1)
                                                            PlusObor_материалы(PPlusObor_материалы, 2) = Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(11)
                                                            PlusObor_материалы(PPlusObor_материалы, 3) = "шт."
                                                            PlusObor_материалы(PPlusObor_материалы, 4) = ObLine(r * 3 + 1) * DataGridView2.Item(2, y).Value
                                                            If IsDBNull(Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(5)) OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(5) = "" OrElse Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(5) = Nothing Then
                                                                PlusObor_материалы(PPlusObor_материалы, 5) = "0"
                                                            Else
                                                                PlusObor_материалы(PPlusObor_материалы, 5) = Format(Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(5) * 1000, "0.000")
                                                            End If
                                                            PlusObor_материалы(PPlusObor_материалы, 6) = Form1.Database1DataSet1._Стойка_ж_б.Rows.Item(j1).Item(12)
                                                            PlusObor_материалы(PPlusObor_материалы, 10) = linRazdel
                                                            PPlusObor_материалы = PPlusObor_материалы + 1
                                                        End If
                                                    Next
                                                End If
                                            End If
                                            ' Only the first pole-catalogue row with the key is
                                            ' used. A key found nowhere adds nothing for that line
                                            ' row's pole.
                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception
                                End Try
                            Else
                                ' For later triples, the code and quantity go to PZapolnenie1 as
                                ' strings, with the quantity already multiplied by the line row's
                                ' count.
                                Dim Modul As String = ObLine(r * 3)
                                Dim KLPS As String = ObLine(r * 3 + 1) * DataGridView2.Item(2, y).Value
                                Dim linRazdel As String = ""
                                ' Labels map exactly as they do for the pole triple.
                                If linPriz.Length = n Then
                                    Dim words() As String = PRAZDEL.Split(New Char() {"^"c})
                                    Dim wordsgot() As String = PRAZDELgot.Split(New Char() {"^"c})
                                    For t = 0 To words.Length - 1
                                        If linPriz(r) = words(t) Then
                                            linRazdel = wordsgot(t)
                                            Exit For
                                        End If
                                    Next
                                Else
                                    ' When the labels do not line up with the triples and column 7
                                    ' is empty, the section is the one paired with "!Раздел
                                    ' отсутствует". If column 7 is non-empty but the wrong length,
                                    ' the section stays empty.
                                    If DataGridView2.Item(7, y).Value = "" Then
                                        Dim words() As String = PRAZDEL.Split(New Char() {"^"c})
                                        Dim wordsgot() As String = PRAZDELgot.Split(New Char() {"^"c})
                                        For t = 0 To words.Length - 1
                                            If words(t) = "!Раздел отсутствует" Then
                                                linRazdel = wordsgot(t)
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If
                                ' A zero quantity is not passed on. The Double product converts to
                                ' the string "0" only for an exact zero.
                                If KLPS <> "0" Then
                                    PZapolnenie1(linRazdel, Modul, KLPS, PlusObor_ж_б, PPlusObor_ж_б, PlusObor, PPlusObor, PlusObor_металлические, PPlusObor_металлические, PlusObor500, PPlusObor500, PlusObor_материалы, PPlusObor_материалы, PlusObor10кВ, PPlusObor10кВ, PlusObor6кВ, PPlusObor6кВ, PlusObor_деревянные, PPlusObor_деревянные, PlusObor04кВ, PPlusObor04кВ, PlusObor1000кВ, PPlusObor1000кВ)
                                End If
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                End If
            Next
        Catch ex As Exception
        End Try
        Try
            ' A second pass over the same line rows reads column 6. Items from it reach the tables
            ' after the line items above, so they follow those rows or merge into them.
            For y = 0 To DataGridView2.Rows.Count - 1
                If DataGridView2.Item(2, y).Value <> "0" And DataGridView2.Item(2, y).Value <> "" Then
                    ' Column 6 holds pole equipment. '#' separates lines, '^' separates groups on
                    ' a line, and '*' separates the fields of a group: multiplier, section label,
                    ' then triples of code, count and a third field. A Nothing in column 6 is
                    ' read as an empty string, so that row adds nothing.
                    Dim ObStolb() As String = Convert.ToString(DataGridView2.Item(6, y).Value).Split("#")
                    ' y1 is the position in the '#' list and becomes the 1-based line number in
                    ' the section label below.
                    For y1 = 0 To ObStolb.Length - 1
                        Dim ObStolb2() As String = ObStolb(y1).Split("^")
                        For y2 = 0 To ObStolb2.Length - 1
                            Dim ObStolb3() As String = ObStolb2(y2).Split("*")
                            ' Groups whose multiplier field is "0" or empty are skipped.
                            If ObStolb3(0) <> "0" And ObStolb3(0) <> "" Then
                                Try
                                    ' Everything up to the first '*' is dropped, keeping the
                                    ' section label at index 0 followed by the triples. With
                                    ' "2*S*M1*3*x" the multiplier is 2, ObStolb4 is S, M1, 3, x,
                                    ' and n = 1.
                                    Dim StolbOb = ObStolb2(y2).Remove(0, ObStolb2(y2).IndexOf("*") + 1)
                                    Dim ObStolb4() As String = StolbOb.Split("*")
                                    ' With 4 fields, (4 - 1) / 3 gives 1. The same rounding as for
                                    ' the line string keeps indexes y3 * 3 + 1 and y3 * 3 + 2
                                    ' inside the array.
                                    Dim n As Integer = (ObStolb4.Length - 1) / 3
                                    For y3 = 0 To n - 1
                                        Dim Modul2 As String = ObStolb4(y3 * 3 + 1)
                                        ' Quantity is the triple's count times the line row's
                                        ' count times the group multiplier. A count of 3 on a row
                                        ' with count 5 and multiplier 2 gives 30. Unlike the line
                                        ' triples, a zero quantity is still passed on here.
                                        Dim KLPS2 As String = ObStolb4(y3 * 3 + 2) * DataGridView2.Item(2, y).Value * ObStolb3(0)
                                        ' The section label gets the line number appended and is
                                        ' then mapped through PRAZDEL to PRAZDELgot. A label not
                                        ' listed in PRAZDEL is kept as composed.
                                        Dim linRazdel2 As String = ObStolb3(1) + " - линия №" + CStr(y1 + 1)

                                        Dim words() As String = PRAZDEL.Split(New Char() {"^"c})
                                        Dim wordsgot() As String = PRAZDELgot.Split(New Char() {"^"c})
                                        For t = 0 To words.Length - 1
                                            If linRazdel2 = words(t) Then
                                                linRazdel2 = wordsgot(t)
                                                Exit For
                                            End If
                                        Next
                                        ' Every pole triple goes to PZapolnenie1, the same routine
                                        ' used for the line triples after the first.
                                        PZapolnenie1(linRazdel2, Modul2, KLPS2, PlusObor_ж_б, PPlusObor_ж_б, PlusObor, PPlusObor, PlusObor_металлические, PPlusObor_металлические, PlusObor500, PPlusObor500, PlusObor_материалы, PPlusObor_материалы, PlusObor10кВ, PPlusObor10кВ, PlusObor6кВ, PPlusObor6кВ, PlusObor_деревянные, PPlusObor_деревянные, PlusObor04кВ, PPlusObor04кВ, PlusObor1000кВ, PPlusObor1000кВ)
                                    Next
                                Catch ex As Exception
                                End Try
                            End If
                        Next
                    Next
                End If
            Next
        Catch ex As Exception
        End Try
        Try
            ' Non-cable items of the crossings. A failure inside one crossing drops only that
            ' crossing.
            For y = 0 To DataGridView10K.Rows.Count - 1
                Try
                ' Same row filter as the cable pass. Here only entries of other types with flag
                ' "1" are used.
                If DataGridView10K.Item(4, y).Value <> "0" And DataGridView10K.Item(4, y).Value <> "" Then
                    If DataGridView10K.Item(5, y).Value <> Nothing And DataGridView10K.Item(5, y).Value <> "" Then
                        If DataGridView10K.Item(1, y).Value = "Закрытый переход" Then
                            Dim words() As String = DataGridView10K.Item(5, y).Value.ToString.Split(New Char() {"^"c})
                            For y1 = 0 To words.Length - 1
                                Dim words1() As String = words(y1).Split(New Char() {"*"c})
                                ' Cable entries were handled in the cable pass. Everything else
                                ' flagged "1" goes to KZapolnenie1 under its name in field 0.
                                If words1(7) <> "Кабель" And words1(1) = "1" Then 'составная или одиночная номенклатура
                                    Dim k As String = words1(0)
                                    Dim KLPS As String = "0"
                                    ' In a closed crossing, the quantity is field 2 times the
                                    ' crossing count whatever the unit, and the section label is
                                    ' field 6.
                                    KLPS = words1(2) * DataGridView10K.Item(4, y).Value
                                    Dim linRazdel As String = words1(6)
                                    Dim words_1() As String = PRAZDEL.Split(New Char() {"^"c})
                                    Dim wordsgot_1() As String = PRAZDELgot.Split(New Char() {"^"c})
                                    For t = 0 To words_1.Length - 1
                                        If linRazdel = words_1(t) Then
                                            linRazdel = wordsgot_1(t)
                                            Exit For
                                        End If
                                    Next
                                    ' KZapolnenie1 gets the same tables and counters as
                                    ' PZapolnenie1, with the entry name in place of Modul.
                                    KZapolnenie1(linRazdel, k, KLPS, PlusObor_ж_б, PPlusObor_ж_б, PlusObor, PPlusObor, PlusObor_металлические, PPlusObor_металлические, PlusObor500, PPlusObor500, PlusObor_материалы, PPlusObor_материалы, PlusObor10кВ, PPlusObor10кВ, PlusObor6кВ, PPlusObor6кВ, PlusObor_деревянные, PPlusObor_деревянные, PlusObor04кВ, PPlusObor04кВ, PlusObor1000кВ, PPlusObor1000кВ)
                                End If
                            Next
                        Else
                            Dim words() As String = DataGridView10K.Item(5, y).Value.ToString.Split(New Char() {"^"c})
                            For y1 = 0 To words.Length - 1
                                Dim words1() As String = words(y1).Split(New Char() {"*"c})
                                If words1(8) <> "Кабель" And words1(1) = "1" Then 'составная или одиночная номенклатура
                                    Dim k As String = words1(0)
                                    Dim KLPS As String = "0"
                                    ' Other crossings take the per-crossing amount from field 3,
                                    ' or from field 2 when field 3 is empty. It is divided by the
                                    ' field 5 divisor (1 when that field is empty) and multiplied
                                    ' by the crossing count.
                                    Dim KLPS_En1 As Double = DataGridView10K.Item(4, y).Value
                                    Dim En2 As Double = 1
                                    If words1(5) <> "" Then
                                        En2 = words1(5)
                                    End If
                                    ' "шт." rounds up to a whole number: count 7, amount 1 and
                                    ' divisor 2 give 3.5, which truncates to 3 and differs, so the
                                    ' result is 4. Other units keep two decimals, so 7 × 1.5 / 2
                                    ' gives "5.25".
                                    If words1(4) = "шт." Then
                                        Dim K_st1 = KLPS_En1 * If(words1(3) <> "", words1(3), words1(2)) / En2
                                        Dim K_st2 = Math.Truncate(KLPS_En1 * If(words1(3) <> "", words1(3), words1(2)) / En2)
                                        If K_st1 = K_st2 Then
                                            KLPS = K_st2
                                        Else
                                            KLPS = K_st2 + 1
                                        End If
                                    Else
                                        ' A non-numeric field makes this throw. KLPS then stays
                                        ' "0" but is still passed on.
                                        Try
                                            If words1(3) <> "" Then
                                                KLPS = Format(KLPS_En1 * words1(3) / En2, "0.00")
                                            Else
                                                KLPS = Format(KLPS_En1 * words1(2) / En2, "0.00")
                                            End If
                                        Catch ex As Exception
                                        End Try
                                    End If
                                    ' The section label is field 9, mapped through PRAZDEL like
                                    ' the others.
                                    Dim linRazdel As String = words1(9)
                                    Dim words_1() As String = PRAZDEL.Split(New Char() {"^"c})
                                    Dim wordsgot_1() As String = PRAZDELgot.Split(New Char() {"^"c})
                                    For t = 0 To words_1.Length - 1
                                        If linRazdel = words_1(t) Then
                                            linRazdel = wordsgot_1(t)
                                            Exit For
                                        End If
                                    Next
                                    KZapolnenie1(linRazdel, k, KLPS, PlusObor_ж_б, PPlusObor_ж_б, PlusObor, PPlusObor, PlusObor_металлические, PPlusObor_металлические, PlusObor500, PPlusObor500, PlusObor_материалы, PPlusObor_материалы, PlusObor10кВ, PPlusObor10кВ, PlusObor6кВ, PPlusObor6кВ, PlusObor_деревянные, PPlusObor_деревянные, PlusObor04кВ, PPlusObor04кВ, PlusObor1000кВ, PPlusObor1000кВ)
                                End If
                            Next
                        End If
                    End If
                End If
                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception
        End Try
        Try
            Try
                ' PVIVOD1 gets j and all ten tables with their counters, after every source has
                ' been read. Only four tables are filled directly in this method; the other six
                ' are touched here only by being passed to PZapolnenie1 and KZapolnenie1.
                PVIVOD1(j, PlusObor_ж_б, PPlusObor_ж_б, PlusObor, PPlusObor, PlusObor_металлические, PPlusObor_металлические, PlusObor500, PPlusObor500, PlusObor_материалы, PPlusObor_материалы, PlusObor10кВ, PPlusObor10кВ, PlusObor6кВ, PPlusObor6кВ, PlusObor_деревянные, PPlusObor_деревянные, PlusObor04кВ, PPlusObor04кВ, PlusObor1000кВ, PPlusObor1000кВ)
            Catch ex As Exception
            End Try
            Try
                ' Trailing zeros are trimmed from columns 5 and 6 of every row. Format uses the
                ' current culture's decimal separator, so both ',' and '.' are handled. A value
                ' without either separator is left alone.
                For y = 0 To DataGridView5.Rows.Count - 1
                    Dim SF As String = DataGridView5.Item(5, y).Value
                    ' In VB a String compared with Nothing is compared as an empty string, so both
                    ' tests mean "not empty" and an unset cell is skipped.
                    If SF <> Nothing Or SF <> "" Then
                        If SF.Contains(",") Or SF.Contains(".") Then
                            For i = SF.Length - 1 To 0 Step -1
                                ' Each trailing "0" is cut and i is reset to the new length, so
                                ' Step -1 lands on the new last character. "315.00" becomes
                                ' "315.0", then "315.", then "315"; "0.250" becomes "0.25".
                                If SF(i) = "0" Then
                                    SF = SF.Substring(0, SF.Length - 1)
                                    i = SF.Length
                                Else
                                    ' The first character that is not "0" ends the trim. If that
                                    ' character is a separator, it is removed too.
                                    If SF(i) = "," Or SF(i) = "." Then
                                        SF = SF.Substring(0, SF.Length - 1)
                                    End If
                                    Exit For
                                End If
                            Next
                            DataGridView5.Item(5, y).Value = SF
                        End If
                    End If

                    SF = DataGridView5.Item(6, y).Value
                    ' Column 6 is trimmed by the same steps.
                    If SF <> Nothing Or SF <> "" Then
                        If SF.Contains(",") Or SF.Contains(".") Then
                            For i = SF.Length - 1 To 0 Step -1
                                If SF(i) = "0" Then
                                    SF = SF.Substring(0, SF.Length - 1)
                                    i = SF.Length
                                Else
                                    If SF(i) = "," Or SF(i) = "." Then
                                        SF = SF.Substring(0, SF.Length - 1)
                                    End If
                                    Exit For
                                End If
                            Next
                            DataGridView5.Item(6, y).Value = SF
                        End If
                    End If
                Next
            Catch ex As Exception
            End Try


            Try
                ' Column 11 stays hidden unless some row has a non-empty column 10.
                DataGridView5.Columns(11).Visible = False
                For i = 0 To DataGridView5.Rows.Count - 1
                    If DataGridView5.Item(10, i).Value <> "" And DataGridView5.Item(10, i).Value <> Nothing Then
                        DataGridView5.Columns(11).Visible = True
                        Exit For
                    End If
                Next
            Catch ex As Exception
            End Try
            ' No row is left selected or current in the finished specification.
            DataGridView5.ClearSelection()
            DataGridView5.CurrentCell = Nothing
            Try
                ' Each Next call has equal lower and upper bounds, which for Random.Next returns
                ' that bound: 2000 for the toast's first argument and 100 for its height.
                Dim tf As New ToastForm(rng.Next(2000, 2000), "Спецификация сформирована!!!")
                tf.Height = rng.Next(100, 100)
                tf.Show()
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

End Class
