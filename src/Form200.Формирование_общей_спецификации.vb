' Turns the project's input grids into a bill of materials. Wires from DataGridView3, posts and
' their fittings from DataGridView2, and crossing items from DataGridView10K are looked up in the
' catalogue tables of Совместная_работа_ZENTATIX.Database1DataSet1 and written as numbered rows of
' DataGridView5. Much of the input is packed text: "^", "*" and "#" separate items, fields and
' lines, and the field positions depend on the source and, for crossings, on the crossing type.
' Cable rows go straight into the grid, while the other items pass through ten local category
' arrays and their counters; PZapolnenie1 and KZapolnenie1 receive these, and PVIVOD1 later writes
' them starting from the section number in raiz. On every path, section names are swapped by
' position between the "^"-lists PRAZDEL and PRAZDELgot, and PSORT2 decides whether post entries
' with the same code but different sections merge.
Imports System.Data.SqlServerCe
Imports System.Data.SQLite

Partial Public Class Form200
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the combined specification in DataGridView5. Section 1 is filled directly from the
    ''' wires in DataGridView3 and the cables in the crossings of DataGridView10K. Posts, fittings
    ''' and crossing materials are then gathered by category into ten arrays, written out by
    ''' PVIVOD1, and the numbers are tidied. Each step sits in its own Try, so a failure in one
    ''' keeps the rows already added and the next step still runs.
    ''' </summary>
    Private Sub ToolStripButton13_Click(sender As Object, e As EventArgs) Handles ToolStripButton13.Click
        ' Number of the top-level section. It starts at 1 for the cable section and is raised once
        ' that section has been filled.
        Dim raiz As Integer
        raiz = 1
        ' The setup has its own Try, so a failure while hiding or clearing the grids does not stop
        ' the checks below. Those checks still run against whatever the grids hold.
        Try
            ' PVidSPEC is set on every click before any check, so it is already 1 even when a
            ' check below exits early.
            PVidSPEC = 1
            ' Both grids stay hidden while the check and question run. DataGridView5 is shown
            ' again only after a Yes answer; this method never shows DataGridView500 again.
            DataGridView5.Visible = False
            DataGridView500.Visible = False
            ' Both grids are emptied before validation. A run that stops at a check or at the
            ' question leaves no rows from an earlier specification, and a run that goes on always
            ' starts from an empty grid.
            DataGridView5.Rows.Clear()
            DataGridView500.Rows.Clear()
            ' Setting CurrentCell to Nothing ends edit mode, so text still being typed is
            ' committed before the grids are read.
            DataGridView2.CurrentCell = Nothing
            ' DataGridView10K is treated the same way, so a count or item string still being typed
            ' there is included in the checks.
            DataGridView10K.CurrentCell = Nothing
        Catch ex As Exception
        End Try
        ' With neither posts nor crossings entered there is nothing to specify.
        If DataGridView2.RowCount = 0 And DataGridView10K.RowCount = 0 Then
            ' And evaluates both counts, and the message appears only when both grids have no rows
            ' at all. A posts grid whose rows all have count "0" still passes this check.
            MsgBox("Не заполнены исходные данные для ZENTATIX!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            ' Exiting here leaves DataGridView5 hidden and empty, because the clearing above has
            ' already run.
            Exit Sub
        End If
        Try
            ' With only crossings entered, at least one of them must have a count other than empty
            ' or "0". Otherwise the specification would be empty.
            If DataGridView2.RowCount = 0 Then
                ' mass4 becomes 1 once any crossing has a usable count, and nothing inside the
                ' loop sets it back to 0.
                Dim mass4 As Integer = 0
                Try
                    ' The loop does not stop at the first usable row, so every crossing is
                    ' inspected and only the final value of mass4 matters.
                    For i = 0 To DataGridView10K.Rows.Count - 1
                        ' Under VB comparison rules an empty cell compares equal to "", so a blank
                        ' count is treated like "0".
                        If DataGridView10K(4, i).Value <> "" And DataGridView10K(4, i).Value <> "0" Then
                            mass4 = 1
                        End If
                    Next
                    ' The test comes after the whole loop, so one usable crossing anywhere in
                    ' DataGridView10K lets the run continue.
                    If mass4 = 0 Then
                        MsgBox("Не заполнены исходные данные для ZENTATIX!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        ' This Exit Sub leaves the method from inside both Try blocks. Nothing
                        ' after it runs, and the grids stay cleared and hidden.
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
        End Try
        ' The reserve goes into every length, so it must be a number.
        If Not IsNumeric(TextBox106.Text) Then
            ' Only the reserve is validated here. TextBox101 and ComboBox37 also enter every wire
            ' length but are not checked; a bad value there makes only the affected length step
            ' fail inside its own Try.
            MsgBox("Неверное значение запаса!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            Exit Sub
        End If
        Dim Message, Caption As String
        Message = "Вы уверены, что хотите сформировать общую спецификацию?"
        ' YesNoCancel offers three buttons, and the test below treats every answer but Yes as a
        ' refusal.
        Dim Style As MsgBoxStyle = MsgBoxStyle.YesNoCancel
        Caption = "Сообщение"
        ' TopMostMsg is added so the question stays above other windows. Only Yes goes on.
        Dim Response As MsgBoxResult = MsgBox(Message, Style + MsgBoxStyle.Question + TopMostMsg, Caption)
        ' Leaving here keeps both grids hidden and empty, because they were cleared before the
        ' question.
        If Response = MsgBoxResult.No Or Response = MsgBoxResult.Cancel Or Response = MsgBoxResult.Abort Or Response = MsgBoxResult.Ignore Then Exit Sub
        ' DataGridView5 becomes visible before its rows are built. DataGridView500 remains hidden
        ' for the rest of the method.
        DataGridView5.Visible = True
        ' Everything up to the raiz increment is one block. Its inner Try blocks keep a single bad
        ' wire, crossing or cell from ending the block.
        Try
            ' mass1 is shared by the wire loop and the three crossing-cable loops, so crossing
            ' cables continue the item numbers after the last wire. For example, two wires
            ' numbered 1.1 and 1.2 are followed by a cable numbered 1.3.
            Dim mass1 As Integer = 1
            Try
                ' Header row of section 1. Its items are numbered "1.1", "1.2" and so on from
                ' mass1.
                DataGridView5.Rows.Add()
                ' The header's number is the literal "1", which equals raiz at this point. The
                ' item numbers below are built from raiz.
                DataGridView5(0, DataGridView5.Rows.Count - 1).Value = "1"
                DataGridView5(1, DataGridView5.Rows.Count - 1).Value = "Кабельно-проводниковая продукция"
                DataGridView5(1, DataGridView5.Rows.Count - 1).Style.BackColor = Color.Yellow
                DataGridView5(1, DataGridView5.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                ' Columns 8 and 11 of the header are set to DBNull.Value. Every item row added in
                ' this section sets column 11 the same way.
                DataGridView5(8, DataGridView5.RowCount - 1).Value = DBNull.Value
                DataGridView5(11, DataGridView5.RowCount - 1).Value = DBNull.Value
            Catch ex As Exception

            End Try
            ' mass2 is the index of the project row whose column 1 equals ComboBox100.Text. It
            ' stays 0 when nothing matches, so the first flag of each wire is then used.
            Dim mass2 As Integer = 0
            ' The project lookup has its own Try. If it fails, mass2 keeps 0 and the wire loop
            ' below still runs.
            Try
                ' Rows are compared in table order against ComboBox100.Text.
                For i = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows.Count - 1
                    If Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows(i).Item(1).ToString = ComboBox100.Text Then
                        mass2 = i
                        Информация1.proect = ComboBox100.Text
                        ' Exit For keeps the first match when project names repeat.
                        ' Информация1.proect is set only when a match exists.
                        Exit For
                    End If
                Next
            Catch ex As Exception

            End Try
            ' One pass per wire name in column 0 of DataGridView3. A failure inside drops only
            ' that name.
            For j = 0 To DataGridView3.Rows.Count - 1
                ' Each wire name gets its own Try. An exception for one name keeps the rows and
                ' lengths already added and moves on to the next name.
                Try
                    ' The catalogue is scanned in order for this name. An empty catalogue means
                    ' the loop body never runs, and the name is left out entirely, not even as a
                    ' bare row.
                    For i = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                        ' Column 10 of a wire row holds "^"-separated flags, one per project row,
                        ' read at position mass2. A list shorter than mass2 + 1 counts as not
                        ' flagged for this project.
                        Dim Kol_nit As String() = Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(10).ToString.Split("^")
                        ' A catalogue row matches when "column 1 column 2" equals the grid name
                        ' and its flag for the current project is "1". The first match wins.
                        If (Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(1).ToString & " " & Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(2).ToString) = DataGridView3(0, j).Value AndAlso mass2 < Kol_nit.Length AndAlso Kol_nit(mass2) = "1" Then
                            ' DataGridView5 always holds the header row here, so this loop runs at
                            ' least once.
                            For j1 = 0 To DataGridView5.Rows.Count - 1
                                ' Rows are merged on column 2, so the same wire listed twice in
                                ' DataGridView3 adds its length to one row.
                                If DataGridView5(2, j1).Value = DataGridView3(0, j).Value Then
                                    ' Merging raises only column 5. Columns 1, 3, 6 and 7 keep
                                    ' what the first row for this name was given.
                                    Try
                                        ' When ComboBox37 is visible, its text multiplies every
                                        ' wire length and the column 21 and column 12 rule below
                                        ' is not consulted.
                                        If ComboBox37.Visible = True Then
                                            ' The cell text is converted to a number by late
                                            ' binding and added to. Length × ComboBox37 × (1 +
                                            ' TextBox106 / 100), e.g. 1000 × 2 × 1.02 = 2040,
                                            ' rounded to whole units.
                                            DataGridView5(5, j1).Value = Format(DataGridView5(5, j1).Value + TextBox101.Text * ComboBox37.Text * (1 + TextBox106.Text / 100), "0")
                                        Else
                                            ' Without ComboBox37, rows with column 21 = "1" and a
                                            ' non-empty column 12 count the length three times,
                                            ' e.g. 3 × 500 × 1.03 = 1545.
                                            If Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(21).ToString = "1" And Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(12).ToString <> "" Then
                                                ' The three-fold length applies only to a catalogue
                                                ' row whose column 21 is "1" and whose column 12 is
                                                ' not empty. And evaluates both tests.
                                                DataGridView5(5, j1).Value = Format(DataGridView5(5, j1).Value + 3 * (TextBox101.Text) * (1 + TextBox106.Text / 100), "0")
                                            Else
                                                ' All other wires add the length once with the
                                                ' reserve, e.g. 500 × 1.03 = 515.
                                                DataGridView5(5, j1).Value = Format(DataGridView5(5, j1).Value + (TextBox101.Text) * (1 + TextBox106.Text / 100), "0")
                                            End If
                                        End If
                                    Catch ex As Exception

                                    End Try
                                    ' Ends the search of DataGridView5 after a merge, so the
                                    ' ElseIf that appends a new row is never reached for this
                                    ' name.
                                    Exit For
                                ElseIf j1 = DataGridView5.Rows.Count - 1 Then
                                    ' Reached when j1 is the last row and column 2 did not match.
                                    ' The For bound was fixed when the loop began, so the row
                                    ' added here is not visited and the loop ends.
                                    DataGridView5.Rows.Add()
                                    ' raiz is still 1 here, so items read "1.1", "1.2" and so on.
                                    ' mass1 is raised only when a row is appended.
                                    DataGridView5(0, DataGridView5.Rows.Count - 1).Value = raiz & "." & mass1
                                    ' Columns 1 and 3 come from catalogue items 5 and 7. Column 2
                                    ' keeps the grid text, so later copies of the same name merge
                                    ' on it.
                                    DataGridView5(1, DataGridView5.Rows.Count - 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(5).ToString
                                    DataGridView5(2, DataGridView5.Rows.Count - 1).Value = DataGridView3(0, j).Value
                                    DataGridView5(3, DataGridView5.Rows.Count - 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(7).ToString
                                    DataGridView5(4, DataGridView5.Rows.Count - 1).Value = "м"
                                    Try
                                        If ComboBox37.Visible = True Then
                                            ' The first length for a name uses the same formulas
                                            ' as a merge, without a previous value, e.g. 1000 × 2
                                            ' × 1.02 = 2040.
                                            DataGridView5(5, DataGridView5.Rows.Count - 1).Value = Format(TextBox101.Text * ComboBox37.Text * (1 + TextBox106.Text / 100), "0")
                                        Else
                                            If Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(21).ToString = "1" And Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(12).ToString <> "" Then
                                                ' Same three-fold rule as in the merge, e.g. 3 × 200
                                                ' × 1.05 = 630.
                                                DataGridView5(5, DataGridView5.Rows.Count - 1).Value = Format(3 * TextBox101.Text * (1 + TextBox106.Text / 100), "0")
                                            Else
                                                ' Single length with the reserve, e.g. 200 × 1.05 =
                                                ' 210.
                                                DataGridView5(5, DataGridView5.Rows.Count - 1).Value = Format(TextBox101.Text * (1 + TextBox106.Text / 100), "0")
                                            End If
                                        End If
                                    Catch ex As Exception

                                    End Try
                                    ' A non-numeric catalogue item 4 makes the division throw. The
                                    ' Try then leaves column 6 empty and the rest of the row is
                                    ' kept.
                                    Try
                                        ' Column 4 divided by 1000 with three decimals, e.g. 245
                                        ' gives "0.245".
                                        DataGridView5(6, DataGridView5.Rows.Count - 1).Value = Format(Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(4).ToString / 1000, "0.000")
                                    Catch ex As Exception

                                    End Try
                                    ' Column 7 takes catalogue item 16 as text, and column 11 is
                                    ' set to DBNull.Value like the header.
                                    DataGridView5(7, DataGridView5.Rows.Count - 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(16).ToString
                                    DataGridView5(11, DataGridView5.RowCount - 1).Value = DBNull.Value
                                    ' Raised only after a new row, so merged lengths do not use up
                                    ' item numbers.
                                    mass1 = mass1 + 1
                                End If
                            Next
                            ' Leaves the catalogue scan after the first matching row, whether that
                            ' row merged or appended.
                            Exit For
                        ElseIf (i = Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1) And (Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(1).ToString & " " & Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(2).ToString) <> DataGridView3(0, j).Value Then
                            ' Reached only on the last catalogue row, when that row's name differs
                            ' from the grid name and no earlier row matched with flag "1". If the
                            ' last row has the name but not the flag, nothing is added. No
                            ' existing row is searched here, so a name listed twice gets a bare
                            ' row each time.
                            DataGridView5.Rows.Add()
                            DataGridView5(0, DataGridView5.Rows.Count - 1).Value = raiz & "." & mass1
                            ' Such a row has no catalogue data. Columns 1, 3, 6 and 7 stay empty,
                            ' and only number, name, unit and length are set.
                            DataGridView5(2, DataGridView5.Rows.Count - 1).Value = DataGridView3(0, j).Value
                            DataGridView5(4, DataGridView5.Rows.Count - 1).Value = "м"
                            Try
                                ' ComboBox37 and the three-fold rule are not applied to names
                                ' missing from the catalogue; the length is taken once with the
                                ' reserve.
                                DataGridView5(5, DataGridView5.Rows.Count - 1).Value = Format(TextBox101.Text * (1 + TextBox106.Text / 100), "0")
                            Catch ex As Exception

                            End Try
                            DataGridView5(11, DataGridView5.RowCount - 1).Value = DBNull.Value
                            mass1 = mass1 + 1
                        End If
                    Next
                Catch ex As Exception

                End Try
            Next
            ' Cables laid in crossings. The non-cable items of the same crossings are collected
            ' later. A failure inside one crossing drops only that crossing.
            For i = 0 To DataGridView10K.Rows.Count - 1
                ' Each crossing has its own Try. A field index past the end of a split item throws
                ' and ends only this crossing, keeping any rows it already added.
                Try
                ' An empty count cell compares equal to "", so crossings without a count are
                ' skipped like those with "0".
                If DataGridView10K(4, i).Value <> "" And DataGridView10K(4, i).Value <> "0" Then
                    If DataGridView10K(5, i).Value <> "" And DataGridView10K(5, i).Value <> Nothing Then
                        ' Column 5 holds "^"-separated items, each with "*"-separated fields.
                        ' Field 0 is the name and field 1 = "1" marks it as taken. The positions
                        ' of the kind, amount and unit fields depend on the crossing type in
                        ' column 1.
                        Dim MassPux As String() = DataGridView10K(5, i).Value.ToString.Split("^")
                        ' For "Закрытый переход" the kind is field 7, the amount field 2 and the
                        ' unit field 3.
                        If DataGridView10K(1, i).Value = "Закрытый переход" Then
                            ' Each "^" item is checked on its own. Items that are not cables, or
                            ' are not marked, are left for the materials pass further down.
                            For j = 0 To MassPux.Length - 1
                                Dim massPuxKab As String() = MassPux(j).Split("*")
                                ' An item with fewer than eight "*" fields makes index 7 throw,
                                ' which ends the whole crossing through its Try.
                                If massPuxKab(7) = "Кабель" And massPuxKab(1) = "1" Then
                                    ' The cable catalogue is scanned in order and only the first
                                    ' row with a matching key is used. Unlike an unknown wire, a
                                    ' name not found here adds nothing.
                                    For i1 = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows.Count - 1
                                        ' Cable key is "column 1 column 4". It is stored in column
                                        ' 9 so later crossings merge into the same row. Wire rows
                                        ' leave column 9 empty and never merge with these.
                                        If massPuxKab(0) = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i1).Item(1) + " " + Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i1).Item(4) Then
                                            ' Stays 0 until a row with this key is found in column
                                            ' 9, and decides whether the amount is merged or a new
                                            ' row is added.
                                            Dim v_vkl_ref1 = 0
                                            ' All rows are searched, including the header and the
                                            ' wire rows. Their column 9 is empty, so they cannot
                                            ' match a key, which always contains a space.
                                            For j1 = 0 To DataGridView5.RowCount - 1
                                                If DataGridView5(9, j1).Value = massPuxKab(0) Then
                                                    ' A non-numeric amount or count makes the sum throw.
                                                    ' The Try keeps the old total, and the key still
                                                    ' counts as found, so no second row is added.
                                                    Try
                                                        ' With unit "шт." the amount is per crossing and is
                                                        ' multiplied by the crossing count in column 4.
                                                        ' Otherwise it is taken once, whatever the count.
                                                        If massPuxKab(3) = "шт." Then
                                                            ' Merged totals keep two decimals while new rows are
                                                            ' rounded to whole units; trailing zeros are trimmed
                                                            ' at the end.
                                                            DataGridView5(5, j1).Value = Format(DataGridView10K(4, i).Value * (1 + TextBox106.Text / 100) * massPuxKab(2) + DataGridView5(5, j1).Value, "0.00")
                                                        Else
                                                            ' Other units take the amount once with the reserve,
                                                            ' e.g. 120 × 1.02 = 122.4 added to the existing
                                                            ' total.
                                                            DataGridView5(5, j1).Value = Format((1 + TextBox106.Text / 100) * massPuxKab(2) + DataGridView5(5, j1).Value, "0.00")
                                                        End If
                                                    Catch ex As Exception

                                                    End Try
                                                    v_vkl_ref1 = 1
                                                    Exit For
                                                End If
                                            Next
                                            ' Only a key not yet in DataGridView5 gets a new row,
                                            ' numbered after the wires from mass1.
                                            If v_vkl_ref1 = 0 Then
                                                DataGridView5.Rows.Add()
                                                DataGridView5(0, DataGridView5.RowCount - 1).Value = raiz & "." & mass1
                                                ' Column 1 takes catalogue item 2 as the item's
                                                ' name.
                                                DataGridView5(1, DataGridView5.RowCount - 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i1).Item(2)
                                                ' Rows built from the cable catalogue get Tag "1" on
                                                ' column 1; rows from DataGridView3 do not.
                                                DataGridView5(1, DataGridView5.RowCount - 1).Tag = "1"
                                                ' Columns 2 and 3 hold items 1 and 4 separately,
                                                ' while column 9 below joins them with a space as
                                                ' the merge key.
                                                DataGridView5(2, DataGridView5.RowCount - 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i1).Item(1)
                                                DataGridView5(3, DataGridView5.RowCount - 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i1).Item(4)
                                                DataGridView5(4, DataGridView5.RowCount - 1).Value = "м"
                                                If massPuxKab(3) = "шт." Then
                                                    ' E.g. 4 crossings, amount 15, TextBox106 = 2: 4 ×
                                                    ' 1.02 × 15 = 61.2, shown as "61".
                                                    DataGridView5(5, DataGridView5.RowCount - 1).Value = Format(DataGridView10K(4, i).Value * (1 + TextBox106.Text / 100) * massPuxKab(2), "0")
                                                Else
                                                    ' E.g. 120 × 1.02 = 122.4 is shown as "122". Unlike
                                                    ' merged totals, a new row has no decimals.
                                                    DataGridView5(5, DataGridView5.RowCount - 1).Value = Format((1 + TextBox106.Text / 100) * massPuxKab(2), "0")
                                                End If
                                                'если указан в ТЗ
                                                If Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i1).Item(38).ToString <> "" And Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i1).Item(38).ToString <> Nothing Then DataGridView5(6, DataGridView5.RowCount - 1).Value = Format(Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i1).Item(38) / 1000, "0.000")
                                                ' Written only on new rows. Later crossings with the
                                                ' same key find it here and add to column 5.
                                                DataGridView5(9, DataGridView5.RowCount - 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i1).Item(1) + " " + Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i1).Item(4)
                                                ' Column 12 takes catalogue item 5; wire rows leave
                                                ' it empty.
                                                DataGridView5(12, DataGridView5.RowCount - 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i1).Item(5)
                                                DataGridView5(11, DataGridView5.RowCount - 1).Value = DBNull.Value
                                                mass1 = mass1 + 1
                                            End If
                                            ' Exit For stops the catalogue scan after the first
                                            ' key match, so a duplicate catalogue key never adds a
                                            ' second row.
                                            Exit For
                                        End If
                                    Next
                                End If
                            Next
                        ElseIf DataGridView10K(1, i).Value = "Прокладка по мет.конструкциям" Then
                            ' For this type the kind moves to field 8, while amount and unit stay
                            ' in fields 2 and 3.
                            For j = 0 To MassPux.Length - 1
                                Dim massPuxKab As String() = MassPux(j).Split("*")
                                ' An item with fewer than nine fields makes index 8 throw and ends
                                ' this crossing.
                                If massPuxKab(8) = "Кабель" And massPuxKab(1) = "1" Then
                                    For i1 = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows.Count - 1
                                        If massPuxKab(0) = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i1).Item(1) + " " + Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i1).Item(4) Then
                                            ' The merge-or-append steps match those for "Закрытый
                                            ' переход"; only the field that holds the kind
                                            ' differs.
                                            Dim v_vkl_ref1 = 0
                                            For j1 = 0 To DataGridView5.RowCount - 1
                                                If DataGridView5(9, j1).Value = massPuxKab(0) Then
                                                    Try
                                                        If massPuxKab(3) = "шт." Then
                                                            ' E.g. 3 crossings, amount 10, reserve 2: 3 × 1.02 ×
                                                            ' 10 = 30.6 is added to the total, which keeps two
                                                            ' decimals.
                                                            DataGridView5(5, j1).Value = Format(DataGridView10K(4, i).Value * (1 + TextBox106.Text / 100) * massPuxKab(2) + DataGridView5(5, j1).Value, "0.00")
                                                        Else
                                                            DataGridView5(5, j1).Value = Format((1 + TextBox106.Text / 100) * massPuxKab(2) + DataGridView5(5, j1).Value, "0.00")
                                                        End If
                                                    Catch ex As Exception

                                                    End Try
                                                    v_vkl_ref1 = 1
                                                    Exit For
                                                End If
                                            Next
                                            If v_vkl_ref1 = 0 Then
                                                DataGridView5.Rows.Add()
                                                DataGridView5(0, DataGridView5.RowCount - 1).Value = raiz & "." & mass1
                                                DataGridView5(1, DataGridView5.RowCount - 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i1).Item(2)
                                                DataGridView5(1, DataGridView5.RowCount - 1).Tag = "1"
                                                DataGridView5(2, DataGridView5.RowCount - 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i1).Item(1)
                                                DataGridView5(3, DataGridView5.RowCount - 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i1).Item(4)
                                                DataGridView5(4, DataGridView5.RowCount - 1).Value = "м"
                                                If massPuxKab(3) = "шт." Then
                                                    DataGridView5(5, DataGridView5.RowCount - 1).Value = Format(DataGridView10K(4, i).Value * (1 + TextBox106.Text / 100) * massPuxKab(2), "0")
                                                Else
                                                    DataGridView5(5, DataGridView5.RowCount - 1).Value = Format((1 + TextBox106.Text / 100) * massPuxKab(2), "0")
                                                End If
                                                'если указан в ТЗ
                                                If Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i1).Item(38).ToString <> "" And Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i1).Item(38).ToString <> Nothing Then DataGridView5(6, DataGridView5.RowCount - 1).Value = Format(Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i1).Item(38) / 1000, "0.000")
                                                DataGridView5(9, DataGridView5.RowCount - 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i1).Item(1) + " " + Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i1).Item(4)
                                                DataGridView5(12, DataGridView5.RowCount - 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i1).Item(5)
                                                DataGridView5(11, DataGridView5.RowCount - 1).Value = DBNull.Value
                                                mass1 = mass1 + 1
                                            End If
                                            Exit For
                                        End If
                                    Next
                                End If
                            Next
                        Else
                            ' Any other crossing type, including an empty one, takes the kind from
                            ' field 8, the amount from field 3 and the unit from field 4.
                            For j = 0 To MassPux.Length - 1
                                Dim massPuxKab As String() = MassPux(j).Split("*")
                                If massPuxKab(8) = "Кабель" And massPuxKab(1) = "1" Then
                                    For i1 = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows.Count - 1
                                        If massPuxKab(0) = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i1).Item(1) + " " + Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i1).Item(4) Then
                                            Dim v_vkl_ref1 = 0
                                            For j1 = 0 To DataGridView5.RowCount - 1
                                                If DataGridView5(9, j1).Value = massPuxKab(0) Then
                                                    Try
                                                        If massPuxKab(4) = "шт." Then
                                                            ' E.g. 2 crossings, field 3 = 25, reserve 4: 2 ×
                                                            ' 1.04 × 25 = 52 is added to the total.
                                                            DataGridView5(5, j1).Value = Format(DataGridView10K(4, i).Value * (1 + TextBox106.Text / 100) * massPuxKab(3) + DataGridView5(5, j1).Value, "0.00")
                                                        Else
                                                            DataGridView5(5, j1).Value = Format((1 + TextBox106.Text / 100) * massPuxKab(3) + DataGridView5(5, j1).Value, "0.00")
                                                        End If
                                                    Catch ex As Exception

                                                    End Try
                                                    v_vkl_ref1 = 1
                                                    Exit For
                                                End If
                                            Next
                                            If v_vkl_ref1 = 0 Then
                                                DataGridView5.Rows.Add()
                                                DataGridView5(0, DataGridView5.RowCount - 1).Value = raiz & "." & mass1
                                                DataGridView5(1, DataGridView5.RowCount - 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i1).Item(2)
                                                DataGridView5(1, DataGridView5.RowCount - 1).Tag = "1"
                                                DataGridView5(2, DataGridView5.RowCount - 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i1).Item(1)
                                                DataGridView5(3, DataGridView5.RowCount - 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i1).Item(4)
                                                DataGridView5(4, DataGridView5.RowCount - 1).Value = "м"
                                                If massPuxKab(4) = "шт." Then
                                                    ' E.g. 2 crossings, field 3 = 25, reserve 4 gives
                                                    ' "52". A unit other than "шт." gives 1.04 × 25 = 26
                                                    ' instead.
                                                    DataGridView5(5, DataGridView5.RowCount - 1).Value = Format(DataGridView10K(4, i).Value * (1 + TextBox106.Text / 100) * massPuxKab(3), "0")
                                                Else
                                                    DataGridView5(5, DataGridView5.RowCount - 1).Value = Format((1 + TextBox106.Text / 100) * massPuxKab(3), "0")
                                                End If
                                                'если указан в ТЗ
                                                If Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i1).Item(38).ToString <> "" And Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i1).Item(38).ToString <> Nothing Then DataGridView5(6, DataGridView5.RowCount - 1).Value = Format(Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i1).Item(38) / 1000, "0.000")
                                                DataGridView5(9, DataGridView5.RowCount - 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i1).Item(1) + " " + Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i1).Item(4)
                                                DataGridView5(12, DataGridView5.RowCount - 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(i1).Item(5)
                                                DataGridView5(11, DataGridView5.RowCount - 1).Value = DBNull.Value
                                                mass1 = mass1 + 1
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
            ' The following sections are numbered from 2 once the cable section has been filled
            ' without an exception.
            raiz = raiz + 1
        Catch ex As Exception

        End Try
        ' Ten category arrays of 1001 × 12 strings. Each f_Massiv counter is both the number of
        ' filled rows and the next free index.
        Dim Massiv1(1000, 11) As String
        ' In the post branch below, the columns are: 0 name from item 2, 1 code from item 1, 2
        ' item 11, 3 unit, 4 quantity, 5 item 5 × 1000, 6 item 12, and 10 section. That branch
        ' writes no other columns.
        Dim Massiv2(1000, 11) As String
        Dim Massiv3(1000, 11) As String
        Dim Massiv4(1000, 11) As String
        Dim Massiv5(1000, 11) As String
        Dim Massiv6(1000, 11) As String
        Dim Massiv7(1000, 11) As String
        Dim Massiv8(1000, 11) As String
        Dim Massiv9(1000, 11) As String
        Dim Massiv10(1000, 11) As String
        ' All counters start at 0, which the post branch treats as an empty array that needs no
        ' search.
        Dim f_Massiv1 As Integer = 0
        Dim f_Massiv2 As Integer = 0
        Dim f_Massiv3 As Integer = 0
        Dim f_Massiv4 As Integer = 0
        Dim f_Massiv5 As Integer = 0
        Dim f_Massiv6 As Integer = 0
        Dim f_Massiv7 As Integer = 0
        Dim f_Massiv8 As Integer = 0
        Dim f_Massiv9 As Integer = 0
        Dim f_Massiv10 As Integer = 0
        ' This Try covers every post row. The inner Try per row keeps one bad row from stopping
        ' the rest.
        Try
            For i = 0 To DataGridView2.Rows.Count - 1
                ' Only post types with a count in column 2 other than empty or "0".
                If DataGridView2(2, i).Value <> "0" And DataGridView2(2, i).Value <> "" Then
                    ' An exception inside one row, such as a non-numeric quantity, drops the rest
                    ' of that row's triples but keeps what it already stored.
                    Try
                        ' Column 5 is the packed description of the post and the items it carries.
                        Dim Massstrok As String = DataGridView2(5, i).Value
                        ' The first "*" becomes a space so the first field pair reads like the
                        ' catalogue key "column 1 column 11". E.g. "A*B*2*x*C*4*y" becomes "A
                        ' B*2*x*C*4*y" and splits into two triples.
                        Dim MassstrokIN As String = Massstrok.Substring(0, Massstrok.IndexOf("*")) & " " & Massstrok.Substring(Massstrok.IndexOf("*") + 1, Massstrok.Length - Massstrok.IndexOf("*") - 1)
                        ' A column 5 with no "*", or with no value, makes IndexOf or Substring
                        ' throw, so that post row is skipped.
                        Dim Massiv As String() = MassstrokIN.Split("*")
                        ' Length / 3 is a Double, and assigning it to Integer rounds: 7 fields
                        ' give 2 triples, 8 fields give 3.
                        Dim mK As Integer = (Massiv.Length) / 3
                        ' Column 7 holds one "*"-separated section per triple. It is used only
                        ' when its count equals the number of triples.
                        Dim DG2_7() As String = Convert.ToString(DataGridView2(7, i).Value).Split("*")
                        ' Triple j2 uses field j2 × 3 (name or key) and field j2 × 3 + 1 (quantity
                        ' per post). Field j2 × 3 + 2 is not read in this loop.
                        For j2 = 0 To mK - 1
                            ' The first triple is the post itself, looked up in _Стойка_ж_б. The
                            ' others go to PZapolnenie1.
                            If j2 = 0 Then
                                ' The catalogue lookup for the post has its own Try, so a failure
                                ' here still lets the other triples of the row be handled.
                                Try
                                    ' Rows are tried in order. A key not found in the catalogue
                                    ' adds nothing for the post.
                                    For j1 = 0 To Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows.Count - 1
                                        If Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(1) + " " + Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(11) = Massiv(j2 * 3) Then
                                            ' Stays empty unless column 7 supplies a section for
                                            ' this triple.
                                            Dim razdel As String = ""
                                            ' When column 7 has a different number of sections
                                            ' than there are triples, the post keeps an empty
                                            ' section and merges only with other entries of empty
                                            ' section.
                                            If DG2_7.Length = mK Then
                                                ' The section name is swapped for the entry at the
                                                ' same position in PRAZDELgot, which must have an
                                                ' entry for every index of PRAZDEL. E.g. PRAZDEL
                                                ' "a^b", PRAZDELgot "x^y", name "b" gives "y". With
                                                ' no match razdel stays "".
                                                Dim PRAZ1 As String() = PRAZDEL.Split("^")
                                                Dim PRAZ2 As String() = PRAZDELgot.Split("^")
                                                For prv = 0 To PRAZ1.Length - 1
                                                    If DG2_7(j2) = PRAZ1(prv) Then
                                                        razdel = PRAZ2(prv)
                                                        Exit For
                                                    End If
                                                Next
                                            End If
                                            ' Item(10) chooses the array: Massiv1 here, Massiv8,
                                            ' Massiv3 or Massiv5 below. A post of any other
                                            ' category is not counted.
                                            If Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(10) = "Железобетонные элементы" Then
                                                ' An empty array takes the first entry directly at
                                                ' index 0; later entries go through the search
                                                ' below.
                                                If f_Massiv1 = 0 Then
                                                    Massiv1(f_Massiv1, 0) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(2)
                                                    Massiv1(f_Massiv1, 1) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(1)
                                                    Massiv1(f_Massiv1, 2) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(11)
                                                    ' Posts are always counted in pieces.
                                                    Massiv1(f_Massiv1, 3) = "шт."
                                                    ' Per-post quantity × number of posts, e.g. 2 × 5 =
                                                    ' 10, kept as a string.
                                                    Massiv1(f_Massiv1, 4) = Massiv(j2 * 3 + 1) * DataGridView2(2, i).Value
                                                    ' Column 5 is Item(5) × 1000 with three decimals,
                                                    ' e.g. 0.35 gives "350.000"; an empty Item(5) gives "0".
                                                    If IsDBNull(Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(5)) OrElse Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(5) = "" OrElse Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(5) = Nothing Then
                                                        ' DBNull, "" and Nothing all lead to "0" instead of
                                                        ' a conversion that could throw.
                                                        Massiv1(f_Massiv1, 5) = "0"
                                                    Else
                                                        Massiv1(f_Massiv1, 5) = Format(Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(5) * 1000, "0.000")
                                                    End If
                                                    Massiv1(f_Massiv1, 6) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(12)
                                                    Massiv1(f_Massiv1, 10) = razdel
                                                    ' The counter now points at the next free row. Once
                                                    ' all 1001 rows are filled, the next append would go
                                                    ' past index 1000 and throw, which the lookup's Try
                                                    ' catches.
                                                    f_Massiv1 = f_Massiv1 + 1
                                                Else
                                                    ' The bound f_Massiv1 − 1 is read once, so an entry
                                                    ' appended inside the loop is not searched again.
                                                    ' Exit For follows every merge or append.
                                                    For j = 0 To (f_Massiv1 - 1)
                                                        ' With PSORT2 = "0" entries merge on code alone,
                                                        ' whatever their section. Otherwise both code and
                                                        ' section must match.
                                                        If PSORT2 = "0" Then
                                                            ' Code-only merging keeps the section of the first
                                                            ' entry stored for that code.
                                                            If Massiv1(j, 1) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(1) Then
                                                                ' The stored string is converted, added to and
                                                                ' stored back, e.g. "10" + 20 gives "30".
                                                                Massiv1(j, 4) = Massiv1(j, 4) + Massiv(j2 * 3 + 1) * DataGridView2(2, i).Value
                                                                Exit For
                                                            End If
                                                        Else
                                                            ' Both code and section must agree, so the same code
                                                            ' under two sections stays as two entries.
                                                            If Massiv1(j, 1) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(1) And Massiv1(j, 10) = razdel Then
                                                                Massiv1(j, 4) = Massiv1(j, 4) + Massiv(j2 * 3 + 1) * DataGridView2(2, i).Value
                                                                Exit For
                                                            End If
                                                        End If
                                                        ' A new entry is appended only after the last stored
                                                        ' entry was checked without a match.
                                                        If j = (f_Massiv1 - 1) And (Massiv1(j, 1) <> Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(1) Or Massiv1(j, 10) <> razdel) Then
                                                            ' Appended at index f_Massiv1, the next free slot,
                                                            ' with the same fields as the first entry.
                                                            Massiv1(f_Massiv1, 0) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(2)
                                                            Massiv1(f_Massiv1, 1) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(1)
                                                            Massiv1(f_Massiv1, 2) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(11)
                                                            Massiv1(f_Massiv1, 3) = "шт."
                                                            Massiv1(f_Massiv1, 4) = Massiv(j2 * 3 + 1) * DataGridView2(2, i).Value
                                                            If IsDBNull(Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(5)) OrElse Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(5) = "" OrElse Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(5) = Nothing Then
                                                                Massiv1(f_Massiv1, 5) = "0"
                                                            Else
                                                                Massiv1(f_Massiv1, 5) = Format(Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(5) * 1000, "0.000")
                                                            End If
                                                            Massiv1(f_Massiv1, 6) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(12)
                                                            Massiv1(f_Massiv1, 10) = razdel
                                                            f_Massiv1 = f_Massiv1 + 1
                                                            Exit For
                                                        End If
                                                    Next
                                                End If
                                            End If
                                            ' The four category tests are separate If blocks, but
                                            ' item 10 holds one value, so at most one of them
                                            ' stores the post.
                                            If Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(10) = "Деревянные изделия" Then
                                                If f_Massiv8 = 0 Then
                                                    Massiv8(f_Massiv8, 0) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(2)
                                                    Massiv8(f_Massiv8, 1) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(1)
                                                    Massiv8(f_Massiv8, 2) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(11)
                                                    Massiv8(f_Massiv8, 3) = "шт."
                                                    Massiv8(f_Massiv8, 4) = Massiv(j2 * 3 + 1) * DataGridView2(2, i).Value
                                                    ' As in Massiv1, an empty Item(5) is stored as "0"
                                                    ' rather than converted.
                                                    If IsDBNull(Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(5)) OrElse Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(5) = "" OrElse Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(5) = Nothing Then
                                                        Massiv8(f_Massiv8, 5) = "0"
                                                    Else
                                                        Massiv8(f_Massiv8, 5) = Format(Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(5) * 1000, "0.000")
                                                    End If

                                                    Massiv8(f_Massiv8, 6) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(12)
                                                    Massiv8(f_Massiv8, 10) = razdel
                                                    f_Massiv8 = f_Massiv8 + 1
                                                Else
                                                    ' Same search as for Massiv1, over the wooden
                                                    ' entries only.
                                                    For j = 0 To (f_Massiv8 - 1)
                                                        If PSORT2 = "0" Then
                                                            If Massiv8(j, 1) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(1) Then
                                                                Massiv8(j, 4) = Massiv8(j, 4) + Massiv(j2 * 3 + 1) * DataGridView2(2, i).Value
                                                                Exit For
                                                            End If
                                                        Else
                                                            If Massiv8(j, 1) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(1) And Massiv8(j, 10) = razdel Then
                                                                Massiv8(j, 4) = Massiv8(j, 4) + Massiv(j2 * 3 + 1) * DataGridView2(2, i).Value
                                                                Exit For
                                                            End If
                                                        End If
                                                        If j = (f_Massiv8 - 1) And (Massiv8(j, 1) <> Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(1) Or Massiv8(j, 10) <> razdel) Then
                                                            Massiv8(f_Massiv8, 0) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(2)
                                                            Massiv8(f_Massiv8, 1) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(1)
                                                            Massiv8(f_Massiv8, 2) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(11)
                                                            Massiv8(f_Massiv8, 3) = "шт."
                                                            Massiv8(f_Massiv8, 4) = Massiv(j2 * 3 + 1) * DataGridView2(2, i).Value
                                                            If IsDBNull(Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(5)) OrElse Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(5) = "" OrElse Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(5) = Nothing Then
                                                                Massiv8(f_Massiv8, 5) = "0"
                                                            Else
                                                                Massiv8(f_Massiv8, 5) = Format(Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(5) * 1000, "0.000")
                                                            End If
                                                            Massiv8(f_Massiv8, 6) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(12)
                                                            Massiv8(f_Massiv8, 10) = razdel
                                                            f_Massiv8 = f_Massiv8 + 1
                                                            Exit For
                                                        End If
                                                    Next
                                                End If
                                            End If
                                            ' Metal posts go to Massiv3 with the same fields and
                                            ' merge rules.
                                            If Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(10) = "Металлические конструкции" Then
                                                If f_Massiv3 = 0 Then
                                                    Massiv3(f_Massiv3, 0) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(2)
                                                    Massiv3(f_Massiv3, 1) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(1)
                                                    Massiv3(f_Massiv3, 2) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(11)
                                                    Massiv3(f_Massiv3, 3) = "шт."
                                                    Massiv3(f_Massiv3, 4) = Massiv(j2 * 3 + 1) * DataGridView2(2, i).Value
                                                    If IsDBNull(Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(5)) OrElse Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(5) = "" OrElse Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(5) = Nothing Then
                                                        Massiv3(f_Massiv3, 5) = "0"
                                                    Else
                                                        Massiv3(f_Massiv3, 5) = Format(Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(5) * 1000, "0.000")
                                                    End If
                                                    Massiv3(f_Massiv3, 6) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(12)
                                                    Massiv3(f_Massiv3, 10) = razdel
                                                    f_Massiv3 = f_Massiv3 + 1
                                                Else
                                                    For j = 0 To (f_Massiv3 - 1)
                                                        If PSORT2 = "0" Then
                                                            If Massiv3(j, 1) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(1) Then
                                                                Massiv3(j, 4) = Massiv3(j, 4) + Massiv(j2 * 3 + 1) * DataGridView2(2, i).Value
                                                                Exit For
                                                            End If
                                                        Else
                                                            If Massiv3(j, 1) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(1) And Massiv3(j, 10) = razdel Then
                                                                Massiv3(j, 4) = Massiv3(j, 4) + Massiv(j2 * 3 + 1) * DataGridView2(2, i).Value
                                                                Exit For
                                                            End If
                                                        End If
                                                        If j = (f_Massiv3 - 1) And (Massiv3(j, 1) <> Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(1) Or Massiv3(j, 10) <> razdel) Then
                                                            Massiv3(f_Massiv3, 0) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(2)
                                                            Massiv3(f_Massiv3, 1) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(1)
                                                            Massiv3(f_Massiv3, 2) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(11)
                                                            Massiv3(f_Massiv3, 3) = "шт."
                                                            Massiv3(f_Massiv3, 4) = Massiv(j2 * 3 + 1) * DataGridView2(2, i).Value
                                                            If IsDBNull(Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(5)) OrElse Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(5) = "" OrElse Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(5) = Nothing Then
                                                                Massiv3(f_Massiv3, 5) = "0"
                                                            Else
                                                                Massiv3(f_Massiv3, 5) = Format(Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(5) * 1000, "0.000")
                                                            End If
                                                            Massiv3(f_Massiv3, 6) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(12)
                                                            Massiv3(f_Massiv3, 10) = razdel
                                                            f_Massiv3 = f_Massiv3 + 1
                                                            Exit For
                                                        End If
                                                    Next
                                                End If
                                            End If
                                            ' Posts of category "Материалы" go to Massiv5 by the
                                            ' same rules.
                                            If Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(10) = "Материалы" Then
                                                If f_Massiv5 = 0 Then
                                                    Massiv5(f_Massiv5, 0) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(2)
                                                    Massiv5(f_Massiv5, 1) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(1)
                                                    Massiv5(f_Massiv5, 2) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(11)
                                                    Massiv5(f_Massiv5, 3) = "шт."
                                                    Massiv5(f_Massiv5, 4) = Massiv(j2 * 3 + 1) * DataGridView2(2, i).Value
                                                    If IsDBNull(Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(5)) OrElse Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(5) = "" OrElse Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(5) = Nothing Then
                                                        Massiv5(f_Massiv5, 5) = "0"
                                                    Else
                                                        Massiv5(f_Massiv5, 5) = Format(Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(5) * 1000, "0.000")
                                                    End If
                                                    Massiv5(f_Massiv5, 6) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(12)
                                                    Massiv5(f_Massiv5, 10) = razdel
                                                    f_Massiv5 = f_Massiv5 + 1
                                                Else
                                                    For j = 0 To (f_Massiv5 - 1)
                                                        If PSORT2 = "0" Then
                                                            If Massiv5(j, 1) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(1) Then
                                                                Massiv5(j, 4) = Massiv5(j, 4) + Massiv(j2 * 3 + 1) * DataGridView2(2, i).Value
                                                                Exit For
                                                            End If
                                                        Else
                                                            If Massiv5(j, 1) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(1) And Massiv5(j, 10) = razdel Then
                                                                Massiv5(j, 4) = Massiv5(j, 4) + Massiv(j2 * 3 + 1) * DataGridView2(2, i).Value
                                                                Exit For
                                                            End If
                                                        End If
                                                        If j = (f_Massiv5 - 1) And (Massiv5(j, 1) <> Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(1) Or Massiv5(j, 10) <> razdel) Then
                                                            Massiv5(f_Massiv5, 0) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(2)
                                                            Massiv5(f_Massiv5, 1) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(1)
                                                            Massiv5(f_Massiv5, 2) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(11)
                                                            Massiv5(f_Massiv5, 3) = "шт."
                                                            Massiv5(f_Massiv5, 4) = Massiv(j2 * 3 + 1) * DataGridView2(2, i).Value
                                                            If IsDBNull(Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(5)) OrElse Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(5) = "" OrElse Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(5) = Nothing Then
                                                                Massiv5(f_Massiv5, 5) = "0"
                                                            Else
                                                                Massiv5(f_Massiv5, 5) = Format(Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(5) * 1000, "0.000")
                                                            End If
                                                            Massiv5(f_Massiv5, 6) = Совместная_работа_ZENTATIX.Database1DataSet1._Стойка_ж_б.Rows(j1).Item(12)
                                                            Massiv5(f_Massiv5, 10) = razdel
                                                            f_Massiv5 = f_Massiv5 + 1
                                                            Exit For
                                                        End If
                                                    Next

                                                End If
                                            End If
                                            ' The first catalogue row with the key wins.
                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try
                            Else
                                ' StrokaMnoj1 is the name field of the triple and is passed on
                                ' unchanged.
                                Dim StrokaMnoj1 As String = Massiv(j2 * 3 + 0)
                                ' Other triples: field 0 is the name and field 1 the per-post
                                ' quantity, multiplied by the number of posts.
                                Dim StrokaMnoj2 As String = Massiv(j2 * 3 + 1) * DataGridView2(2, i).Value
                                ' The section rules differ from those for the post triple. A
                                ' matching column 7 is translated, an empty column 7 uses the
                                ' fallback, and anything else leaves "".
                                Dim razdel As String = ""
                                If DG2_7.Length = mK Then
                                    ' Same positional swap as for the post, applied when column 7
                                    ' has one section per triple.
                                    Dim PRAZ1 As String() = PRAZDEL.Split("^")
                                    Dim PRAZ2 As String() = PRAZDELgot.Split("^")
                                    For prv = 0 To PRAZ1.Length - 1
                                        If DG2_7(j2) = PRAZ1(prv) Then
                                            razdel = PRAZ2(prv)
                                            Exit For
                                        End If
                                    Next
                                Else
                                    ' Only when column 7 is empty is the section paired with
                                    ' "!Раздел отсутствует" used. The post triple has no such
                                    ' fallback.
                                    If DataGridView2(7, i).Value = "" Then
                                        ' The fallback entry's position in PRAZDEL selects the
                                        ' section. If PRAZDEL has no such entry, razdel stays "".
                                        Dim PRAZ1 As String() = PRAZDEL.Split("^")
                                        Dim PRAZ2 As String() = PRAZDELgot.Split("^")
                                        For prv = 0 To PRAZ1.Length - 1
                                            If PRAZ1(prv) = "!Раздел отсутствует" Then
                                                razdel = PRAZ2(prv)
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If
                                ' Entries that total "0" are left out.
                                If StrokaMnoj2 <> "0" Then
                                    ' The category array is not chosen here. The call receives the
                                    ' section, the name, the quantity, and all ten arrays with
                                    ' their counters.
                                    PZapolnenie1(razdel, StrokaMnoj1, StrokaMnoj2, Massiv1, f_Massiv1, Massiv2, f_Massiv2, Massiv3, f_Massiv3, Massiv4, f_Massiv4, Massiv5, f_Massiv5, Massiv6, f_Massiv6, Massiv7, f_Massiv7, Massiv8, f_Massiv8, Massiv9, f_Massiv9, Massiv10, f_Massiv10)
                                End If
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                End If
            Next
        Catch ex As Exception

        End Try

        ' The fittings pass reads each post row with a count again, this time from column 6.
        Try
            For x = 0 To DataGridView2.Rows.Count - 1
                ' Same count filter as the posts pass, so the fittings of posts with no count are
                ' skipped too.
                If DataGridView2(2, x).Value <> "0" And DataGridView2(2, x).Value <> "" Then
                    ' Column 6 holds "#"-separated lines, each with "^"-separated groups of
                    ' "*"-fields. Field 0 is a multiplier and field 1 a section label.
                    Dim Massstr As String() = Convert.ToString(DataGridView2(6, x).Value).Split("#")
                    ' i is the line index; plus one, it is the line number written into the
                    ' section.
                    For i = 0 To Massstr.Length - 1
                        Dim mas2 As String() = Massstr(i).Split("^")
                        ' Each "^" group is handled alone. A group whose multiplier is "0" or
                        ' empty is skipped.
                        For j = 0 To mas2.Length - 1
                            Dim mas3 As String() = mas2(j).Split("*")
                            If mas3(0) <> "0" And mas3(0) <> "" Then
                                ' A failing group, e.g. one with a non-numeric quantity, drops
                                ' only that group.
                                Try
                                    ' Dropping field 0 leaves the label at index 0 and triples
                                    ' from index 1: name, quantity, unused. E.g. 7 fields give (6
                                    ' / 3) − 1 = 1, so k runs over two triples.
                                    Dim mas4a As String = mas2(j).Remove(0, (mas2(j).IndexOf("*")) + 1)
                                    ' mas4(0) is the section label, and the items start at index
                                    ' 1.
                                    Dim mas4 As String() = mas4a.Split("*")
                                    ' A label alone gives (0 / 3) − 1 = −1, so no items are read.
                                    ' A label with one name and quantity gives (2 / 3) − 1 ≈
                                    ' −0.33, which rounds to 0, so one item is read.
                                    Dim mK As Integer = ((mas4.Length - 1) / 3) - 1
                                    For k = 0 To mK
                                        ' Field k × 3 + 1 is the item name and k × 3 + 2 its
                                        ' quantity; k × 3 + 3 is not read.
                                        Dim SPstr As String = mas4(k * 3 + 1)
                                        ' Quantity × number of posts × group multiplier, e.g. 3 ×
                                        ' 5 × 2 = 30.
                                        Dim countstr As String = mas4(k * 3 + 2) * DataGridView2(2, x).Value * mas3(0)
                                        ' Section is the label plus the line number, counted from
                                        ' 1 in "#" order. An unmatched name stays as built instead
                                        ' of becoming "".
                                        Dim razdel As String = mas3(1) & " - линия №" & (i + 1)
                                        ' PRAZDEL and PRAZDELgot are split again for every item,
                                        ' and the lookup is the same positional swap as for posts.
                                        Dim PRAZ1 As String() = PRAZDEL.Split("^")
                                        Dim PRAZ2 As String() = PRAZDELgot.Split("^")
                                        ' A match replaces the built label with the PRAZDELgot
                                        ' entry at the same position.
                                        For prv = 0 To PRAZ1.Length - 1
                                            If razdel = PRAZ1(prv) Then
                                                razdel = PRAZ2(prv)
                                                Exit For
                                            End If
                                        Next
                                        ' Unlike the posts pass, a total of "0" is passed on here
                                        ' as well.
                                        PZapolnenie1(razdel, SPstr, countstr, Massiv1, f_Massiv1, Massiv2, f_Massiv2, Massiv3, f_Massiv3, Massiv4, f_Massiv4, Massiv5, f_Massiv5, Massiv6, f_Massiv6, Massiv7, f_Massiv7, Massiv8, f_Massiv8, Massiv9, f_Massiv9, Massiv10, f_Massiv10)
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
        ' The crossing materials pass runs after posts and fittings, so its entries join the same
        ' arrays and counters.
        Try
            ' Non-cable items of the crossings. The field layout per type is the same as for
            ' cables above, and no TextBox106 allowance is applied here. A failure inside one
            ' crossing drops only that crossing.
            For Kolpux = 0 To DataGridView10K.Rows.Count - 1
                ' Per-crossing Try, as in the cable pass.
                Try
                If DataGridView10K(4, Kolpux).Value <> "0" And DataGridView10K(4, Kolpux).Value <> "" Then
                    If DataGridView10K(5, Kolpux).Value <> Nothing And DataGridView10K(5, Kolpux).Value <> "" Then
                        If DataGridView10K(1, Kolpux).Value = "Закрытый переход" Then
                            Dim Mpux As String() = DataGridView10K(5, Kolpux).Value.ToString.Split("^")
                            For j = 0 To Mpux.Length - 1
                                Dim Mpux1 As String() = Mpux(j).Split("*")
                                ' The opposite filter to the cable pass: marked items whose kind
                                ' is not "Кабель".
                                If Mpux1(7) <> "Кабель" And Mpux1(1) = "1" Then
                                    Dim PSpux As String = Mpux1(0)
                                    Dim CountSPspux As String = "0"
                                    ' For "Закрытый переход" the amount is field 2 × crossing
                                    ' count, unrounded, with the section in field 6.
                                    CountSPspux = Mpux1(2) * DataGridView10K(4, Kolpux).Value
                                    Dim RazdelSP As String = Mpux1(6)
                                    ' An unmatched section stays as the raw field text rather than
                                    ' becoming "".
                                    Dim PRAZ1 As String() = PRAZDEL.Split("^")
                                    Dim PRAZ2 As String() = PRAZDELgot.Split("^")
                                    For prv = 0 To PRAZ1.Length - 1
                                        If RazdelSP = PRAZ1(prv) Then
                                            RazdelSP = PRAZ2(prv)
                                            Exit For
                                        End If
                                    Next
                                    ' KZapolnenie1 receives the section, name and amount with
                                    ' every array and counter, as PZapolnenie1 does.
                                    KZapolnenie1(RazdelSP, PSpux, CountSPspux, Massiv1, f_Massiv1, Massiv2, f_Massiv2, Massiv3, f_Massiv3, Massiv4, f_Massiv4, Massiv5, f_Massiv5, Massiv6, f_Massiv6, Massiv7, f_Massiv7, Massiv8, f_Massiv8, Massiv9, f_Massiv9, Massiv10, f_Massiv10)
                                End If
                            Next
                        ElseIf DataGridView10K(1, Kolpux).Value = "Прокладка по мет.конструкциям" Then
                            Dim Mpux As String() = DataGridView10K(5, Kolpux).Value.ToString.Split("^")
                            For j = 0 To Mpux.Length - 1
                                Dim Mpux1 As String() = Mpux(j).Split("*")
                                If Mpux1(8) <> "Кабель" And Mpux1(1) = "1" Then
                                    Dim PSpux As String = Mpux1(0)
                                    Dim CountSPspux As String = "0"
                                    ' z is the crossing count as a Double. Non-numeric text throws
                                    ' and ends this crossing.
                                    Dim z As Double = DataGridView10K(4, Kolpux).Value
                                    ' The default divisor 1 keeps the amount unchanged when field
                                    ' 4 is empty.
                                    Dim w As Double = 1
                                    ' Field 4 divides the total, defaulting to 1 when empty.
                                    If Mpux1(4) <> "" Then w = Mpux1(4)
                                    ' Pieces are rounded up: 7 crossings × 3 / 2 = 10.5 gives 11,
                                    ' while 12 / 2 = 6 stays 6.
                                    If Mpux1(3) = "шт." Then
                                        Dim ch1 As Double = z * Mpux1(2) / w
                                        Dim ch2 As Double = Math.Truncate(z * Mpux1(2) / w)
                                        ' The two are equal only when the quotient has no
                                        ' fractional part; otherwise one is added to round up.
                                        If ch1 = ch2 Then
                                            CountSPspux = ch2
                                        Else
                                            CountSPspux = ch2 + 1
                                        End If
                                    Else

                                        ' A failing conversion leaves CountSPspux at "0", and the
                                        ' item is still passed on with that amount.
                                        Try
                                            ' Other units keep two decimals.
                                            CountSPspux = Format(z * Mpux1(2) / w, "0.00")
                                        Catch ex As Exception

                                        End Try
                                    End If
                                    ' The section is field 7 for this type and field 9 for the
                                    ' others.
                                    Dim RazdelSP As String = Mpux1(7)
                                    Dim PRAZ1 As String() = PRAZDEL.Split("^")
                                    Dim PRAZ2 As String() = PRAZDELgot.Split("^")
                                    ' For this type the raw section comes from field 7 and is
                                    ' swapped the same way.
                                    For prv = 0 To PRAZ1.Length - 1
                                        If RazdelSP = PRAZ1(prv) Then
                                            RazdelSP = PRAZ2(prv)
                                            Exit For
                                        End If
                                    Next
                                    KZapolnenie1(RazdelSP, PSpux, CountSPspux, Massiv1, f_Massiv1, Massiv2, f_Massiv2, Massiv3, f_Massiv3, Massiv4, f_Massiv4, Massiv5, f_Massiv5, Massiv6, f_Massiv6, Massiv7, f_Massiv7, Massiv8, f_Massiv8, Massiv9, f_Massiv9, Massiv10, f_Massiv10)
                                End If
                            Next
                        Else
                            Dim Mpux As String() = DataGridView10K(5, Kolpux).Value.ToString.Split("^")
                            For j = 0 To Mpux.Length - 1
                                Dim Mpux1 As String() = Mpux(j).Split("*")
                                If Mpux1(8) <> "Кабель" And Mpux1(1) = "1" Then
                                    Dim PSpux As String = Mpux1(0)
                                    Dim CountSPspux As String = "0"
                                    ' q is the crossing count as a Double. Non-numeric text throws
                                    ' and ends this crossing.
                                    Dim q As Double = DataGridView10K(4, Kolpux).Value
                                    Dim w As Double = 1
                                    ' Fields shift by one: amount in field 3, unit in field 4,
                                    ' divisor in field 5.
                                    If Mpux1(5) <> "" Then w = Mpux1(5)
                                    If Mpux1(4) = "шт." Then
                                        ' Field 3 is used when set, otherwise field 2. E.g. q = 5,
                                        ' field 3 empty, field 2 = 3, divisor 2 gives 7.5, rounded
                                        ' up to 8.
                                        Dim ch1 As Double = q * If(Mpux1(3) <> "", Mpux1(3), Mpux1(2)) / w
                                        Dim ch2 As Double = Math.Truncate(q * If(Mpux1(3) <> "", Mpux1(3), Mpux1(2)) / w)
                                        If ch1 = ch2 Then
                                            CountSPspux = ch2
                                        Else
                                            CountSPspux = ch2 + 1
                                        End If
                                    Else

                                        Try
                                            ' With field 3 empty, field 2 is taken as the amount.
                                            If Mpux1(3) <> "" Then
                                                ' E.g. q = 4, field 3 = 1.5 and divisor 1 give
                                                ' "6.00".
                                                CountSPspux = Format(q * Mpux1(3) / w, "0.00")
                                            Else
                                                CountSPspux = Format(q * Mpux1(2) / w, "0.00")
                                            End If

                                        Catch ex As Exception

                                        End Try
                                    End If
                                    Dim RazdelSP As String = Mpux1(9)
                                    Dim PRAZ1 As String() = PRAZDEL.Split("^")
                                    Dim PRAZ2 As String() = PRAZDELgot.Split("^")
                                    For prv = 0 To PRAZ1.Length - 1
                                        If RazdelSP = PRAZ1(prv) Then
                                            RazdelSP = PRAZ2(prv)
                                            Exit For
                                        End If
                                    Next
                                    KZapolnenie1(RazdelSP, PSpux, CountSPspux, Massiv1, f_Massiv1, Massiv2, f_Massiv2, Massiv3, f_Massiv3, Massiv4, f_Massiv4, Massiv5, f_Massiv5, Massiv6, f_Massiv6, Massiv7, f_Massiv7, Massiv8, f_Massiv8, Massiv9, f_Massiv9, Massiv10, f_Massiv10)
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
        ' The output block runs PVIVOD1 first, then the trimming and the column 11 check on the
        ' finished grid.
        Try
            ' PVIVOD1 gets raiz, which is 2 after a clean cable section, with every array and
            ' counter. It runs before the trimming, so the rows it writes are tidied too.
            Try
                ' Writes the ten arrays into DataGridView5, numbering from raiz.
                PVIVOD1(raiz, Massiv1, f_Massiv1, Massiv2, f_Massiv2, Massiv3, f_Massiv3, Massiv4, f_Massiv4, Massiv5, f_Massiv5, Massiv6, f_Massiv6, Massiv7, f_Massiv7, Massiv8, f_Massiv8, Massiv9, f_Massiv9, Massiv10, f_Massiv10)
            Catch ex As Exception

            End Try
            Try
                ' All rows are visited, including section headers.
                For i1 = 0 To DataGridView5.Rows.Count - 1
                    Dim mys As String
                    ' The cell value is taken as a String, so a numeric value arrives as its text.
                    mys = DataGridView5(5, i1).Value
                    If mys <> Nothing Or mys <> "" Then
                        ' Only numbers with a decimal separator are trimmed; otherwise "100" would
                        ' lose its zeros. Both "," and "." are checked because the separator
                        ' follows the current culture.
                        If mys.Contains(",") Or mys.Contains(".") Then
                            ' Always looks at the last character: k2 is reset to the new length,
                            ' which Step -1 brings back to the last index. E.g. "61.20" gives
                            ' "61.2", "250.000" gives "250" and "0.000" gives "0".
                            For k2 = mys.Length - 1 To 0 Step -1
                                If mys(k2) = "0" Then
                                    mys = mys.Substring(0, mys.Length - 1)
                                    k2 = mys.Length
                                Else
                                    ' At the first non-zero character, a trailing separator is
                                    ' removed and the loop stops. So "12.50" becomes "12.5" and
                                    ' "40.0" becomes "40".
                                    If mys(k2) = "," Or mys(k2) = "." Then mys = mys.Substring(0, mys.Length - 1)
                                    Exit For
                                End If
                            Next
                            ' Written back only when a separator was present, so whole numbers
                            ' keep their text.
                            DataGridView5(5, i1).Value = mys
                        End If
                    End If
                    ' Column 6 gets the same trimming, e.g. "0.245" stays and "1.500" becomes
                    ' "1.5".
                    mys = DataGridView5(6, i1).Value
                    If mys <> Nothing Or mys <> "" Then
                        If mys.Contains(",") Or mys.Contains(".") Then
                            For k2 = mys.Length - 1 To 0 Step -1
                                If mys(k2) = "0" Then
                                    mys = mys.Substring(0, mys.Length - 1)
                                    k2 = mys.Length
                                Else
                                    If mys(k2) = "," Or mys(k2) = "." Then mys = mys.Substring(0, mys.Length - 1)
                                    Exit For
                                End If
                            Next
                            DataGridView5(6, i1).Value = mys
                        End If
                    End If
                Next
            Catch ex As Exception

            End Try
            Try
                ' Column 11 is shown only when some row has text in column 10.
                DataGridView5.Columns(11).Visible = False
                For i = 0 To DataGridView5.Rows.Count - 1
                    ' The first row with text is enough to show the column.
                    If DataGridView5(10, i).Value <> "" And DataGridView5(10, i).Value <> Nothing Then
                        DataGridView5.Columns(11).Visible = True
                        Exit For
                    End If
                Next
            Catch ex As Exception

            End Try
            ' Leaves no row highlighted when the grid appears.
            DataGridView5.ClearSelection()
            ' Setting CurrentCell to Nothing also removes the current cell, which ClearSelection
            ' alone leaves in place.
            DataGridView5.CurrentCell = Nothing
            ' The notice has its own Try, so a failure to show it does not affect the finished
            ' grid.
            Try
                ' Random.Next with equal bounds returns that bound, so these are always 2000 and
                ' 100.
                Dim popupNotifier1 As New ToastForm(rng.Next(2000, 2000), "Спецификация сформирована!!!") With {.Height = rng.Next(100, 100)}
                popupNotifier1.Show()
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
    End Sub

End Class
