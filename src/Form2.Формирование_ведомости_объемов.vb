' Turns the wire, item and cable-line grids into one numbered list of work quantities when the
' toolbar button is clicked. The handler first checks that some input exists and that the reserve
' percentage is numeric, and asks for confirmation. It then empties the list grid and refills it
' in a fixed order: section 1 with wire and cable lengths, then either a flat run of blocks or one
' block per section key, and finally a pass that trims trailing zeros from every quantity. Two
' counters carry the numbering across all blocks: ColNach for top-level numbers and nachstolb for
' the sub-numbers of section 1. The tables in Form1.Database1DataSet1 supply names, per-project
' flags and units, and the scratch grid is emptied before each block, so totals merge by name only
' inside that block.
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Spreadsheet
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Data.SqlClient
Imports System.Management
Imports System.Data.SqlServerCe
Imports System.Data.SQLite
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This builds the bill of quantities in DataGridView330 from DataGridView3 (wires),
    ''' DataGridView2 (column 8 items, column 6 branches, column 2 counts) and DataGridView10K
    ''' (cable lines). DataGridView23 serves as a scratch grid for the totals. List columns are: 0
    ''' number, 1 name, 2 quantity, 3 unit, 4 left empty. Each block has its own Try, so a failing
    ''' block is skipped silently and the rest of the list still builds.
    ''' </summary>
    Private Sub ToolStripButton66_Click(sender As Object, e As EventArgs) Handles ToolStripButton66.Click
        ' Everything below runs inside this Try. Its empty Catch ends the click without any
        ' message if an exception gets past the inner guards, and the list is left in whatever
        ' state it had reached.
        Try
            ' ColNach is the running top-level number. It is 1 for section 1 and is raised once
            ' that section is done. In flat mode each listed item then takes it and raises it; in
            ' section mode each numbered header does, and its items use ColNach - 1 as their
            ' prefix.
            Dim ColNach As Integer = 1
            ' These four locals serve only the confirmation prompt further down.
            Dim mes As String
            Dim caption As String
            Dim style As MsgBoxStyle
            Dim response As MsgBoxResult
            ' At least one of the wire or cable grids must have rows. If only cable rows exist, at
            ' least one must have a quantity in column 4 that is neither blank nor zero.
            If DataGridView2.RowCount = 0 And DataGridView10K.RowCount = 0 Then
                ' The check returns before the list grid is touched, so the previous list stays on
                ' screen.
                MsgBox("Не заполнены исходные данные для ZENTATIX!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
            ' If the scan below throws, the exception is swallowed and the handler goes on as if
            ' usable cable data had been found.
            Try
                ' The cable quantities are checked only when the item grid is empty. With any item
                ' rows present, the cable grid may be entirely blank and the list is still built.
                If DataGridView2.RowCount = 0 Then
                    Try
                        ' Used as a 0/1 flag that turns 1 once a usable quantity is seen.
                        Dim kolZapolneno As Integer = 0
                        ' A single filled quantity is enough; the remaining rows are not checked.
                        For i As Integer = 0 To DataGridView10K.Rows.Count - 1
                            ' When the cell holds text, both comparisons are textual, so values
                            ' such as "0.0" or "00" count as filled quantities.
                            If DataGridView10K.Item(4, i).Value <> "" And DataGridView10K.Item(4, i).Value <> "0" Then
                                kolZapolneno = 1
                            End If
                        Next
                        ' Zero here means every cable row has a blank or "0" quantity. The case of
                        ' two empty grids was already handled above.
                        If kolZapolneno = 0 Then
                            MsgBox("Не заполнены исходные данные для ZENTATIX!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            Exit Sub
                        End If
                    Catch ex As Exception

                    End Try
                End If
            Catch ex As Exception

            End Try
            ' The reserve goes into every length, so it must be a number.
            If Not IsNumeric(TextBox106.Text) Then
                ' Only the reserve is checked up front. TextBox101 and ComboBox37 are converted
                ' later inside their own Try blocks, where a non-numeric value leaves a quantity
                ' unchanged or empty instead of stopping the run.
                MsgBox("Неверное значение запаса!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If
            ' The prompt text, buttons and caption are set up separately and combined in the
            ' MsgBox call below, where TopMostMsg is also added to the style.
            mes = "Вы уверены, что хотите сформировать ведомость объёмов работ!!!"
            style = MsgBoxStyle.YesNoCancel
            caption = "Сообщение"
            ' The value 32 adds the question icon to the Yes/No/Cancel buttons. Any answer other
            ' than Yes stops here.
            response = MsgBox(mes, style + MsgBoxStyle.Question + TopMostMsg, caption)
            If response = vbNo Or response = vbCancel Or response = vbAbort Or response = vbIgnore Then
                Exit Sub
            Else
                ' A failure while clearing or hiding is ignored, and the rebuild goes on adding
                ' rows after whatever the grid still holds.
                Try
                    ' The previous list is cleared and hidden while it is rebuilt. It is shown again
                    ' at the end, even when a block has failed.
                    DataGridView330.Rows.Clear()
                    DataGridView330.Visible = False
                Catch ex As Exception

                End Try
                ' This Try spans all of section 1. Each wire and cable row also has its own Try,
                ' so an escape to this Catch is rare. If one happens, the ColNach increment at the
                ' end of the section is skipped, and later blocks start their numbering at 1.
                Try
                    ' This is the sub-number within section 1, giving 1.1, 1.2 and so on, shared
                    ' by wires and cables.
                    Dim nachstolb As Integer = 1
                    ' Only the header is guarded here. The matched-wire loop below relies on this
                    ' row existing, because it appends a new row only while scanning the rows
                    ' already present.
                    Try
                        ' The section 1 header, numbered "1", is always added, even when no wire
                        ' or cable follows.
                        DataGridView330.Rows.Add()
                        ' The header's number is written as text, and its quantity cell stays
                        ' empty. The trim pass at the end relies on that empty cell to skip the
                        ' row.
                        DataGridView330.Item(0, DataGridView330.Rows.Count - 1).Value = "1"
                        ' The section 1 title is fixed text. Section-mode titles, by contrast,
                        ' come from PRAZDELVgot.
                        DataGridView330.Item(1, DataGridView330.Rows.Count - 1).Value = "Прокладка провода/кабеля:"
                        ' Every cell of a header row gets the light red colour (255, 192, 192).
                        ' All block and section headers below use the same colour, and item rows
                        ' keep the default.
                        For ss As Integer = 0 To DataGridView330.ColumnCount - 1
                            DataGridView330.Item(ss, DataGridView330.Rows.Count - 1).Style.BackColor = System.Drawing.Color.FromArgb(255, 192, 192)
                        Next
                        ' Only the name cell is realigned; the other cells keep the column's
                        ' alignment.
                        DataGridView330.Item(1, DataGridView330.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Catch ex As Exception

                    End Try

                    ' This is the position of the selected project (ComboBox100) in the Проект
                    ' table. It stays 0 when no project name matches, in which case the first
                    ' project's flags are read.
                    Dim nomoper3 As Integer = 0
                    ' A lookup failure is ignored, and nomoper3 keeps 0.
                    Try
                        ' Column 1 of the Проект table is compared with the combo box text as a
                        ' string. If names repeat, the first matching row wins.
                        For n6 As Integer = 0 To Form1.Database1DataSet1.Проект.Rows.Count - 1
                            If Form1.Database1DataSet1.Проект.Rows(n6).Item(1).ToString = ComboBox100.Text Then
                                nomoper3 = n6
                                Информация1.proect = ComboBox100.Text
                                Exit For
                            End If
                        Next
                    Catch ex As Exception

                    End Try

                    ' Each row of DataGridView3 contributes one line length, so a wire listed on
                    ' two rows is counted twice. The same TextBox101 length is used for every
                    ' wire.
                    For c4 As Integer = 0 To DataGridView3.Rows.Count - 1
                        ' A failure anywhere in one wire's handling drops only that wire. An
                        ' update or append already made for it stays in the list.
                        Try
                            ' If the catalog is empty, this loop never runs and no wire is listed
                            ' at all. Otherwise the scan stops at the first catalog row that
                            ' matches by name and is flagged for the project.
                            For c6 As Integer = 0 To Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                                ' Column 10 of the wire catalog holds one "^"-separated flag per
                                ' project, read at the position nomoper3. A wire is counted under
                                ' its catalog rules only when the flag for the selected project is
                                ' "1". A flag string shorter than the project index counts as not
                                ' flagged for that project.
                                Dim projectFlags As String() = Form1.Database1DataSet1.Провода_Ункомтех.Rows(c6).Item(10).ToString.Split("^")
                                ' The catalog key is column 1, a space and column 2, and it must
                                ' equal the grid text exactly. AndAlso stops the flag array from
                                ' being indexed when the name does not match or the index is out
                                ' of range.
                                If Form1.Database1DataSet1.Провода_Ункомтех.Rows(c6).Item(1).ToString & " " & Form1.Database1DataSet1.Провода_Ункомтех.Rows(c6).Item(2).ToString = DataGridView3.Item(0, c4).Value _
                                    AndAlso nomoper3 < projectFlags.Length AndAlso projectFlags(nomoper3) = "1" Then
                                    ' Existing list rows are searched by name, so a wire repeated
                                    ' in DataGridView3 adds to one total. The section header added
                                    ' above guarantees at least one row, so the check on the last
                                    ' row always gets the chance to append. The loop bound is
                                    ' fixed on entry, so the appended row ends the loop.
                                    For j8 As Integer = 0 To DataGridView330.Rows.Count - 1
                                        ' At this point the list holds only the section header and
                                        ' the wire rows added in earlier iterations, so these are
                                        ' the only rows a wire can merge with.
                                        If DataGridView330.Item(1, j8).Value = DataGridView3.Item(0, c4).Value Then
                                            ' A conversion failure here is swallowed, and the row
                                            ' keeps its previous total. The Exit For below still
                                            ' runs, so no duplicate row is created.
                                            Try
                                                ' ComboBox37 is read only when it is visible, and
                                                ' its text is the multiplier. When it is hidden, the
                                                ' multiplier comes from the name test instead.
                                                If ComboBox37.Visible = True Then
                                                    ' The length is TextBox101 × ComboBox37 × (1 +
                                                    ' TextBox106 / 100), rounded to whole metres by "0".
                                                    ' For example, 1000 × 2 × 1.02 gives 2040.
                                                    DataGridView330.Item(2, j8).Value = Strings.Format(CDbl(DataGridView330.Item(2, j8).Value) + CType(TextBox101.Text, Double) * CDbl(ComboBox37.Text) * (1 + (CDbl(TextBox106.Text) / 100)), "0")
                                                Else
                                                    ' When ComboBox37 is hidden, the length is tripled
                                                    ' unless the name contains СИП-1, СИП-2 or СИП-4.
                                                    ' For example, 1000 m with a 2 % reserve gives 3060
                                                    ' for other wires and 1020 for those.
                                                    If Not DataGridView3.Item(0, c4).Value.ToString.Contains("СИП-1") And Not DataGridView3.Item(0, c4).Value.ToString.Contains("СИП-2") And Not DataGridView3.Item(0, c4).Value.ToString.Contains("СИП-4") Then
                                                        DataGridView330.Item(2, j8).Value = Strings.Format(CDbl(DataGridView330.Item(2, j8).Value) + 3 * CType(TextBox101.Text, Double) * (1 + (CDbl(TextBox106.Text) / 100)), "0")
                                                    Else
                                                        DataGridView330.Item(2, j8).Value = Strings.Format(CDbl(DataGridView330.Item(2, j8).Value) + CType(TextBox101.Text, Double) * (1 + (CDbl(TextBox106.Text) / 100)), "0")
                                                    End If
                                                End If
                                            Catch ex As Exception

                                            End Try

                                            ' Leaving the row scan after an update stops the
                                            ' last-row branch from also appending a row for the
                                            ' same wire.
                                            Exit For
                                        ElseIf j8 = DataGridView330.Rows.Count - 1 Then
                                            ' This branch is reached only when the last row is
                                            ' scanned without a name match, so each wire name gets
                                            ' at most one row from it.
                                            DataGridView330.Rows.Add()
                                            ' ColNach is still 1 during section 1, so sub-numbers
                                            ' read 1.1, 1.2 and so on. The first wire appended
                                            ' gets "1.1".
                                            DataGridView330.Item(0, DataGridView330.Rows.Count - 1).Value = ColNach & "." & nachstolb
                                            DataGridView330.Item(1, DataGridView330.Rows.Count - 1).Value = DataGridView3.Item(0, c4).Value
                                            ' Every wire and cable row of section 1 gets the unit
                                            ' "м".
                                            DataGridView330.Item(3, DataGridView330.Rows.Count - 1).Value = "м"
                                            DataGridView330.Item(4, DataGridView330.Rows.Count - 1).Value = ""
                                            ' A new row uses the same formulas as the update
                                            ' branch above, without a previous total.
                                            Try
                                                If ComboBox37.Visible = True Then
                                                    DataGridView330.Item(2, DataGridView330.Rows.Count - 1).Value = Strings.Format(CType(TextBox101.Text, Double) * CDbl(ComboBox37.Text) * (1 + (CDbl(TextBox106.Text) / 100)), "0")
                                                Else
                                                    If Not DataGridView3.Item(0, c4).Value.ToString.Contains("СИП-1") And Not DataGridView3.Item(0, c4).Value.ToString.Contains("СИП-2") And Not DataGridView3.Item(0, c4).Value.ToString.Contains("СИП-4") Then
                                                        DataGridView330.Item(2, DataGridView330.Rows.Count - 1).Value = Strings.Format(3 * CType(TextBox101.Text, Double) * (1 + (CDbl(TextBox106.Text) / 100)), "0")
                                                    Else
                                                        DataGridView330.Item(2, DataGridView330.Rows.Count - 1).Value = Strings.Format(CType(TextBox101.Text, Double) * (1 + (CDbl(TextBox106.Text) / 100)), "0")
                                                    End If
                                                End If
                                            Catch ex As Exception

                                            End Try
                                            ' The sub-number advances only when a row is appended,
                                            ' never on an update.
                                            nachstolb = nachstolb + 1
                                        End If
                                    Next

                                    ' Once a flagged match has been handled, the rest of the
                                    ' catalog is skipped, so duplicate catalog rows do not add the
                                    ' length twice.
                                    Exit For
                                ElseIf c6 = Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1 And Form1.Database1DataSet1.Провода_Ункомтех.Rows(c6).Item(1).ToString & " " & Form1.Database1DataSet1.Провода_Ункомтех.Rows(c6).Item(2).ToString <> DataGridView3.Item(0, c4).Value Then
                                    ' Unlike the matched branch, this one does not look for an
                                    ' existing row. An unmatched wire on two rows of DataGridView3
                                    ' therefore gets two list rows with separate sub-numbers.
                                    DataGridView330.Rows.Add()
                                    DataGridView330.Item(0, DataGridView330.Rows.Count - 1).Value = ColNach & "." & nachstolb
                                    ' The name is copied from DataGridView3 as it stands, since no
                                    ' catalog row supplied one.
                                    DataGridView330.Item(1, DataGridView330.Rows.Count - 1).Value = DataGridView3.Item(0, c4).Value
                                    DataGridView330.Item(3, DataGridView330.Rows.Count - 1).Value = "м"
                                    Try
                                        ' Unmatched wires ignore ComboBox37 and the tripling rule:
                                        ' 1000 m with a 2 % reserve gives 1020. If the conversion
                                        ' fails, the row stays in the list with an empty quantity.
                                        DataGridView330.Item(2, DataGridView330.Rows.Count - 1).Value = Strings.Format(CType(TextBox101.Text, Double) * (1 + (CDbl(TextBox106.Text) / 100)), "0")
                                    Catch ex As Exception

                                    End Try
                                    DataGridView330.Item(4, DataGridView330.Rows.Count - 1).Value = ""
                                    nachstolb = nachstolb + 1
                                End If
                            Next
                        Catch ex As Exception

                        End Try
                    Next


                    ' The second half of section 1 adds cable lengths from DataGridView10K. Column
                    ' 4 is the row quantity, and column 5 is a "^"-separated list of items with
                    ' "*"-separated fields. Only items of type "Кабель" with field 1 = "1" are
                    ' counted here. Non-cable items go to the cable-line block later. A failure
                    ' inside one row drops only that row.
                    For c4 As Integer = 0 To DataGridView10K.Rows.Count - 1
                        Try
                        ' Rows with a blank or zero quantity, or no item list, contribute nothing.
                        If DataGridView10K.Item(4, c4).Value <> "" And DataGridView10K.Item(4, c4).Value <> "0" Then
                            ' A row with no item list is skipped, even when its quantity is set.
                            If DataGridView10K.Item(5, c4).Value <> "" And DataGridView10K.Item(5, c4).Value <> Nothing Then
                                ' Each "^" piece is one item. A doubled or trailing "^" yields an
                                ' empty piece, which counts as an item with too few fields.
                                Dim form10k As String() = DataGridView10K.Item(5, c4).Value.ToString.Split("^")
                                ' Field positions depend on the row type. For "Закрытый переход",
                                ' the type is field 7, the unit field 3 and the amount field 2.
                                ' For every other row, the type is field 8, the unit field 4 and
                                ' the amount field 3. An item with too few fields throws, which
                                ' drops the rest of this row.
                                If DataGridView10K.Item(1, c4).Value = "Закрытый переход" Then
                                    For hj As Integer = 0 To form10k.Length - 1
                                        Dim polya As String() = form10k(hj).Split("*")
                                        ' Field 1 is the inclusion flag in both layouts, and only
                                        ' "1" counts. The type must be exactly "Кабель".
                                        If polya(7) = "Кабель" And polya(1) = "1" Then
                                            ' An item whose key matches no row of the cable
                                            ' catalog adds nothing to the list.
                                            For c6 As Integer = 0 To Form1.Database1DataSet1.Кабель.Rows.Count - 1
                                                ' The catalog key is the name (column 1) plus " "
                                                ' plus column 4, but the list row is keyed on the
                                                ' name alone. So cables that differ only in column 4
                                                ' share one row. A cable whose name equals a wire
                                                ' name from DataGridView3 is also added to that
                                                ' wire's row. Only the first matching catalog row is
                                                ' used.
                                                If polya(0) = Form1.Database1DataSet1.Кабель.Rows(c6).Item(1) + " " + Form1.Database1DataSet1.Кабель.Rows(c6).Item(4) Then
                                                    ' rowFound is a 0/1 flag for whether the list
                                                    ' already has a row with this cable name.
                                                    Dim rowFound As Integer = 0
                                                    ' The scan covers every list row built so far,
                                                    ' including the section header and all wire rows.
                                                    For j3 As Integer = 0 To DataGridView330.RowCount - 1
                                                        If DataGridView330.Item(1, j3).Value = Form1.Database1DataSet1.Кабель.Rows(c6).Item(1) Then
                                                            Try
                                                                ' With unit "шт.", the amount is per unit of the row
                                                                ' quantity; with any other unit it is already a
                                                                ' total. For example, quantity 50, amount 2 and a 2
                                                                ' % reserve give 50 × 1.02 × 2 = 102. Updating an
                                                                ' existing row keeps two decimals while a new row
                                                                ' rounds to whole units; the trim at the end evens
                                                                ' out the display.
                                                                If polya(3) = "шт." Then
                                                                    DataGridView330.Item(2, j3).Value = Strings.Format(CDbl(DataGridView10K.Item(4, c4).Value) * (1 + ((CDbl(TextBox106.Text) / 100))) * CDbl(polya(2)) + CDbl(DataGridView330.Item(2, j3).Value), "0.00")
                                                                Else
                                                                    ' With any unit other than "шт.", the row quantity
                                                                    ' is not used. For example, amount 40 with a 2 %
                                                                    ' reserve adds 40.8, whatever the quantity.
                                                                    DataGridView330.Item(2, j3).Value = Strings.Format((1 + ((CDbl(TextBox106.Text) / 100))) * CDbl(polya(2)) + CDbl(DataGridView330.Item(2, j3).Value), "0.00")
                                                                End If
                                                            Catch ex As Exception

                                                            End Try
                                                            rowFound = 1
                                                            Exit For
                                                        End If
                                                    Next
                                                    ' No row of this cable name exists yet, so a new
                                                    ' item is opened under the next sub-number.
                                                    If rowFound = 0 Then
                                                        DataGridView330.Rows.Add()
                                                        ' Cable sub-numbers continue from the last wire.
                                                        ' With wires at 1.1 and 1.2, the first new cable
                                                        ' becomes 1.3.
                                                        DataGridView330.Item(0, DataGridView330.RowCount - 1).Value = ColNach & "." & nachstolb
                                                        DataGridView330.Item(1, DataGridView330.RowCount - 1).Value = Form1.Database1DataSet1.Кабель.Rows(c6).Item(1)
                                                        DataGridView330.Item(3, DataGridView330.RowCount - 1).Value = "м"
                                                        DataGridView330.Item(4, DataGridView330.RowCount - 1).Value = ""
                                                        ' This uses the same formula as the update branch
                                                        ' but rounds to whole units. For example, quantity
                                                        ' 10, amount 1.25 and a 2 % reserve give 12.75,
                                                        ' which is shown as 13.
                                                        If polya(3) = "шт." Then
                                                            DataGridView330.Item(2, DataGridView330.RowCount - 1).Value = Strings.Format(CDbl(DataGridView10K.Item(4, c4).Value) * (1 + ((CDbl(TextBox106.Text) / 100))) * CDbl(polya(2)), "0")
                                                        Else
                                                            DataGridView330.Item(2, DataGridView330.RowCount - 1).Value = Strings.Format((1 + ((CDbl(TextBox106.Text) / 100))) * CDbl(polya(2)), "0")
                                                        End If
                                                        nachstolb = nachstolb + 1
                                                    End If
                                                    ' Only the first catalog row whose key matches is
                                                    ' used; the rest of the catalog is not scanned for
                                                    ' this item.
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                    Next
                                Else
                                    ' This branch repeats the matching, totalling, numbering and
                                    ' rounding of the branch above with the shifted field
                                    ' positions, so a change to one normally belongs in both.
                                    For hj As Integer = 0 To form10k.Length - 1
                                        Dim polya As String() = form10k(hj).Split("*")
                                        If polya(8) = "Кабель" And polya(1) = "1" Then
                                            For c6 As Integer = 0 To Form1.Database1DataSet1.Кабель.Rows.Count - 1
                                                If polya(0) = Form1.Database1DataSet1.Кабель.Rows(c6).Item(1) + " " + Form1.Database1DataSet1.Кабель.Rows(c6).Item(4) Then
                                                    Dim rowFound As Integer = 0
                                                    For j3 As Integer = 0 To DataGridView330.RowCount - 1
                                                        If DataGridView330.Item(1, j3).Value = Form1.Database1DataSet1.Кабель.Rows(c6).Item(1) Then
                                                            Try
                                                                If polya(4) = "шт." Then
                                                                    DataGridView330.Item(2, j3).Value = Strings.Format(CDbl(DataGridView10K.Item(4, c4).Value) * (1 + ((CDbl(TextBox106.Text) / 100))) * CDbl(polya(3)) + CDbl(DataGridView330.Item(2, j3).Value), "0.00")
                                                                Else
                                                                    DataGridView330.Item(2, j3).Value = Strings.Format((1 + ((CDbl(TextBox106.Text) / 100))) * CDbl(polya(3)) + CDbl(DataGridView330.Item(2, j3).Value), "0.00")
                                                                End If
                                                            Catch ex As Exception

                                                            End Try
                                                            rowFound = 1
                                                            Exit For
                                                        End If
                                                    Next
                                                    If rowFound = 0 Then
                                                        DataGridView330.Rows.Add()
                                                        DataGridView330.Item(0, DataGridView330.RowCount - 1).Value = ColNach & "." & nachstolb
                                                        DataGridView330.Item(1, DataGridView330.RowCount - 1).Value = Form1.Database1DataSet1.Кабель.Rows(c6).Item(1)
                                                        DataGridView330.Item(3, DataGridView330.RowCount - 1).Value = "м"
                                                        DataGridView330.Item(4, DataGridView330.RowCount - 1).Value = ""
                                                        If polya(4) = "шт." Then
                                                            DataGridView330.Item(2, DataGridView330.RowCount - 1).Value = Strings.Format(CDbl(DataGridView10K.Item(4, c4).Value) * (1 + ((CDbl(TextBox106.Text) / 100))) * CDbl(polya(3)), "0")
                                                        Else
                                                            DataGridView330.Item(2, DataGridView330.RowCount - 1).Value = Strings.Format((1 + ((CDbl(TextBox106.Text) / 100))) * CDbl(polya(3)), "0")
                                                        End If
                                                        nachstolb = nachstolb + 1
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

                    ' Section 1 is always number 1. Later blocks start from 2, even when section 1
                    ' holds only its header.
                    ColNach = ColNach + 1
                Catch ex As Exception

                End Try
                ' This Try spans every block after section 1 and the final trim. An exception that
                ' reaches its Catch skips all remaining blocks and the trim, while the rows
                ' already added stay.
                Try
                    ' PRAZDELV holds the section keys and PRAZDELVgot the section titles, matched
                    ' by index. PSORTV2 = "0" builds a flat list with plain integer numbers. Any
                    ' other value groups items under numbered section headers with "N.k" numbers.
                    Dim formpod As String() = PRAZDELV.Split("^")
                    Dim formpod1 As String() = PRAZDELVgot.Split("^")
                    If PSORTV2 = "0" Then
                        ' The scratch grid is also cleared before the first flat block, so every
                        ' block starts from an empty scratch grid.
                        DataGridView23.Rows.Clear()
                        ' This loop has no Try of its own. A non-numeric amount or count throws to
                        ' the Try around all remaining blocks, so none of the later flat blocks
                        ' and no trim run.
                        For j1 As Integer = 0 To DataGridView2.Rows.Count - 1
                            If DataGridView2.Item(2, j1).Value <> "0" And DataGridView2.Item(2, j1).Value <> "" Then
                                ' In flat mode the fourth field of each group, the section key, is
                                ' never read, so items from every section merge into one block.
                                If DataGridView2.Item(8, j1).Value <> "" And DataGridView2.Item(8, j1).Value <> "0" Then
                                    Dim polya As String() = DataGridView2.Item(8, j1).Value.ToString.Split("*")
                                    ' DataGridView2 column 8 is a flat "*" list in groups of four
                                    ' fields: name, amount per unit, unit and section key. The
                                    ' loop bound uses floating division, so a trailing group with
                                    ' fewer than four fields is never visited. For example, 10
                                    ' fields give a bound of 1.5, so only groups 0 and 1 are read.
                                    For k1 As Double = 0 To (polya.Length / 4) - 1
                                        ' DOP is a 0/1 flag for an existing scratch row with this
                                        ' name.
                                        Dim DOP As Integer = 0
                                        For r2 As Integer = 0 To DataGridView23.RowCount - 1
                                            ' k1 is a Double but takes only whole values, so k1 *
                                            ' 4 is an exact index. For k1 = 1, the group is fields
                                            ' 4 to 7.
                                            If DataGridView23.Item(1, r2).Value = polya(k1 * 4) Then
                                                ' The amount per unit is multiplied by the row count
                                                ' in column 2 and summed per name. For example, 2
                                                ' per unit on a row with 15 adds 30.
                                                DataGridView23.Item(2, r2).Value = CStr(CDbl(DataGridView23.Item(2, r2).Value) + CDbl(polya(k1 * 4 + 1)) * CDbl(DataGridView2.Item(2, j1).Value))
                                                DOP = 1
                                                Exit For
                                            End If
                                        Next
                                        ' A new name takes its unit from the group's third field,
                                        ' so the first group seen for a name decides the unit
                                        ' shown.
                                        If DOP = 0 Then
                                            DataGridView23.Rows.Add()
                                            DataGridView23.Item(1, DataGridView23.RowCount - 1).Value = polya(k1 * 4)
                                            DataGridView23.Item(2, DataGridView23.RowCount - 1).Value = CStr(CDbl(polya(k1 * 4 + 1)) * CDbl(DataGridView2.Item(2, j1).Value))
                                            ' Column 0 of the scratch grid is never set, because
                                            ' the list writes its own numbers when items are
                                            ' copied.
                                            DataGridView23.Item(3, DataGridView23.RowCount - 1).Value = polya(k1 * 4 + 2)
                                        End If
                                    Next
                                End If
                            End If
                        Next

                        ' This first block sorts by PSORTV1; every later block sorts by SORTV1.
                        If PSORTV1 = "1" Then
                            ' The sort orders rows by the stored name text. When PSORTV1 is not
                            ' "1", items keep the order in which they first appeared in
                            ' DataGridView2.
                            DataGridView23.Sort(DataGridView23.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
                        End If
                        ' An empty block adds neither a header nor items, and ColNach does not
                        ' move.
                        If DataGridView23.RowCount > 0 Then
                            Try
                                ' In flat mode, this block's header has no title and no number.
                                ' Its items take plain top-level numbers that continue ColNach.
                                DataGridView330.Rows.Add()
                                ' This header is only a coloured separator, with a blank number
                                ' and a blank title.
                                DataGridView330.Item(0, DataGridView330.Rows.Count - 1).Value = ""
                                DataGridView330.Item(1, DataGridView330.Rows.Count - 1).Value = ""
                                For ss As Integer = 0 To DataGridView330.ColumnCount - 1
                                    DataGridView330.Item(ss, DataGridView330.Rows.Count - 1).Style.BackColor = System.Drawing.Color.FromArgb(255, 192, 192)
                                Next
                                DataGridView330.Item(1, DataGridView330.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            Catch ex As Exception

                            End Try
                            ' Items copy name, total and unit from the scratch grid in its current
                            ' order, sorted or not.
                            For gg As Integer = 0 To DataGridView23.RowCount - 1
                                DataGridView330.Rows.Add()
                                ' Since section 1 is numbered 1, the first item of this block is
                                ' "2" and the next "3". Later blocks continue from there.
                                DataGridView330.Item(0, DataGridView330.RowCount - 1).Value = CStr(ColNach)
                                DataGridView330.Item(1, DataGridView330.RowCount - 1).Value = DataGridView23.Item(1, gg).Value
                                DataGridView330.Item(2, DataGridView330.RowCount - 1).Value = DataGridView23.Item(2, gg).Value
                                DataGridView330.Item(3, DataGridView330.RowCount - 1).Value = DataGridView23.Item(3, gg).Value
                                DataGridView330.Item(4, DataGridView330.RowCount - 1).Value = ""
                                ColNach = ColNach + 1
                            Next
                        End If
                        ' Totals merge by name only inside the scratch grid, so it is emptied
                        ' before each block.
                        DataGridView23.Rows.Clear()
                        ' Unlike the first flat block, this pass and its sort sit inside a Try. A
                        ' bad count stops only this block's totals, and the rows totalled before
                        ' the failure are still listed below.
                        Try
                            For j1 As Integer = 0 To DataGridView2.Rows.Count - 1
                                If DataGridView2.Item(2, j1).Value <> "0" And DataGridView2.Item(2, j1).Value <> "" Then
                                    If DataGridView2.Item(6, j1).Value <> "" And DataGridView2.Item(6, j1).Value <> "0" Then
                                        ' Column 6 holds branch assemblies. "#" separates branch
                                        ' lines, "^" separates items on a line, and each item is
                                        ' "count*name…". The line number t + 1 is appended to the
                                        ' name, so the same assembly on different lines stays as
                                        ' separate rows.
                                        Dim linii As String() = DataGridView2.Item(6, j1).Value.ToString.Split("#")
                                        For t As Integer = 0 To linii.Length - 1
                                            Dim elementyLinii As String() = linii(t).Split("^")
                                            For r As Integer = 0 To elementyLinii.Length - 1
                                                Dim polya As String() = elementyLinii(r).Split("*")
                                                ' polya.Length > 1 ensures the name field exists
                                                ' before it is read. Items with a zero or blank
                                                ' count are skipped.
                                                If polya.Length > 1 And polya(0) <> "0" And polya(0) <> "" Then
                                                    ' The three branch types go to the "Монтаж
                                                    ' абонентского ответвления" block. The next pass
                                                    ' takes every other item with the same layout for
                                                    ' "Монтаж дополнительного оборудования".
                                                    If polya(1) = "Абонентское ответвление (1-фазное)" Or polya(1) = "Абонентское ответвление (3-фазное)" Or polya(1) = "Магистральное ответвление" Then
                                                        ' cc is a 0/1 flag for an existing scratch row with
                                                        ' this name.
                                                        Dim cc As Integer = 0
                                                        Dim naimm As String = polya(1) + " - линия №" + CStr(t + 1)
                                                        For j As Integer = 0 To DataGridView23.RowCount - 1
                                                            If DataGridView23.Item(1, j).Value = naimm Then
                                                                ' The count per assembly is multiplied by the row
                                                                ' count in column 2. For example, 2 per row on a row
                                                                ' with 15 adds 30 компл.
                                                                DataGridView23.Item(2, j).Value = CStr(CDbl(DataGridView23.Item(2, j).Value) + CDbl(polya(0)) * CDbl(DataGridView2.Item(2, j1).Value))
                                                                cc = 1
                                                                Exit For
                                                            End If
                                                        Next
                                                        ' Every row of this block is given the fixed unit
                                                        ' "компл.".
                                                        If cc = 0 Then
                                                            DataGridView23.Rows.Add()
                                                            DataGridView23.Item(1, DataGridView23.RowCount - 1).Value = naimm
                                                            DataGridView23.Item(2, DataGridView23.RowCount - 1).Value = CStr(CDbl(polya(0)) * CDbl(DataGridView2.Item(2, j1).Value))
                                                            DataGridView23.Item(3, DataGridView23.RowCount - 1).Value = "компл."
                                                        End If
                                                    End If
                                                End If
                                            Next
                                        Next
                                    End If
                                End If
                            Next
                            If SORTV1 = "1" Then
                                DataGridView23.Sort(DataGridView23.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
                            End If
                        Catch ex As Exception

                        End Try
                        ' The header and items are written only when the block has totals.
                        If DataGridView23.RowCount > 0 Then
                            Try
                                DataGridView330.Rows.Add()
                                DataGridView330.Item(0, DataGridView330.Rows.Count - 1).Value = ""
                                ' In flat mode the block header has a title but no number, so it
                                ' uses up no ColNach.
                                DataGridView330.Item(1, DataGridView330.Rows.Count - 1).Value = "Монтаж абонентского ответвления:"
                                For ss As Integer = 0 To DataGridView330.ColumnCount - 1
                                    DataGridView330.Item(ss, DataGridView330.Rows.Count - 1).Style.BackColor = System.Drawing.Color.FromArgb(255, 192, 192)
                                Next
                                DataGridView330.Item(1, DataGridView330.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            Catch ex As Exception

                            End Try
                            For gg As Integer = 0 To DataGridView23.RowCount - 1
                                DataGridView330.Rows.Add()
                                ' Numbering continues from the previous block. If earlier items
                                ' went up to 7, the first branch item is "8".
                                DataGridView330.Item(0, DataGridView330.RowCount - 1).Value = CStr(ColNach)
                                DataGridView330.Item(1, DataGridView330.RowCount - 1).Value = DataGridView23.Item(1, gg).Value
                                DataGridView330.Item(2, DataGridView330.RowCount - 1).Value = DataGridView23.Item(2, gg).Value
                                DataGridView330.Item(3, DataGridView330.RowCount - 1).Value = DataGridView23.Item(3, gg).Value
                                DataGridView330.Item(4, DataGridView330.RowCount - 1).Value = ""
                                ColNach = ColNach + 1
                            Next
                        End If

                        ' The scratch grid is emptied so that this block's totals start from zero.
                        DataGridView23.Rows.Clear()
                        Try
                            For j1 As Integer = 0 To DataGridView2.Rows.Count - 1
                                If DataGridView2.Item(2, j1).Value <> "0" And DataGridView2.Item(2, j1).Value <> "" Then
                                    If DataGridView2.Item(6, j1).Value <> "" And DataGridView2.Item(6, j1).Value <> "0" Then
                                        Dim linii As String() = DataGridView2.Item(6, j1).Value.ToString.Split("#")
                                        For t As Integer = 0 To linii.Length - 1
                                            Dim elementyLinii As String() = linii(t).Split("^")
                                            For r As Integer = 0 To elementyLinii.Length - 1
                                                Dim polya As String() = elementyLinii(r).Split("*")
                                                If polya.Length > 1 And polya(0) <> "0" And polya(0) <> "" Then
                                                    ' This test is the exact complement of the type test
                                                    ' in the branch block, so each item that passes the
                                                    ' count check lands in exactly one of the two
                                                    ' blocks. Its name carries the same line suffix and
                                                    ' the same fixed unit "компл.".
                                                    If polya(1) <> "Абонентское ответвление (1-фазное)" And polya(1) <> "Абонентское ответвление (3-фазное)" And polya(1) <> "Магистральное ответвление" Then
                                                        Dim cc As Integer = 0
                                                        Dim naimm As String = polya(1) + " - линия №" + CStr(t + 1)
                                                        For j As Integer = 0 To DataGridView23.RowCount - 1
                                                            If DataGridView23.Item(1, j).Value = naimm Then
                                                                DataGridView23.Item(2, j).Value = CStr(CDbl(DataGridView23.Item(2, j).Value) + CDbl(polya(0)) * CDbl(DataGridView2.Item(2, j1).Value))
                                                                cc = 1
                                                                Exit For
                                                            End If
                                                        Next
                                                        If cc = 0 Then
                                                            DataGridView23.Rows.Add()
                                                            DataGridView23.Item(1, DataGridView23.RowCount - 1).Value = naimm
                                                            DataGridView23.Item(2, DataGridView23.RowCount - 1).Value = CStr(CDbl(polya(0)) * CDbl(DataGridView2.Item(2, j1).Value))
                                                            DataGridView23.Item(3, DataGridView23.RowCount - 1).Value = "компл."
                                                        End If
                                                    End If
                                                End If
                                            Next
                                        Next
                                    End If
                                End If
                            Next
                            If SORTV1 = "1" Then
                                DataGridView23.Sort(DataGridView23.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
                            End If
                        Catch ex As Exception

                        End Try
                        If DataGridView23.RowCount > 0 Then
                            Try
                                DataGridView330.Rows.Add()
                                DataGridView330.Item(0, DataGridView330.Rows.Count - 1).Value = ""
                                DataGridView330.Item(1, DataGridView330.Rows.Count - 1).Value = "Монтаж дополнительного оборудования:"
                                For ss As Integer = 0 To DataGridView330.ColumnCount - 1
                                    DataGridView330.Item(ss, DataGridView330.Rows.Count - 1).Style.BackColor = System.Drawing.Color.FromArgb(255, 192, 192)
                                Next
                                DataGridView330.Item(1, DataGridView330.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            Catch ex As Exception

                            End Try
                            For gg As Integer = 0 To DataGridView23.RowCount - 1
                                DataGridView330.Rows.Add()
                                DataGridView330.Item(0, DataGridView330.RowCount - 1).Value = CStr(ColNach)
                                DataGridView330.Item(1, DataGridView330.RowCount - 1).Value = DataGridView23.Item(1, gg).Value
                                DataGridView330.Item(2, DataGridView330.RowCount - 1).Value = DataGridView23.Item(2, gg).Value
                                DataGridView330.Item(3, DataGridView330.RowCount - 1).Value = DataGridView23.Item(3, gg).Value
                                DataGridView330.Item(4, DataGridView330.RowCount - 1).Value = ""
                                ColNach = ColNach + 1
                            Next
                        End If
                        ' The "Кабельная линия" block holds the non-cable items of
                        ' DataGridView10K, totalled by name, with units taken from Каталог_для_КЛ.
                        DataGridView23.Rows.Clear()
                        ' This outer Try also wraps the sort. Each cable row has its own Try, so a
                        ' bad item drops only the rest of that row.
                        Try
                            For c4 As Integer = 0 To DataGridView10K.Rows.Count - 1
                                Try
                                ' This is the same quantity test as in section 1, applied to
                                ' column 4 of the cable grid.
                                If DataGridView10K.Item(4, c4).Value <> "0" And DataGridView10K.Item(4, c4).Value <> "" Then
                                    ' An item list that is unset or empty skips the row.
                                    If DataGridView10K.Item(5, c4).Value <> Nothing And DataGridView10K.Item(5, c4).Value <> "" Then
                                        If DataGridView10K.Item(1, c4).Value = "Закрытый переход" Then
                                            Dim form10k As String() = DataGridView10K.Item(5, c4).Value.ToString.Split("^")
                                            For hj As Integer = 0 To form10k.Length - 1
                                                Dim polya As String() = form10k(hj).Split("*")
                                                ' For "Закрытый переход", an item counts when field
                                                ' 5 is "1" and field 7 is not "Кабель". Its name is
                                                ' field 4, and its amount is field 2 times the row
                                                ' quantity, with no reserve percentage.
                                                If polya(5) = "1" And polya(7) <> "Кабель" Then
                                                    ' Here naim holds the item name. In the branch
                                                    ' below, the same name holds the amount text, and
                                                    ' the item name goes into naimm instead.
                                                    Dim naim As String = polya(4)
                                                    Dim rowFound As Integer = 0
                                                    For j3 As Integer = 0 To DataGridView23.RowCount - 1
                                                        If DataGridView23.Item(1, j3).Value = naim Then
                                                            ' For example, amount 3 per unit on a row with
                                                            ' quantity 50 adds 150 to the total for this name.
                                                            DataGridView23.Item(2, j3).Value = CStr(CDbl(DataGridView23.Item(2, j3).Value) + CDbl(polya(2)) * CDbl(DataGridView10K.Item(4, c4).Value))
                                                            rowFound = 1
                                                            Exit For
                                                        End If
                                                    Next
                                                    If rowFound = 0 Then
                                                        DataGridView23.Rows.Add()
                                                        DataGridView23.Item(1, DataGridView23.RowCount - 1).Value = naim
                                                        ' The first total is stored with CStr, not a fixed
                                                        ' format, so its decimals are whatever the product
                                                        ' gives until the trim pass runs.
                                                        DataGridView23.Item(2, DataGridView23.RowCount - 1).Value = CStr(CDbl(polya(2)) * CDbl(DataGridView10K.Item(4, c4).Value))
                                                        Try
                                                            For g As Integer = 0 To Form1.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                                                                ' The unit lookup matches catalog column 1 plus " "
                                                                ' plus column 9 against field 0, and takes the unit
                                                                ' from column 8 with "м2" and "м3" shown as "м²" and
                                                                ' "м³". It runs only when a name is first added, so
                                                                ' the first item of a name decides the unit. If
                                                                ' nothing matches, the unit cell stays empty.
                                                                If Form1.Database1DataSet1.Каталог_для_КЛ.Rows(g).Item(1) + " " + Form1.Database1DataSet1.Каталог_для_КЛ.Rows(g).Item(9) = polya(0) Then
                                                                    DataGridView23.Item(3, DataGridView23.RowCount - 1).Value = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(g).Item(8).ToString.Replace("м2", "м²").Replace("м3", "м³")
                                                                    Exit For
                                                                End If
                                                            Next
                                                        Catch ex As Exception

                                                        End Try
                                                    End If
                                                End If
                                            Next
                                        Else
                                            Dim form10k As String() = DataGridView10K.Item(5, c4).Value.ToString.Split("^")
                                            For hj As Integer = 0 To form10k.Length - 1
                                                Dim polya As String() = form10k(hj).Split("*")

                                                ' For rows other than "Закрытый переход", the fields
                                                ' are: 7 = "1" includes the item, 8 is the type, 6
                                                ' the name, 4 the unit, 3 the amount and 5 an
                                                ' optional divisor. A blank divisor counts as 1. The
                                                ' amount is multiplied by the row quantity in column
                                                ' 4, with no reserve percentage.
                                                If polya(7) = "1" And polya(8) <> "Кабель" Then
                                                    ' naim starts as "0", so a failed conversion below
                                                    ' still leaves a number to add.
                                                    Dim naim As String = "0"
                                                    ' A non-numeric row quantity throws here and,
                                                    ' through the row's Try, drops the whole row.
                                                    Dim kol As Double = CDbl(DataGridView10K.Item(4, c4).Value)
                                                    ' del defaults to 1. A non-numeric field 5 throws
                                                    ' and drops the rest of this row.
                                                    Dim del As Double = 1
                                                    If polya(5) <> "" Then
                                                        del = CDbl(polya(5))
                                                    End If
                                                    ' Pieces are always rounded up to a whole number.
                                                    ' For example, quantity 50, amount 3 and divisor 4
                                                    ' give 37.5, which becomes 38. Quantity 50, amount 2
                                                    ' and divisor 4 give exactly 25, which stays 25.
                                                    If polya(4) = "шт." Then
                                                        ' Both values come from the same expression, so they
                                                        ' differ only when the division leaves a fraction.
                                                        Dim kolShtuk As Double = kol * CDbl(polya(3)) / del
                                                        Dim kolShtukTsel As Double = System.Math.Truncate(kol * CDbl(polya(3)) / del)
                                                        If kolShtuk = kolShtukTsel Then
                                                            naim = CStr(kolShtukTsel)
                                                        Else
                                                            naim = CStr(kolShtukTsel + 1)
                                                        End If
                                                    Else
                                                        ' Units other than "шт." keep two decimals. If field
                                                        ' 3 is blank, field 2 is used instead. If the
                                                        ' conversion fails, naim stays "0", so the item is
                                                        ' listed or added with zero. A bad amount or divisor
                                                        ' in the "шт." branch is not caught here and drops
                                                        ' the rest of this row.
                                                        Try
                                                            If polya(3) <> "" Then
                                                                ' For example, quantity 12, amount 1.5 and no
                                                                ' divisor give "18.00".
                                                                naim = Strings.Format(kol * CDbl(polya(3)) / del, "0.00")
                                                            Else
                                                                naim = Strings.Format(kol * CDbl(polya(2)) / del, "0.00")
                                                            End If
                                                        Catch ex As Exception

                                                        End Try
                                                    End If
                                                    ' Field 6 is the name in this layout, while in the
                                                    ' "Закрытый переход" layout field 6 is the section
                                                    ' key.
                                                    Dim naimm As String = polya(6)
                                                    Dim rowFound As Integer = 0
                                                    For j3 As Integer = 0 To DataGridView23.RowCount - 1
                                                        If DataGridView23.Item(1, j3).Value = naimm Then
                                                            ' naim is text produced by Format or CStr in the
                                                            ' current culture, and CDbl reads it back in the
                                                            ' same culture.
                                                            DataGridView23.Item(2, j3).Value = CStr(CDbl(DataGridView23.Item(2, j3).Value) + CDbl(naim))
                                                            rowFound = 1
                                                            Exit For
                                                        End If
                                                    Next
                                                    If rowFound = 0 Then
                                                        DataGridView23.Rows.Add()
                                                        DataGridView23.Item(1, DataGridView23.RowCount - 1).Value = naimm
                                                        DataGridView23.Item(2, DataGridView23.RowCount - 1).Value = CStr(naim)
                                                        Try
                                                            For g As Integer = 0 To Form1.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                                                                If Form1.Database1DataSet1.Каталог_для_КЛ.Rows(g).Item(1) + " " + Form1.Database1DataSet1.Каталог_для_КЛ.Rows(g).Item(9) = polya(0) Then
                                                                    DataGridView23.Item(3, DataGridView23.RowCount - 1).Value = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(g).Item(8).ToString.Replace("м2", "м²").Replace("м3", "м³")
                                                                    Exit For
                                                                End If
                                                            Next
                                                        Catch ex As Exception

                                                        End Try
                                                    End If
                                                End If
                                            Next
                                        End If

                                    End If
                                End If
                                Catch ex As Exception

                                End Try
                            Next
                            If SORTV1 = "1" Then
                                DataGridView23.Sort(DataGridView23.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
                            End If
                        Catch ex As Exception

                        End Try
                        If DataGridView23.RowCount > 0 Then
                            Try
                                DataGridView330.Rows.Add()
                                DataGridView330.Item(0, DataGridView330.Rows.Count - 1).Value = ""
                                ' In flat mode this is the last block, and its header, like the
                                ' other flat headers, is unnumbered.
                                DataGridView330.Item(1, DataGridView330.Rows.Count - 1).Value = "Кабельная линия:"
                                For ss As Integer = 0 To DataGridView330.ColumnCount - 1
                                    DataGridView330.Item(ss, DataGridView330.Rows.Count - 1).Style.BackColor = System.Drawing.Color.FromArgb(255, 192, 192)
                                Next
                                DataGridView330.Item(1, DataGridView330.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            Catch ex As Exception

                            End Try
                            For gg As Integer = 0 To DataGridView23.RowCount - 1
                                DataGridView330.Rows.Add()
                                DataGridView330.Item(0, DataGridView330.RowCount - 1).Value = CStr(ColNach)
                                DataGridView330.Item(1, DataGridView330.RowCount - 1).Value = DataGridView23.Item(1, gg).Value
                                DataGridView330.Item(2, DataGridView330.RowCount - 1).Value = DataGridView23.Item(2, gg).Value
                                DataGridView330.Item(3, DataGridView330.RowCount - 1).Value = DataGridView23.Item(3, gg).Value
                                DataGridView330.Item(4, DataGridView330.RowCount - 1).Value = ""
                                ColNach = ColNach + 1
                            Next
                        End If

                    Else
                        ' In section mode, each key in PRAZDELV forms one section, in that order.
                        ' The key "!Раздел отсутствует" is mapped to the empty key, so items with
                        ' a blank section field land in that section.
                        For ff19 As Integer = 0 To formpod.Length - 1
                            Dim qq As String = formpod(ff19)
                            If qq = "!Раздел отсутствует" Then
                                qq = ""
                            End If

                            ' The scratch grid is rebuilt for each section. It first takes
                            ' DataGridView2 items whose field 3 equals the key, then cable-line
                            ' items whose section field equals it (field 6 for "Закрытый переход",
                            ' field 9 for other rows). Items whose section field matches no key in
                            ' PRAZDELV appear nowhere in the list.
                            DataGridView23.Rows.Clear()
                            ' Like the first flat block, this pass has no Try of its own. An
                            ' unconvertible amount or count throws to the Try around all remaining
                            ' blocks and ends the whole section run, trim included.
                            For ji As Integer = 0 To DataGridView2.Rows.Count - 1
                                If DataGridView2(2, ji).Value <> "0" And DataGridView2(2, ji).Value <> "" Then
                                    If DataGridView2.Item(8, ji).Value <> "" And DataGridView2.Item(8, ji).Value <> "0" Then
                                        Dim polya As String() = DataGridView2.Item(8, ji).Value.ToString.Split("*")
                                        ' Here nj is a Double loop counter, unrelated to the rowFound
                                        ' found-flags in the cable loops.
                                        For nj As Double = 0 To (polya.Length / 4) - 1
                                            ' The section key is the fourth field of the group.
                                            ' For nj = 2 that is field 11.
                                            If polya((nj * 4) + 3) = qq Then
                                                Dim DOP As Integer = 0
                                                For r2 As Integer = 0 To DataGridView23.RowCount - 1
                                                    If DataGridView23.Item(1, r2).Value = polya(nj * 4) Then
                                                        DataGridView23.Item(2, r2).Value = CStr(CDbl(DataGridView23.Item(2, r2).Value) + CDbl(polya(nj * 4 + 1)) * CDbl(DataGridView2.Item(2, ji).Value))
                                                        DOP = 1
                                                        Exit For
                                                    End If
                                                Next
                                                If DOP = 0 Then
                                                    DataGridView23.Rows.Add()
                                                    DataGridView23.Item(1, DataGridView23.RowCount - 1).Value = polya(nj * 4)
                                                    DataGridView23.Item(2, DataGridView23.RowCount - 1).Value = CStr(CDbl(polya(nj * 4 + 1)) * CDbl(DataGridView2.Item(2, ji).Value))
                                                    DataGridView23.Item(3, DataGridView23.RowCount - 1).Value = polya(nj * 4 + 2)
                                                End If
                                            End If
                                        Next
                                    End If
                                End If
                            Next

                            ' Cable-line items merge into the same scratch rows as the
                            ' DataGridView2 items, so an item name found in both sources gets one
                            ' combined total in the section.
                            Try
                                For jj As Integer = 0 To DataGridView10K.Rows.Count - 1
                                    Try
                                    If DataGridView10K.Item(4, jj).Value <> "0" And DataGridView10K.Item(4, jj).Value <> "" Then
                                        If DataGridView10K.Item(5, jj).Value <> Nothing And DataGridView10K.Item(5, jj).Value <> "" Then
                                            If DataGridView10K.Item(1, jj).Value = "Закрытый переход" Then
                                                Dim form10k As String() = DataGridView10K.Item(5, jj).Value.ToString.Split("^")
                                                For hj As Integer = 0 To form10k.Length - 1
                                                    Dim polya As String() = form10k(hj).Split("*")
                                                    ' Apart from the added section test, the totals and
                                                    ' unit lookup here follow the flat "Кабельная линия"
                                                    ' pass line for line.
                                                    If polya(5) = "1" And polya(7) <> "Кабель" And polya(6) = qq Then
                                                        Dim naim As String = polya(4)
                                                        Dim rowFound As Integer = 0
                                                        For j3 As Integer = 0 To DataGridView23.RowCount - 1
                                                            If DataGridView23.Item(1, j3).Value = naim Then
                                                                DataGridView23.Item(2, j3).Value = CStr(CDbl(DataGridView23.Item(2, j3).Value) + CDbl(polya(2)) * CDbl(DataGridView10K.Item(4, jj).Value))
                                                                rowFound = 1
                                                                Exit For
                                                            End If
                                                        Next
                                                        If rowFound = 0 Then
                                                            DataGridView23.Rows.Add()
                                                            DataGridView23.Item(1, DataGridView23.RowCount - 1).Value = naim
                                                            DataGridView23.Item(2, DataGridView23.RowCount - 1).Value = CStr(CDbl(polya(2)) * CDbl(DataGridView10K.Item(4, jj).Value))
                                                            Try
                                                                For g As Integer = 0 To Form1.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                                                                    If Form1.Database1DataSet1.Каталог_для_КЛ.Rows(g).Item(1) + " " + Form1.Database1DataSet1.Каталог_для_КЛ.Rows(g).Item(9) = polya(0) Then
                                                                        DataGridView23.Item(3, DataGridView23.RowCount - 1).Value = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(g).Item(8).ToString.Replace("м2", "м²").Replace("м3", "м³")
                                                                        Exit For
                                                                    End If
                                                                Next
                                                            Catch ex As Exception

                                                            End Try
                                                        End If
                                                    End If
                                                Next
                                            Else
                                                Dim form10k As String() = DataGridView10K.Item(5, jj).Value.ToString.Split("^")
                                                For hj As Integer = 0 To form10k.Length - 1
                                                    Dim polya As String() = form10k(hj).Split("*")
                                                    If polya(7) = "1" And polya(8) <> "Кабель" And polya(9) = qq Then
                                                        Dim naim As String = "0"
                                                        Dim kol As Double = CDbl(DataGridView10K.Item(4, jj).Value)
                                                        Dim del As Double = 1
                                                        If polya(5) <> "" Then
                                                            del = CDbl(polya(5))
                                                        End If
                                                        ' Pieces are rounded up as in the flat pass. For
                                                        ' example, quantity 10, amount 1 and divisor 3 give
                                                        ' 3.33, which is listed as 4.
                                                        If polya(4) = "шт." Then
                                                            Dim kolShtuk As Double = kol * CDbl(polya(3)) / del
                                                            Dim kolShtukTsel As Double = System.Math.Truncate(kol * CDbl(polya(3)) / del)
                                                            If kolShtuk = kolShtukTsel Then
                                                                naim = CStr(kolShtukTsel)
                                                            Else
                                                                naim = CStr(kolShtukTsel + 1)
                                                            End If
                                                        Else
                                                            Try
                                                                If polya(3) <> "" Then
                                                                    naim = Strings.Format(kol * CDbl(polya(3)) / del, "0.00")
                                                                Else
                                                                    naim = Strings.Format(kol * CDbl(polya(2)) / del, "0.00")
                                                                End If
                                                            Catch ex As Exception

                                                            End Try
                                                        End If
                                                        Dim naimm As String = polya(6)
                                                        Dim rowFound As Integer = 0
                                                        For j3 As Integer = 0 To DataGridView23.RowCount - 1
                                                            If DataGridView23.Item(1, j3).Value = naimm Then
                                                                DataGridView23.Item(2, j3).Value = CStr(CDbl(DataGridView23.Item(2, j3).Value) + CDbl(naim))
                                                                rowFound = 1
                                                                Exit For
                                                            End If
                                                        Next
                                                        If rowFound = 0 Then
                                                            DataGridView23.Rows.Add()
                                                            DataGridView23.Item(1, DataGridView23.RowCount - 1).Value = naimm
                                                            DataGridView23.Item(2, DataGridView23.RowCount - 1).Value = CStr(naim)
                                                            Try
                                                                For g As Integer = 0 To Form1.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                                                                    If Form1.Database1DataSet1.Каталог_для_КЛ.Rows(g).Item(1) + " " + Form1.Database1DataSet1.Каталог_для_КЛ.Rows(g).Item(9) = polya(0) Then
                                                                        DataGridView23.Item(3, DataGridView23.RowCount - 1).Value = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(g).Item(8).ToString.Replace("м2", "м²").Replace("м3", "м³")
                                                                        Exit For
                                                                    End If
                                                                Next
                                                            Catch ex As Exception

                                                            End Try
                                                        End If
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
                            If SORTV1 = "1" Then
                                DataGridView23.Sort(DataGridView23.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
                            End If
                            ' An empty section gets no header and does not advance ColNach.
                            ' Section titles come from PRAZDELVgot at the same index, so that
                            ' array needs at least as many entries as PRAZDELV.
                            Try
                                If DataGridView23.RowCount > 0 Then
                                    DataGridView330.Rows.Add()
                                    ' Sections are numbered one after another from 2. A section
                                    ' that turns out empty leaves no gap in the numbers, because
                                    ' ColNach moves only here.
                                    DataGridView330.Item(0, DataGridView330.Rows.Count - 1).Value = CStr(ColNach)
                                    DataGridView330.Item(1, DataGridView330.Rows.Count - 1).Value = formpod1(ff19)
                                    For ss As Integer = 0 To DataGridView330.ColumnCount - 1
                                        DataGridView330.Item(ss, DataGridView330.Rows.Count - 1).Style.BackColor = System.Drawing.Color.FromArgb(255, 192, 192)
                                    Next
                                    DataGridView330.Item(1, DataGridView330.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                                    ' ColNach is raised inside the header's Try. If the header
                                    ' fails first, ColNach stays, and the section's items take the
                                    ' previous number as their prefix.
                                    ColNach = ColNach + 1
                                End If
                            Catch ex As Exception

                            End Try
                            For gg As Integer = 0 To DataGridView23.RowCount - 1
                                DataGridView330.Rows.Add()
                                ' Items are numbered under the header just written. With header 3,
                                ' the items become 3.1, 3.2 and so on, restarting at 1 in each
                                ' section.
                                DataGridView330.Item(0, DataGridView330.RowCount - 1).Value = (ColNach - 1) & "." & (gg + 1)
                                DataGridView330.Item(1, DataGridView330.RowCount - 1).Value = DataGridView23.Item(1, gg).Value
                                DataGridView330.Item(2, DataGridView330.RowCount - 1).Value = DataGridView23.Item(2, gg).Value
                                DataGridView330.Item(3, DataGridView330.RowCount - 1).Value = DataGridView23.Item(3, gg).Value
                                DataGridView330.Item(4, DataGridView330.RowCount - 1).Value = ""
                            Next
                        Next


                        ' In section mode, the branch and additional-equipment blocks follow all
                        ' sections, each with its own numbered header. No separate "Кабельная
                        ' линия" block is built, because its items were placed inside the
                        ' sections.
                        DataGridView23.Rows.Clear()
                        ' In section mode the branch block totals exactly as in flat mode; only
                        ' its header and item numbering differ.
                        Try
                            For ik As Integer = 0 To DataGridView2.Rows.Count - 1
                                If DataGridView2.Item(2, ik).Value <> "0" And DataGridView2.Item(2, ik).Value <> "" Then
                                    If DataGridView2.Item(6, ik).Value <> "" And DataGridView2.Item(6, ik).Value <> "0" Then
                                        Dim linii As String() = DataGridView2.Item(6, ik).Value.ToString.Split("#")
                                        For t As Integer = 0 To linii.Length - 1
                                            Dim elementyLinii As String() = linii(t).Split("^")
                                            For r As Integer = 0 To elementyLinii.Length - 1
                                                Dim polya As String() = elementyLinii(r).Split("*")
                                                If polya.Length > 1 And polya(0) <> "0" And polya(0) <> "" Then
                                                    If polya(1) = "Абонентское ответвление (1-фазное)" Or polya(1) = "Абонентское ответвление (3-фазное)" Or polya(1) = "Магистральное ответвление" Then
                                                        Dim cc As Integer = 0
                                                        Dim naimm As String = polya(1) + " - линия №" + CStr(t + 1)
                                                        For j As Integer = 0 To DataGridView23.RowCount - 1
                                                            If DataGridView23.Item(1, j).Value = naimm Then
                                                                DataGridView23.Item(2, j).Value = CStr(CDbl(DataGridView23.Item(2, j).Value) + CDbl(polya(0)) * CDbl(DataGridView2.Item(2, ik).Value))
                                                                cc = 1
                                                                Exit For
                                                            End If
                                                        Next
                                                        If cc = 0 Then
                                                            DataGridView23.Rows.Add()
                                                            DataGridView23.Item(1, DataGridView23.RowCount - 1).Value = naimm
                                                            DataGridView23.Item(2, DataGridView23.RowCount - 1).Value = CStr(CDbl(polya(0)) * CDbl(DataGridView2.Item(2, ik).Value))
                                                            DataGridView23.Item(3, DataGridView23.RowCount - 1).Value = "компл."
                                                        End If
                                                    End If
                                                End If
                                            Next
                                        Next
                                    End If
                                End If
                            Next
                            If SORTV1 = "1" Then
                                DataGridView23.Sort(DataGridView23.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
                            End If
                        Catch ex As Exception

                        End Try
                        If DataGridView23.RowCount > 0 Then
                            Try
                                DataGridView330.Rows.Add()
                                ' Unlike in flat mode, this header is numbered. After sections 2
                                ' and 3 it becomes 4, and its items become 4.1, 4.2 and so on.
                                DataGridView330.Item(0, DataGridView330.Rows.Count - 1).Value = CStr(ColNach)
                                DataGridView330.Item(1, DataGridView330.Rows.Count - 1).Value = "Монтаж абонентского ответвления:"
                                For ss As Integer = 0 To DataGridView330.ColumnCount - 1
                                    DataGridView330.Item(ss, DataGridView330.Rows.Count - 1).Style.BackColor = System.Drawing.Color.FromArgb(255, 192, 192)
                                Next
                                DataGridView330.Item(1, DataGridView330.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                                ColNach = ColNach + 1
                            Catch ex As Exception

                            End Try
                            For gg As Integer = 0 To DataGridView23.RowCount - 1
                                DataGridView330.Rows.Add()
                                DataGridView330.Item(0, DataGridView330.RowCount - 1).Value = (ColNach - 1) & "." & (gg + 1)
                                DataGridView330.Item(1, DataGridView330.RowCount - 1).Value = DataGridView23.Item(1, gg).Value
                                DataGridView330.Item(2, DataGridView330.RowCount - 1).Value = DataGridView23.Item(2, gg).Value
                                DataGridView330.Item(3, DataGridView330.RowCount - 1).Value = DataGridView23.Item(3, gg).Value
                                DataGridView330.Item(4, DataGridView330.RowCount - 1).Value = ""
                            Next
                        End If

                        ' The scratch grid is emptied so the additional-equipment totals start
                        ' fresh, as in flat mode.
                        DataGridView23.Rows.Clear()
                        Try
                            For ik As Integer = 0 To DataGridView2.Rows.Count - 1
                                If DataGridView2.Item(2, ik).Value <> "0" And DataGridView2.Item(2, ik).Value <> "" Then
                                    If DataGridView2.Item(6, ik).Value <> "" And DataGridView2.Item(6, ik).Value <> "0" Then
                                        Dim linii As String() = DataGridView2.Item(6, ik).Value.ToString.Split("#")
                                        For t As Integer = 0 To linii.Length - 1
                                            Dim elementyLinii As String() = linii(t).Split("^")
                                            For r As Integer = 0 To elementyLinii.Length - 1
                                                Dim polya As String() = elementyLinii(r).Split("*")
                                                If polya.Length > 1 And polya(0) <> "0" And polya(0) <> "" Then
                                                    If polya(1) <> "Абонентское ответвление (1-фазное)" And polya(1) <> "Абонентское ответвление (3-фазное)" And polya(1) <> "Магистральное ответвление" Then
                                                        Dim cc As Integer = 0
                                                        Dim naimm As String = polya(1) + " - линия №" + CStr(t + 1)
                                                        For j As Integer = 0 To DataGridView23.RowCount - 1
                                                            If DataGridView23.Item(1, j).Value = naimm Then
                                                                DataGridView23.Item(2, j).Value = CStr(CDbl(DataGridView23.Item(2, j).Value) + CDbl(polya(0)) * CDbl(DataGridView2.Item(2, ik).Value))
                                                                cc = 1
                                                                Exit For
                                                            End If
                                                        Next
                                                        If cc = 0 Then
                                                            DataGridView23.Rows.Add()
                                                            DataGridView23.Item(1, DataGridView23.RowCount - 1).Value = naimm
                                                            DataGridView23.Item(2, DataGridView23.RowCount - 1).Value = CStr(CDbl(polya(0)) * CDbl(DataGridView2.Item(2, ik).Value))
                                                            DataGridView23.Item(3, DataGridView23.RowCount - 1).Value = "компл."
                                                        End If
                                                    End If
                                                End If
                                            Next
                                        Next
                                    End If
                                End If
                            Next
                            If SORTV1 = "1" Then
                                DataGridView23.Sort(DataGridView23.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
                            End If
                        Catch ex As Exception

                        End Try
                        If DataGridView23.RowCount > 0 Then
                            Try
                                DataGridView330.Rows.Add()
                                ' This header takes the next number after the branch block, or the
                                ' branch block's would-be number when that block was empty.
                                DataGridView330.Item(0, DataGridView330.Rows.Count - 1).Value = CStr(ColNach)
                                DataGridView330.Item(1, DataGridView330.Rows.Count - 1).Value = "Монтаж дополнительного оборудования:"
                                For ss As Integer = 0 To DataGridView330.ColumnCount - 1
                                    DataGridView330.Item(ss, DataGridView330.Rows.Count - 1).Style.BackColor = System.Drawing.Color.FromArgb(255, 192, 192)
                                Next
                                DataGridView330.Item(1, DataGridView330.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                                ColNach = ColNach + 1
                            Catch ex As Exception

                            End Try
                            For gg As Integer = 0 To DataGridView23.RowCount - 1
                                DataGridView330.Rows.Add()
                                DataGridView330.Item(0, DataGridView330.RowCount - 1).Value = (ColNach - 1) & "." & (gg + 1)
                                DataGridView330.Item(1, DataGridView330.RowCount - 1).Value = DataGridView23.Item(1, gg).Value
                                DataGridView330.Item(2, DataGridView330.RowCount - 1).Value = DataGridView23.Item(2, gg).Value
                                DataGridView330.Item(3, DataGridView330.RowCount - 1).Value = DataGridView23.Item(3, gg).Value
                                DataGridView330.Item(4, DataGridView330.RowCount - 1).Value = ""
                            Next
                        End If
                    End If

                    ' Quantities reach this point in mixed formats ("0", "0.00" and raw CStr
                    ' output), so trailing zeros and a dangling decimal separator are trimmed from
                    ' every row. For example, "12.50" becomes "12.5" and "30,00" becomes "30". A
                    ' value with no separator, such as "100", is left as it is, so zeros in whole
                    ' numbers are never stripped.
                    Try
                        ' The pass covers every row, section 1 included, after all blocks have
                        ' been written.
                        For kk As Integer = 0 To DataGridView330.Rows.Count - 1
                            ' The cell value is converted to String on assignment, and header rows
                            ' give Nothing.
                            Dim kolText As String = DataGridView330.Item(2, kk).Value
                            ' In Visual Basic, Nothing and "" compare equal as strings, so this
                            ' test is false only for an empty cell. Header rows have no quantity
                            ' and are skipped.
                            If kolText <> vbNullString Or kolText <> "" Then
                                ' Both separators are tested because the formatted quantities use
                                ' the current culture's decimal mark.
                                If kolText.Contains(",") Or kolText.Contains(".") Then
                                    ' After a zero is dropped, jj is set to the new length so that
                                    ' Next lands on the new last character. The scan stops at the
                                    ' first character that is not a zero, and removes the
                                    ' separator only if it is now the last character.
                                    For jj As Integer = (kolText.Length - 1) To 0 Step -1
                                        ' For example, "0.00" loses both zeros and then the
                                        ' now-last ".", leaving "0". "15.10" becomes "15.1".
                                        If kolText(jj) = "0" Then
                                            kolText = kolText.Substring(0, kolText.Length - 1)
                                            jj = kolText.Length
                                        Else
                                            If kolText(jj) = "," Or kolText(jj) = "." Then
                                                kolText = kolText.Substring(0, kolText.Length - 1)
                                            End If
                                            Exit For
                                        End If
                                    Next
                                    ' Whenever a separator is present, the value is written back,
                                    ' trimmed or not.
                                    DataGridView330.Item(2, kk).Value = kolText
                                End If
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                Catch ex As Exception

                End Try

                ' The scratch grid is emptied, and clearing the current cell and selection means
                ' no row is highlighted when the list appears.
                DataGridView330.Visible = True
                DataGridView23.Rows.Clear()
                DataGridView330.CurrentCell = Nothing
                DataGridView330.ClearSelection()
                ' A failure while creating or showing the notice is ignored, and by then the list
                ' is already visible.
                Try
                    ' Random.Next with equal bounds returns that bound, so the notice always gets
                    ' 2000 and a height of 100.
                    Dim l As New ToastForm(rng.Next(2000, 2000), "Ведомость сформирована!!!!") With {.Height = rng.Next(100, 100)}
                    l.Show()
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
