' Turns the wire list, the technical sections and the support rows into a numbered quantity list
' in DataGridView330, after checking the inputs and asking for confirmation. Group 1 comes first:
' each wire name from DataGridView3 is looked up in the wire catalog under the project chosen in
' ComboBox100 and gets the length from TextBox101 plus the percentage reserve from TextBox106.
' Cable records of the DataGridView10K sections then add their lengths to group 1 rows of the same
' name. ii0 numbers the group 1 items, and ii1 numbers either every later item or every later
' group, depending on the layout. Each later group is totalled by name in the scratch grid
' DataGridView23, optionally sorted, and then copied across, and a last pass trims trailing
' decimal zeros from every quantity before the grid is shown again.
Imports System.Management
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Data.SqlClient
Imports System.Math
Imports System.Data.OleDb
Imports System.Runtime.CompilerServices


Imports System.ComponentModel

Partial Public Class Form200
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Builds the bill of work quantities in DataGridView330 from the wire list, the technical
    ''' sections and the support rows. Almost every step sits in its own Try with an empty Catch, so
    ''' a bad value skips that step or row and the build carries on with the rest.
    ''' </summary>
    Private Sub ToolStripButton66_Click(sender As Object, e As EventArgs) Handles ToolStripButton66.Click
        ' Any exception that no inner handler catches ends the whole handler silently, with no
        ' message to the user.
        Try
            ' ii1 is the top-level group number and becomes 2 once group 1 is done.
            Dim ii1 As Integer = 1
            ' vopros, zagolovok, knopki and otvet are only the text, title, buttons and answer of
            ' the confirmation box asked further down; nothing else in the handler reads them.
            Dim vopros, zagolovok As String
            Dim knopki As MsgBoxStyle
            Dim otvet As MsgBoxResult

            ' At least one of the two input grids must have rows.
            If DataGridView2.RowCount = 0 And DataGridView10K.RowCount = 0 Then
                ' Both input checks show this same message and title, so the text alone does not
                ' tell the user which of the two checks failed.
                MsgBox("Не заполнены исходные данные для ZENTATIX!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If

            Try
                ' With no support rows, at least one technical section must have a count in column
                ' 4 that is neither empty nor "0".
                If DataGridView2.RowCount = 0 Then
                    Try
                        ' ff2 turns 1 as soon as any section has a usable count. The loop keeps
                        ' scanning after that, which does not change the result.
                        Dim ff2 As Integer = 0
                        For ii078 = 0 To DataGridView10K.Rows.Count - 1
                            ' Value is an Object compared with strings by late binding. An empty
                            ' cell holds Nothing, which compares equal to an empty string, so it
                            ' counts as having no count. A value that cannot be compared with a
                            ' string throws, and the empty Catch then skips the Exit Sub, so the
                            ' build goes on.
                            If DataGridView10K(4, ii078).Value <> "" And DataGridView10K(4, ii078).Value <> "0" Then
                                ff2 = 1
                            End If
                        Next
                        ' ff2 is still 0 only when there are no support rows and every section
                        ' count is empty or "0", so there is nothing to build.
                        If ff2 = 0 Then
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
                ' The check runs before the confirmation, so an unusable reserve is reported
                ' without asking first. The reserve is a percentage: every length is multiplied by
                ' 1 + reserve / 100, so 5 means 5 % on top.
                MsgBox("Неверное значение запаса!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If


            vopros = "Вы уверены, что хотите сформировать ведомость объёмов работ!!!"

            knopki = MsgBoxStyle.YesNoCancel
            zagolovok = "Сообщение"
            ' 32 adds the question icon to the Yes/No/Cancel buttons.
            otvet = MsgBox(vopros, knopki + MsgBoxStyle.Question + TopMostMsg, zagolovok)
            ' Only Yes goes on; closing the box counts as Cancel.
            If otvet = vbNo Or otvet = vbCancel Or otvet = vbAbort Or otvet = vbIgnore Then
                Exit Sub
            End If
            Try
                ' The grid is cleared and hidden only once the build is confirmed, so an early
                ' exit or a No answer leaves the previous list in place.
                DataGridView330.Rows.Clear()
                ' The grid stays hidden while rows are added and is shown again near the end of
                ' the handler, where its selection is also cleared.
                DataGridView330.Visible = False
            Catch ex As Exception

            End Try
            ' Everything in group 1 shares this Try, so ii1 is raised to 2 only after both the
            ' wire pass and the cable pass have run. Should anything escape the inner handlers,
            ' ii1 stays 1 and the later groups reuse number 1.
            Try

                ' ii0 numbers the items of group 1. Wire rows and cable rows share it, so their
                ' numbers run on without a gap.
                Dim ii0 As Integer = 1

                Try
                    ' Group 1 header, numbered "1"; its items are numbered "1.1", "1.2" and so on
                    ' from ii0.
                    DataGridView330.Rows.Add()
                    ' The columns are used the same way throughout: 0 holds the item number, 1 the
                    ' name, 2 the quantity and 3 the unit, and column 4 is set empty on every item
                    ' row.
                    DataGridView330(0, DataGridView330.Rows.Count - 1).Value = "1"
                    DataGridView330(1, DataGridView330.Rows.Count - 1).Value = "Прокладка провода/кабеля:"

                    ' Headers are told apart from items only by this background colour, which is
                    ' set cell by cell across all columns. Every header added later uses the same
                    ' colour.
                    For ii78 = 0 To DataGridView330.ColumnCount - 1
                        DataGridView330(ii78, DataGridView330.Rows.Count - 1).Style.BackColor = Color.FromArgb(255, 192, 192)
                    Next
                    ' Only the title cell is aligned left. The other cells of the header keep
                    ' their own alignment.
                    DataGridView330(1, DataGridView330.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft

                Catch ex As Exception

                End Try


                ' ii2 is the project index used to pick one flag out of each catalog row's list.
                ' ii3 serves as the catalog loop variable below.
                Dim ii2, ii3 As Integer
                ii2 = 0

                Try
                    ' ii2 becomes the index of the project row whose column 1 matches ComboBox100.
                    ' It stays 0 when no project matches, so the first project's flags are used
                    ' then.
                    For ii97 = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows.Count - 1
                        ' The test is an exact string comparison of project column 1 with the
                        ' combo text, and the Exit For keeps the first matching project.
                        If Совместная_работа_ZENTATIX.Database1DataSet1.Проект.Rows(ii97).Item(1).ToString = ComboBox100.Text Then
                            ii2 = ii97
                            Информация1.proect = ComboBox100.Text
                            Exit For
                        End If
                    Next
                Catch ex As Exception

                End Try


                ' Every wire row gets the same base length from TextBox101; only its name in
                ' column 0 changes from row to row. A row with an empty name differs from every
                ' catalog key, because each key contains a space. When the catalog is not empty,
                ' such a row is therefore still added through the last-catalog-row rule.
                For k As Integer = 0 To DataGridView3.Rows.Count - 1

                    ' A failure in one wire row skips the rest of that row only. Rows it has
                    ' already added or updated stay, and the next DataGridView3 row starts afresh.
                    Try


                        For ii3 = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1

                            ' Column 10 of the wire catalog holds one "^"-separated flag per
                            ' project, in project row order; masSTR(ii2) = "1" marks the wire for
                            ' the chosen project. A list shorter than ii2 + 1 counts as not flagged
                            ' for that project.
                            Dim masSTR() As String = Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(ii3).Item(10).ToString.Split("^")

                            ' The key is catalog column 1, one space, then column 2, compared with
                            ' the whole DataGridView3 name. For example, a catalog row with "X"
                            ' and "Y" in those columns matches only the name "X Y". AndAlso stops
                            ' the evaluation before the flag is read when the flag list is too
                            ' short.
                            If Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(ii3).Item(1).ToString & " " & Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(ii3).Item(2).ToString = DataGridView3(0, k).Value AndAlso ii2 < masSTR.Length AndAlso masSTR(ii2) = "1" Then

                                ' The header row added above gives this search at least one row to
                                ' visit, which is what lets the last-row test below add the first
                                ' wire. With no rows in the grid the loop body never runs and no
                                ' wire row is added.
                                For ii = 0 To DataGridView330.Rows.Count - 1
                                    ' Rows are merged by the exact text in column 1. A wire listed
                                    ' twice in DataGridView3 therefore adds its length to the row
                                    ' made the first time instead of getting a second row and
                                    ' number.
                                    If DataGridView330(1, ii).Value = DataGridView3(0, k).Value Then

                                        Try

                                            ' When ComboBox37 is visible, its text is used as a
                                            ' multiplier, and the tripling rule from catalog
                                            ' columns 12 and 21 is not applied at all.
                                            If ComboBox37.Visible = True Then
                                                ' Length × multiplier × (1 + reserve / 100), rounded
                                                ' to whole metres by "0". Example: 250 m, multiplier
                                                ' 2, reserve 5: 250 × 2 × 1.05 = 525. Text that is
                                                ' not a number throws, and the Catch leaves the cell
                                                ' as it was.
                                                DataGridView330(2, ii).Value = Format(CDbl(DataGridView330(2, ii).Value) + TextBox101.Text * ComboBox37.Text * (1 + TextBox106.Text / 100), "0")
                                            Else

                                                ' When wire column 21 is "1" and column 12 is not
                                                ' empty, the length is tripled. Example: 100 m,
                                                ' reserve 2: 3 × 100 × 1.02 = 306.
                                                If Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(ii3).Item(21).ToString = "1" And Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(ii3).Item(12).ToString <> "" Then
                                                    ' CDbl reads the running total back from the cell
                                                    ' text, so merging adds numbers, not strings. Each
                                                    ' addition is rounded to whole metres before the
                                                    ' next one is made. Example: two additions of 100.4
                                                    ' give 100 and then 200.4, shown as 200, whereas the
                                                    ' unrounded total of 200.8 would show as 201.
                                                    DataGridView330(2, ii).Value = Format(CDbl(DataGridView330(2, ii).Value) + 3 * TextBox101.Text * (1 + TextBox106.Text / 100), "0")
                                                Else
                                                    ' Plain case, with no multiplier and no tripling.
                                                    ' Example: 100 m and a reserve of 10 give 100 × 1.1
                                                    ' = 110, added to the existing total.
                                                    DataGridView330(2, ii).Value = Format(CDbl(DataGridView330(2, ii).Value) + TextBox101.Text * (1 + TextBox106.Text / 100), "0")
                                                End If
                                            End If
                                        Catch ex As Exception

                                        End Try

                                        ' Leaving the loop here updates only the first row with
                                        ' this name. It also skips the last-row test below, so the
                                        ' wire is not added a second time.
                                        Exit For

                                    End If

                                    ' Reached only when no existing row has the same name, because
                                    ' a match exits the loop first. The loop bound was fixed when
                                    ' the For started, so the row added here ends the loop instead
                                    ' of being visited.
                                    If ii = DataGridView330.Rows.Count - 1 Then

                                        ' The new row goes after every row the search has visited.
                                        ' Wires therefore appear in the order in which their names
                                        ' first occur in DataGridView3, and all cables come after
                                        ' them.
                                        DataGridView330.Rows.Add()
                                        ' Gives "1.1", "1.2" while ii1 is 1.
                                        DataGridView330(0, DataGridView330.Rows.Count - 1).Value = ii1 & "." & ii0
                                        ' The name is copied unchanged from DataGridView3. Later
                                        ' wire merges and the cable matches of group 1 compare
                                        ' against exactly this text.
                                        DataGridView330(1, DataGridView330.Rows.Count - 1).Value = DataGridView3(0, k).Value
                                        ' Every group 1 row is in metres.
                                        DataGridView330(3, DataGridView330.Rows.Count - 1).Value = "м"
                                        DataGridView330(4, DataGridView330.Rows.Count - 1).Value = ""

                                        ' If the conversion throws, column 2 stays empty. A later
                                        ' merge onto this row reads the empty cell through CDbl as
                                        ' 0 and starts the total from there.
                                        Try
                                            If ComboBox37.Visible = True Then
                                                ' These are the same formulas as in the merge
                                                ' branch, but without an earlier total. Example: 250
                                                ' m, multiplier 2 and reserve 0 give 500.
                                                DataGridView330(2, DataGridView330.Rows.Count - 1).Value = Format(TextBox101.Text * ComboBox37.Text * (1 + TextBox106.Text / 100), "0")
                                            Else
                                                If Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(ii3).Item(21).ToString = "1" And Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(ii3).Item(12).ToString <> "" Then
                                                    DataGridView330(2, DataGridView330.Rows.Count - 1).Value = Format(3 * TextBox101.Text * (1 + TextBox106.Text / 100), "0")
                                                Else
                                                    DataGridView330(2, DataGridView330.Rows.Count - 1).Value = Format(TextBox101.Text * (1 + TextBox106.Text / 100), "0")
                                                End If
                                            End If
                                        Catch ex As Exception

                                        End Try


                                        ' ii0 moves only when a row is created. Merged lengths do
                                        ' not use up a number, so the group 1 items stay numbered
                                        ' 1.1, 1.2 and so on without gaps.
                                        ii0 = ii0 + 1


                                    End If


                                Next
                                ' Only the first catalog row that matches both the name and the
                                ' project flag is used for each DataGridView3 row.
                                Exit For
                            Else
                                ' Runs for a catalog row whose name differs or whose project flag
                                ' is not "1". A row is added only on the last catalog row, and
                                ' only when that row's name differs. It gets the plain length with
                                ' reserve, with no multiplier and no tripling, and it is not
                                ' merged with an existing row of the same name. With an empty
                                ' catalog nothing is added.
                                If ii3 = Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1 And Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(ii3).Item(1).ToString & " " & Совместная_работа_ZENTATIX.Database1DataSet1.Провода_Ункомтех.Rows(ii3).Item(2).ToString <> DataGridView3(0, k).Value Then

                                    ' Wire names missing from the catalog for this project still
                                    ' appear in the bill this way, each taking the next group 1
                                    ' number.
                                    DataGridView330.Rows.Add()
                                    DataGridView330(0, DataGridView330.Rows.Count - 1).Value = ii1 & "." & ii0
                                    DataGridView330(1, DataGridView330.Rows.Count - 1).Value = DataGridView3(0, k).Value
                                    DataGridView330(3, DataGridView330.Rows.Count - 1).Value = "м"

                                    Try

                                        ' Example: 80 m and a reserve of 5 give 80 × 1.05 = 84.
                                        DataGridView330(2, DataGridView330.Rows.Count - 1).Value = Format(TextBox101.Text * (1 + TextBox106.Text / 100), "0")
                                    Catch ex As Exception

                                    End Try

                                    DataGridView330(4, DataGridView330.Rows.Count - 1).Value = ""
                                    ii0 = ii0 + 1

                                End If
                            End If
                        Next
                    Catch ex As Exception

                    End Try


                Next


                ' Adds cable lengths from technical sections. Column 4 is the section count, and
                ' column 5 holds "^"-separated records of "*"-separated fields whose layout
                ' depends on the section type in column 1. A failure inside one section drops only
                ' that section.
                For i = 0 To DataGridView10K.Rows.Count - 1
                    Try

                    'Если добавлены тех. участки

                    If DataGridView10K(4, i).Value <> "" And DataGridView10K(4, i).Value <> "0" Then
                        ' A section that has a count but an empty record list contributes nothing
                        ' to group 1.
                        If DataGridView10K(5, i).Value <> "" And DataGridView10K(5, i).Value <> Nothing Then
                            ' Each "^" piece is one record. Its "*" fields are read by position,
                            ' and the positions depend on the section type tested next.
                            Dim zapisiUchastka As String() = DataGridView10K(5, i).Value.ToString.Split("^")

                            ' Section types are told apart only by the exact text in column 1. Any
                            ' text other than the two named types takes the last branch and its
                            ' field layout.
                            If DataGridView10K(1, i).Value = "Закрытый переход" Then

                                ' A record with too few "*" fields throws when field 7 or field 5
                                ' is read. The section's Catch then drops this record and every
                                ' later record of the same section, while the rows already added
                                ' stay in the grid.
                                For k2 = 0 To zapisiUchastka.Length - 1

                                    'ЗП с закрытой разработкой

                                    Dim polyaZapisi As String() = zapisiUchastka(k2).Split("*")

                                    ' Closed-crossing records put the kind at field 7, the include
                                    ' flag at 5, the quantity at 2 and the unit at 3. Only cable
                                    ' records flagged "1" feed the length rows here.
                                    If polyaZapisi(7) = "Кабель" And polyaZapisi(5) = "1" Then

                                        ' The cable catalog is scanned for a row whose "column 1
                                        ' column 4" equals field 0 of the record. When no catalog
                                        ' row matches, the record adds nothing.
                                        For j = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows.Count - 1
                                            ' The catalog key is "column 1 column 4" with one
                                            ' space. Only the first matching catalog row is used.
                                            If polyaZapisi(0) = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(j).Item(1) + " " + Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(j).Item(4) Then


                                                ' strokaNaidena records whether an existing row took
                                                ' the length. If it is still 0 after the scan, a new
                                                ' row is needed.
                                                Dim strokaNaidena As Integer = 0

                                                ' The scan covers every row of DataGridView330,
                                                ' headers included. A cable can only merge into a
                                                ' row whose name text is exactly catalog column 1.
                                                For k = 0 To DataGridView330.RowCount - 1

                                                    ' Existing rows are matched on catalog column 1
                                                    ' alone, though the catalog key above also uses
                                                    ' column 4. Cables that differ only in that column
                                                    ' add into one row, as does a wire from
                                                    ' DataGridView3 with the same name.
                                                    If DataGridView330(1, k).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(j).Item(1) Then

                                                        Try
                                                            ' For "шт." the record quantity is per section unit
                                                            ' and is multiplied by the count in column 4; any
                                                            ' other unit is taken once. Example: count 3,
                                                            ' quantity 12, reserve 5: 3 × 1.05 × 12 = 37.8,
                                                            ' otherwise 12 × 1.05 = 12.6.
                                                            If polyaZapisi(3) = "шт." Then
                                                                ' Accumulated rows are formatted with two decimals,
                                                                ' while new rows below use "0". One cable can
                                                                ' therefore show "137.80" here, and the
                                                                ' trailing-zero pass at the end turns it into
                                                                ' "137.8".
                                                                DataGridView330(2, k).Value = Format(CDbl(DataGridView10K(4, i).Value) * (1 + TextBox106.Text / 100) * polyaZapisi(2) + CDbl(DataGridView330(2, k).Value), "0.00")
                                                            Else
                                                                ' Units other than pieces take the quantity in field
                                                                ' 2 once, whatever the section count is. Example:
                                                                ' quantity 40 with a reserve of 10 adds 40 × 1.1 =
                                                                ' 44 to the row.
                                                                DataGridView330(2, k).Value = Format((1 + TextBox106.Text / 100) * polyaZapisi(2) + CDbl(DataGridView330(2, k).Value), "0.00")
                                                            End If
                                                        Catch ex As Exception

                                                        End Try
                                                        ' The flag is set even when the addition above
                                                        ' threw. A failed merge therefore never falls
                                                        ' through to creating a second row of the same name.
                                                        strokaNaidena = 1
                                                        Exit For
                                                    End If

                                                Next


                                                If strokaNaidena = 0 Then
                                                    ' The new row takes the next group 1 number and
                                                    ' catalog column 1 as its name. Later cables with
                                                    ' the same column 1 then merge into it, whatever
                                                    ' their column 4 is.
                                                    DataGridView330.Rows.Add()
                                                    DataGridView330(0, DataGridView330.RowCount - 1).Value = ii1 & "." & ii0
                                                    DataGridView330(1, DataGridView330.RowCount - 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(j).Item(1)
                                                    DataGridView330(3, DataGridView330.RowCount - 1).Value = "м"
                                                    DataGridView330(4, DataGridView330.RowCount - 1).Value = ""
                                                    If polyaZapisi(3) = "шт." Then
                                                        ' New rows round to whole metres. Example: 37.8
                                                        ' gives "38".
                                                        DataGridView330(2, DataGridView330.RowCount - 1).Value = Format(CDbl(DataGridView10K(4, i).Value) * (1 + TextBox106.Text / 100) * polyaZapisi(2), "0")
                                                    Else
                                                        ' New rows for units other than pieces hold the
                                                        ' quantity with reserve, rounded to whole metres.
                                                        ' Example: 12.6 gives "13".
                                                        DataGridView330(2, DataGridView330.RowCount - 1).Value = Format((1 + TextBox106.Text / 100) * polyaZapisi(2), "0")
                                                    End If

                                                    ii0 = ii0 + 1
                                                End If

                                                Exit For

                                            End If

                                        Next


                                    End If

                                Next

                            ElseIf DataGridView10K(1, i).Value = "Прокладка по мет.конструкциям" Then

                                ' Metal-structure sections go through the same steps as closed
                                ' crossings. Only the kind field and the include field move; the
                                ' quantity and the unit stay at fields 2 and 3.
                                For k2 = 0 To zapisiUchastka.Length - 1

                                    Dim polyaZapisi As String() = zapisiUchastka(k2).Split("*")

                                    ' Metal-structure records shift by one: kind at field 8,
                                    ' include flag at 6, quantity at 2, unit at 3.
                                    If polyaZapisi(8) = "Кабель" And polyaZapisi(6) = "1" Then

                                        For j = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows.Count - 1
                                            If polyaZapisi(0) = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(j).Item(1) + " " + Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(j).Item(4) Then


                                                Dim strokaNaidena As Integer = 0

                                                For k = 0 To DataGridView330.RowCount - 1

                                                    If DataGridView330(1, k).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(j).Item(1) Then

                                                        Try

                                                            ' As for closed crossings, the section count
                                                            ' multiplies the quantity only when the unit is
                                                            ' pieces, and any other unit adds the quantity once.
                                                            If polyaZapisi(3) = "шт." Then
                                                                DataGridView330(2, k).Value = Format(CDbl(DataGridView10K(4, i).Value) * (1 + TextBox106.Text / 100) * polyaZapisi(2) + CDbl(DataGridView330(2, k).Value), "0.00")
                                                            Else
                                                                DataGridView330(2, k).Value = Format((1 + TextBox106.Text / 100) * polyaZapisi(2) + CDbl(DataGridView330(2, k).Value), "0.00")
                                                            End If
                                                        Catch ex As Exception

                                                        End Try
                                                        ' This is set outside the Try, as in the
                                                        ' closed-crossing branch, so a failed addition does
                                                        ' not lead to a second row.
                                                        strokaNaidena = 1
                                                        Exit For
                                                    End If

                                                Next


                                                If strokaNaidena = 0 Then
                                                    DataGridView330.Rows.Add()
                                                    DataGridView330(0, DataGridView330.RowCount - 1).Value = ii1 & "." & ii0
                                                    DataGridView330(1, DataGridView330.RowCount - 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(j).Item(1)
                                                    DataGridView330(3, DataGridView330.RowCount - 1).Value = "м"
                                                    DataGridView330(4, DataGridView330.RowCount - 1).Value = ""
                                                    If polyaZapisi(3) = "шт." Then
                                                        DataGridView330(2, DataGridView330.RowCount - 1).Value = Format(CDbl(DataGridView10K(4, i).Value) * (1 + TextBox106.Text / 100) * polyaZapisi(2), "0")
                                                    Else
                                                        DataGridView330(2, DataGridView330.RowCount - 1).Value = Format((1 + TextBox106.Text / 100) * polyaZapisi(2), "0")
                                                    End If


                                                    ii0 = ii0 + 1
                                                End If

                                                Exit For

                                            End If

                                        Next


                                    End If

                                Next
                            Else

                                ' Every section type other than the two named ones is read with
                                ' this layout. A new type is read the same way unless it gets a
                                ' branch of its own.
                                For k2 = 0 To zapisiUchastka.Length - 1

                                    Dim polyaZapisi As String() = zapisiUchastka(k2).Split("*")

                                    ' Records of other section types put the kind at field 8, the
                                    ' include flag at 7, the quantity at 3 and the unit at 4.
                                    If polyaZapisi(8) = "Кабель" And polyaZapisi(7) = "1" Then

                                        For j = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows.Count - 1
                                            If polyaZapisi(0) = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(j).Item(1) + " " + Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(j).Item(4) Then


                                                Dim strokaNaidena As Integer = 0

                                                For k = 0 To DataGridView330.RowCount - 1

                                                    If DataGridView330(1, k).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(j).Item(1) Then

                                                        Try

                                                            If polyaZapisi(4) = "шт." Then
                                                                ' Example: count 2, quantity 15, reserve 0 and a row
                                                                ' already at 100 give 100 + 30 = 130, shown as
                                                                ' "130.00".
                                                                DataGridView330(2, k).Value = Format(CDbl(DataGridView10K(4, i).Value) * (1 + TextBox106.Text / 100) * polyaZapisi(3) + CDbl(DataGridView330(2, k).Value), "0.00")
                                                            Else
                                                                DataGridView330(2, k).Value = Format((1 + TextBox106.Text / 100) * polyaZapisi(3) + CDbl(DataGridView330(2, k).Value), "0.00")
                                                            End If
                                                        Catch ex As Exception

                                                        End Try
                                                        strokaNaidena = 1
                                                        Exit For
                                                    End If

                                                Next


                                                If strokaNaidena = 0 Then
                                                    DataGridView330.Rows.Add()
                                                    DataGridView330(0, DataGridView330.RowCount - 1).Value = ii1 & "." & ii0
                                                    DataGridView330(1, DataGridView330.RowCount - 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Кабель.Rows(j).Item(1)
                                                    DataGridView330(3, DataGridView330.RowCount - 1).Value = "м"
                                                    DataGridView330(4, DataGridView330.RowCount - 1).Value = ""

                                                    If polyaZapisi(4) = "шт." Then
                                                        ' Example: count 2, quantity 15 and a reserve of 10
                                                        ' give 2 × 1.1 × 15 = 33.
                                                        DataGridView330(2, DataGridView330.RowCount - 1).Value = Format(CDbl(DataGridView10K(4, i).Value) * (1 + TextBox106.Text / 100) * polyaZapisi(3), "0")
                                                    Else
                                                        DataGridView330(2, DataGridView330.RowCount - 1).Value = Format((1 + TextBox106.Text / 100) * polyaZapisi(3), "0")
                                                    End If


                                                    ii0 = ii0 + 1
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


                ' Later groups start from 2.
                ii1 = ii1 + 1
            Catch ex As Exception

            End Try


            'ZENTATIX по разделам

            Try
                ' The two "^" lists run in parallel. An entry of the first is matched against the
                ' section fields, and the entry at the same index of the second is shown as the
                ' group header.
                Dim Массив_разделов As String() = PRAZDELV.Split("^")
                ' The second list is read only at the same index as the first, for the header text
                ' in the grouped layout. The flat layout splits both lists but uses neither.
                Dim Массив_разделов_Доступных As String() = PRAZDELVgot.Split("^")


                ' "0" gives the flat layout, where each item gets its own whole number. Any other
                ' value groups height works and cable-line items by section.
                If PSORTV2 = "0" Then


                    ' DataGridView23 is a scratch grid. Each group is totalled there, optionally
                    ' sorted, then copied into DataGridView330 and cleared.
                    DataGridView23.Rows.Clear()


                    ' Column 8 holds groups of four "*"-separated fields: work name, quantity per
                    ' support, unit, section. The quantity is multiplied by the support count in
                    ' column 2. Example: count 4 and quantity 0.5 give 2.
                    For j As Integer = 0 To DataGridView2.Rows.Count - 1 'Добавление высотных работ

                        ' Support rows with an empty or "0" count in column 2 are skipped before
                        ' their works are read, so their works add nothing.
                        If DataGridView2(2, j).Value <> "0" And DataGridView2(2, j).Value <> "" Then
                            If DataGridView2(8, j).Value <> "" And DataGridView2(8, j).Value <> "0" Then

                                ' Splitting on "*" alone gives one flat list of fields. The groups
                                ' of four are recovered from the index: group row starts at field
                                ' row × 4.
                                Dim polyaRabot As String() = DataGridView2(8, j).Value.ToString.Split("*")

                                ' polyaRabot.Length / 4 is floating division and the For takes only whole
                                ' steps from 0, so complete groups of four fields are read and a
                                ' trailing partial group is ignored. Example: 9 fields from a
                                ' trailing "*" give 0 To 1.25, so groups 0 and 1.
                                For row As Double = 0 To polyaRabot.Length / 4 - 1
                                    Dim strokaNaidena As Integer = 0


                                    ' The scratch grid is scanned for a row with the same work
                                    ' name in column 1, and the first one found takes the
                                    ' addition.
                                    For k = 0 To DataGridView23.RowCount - 1
                                        ' row is a Double, so row × 4 is converted to an Integer
                                        ' index. Because row only takes whole values, the index is
                                        ' always exact.
                                        If DataGridView23(1, k).Value = polyaRabot(row * 4) Then


                                            ' The text field is converted by the multiplication. A
                                            ' field that is not a number throws, and this loop has
                                            ' no Try of its own. The Catch around all later groups
                                            ' then takes the exception, so every later group and
                                            ' the trailing-zero pass are skipped.
                                            DataGridView23(2, k).Value = CStr(CDbl(DataGridView23(2, k).Value) + polyaRabot(row * 4 + 1) * CDbl(DataGridView2(2, j).Value))

                                            strokaNaidena = 1

                                            Exit For
                                        End If
                                    Next
                                    If strokaNaidena = 0 Then
                                        DataGridView23.Rows.Add()
                                        DataGridView23(1, DataGridView23.RowCount - 1).Value = polyaRabot(row * 4)
                                        ' The unit comes from the first occurrence of a work name.
                                        ' Later occurrences add their quantity under that unit
                                        ' whatever their own unit is.
                                        DataGridView23(2, DataGridView23.RowCount - 1).Value = CStr(polyaRabot(row * 4 + 1) * CDbl(DataGridView2(2, j).Value))
                                        DataGridView23(3, DataGridView23.RowCount - 1).Value = polyaRabot(row * 4 + 2)
                                    End If


                                Next

                            End If

                        End If

                    Next


                    ' In the flat layout the height-works sort follows PSORTV1, while the other
                    ' groups follow SORTV1. Sorting happens before copying, so the numbering
                    ' follows the sorted order.
                    If PSORTV1 = "1" Then
                        ' Sort compares the name cells as text in ascending order. When PSORTV1 is
                        ' anything other than "1", the rows keep the order in which their names
                        ' were first met.
                        DataGridView23.Sort(DataGridView23.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
                    End If
                    ' When there are no height works, no header is added, so the group leaves no
                    ' trace in the bill.
                    If DataGridView23.RowCount > 0 Then
                        Try

                            DataGridView330.Rows.Add()
                            DataGridView330(0, DataGridView330.Rows.Count - 1).Value = ""
                            ' This header has an empty title as well as an empty number. Only its
                            ' colour shows where the height works begin.
                            DataGridView330(1, DataGridView330.Rows.Count - 1).Value = ""

                            For ii78 = 0 To DataGridView330.ColumnCount - 1
                                DataGridView330(ii78, DataGridView330.Rows.Count - 1).Style.BackColor = Color.FromArgb(255, 192, 192)
                            Next
                            DataGridView330(1, DataGridView330.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft

                        Catch ex As Exception

                        End Try

                        ' In the flat layout group headers have no number and each item takes the
                        ' next whole number. Example: with ii1 at 2, three height works are
                        ' numbered 2, 3, 4.
                        For b = 0 To DataGridView23.RowCount - 1
                            DataGridView330.Rows.Add()
                            DataGridView330(0, DataGridView330.RowCount - 1).Value = CStr(ii1)
                            DataGridView330(1, DataGridView330.RowCount - 1).Value = DataGridView23(1, b).Value
                            DataGridView330(2, DataGridView330.RowCount - 1).Value = DataGridView23(2, b).Value
                            DataGridView330(3, DataGridView330.RowCount - 1).Value = DataGridView23(3, b).Value
                            DataGridView330(4, DataGridView330.RowCount - 1).Value = ""
                            ii1 = ii1 + 1
                        Next

                    End If


                    ' The grid is emptied so that the subscriber-branch totals do not start from
                    ' the height works.
                    DataGridView23.Rows.Clear()


                    ' A failure anywhere in this collection abandons the rest of it, and the sort
                    ' is skipped too. The rows already totalled are still copied below, because
                    ' the copy sits outside this Try.
                    Try
                        For j As Integer = 0 To DataGridView2.Rows.Count - 1 'Добавление участков монтажа абонентского ответвления

                            If DataGridView2(2, j).Value <> "0" And DataGridView2(2, j).Value <> "" Then
                                If DataGridView2(6, j).Value <> "" And DataGridView2(6, j).Value <> "0" Then

                                    ' Column 6 holds lines separated by "#", entries within a line
                                    ' separated by "^", and fields within an entry separated by
                                    ' "*", with the quantity at field 0 and the name at field 1.
                                    Dim spisokLinii As String() = DataGridView2(6, j).Value.ToString.Split("#")

                                    ' g is the position of the line in the "#" list. Plus one, it
                                    ' becomes the number in the "линия №" suffix, so lines are
                                    ' numbered by their position.
                                    For g = 0 To spisokLinii.Length - 1
                                        Dim zapisiLinii As String() = spisokLinii(g).Split("^")

                                        For gg = 0 To zapisiLinii.Length - 1

                                            Dim polyaZapisi As String() = zapisiLinii(gg).Split("*")

                                            ' The length test keeps polyaZapisi(1) from being read for an
                                            ' entry with no "*". A quantity of "0" or an empty one
                                            ' skips the entry.
                                            If polyaZapisi.Length > 1 And polyaZapisi(0) <> "0" And polyaZapisi(0) <> "" Then
                                                ' These three names make up the subscriber-branch
                                                ' group. The extra-equipment loop takes every other
                                                ' name, so each entry lands in exactly one of the
                                                ' two groups.
                                                If polyaZapisi(1) = "Абонентское ответвление (1-фазное)" Or polyaZapisi(1) = "Абонентское ответвление (3-фазное)" Or polyaZapisi(1) = "Магистральное ответвление" Then

                                                    ' + binds tighter than &, so the line number is g +
                                                    ' 1 and the first line gives "... - линия №1". The
                                                    ' suffix keeps the same item on different lines in
                                                    ' separate rows.
                                                    Dim naimenovanie As String = polyaZapisi(1) & " - линия №" & g + 1

                                                    Dim strokaNaidena As Integer = 0

                                                    For k = 0 To DataGridView23.RowCount - 1
                                                        If DataGridView23(1, k).Value = naimenovanie Then

                                                            ' Quantity times the support count in column 2.
                                                            ' Example: quantity 2 on a row with count 3 adds 6
                                                            ' компл.
                                                            DataGridView23(2, k).Value = CStr(CDbl(DataGridView23(2, k).Value) + polyaZapisi(0) * CDbl(DataGridView2(2, j).Value))
                                                            strokaNaidena = 1
                                                            Exit For
                                                        End If
                                                    Next
                                                    If strokaNaidena = 0 Then
                                                        DataGridView23.Rows.Add()
                                                        DataGridView23(1, DataGridView23.RowCount - 1).Value = naimenovanie
                                                        DataGridView23(2, DataGridView23.RowCount - 1).Value = CStr(polyaZapisi(0) * CDbl(DataGridView2(2, j).Value))
                                                        ' Every item of this group gets the unit "компл.";
                                                        ' no unit field is read from the record.
                                                        DataGridView23(3, DataGridView23.RowCount - 1).Value = "компл."
                                                    End If


                                                End If
                                            End If
                                        Next
                                    Next

                                End If

                            End If

                        Next

                        ' The sort uses the name with its line suffix. Entries of the same kind
                        ' sort together and then by line number as text, so "линия №10" sorts
                        ' before "линия №2".
                        If SORTV1 = "1" Then
                            DataGridView23.Sort(DataGridView23.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
                        End If
                    Catch ex As Exception

                    End Try
                    ' The group header is added only when the group has items.
                    If DataGridView23.RowCount > 0 Then
                        ' This Try covers only the header row. The items are copied below even if
                        ' adding the header fails.
                        Try

                            DataGridView330.Rows.Add()
                            ' In the flat layout the header leaves the number cell empty, and only
                            ' the items take whole numbers.
                            DataGridView330(0, DataGridView330.Rows.Count - 1).Value = ""
                            DataGridView330(1, DataGridView330.Rows.Count - 1).Value = "Монтаж абонентского ответвления:"

                            For ii78 = 0 To DataGridView330.ColumnCount - 1
                                DataGridView330(ii78, DataGridView330.Rows.Count - 1).Style.BackColor = Color.FromArgb(255, 192, 192)
                            Next
                            DataGridView330(1, DataGridView330.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft

                        Catch ex As Exception

                        End Try

                        ' The items continue the whole-number sequence left by the height works.
                        ' Example: after height works numbered 2 to 4, the first subscriber-branch
                        ' item is 5.
                        For b = 0 To DataGridView23.RowCount - 1
                            DataGridView330.Rows.Add()
                            DataGridView330(0, DataGridView330.RowCount - 1).Value = CStr(ii1)
                            DataGridView330(1, DataGridView330.RowCount - 1).Value = DataGridView23(1, b).Value
                            DataGridView330(2, DataGridView330.RowCount - 1).Value = DataGridView23(2, b).Value
                            DataGridView330(3, DataGridView330.RowCount - 1).Value = DataGridView23(3, b).Value
                            DataGridView330(4, DataGridView330.RowCount - 1).Value = ""
                            ii1 = ii1 + 1
                        Next

                    End If

                    ' The grid is emptied again so that the extra-equipment totals start from
                    ' zero.
                    DataGridView23.Rows.Clear()

                    Try
                        For j As Integer = 0 To DataGridView2.Rows.Count - 1 'Добавление участков монтажа дополнительного оборудования

                            If DataGridView2(2, j).Value <> "0" And DataGridView2(2, j).Value <> "" Then
                                If DataGridView2(6, j).Value <> "" And DataGridView2(6, j).Value <> "0" Then

                                    Dim spisokLinii As String() = DataGridView2(6, j).Value.ToString.Split("#")

                                    For g = 0 To spisokLinii.Length - 1
                                        Dim zapisiLinii As String() = spisokLinii(g).Split("^")

                                        For gg = 0 To zapisiLinii.Length - 1

                                            Dim polyaZapisi As String() = zapisiLinii(gg).Split("*")

                                            If polyaZapisi.Length > 1 And polyaZapisi(0) <> "0" And polyaZapisi(0) <> "" Then
                                                ' This test is the negation of the subscriber-branch
                                                ' test. An entry named exactly like one of the three
                                                ' branch names never lands here.
                                                If polyaZapisi(1) <> "Абонентское ответвление (1-фазное)" And polyaZapisi(1) <> "Абонентское ответвление (3-фазное)" And polyaZapisi(1) <> "Магистральное ответвление" Then

                                                    Dim naimenovanie As String = polyaZapisi(1) & " - линия №" & g + 1

                                                    Dim strokaNaidena As Integer = 0

                                                    For k = 0 To DataGridView23.RowCount - 1
                                                        If DataGridView23(1, k).Value = naimenovanie Then

                                                            ' Example: quantity 1 on the same line of two
                                                            ' support rows with counts 3 and 4 adds up to 7
                                                            ' компл. in one row.
                                                            DataGridView23(2, k).Value = CStr(CDbl(DataGridView23(2, k).Value) + polyaZapisi(0) * CDbl(DataGridView2(2, j).Value))
                                                            strokaNaidena = 1
                                                            Exit For
                                                        End If
                                                    Next
                                                    If strokaNaidena = 0 Then
                                                        DataGridView23.Rows.Add()
                                                        DataGridView23(1, DataGridView23.RowCount - 1).Value = naimenovanie
                                                        DataGridView23(2, DataGridView23.RowCount - 1).Value = CStr(polyaZapisi(0) * CDbl(DataGridView2(2, j).Value))
                                                        DataGridView23(3, DataGridView23.RowCount - 1).Value = "компл."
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
                            DataGridView330(0, DataGridView330.Rows.Count - 1).Value = ""
                            DataGridView330(1, DataGridView330.Rows.Count - 1).Value = "Монтаж дополнительного оборудования:"

                            For ii78 = 0 To DataGridView330.ColumnCount - 1
                                DataGridView330(ii78, DataGridView330.Rows.Count - 1).Style.BackColor = Color.FromArgb(255, 192, 192)
                            Next
                            DataGridView330(1, DataGridView330.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft

                        Catch ex As Exception

                        End Try


                        ' Numbering carries on from the subscriber-branch items, or from the
                        ' height works when there were no branch items.
                        For b = 0 To DataGridView23.RowCount - 1
                            DataGridView330.Rows.Add()
                            DataGridView330(0, DataGridView330.RowCount - 1).Value = CStr(ii1)
                            DataGridView330(1, DataGridView330.RowCount - 1).Value = DataGridView23(1, b).Value
                            DataGridView330(2, DataGridView330.RowCount - 1).Value = DataGridView23(2, b).Value
                            DataGridView330(3, DataGridView330.RowCount - 1).Value = DataGridView23(3, b).Value
                            DataGridView330(4, DataGridView330.RowCount - 1).Value = ""
                            ii1 = ii1 + 1
                        Next

                    End If

                    ' The grid is emptied before the cable-line items, which come from
                    ' DataGridView10K instead of DataGridView2.
                    DataGridView23.Rows.Clear()

                    Try
                        For jj As Integer = 0 To DataGridView10K.Rows.Count - 1 'Добавление участков методом НБ
                            ' Each section has its own Try, so a bad record drops the rest of that
                            ' section only. Sections after it are still read.
                            Try

                            ' Sections with an empty or "0" count are skipped, the same test as in
                            ' the cable pass of group 1.
                            If DataGridView10K(4, jj).Value <> "0" And DataGridView10K(4, jj).Value <> "" Then
                                If DataGridView10K(5, jj).Value <> Nothing And DataGridView10K(5, jj).Value <> "" Then

                                    If DataGridView10K(1, jj).Value = "Закрытый переход" Then

                                        Dim zapisiUchastka As String() = DataGridView10K(5, jj).Value.ToString.Split("^")

                                        For g = 0 To zapisiUchastka.Length - 1
                                            Dim polyaZapisi As String() = zapisiUchastka(g).Split("*")

                                            ' Closed-crossing items that are not cable: field 2
                                            ' times the section count, with no reserve and no
                                            ' rounding, grouped by the name in field 4.
                                            If polyaZapisi(5) = "1" And polyaZapisi(7) <> "Кабель" Then

                                                ' Items are grouped by name alone. Records from
                                                ' different sections and from different section
                                                ' types that share a name therefore add into one
                                                ' row.
                                                Dim naimenovanie As String = polyaZapisi(4)

                                                Dim strokaNaidena As Integer = 0

                                                For k = 0 To DataGridView23.RowCount - 1
                                                    If DataGridView23(1, k).Value = naimenovanie Then

                                                        ' Example: quantity 2.5 and a section count of 4 add
                                                        ' 10 to the row.
                                                        DataGridView23(2, k).Value = CStr(CDbl(DataGridView23(2, k).Value) + polyaZapisi(2) * CDbl(DataGridView10K(4, jj).Value))
                                                        strokaNaidena = 1
                                                        Exit For
                                                    End If
                                                Next
                                                If strokaNaidena = 0 Then
                                                    DataGridView23.Rows.Add()
                                                    DataGridView23(1, DataGridView23.RowCount - 1).Value = naimenovanie
                                                    ' The first occurrence of a name sets its quantity,
                                                    ' and the unit is looked up only at this point.
                                                    ' Later records with the same name never change the
                                                    ' unit.
                                                    DataGridView23(2, DataGridView23.RowCount - 1).Value = CStr(polyaZapisi(2) * CDbl(DataGridView10K(4, jj).Value))

                                                    ' A failed lookup leaves the unit empty but keeps
                                                    ' the row and its quantity.
                                                    Try
                                                        For jj6 = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                                                            ' The catalog key joins column 1, a space and column
                                                            ' 9. It is compared with field 0 of the record, not
                                                            ' with the name shown in the bill.
                                                            If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(jj6).Item(1) + " " + Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(jj6).Item(9) = polyaZapisi(0) Then
                                                                ' The unit is set only when the row is first
                                                                ' created. It comes from catalog column 8 of the
                                                                ' entry whose "column 1 column 9" equals field 0,
                                                                ' with м2 and м3 shown as м² and м³. Without a match
                                                                ' the unit stays empty.
                                                                DataGridView23(3, DataGridView23.RowCount - 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(jj6).Item(8).ToString.Replace("м2", "м²").Replace("м3", "м³")
                                                                Exit For
                                                            End If
                                                        Next
                                                    Catch ex As Exception

                                                    End Try
                                                End If


                                            End If

                                        Next

                                    Else
                                        If DataGridView10K(1, jj).Value = "Прокладка по мет.конструкциям" Then
                                            Dim zapisiUchastka As String() = DataGridView10K(5, jj).Value.ToString.Split("^")

                                            For g = 0 To zapisiUchastka.Length - 1
                                                Dim polyaZapisi As String() = zapisiUchastka(g).Split("*")

                                                ' For metal structures the include flag is field 6
                                                ' and the kind is field 8, and the name shown in the
                                                ' bill comes from field 5.
                                                If polyaZapisi(6) = "1" And polyaZapisi(8) <> "Кабель" Then

                                                    ' Quantity per record = section count × quantity /
                                                    ' per-amount, where per-amount comes from field 4
                                                    ' and is 1 when that field is empty. Pieces are
                                                    ' rounded up and other units are kept to two
                                                    ' decimals. Example: count 7, quantity 2, per 3: 14
                                                    ' / 3 = 4.67, which gives 5 pieces or "4.67". 6 / 3
                                                    ' = 2 stays 2.
                                                    Dim EDIIER As String = "0"
                                                    ' The section count is converted from the cell on
                                                    ' assignment. A count that is not a number throws
                                                    ' here and ends this section through its Catch.
                                                    Dim COUNTNEED As Double = DataGridView10K(4, jj).Value
                                                    Dim COUNTDEJA As Double = 1
                                                    If polyaZapisi(4) <> "" Then
                                                        ' When field 4 is empty, the per-amount stays 1, so
                                                        ' the quantity is taken per section. Example: count
                                                        ' 4, quantity 3 and an empty field 4 give 12.
                                                        COUNTDEJA = polyaZapisi(4)
                                                    End If
                                                    If polyaZapisi(3) = "шт." Then
                                                        Dim a2, a3 As Double
                                                        ' For pieces no Try surrounds this division, so a
                                                        ' quantity that is not a number ends the section.
                                                        ' For other units, a bad quantity only leaves EDIIER
                                                        ' at "0".
                                                        a2 = (COUNTNEED * polyaZapisi(2)) / COUNTDEJA
                                                        ' Fix cuts toward zero, so for positive values a3 +
                                                        ' 1 is the ceiling whenever a2 has a fraction.
                                                        a3 = Fix((COUNTNEED * polyaZapisi(2)) / COUNTDEJA)
                                                        If a2 = a3 Then
                                                            ' Assigning a Double to the String EDIIER turns it
                                                            ' into text. Whole values have no decimal separator,
                                                            ' so a piece count never carries decimals.
                                                            EDIIER = a3
                                                        Else
                                                            EDIIER = a3 + 1
                                                        End If
                                                    Else
                                                        Try
                                                            ' When the conversion throws, EDIIER keeps "0", and
                                                            ' the record still creates or keeps its row with
                                                            ' nothing added. Two-decimal results such as "4.50"
                                                            ' are shortened to "4.5" only in the final pass.
                                                            EDIIER = Format((COUNTNEED * polyaZapisi(2)) / COUNTDEJA, "0.00")
                                                        Catch ex As Exception

                                                        End Try
                                                    End If

                                                    Dim naimenovanie As String = polyaZapisi(5)

                                                    Dim strokaNaidena As Integer = 0

                                                    For k = 0 To DataGridView23.RowCount - 1
                                                        If DataGridView23(1, k).Value = naimenovanie Then

                                                            ' Each record is rounded up before summing, so two
                                                            ' records of 4.2 pieces give 5 + 5 = 10, not 9.
                                                            DataGridView23(2, k).Value = CStr(CDbl(DataGridView23(2, k).Value) + CDbl(EDIIER))
                                                            strokaNaidena = 1
                                                            Exit For
                                                        End If
                                                    Next
                                                    If strokaNaidena = 0 Then
                                                        DataGridView23.Rows.Add()
                                                        DataGridView23(1, DataGridView23.RowCount - 1).Value = naimenovanie
                                                        ' A new row stores the text of EDIIER as it is, for
                                                        ' example "4.67". Later additions rewrite the cell
                                                        ' through CStr of the summed Double.
                                                        DataGridView23(2, DataGridView23.RowCount - 1).Value = EDIIER

                                                        Try
                                                            For jj6 = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                                                                If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(jj6).Item(1) + " " + Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(jj6).Item(9) = polyaZapisi(0) Then
                                                                    DataGridView23(3, DataGridView23.RowCount - 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(jj6).Item(8).ToString.Replace("м2", "м²").Replace("м3", "м³")
                                                                    Exit For
                                                                End If
                                                            Next
                                                        Catch ex As Exception

                                                        End Try
                                                    End If


                                                End If

                                            Next
                                        Else
                                            Dim zapisiUchastka As String() = DataGridView10K(5, jj).Value.ToString.Split("^")

                                            For g = 0 To zapisiUchastka.Length - 1
                                                Dim polyaZapisi As String() = zapisiUchastka(g).Split("*")

                                                If polyaZapisi(7) = "1" And polyaZapisi(8) <> "Кабель" Then

                                                    ' Other section types read the quantity from field 3
                                                    ' and the per-amount from field 5. The fallback to
                                                    ' field 2 when field 3 is empty applies only to
                                                    ' units other than pieces.
                                                    Dim EDIIER As String = "0"
                                                    Dim COUNTNEED As Double = DataGridView10K(4, jj).Value
                                                    Dim COUNTDEJA As Double = 1
                                                    If polyaZapisi(5) <> "" Then
                                                        COUNTDEJA = polyaZapisi(5)
                                                    End If
                                                    If polyaZapisi(4) = "шт." Then
                                                        Dim a2, a3 As Double
                                                        a2 = (COUNTNEED * polyaZapisi(3)) / COUNTDEJA
                                                        ' Example: count 5, quantity 3 and per-amount 2 give
                                                        ' 15 / 2 = 7.5, which becomes 8 pieces.
                                                        a3 = Fix((COUNTNEED * polyaZapisi(3)) / COUNTDEJA)
                                                        If a2 = a3 Then
                                                            EDIIER = a3
                                                        Else
                                                            EDIIER = a3 + 1
                                                        End If
                                                    Else
                                                        Try
                                                            If polyaZapisi(3) <> "" Then
                                                                ' Example: count 3, quantity 1.5 and per-amount 1
                                                                ' give "4.50".
                                                                EDIIER = Format((COUNTNEED * polyaZapisi(3)) / COUNTDEJA, "0.00")
                                                            Else
                                                                ' This is used only when field 3 is empty. If field
                                                                ' 2 is empty as well, the conversion throws and
                                                                ' EDIIER stays "0".
                                                                EDIIER = Format((COUNTNEED * polyaZapisi(2)) / COUNTDEJA, "0.00")
                                                            End If
                                                        Catch ex As Exception

                                                        End Try
                                                    End If

                                                    ' These types take the name shown in the bill from
                                                    ' field 6.
                                                    Dim naimenovanie As String = polyaZapisi(6)

                                                    Dim strokaNaidena As Integer = 0

                                                    For k = 0 To DataGridView23.RowCount - 1
                                                        If DataGridView23(1, k).Value = naimenovanie Then

                                                            DataGridView23(2, k).Value = CStr(CDbl(DataGridView23(2, k).Value) + CDbl(EDIIER))
                                                            strokaNaidena = 1
                                                            Exit For
                                                        End If
                                                    Next
                                                    If strokaNaidena = 0 Then
                                                        DataGridView23.Rows.Add()
                                                        DataGridView23(1, DataGridView23.RowCount - 1).Value = naimenovanie
                                                        DataGridView23(2, DataGridView23.RowCount - 1).Value = EDIIER

                                                        Try
                                                            For jj6 = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                                                                If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(jj6).Item(1) + " " + Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(jj6).Item(9) = polyaZapisi(0) Then
                                                                    DataGridView23(3, DataGridView23.RowCount - 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(jj6).Item(8).ToString.Replace("м2", "м²").Replace("м3", "м³")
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

                            End If

                            Catch ex As Exception

                            End Try
                        Next

                        ' Cable-line items are sorted only when SORTV1 is "1", the same switch
                        ' that controls the two branch groups.
                        If SORTV1 = "1" Then
                            DataGridView23.Sort(DataGridView23.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
                        End If
                    Catch ex As Exception

                    End Try
                    If DataGridView23.RowCount > 0 Then
                        Try

                            DataGridView330.Rows.Add()
                            DataGridView330(0, DataGridView330.Rows.Count - 1).Value = ""
                            DataGridView330(1, DataGridView330.Rows.Count - 1).Value = "Кабельная линия:"

                            For ii78 = 0 To DataGridView330.ColumnCount - 1
                                DataGridView330(ii78, DataGridView330.Rows.Count - 1).Style.BackColor = Color.FromArgb(255, 192, 192)
                            Next
                            DataGridView330(1, DataGridView330.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft

                        Catch ex As Exception

                        End Try

                        ' Numbering carries on from the extra-equipment items. In the flat layout
                        ' every item after group 1 therefore has its own distinct whole number.
                        For b = 0 To DataGridView23.RowCount - 1
                            DataGridView330.Rows.Add()
                            DataGridView330(0, DataGridView330.RowCount - 1).Value = CStr(ii1)
                            DataGridView330(1, DataGridView330.RowCount - 1).Value = DataGridView23(1, b).Value
                            DataGridView330(2, DataGridView330.RowCount - 1).Value = DataGridView23(2, b).Value
                            DataGridView330(3, DataGridView330.RowCount - 1).Value = DataGridView23(3, b).Value
                            DataGridView330(4, DataGridView330.RowCount - 1).Value = ""
                            ii1 = ii1 + 1
                        Next

                    End If

                Else

                    ' Each entry of the section list is handled on its own, in list order. Height
                    ' works and cable-line items whose section field equals the entry are
                    ' totalled, sorted and copied under one header. Items whose section field
                    ' matches no entry do not appear in this layout, and an entry listed twice is
                    ' built twice.
                    For k3 = 0 To Массив_разделов.Length - 1

                        Dim ТекущийРаздел As String = Массив_разделов(k3)

                        ' This entry stands for items whose section field is empty.
                        If ТекущийРаздел = "!Раздел отсутствует" Then
                            ТекущийРаздел = ""
                        End If


                        ' Cleared for each section so totals never carry from one section into the
                        ' next.
                        DataGridView23.Rows.Clear()


                        For j As Integer = 0 To DataGridView2.Rows.Count - 1 'Добавление высотных работ

                            If DataGridView2(2, j).Value <> "0" And DataGridView2(2, j).Value <> "" Then
                                If DataGridView2(8, j).Value <> "" And DataGridView2(8, j).Value <> "0" Then

                                    Dim polyaRabot As String() = DataGridView2(8, j).Value.ToString.Split("*")

                                    For row As Double = 0 To polyaRabot.Length / 4 - 1
                                        ' Height works match on the fourth field of each group of
                                        ' four.
                                        If polyaRabot(row * 4 + 3) = ТекущийРаздел Then

                                            Dim strokaNaidena As Integer = 0


                                            For k = 0 To DataGridView23.RowCount - 1
                                                If DataGridView23(1, k).Value = polyaRabot(row * 4) Then


                                                    DataGridView23(2, k).Value = CStr(CDbl(DataGridView23(2, k).Value) + polyaRabot(row * 4 + 1) * CDbl(DataGridView2(2, j).Value))

                                                    strokaNaidena = 1

                                                    Exit For
                                                End If
                                            Next
                                            If strokaNaidena = 0 Then
                                                DataGridView23.Rows.Add()
                                                DataGridView23(1, DataGridView23.RowCount - 1).Value = polyaRabot(row * 4)
                                                DataGridView23(2, DataGridView23.RowCount - 1).Value = CStr(polyaRabot(row * 4 + 1) * CDbl(DataGridView2(2, j).Value))
                                                DataGridView23(3, DataGridView23.RowCount - 1).Value = polyaRabot(row * 4 + 2)
                                            End If

                                        End If

                                    Next

                                End If

                            End If

                        Next

                        ' In this layout the cable-line items go into the same scratch list as the
                        ' section's height works. A height work and a cable-line item with the
                        ' same name therefore add into one row, under the unit of whichever came
                        ' first.
                        Try


                            For jj As Integer = 0 To DataGridView10K.Rows.Count - 1 'Добавление участков методом НБ
                                Try

                                If DataGridView10K(4, jj).Value <> "0" And DataGridView10K(4, jj).Value <> "" Then
                                    If DataGridView10K(5, jj).Value <> Nothing And DataGridView10K(5, jj).Value <> "" Then

                                        If DataGridView10K(1, jj).Value = "Закрытый переход" Then

                                            Dim zapisiUchastka As String() = DataGridView10K(5, jj).Value.ToString.Split("^")

                                            For g = 0 To zapisiUchastka.Length - 1
                                                Dim polyaZapisi As String() = zapisiUchastka(g).Split("*")

                                                ' The section field is 6 for closed crossings, 7 for
                                                ' metal structures and 9 for other types.
                                                If polyaZapisi(5) = "1" And polyaZapisi(7) <> "Кабель" And polyaZapisi(6) = ТекущийРаздел Then

                                                    Dim naimenovanie As String = polyaZapisi(4)

                                                    Dim strokaNaidena As Integer = 0

                                                    For k = 0 To DataGridView23.RowCount - 1
                                                        If DataGridView23(1, k).Value = naimenovanie Then

                                                            ' The quantity times the section count, with no
                                                            ' reserve, is added to any row of the same name
                                                            ' within this section.
                                                            DataGridView23(2, k).Value = CStr(CDbl(DataGridView23(2, k).Value) + polyaZapisi(2) * CDbl(DataGridView10K(4, jj).Value))
                                                            strokaNaidena = 1
                                                            Exit For
                                                        End If
                                                    Next
                                                    If strokaNaidena = 0 Then
                                                        DataGridView23.Rows.Add()
                                                        DataGridView23(1, DataGridView23.RowCount - 1).Value = naimenovanie
                                                        DataGridView23(2, DataGridView23.RowCount - 1).Value = CStr(polyaZapisi(2) * CDbl(DataGridView10K(4, jj).Value))

                                                        Try
                                                            For jj6 = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                                                                If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(jj6).Item(1) + " " + Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(jj6).Item(9) = polyaZapisi(0) Then
                                                                    DataGridView23(3, DataGridView23.RowCount - 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(jj6).Item(8).ToString.Replace("м2", "м²").Replace("м3", "м³")
                                                                    Exit For
                                                                End If
                                                            Next
                                                        Catch ex As Exception

                                                        End Try
                                                    End If


                                                End If

                                            Next

                                        Else
                                            If DataGridView10K(1, jj).Value = "Прокладка по мет.конструкциям" Then
                                                Dim zapisiUchastka As String() = DataGridView10K(5, jj).Value.ToString.Split("^")

                                                For g = 0 To zapisiUchastka.Length - 1
                                                    Dim polyaZapisi As String() = zapisiUchastka(g).Split("*")

                                                    If polyaZapisi(6) = "1" And polyaZapisi(8) <> "Кабель" And polyaZapisi(7) = ТекущийРаздел Then

                                                        Dim EDIIER As String = "0"
                                                        Dim COUNTNEED As Double = DataGridView10K(4, jj).Value
                                                        Dim COUNTDEJA As Double = 1
                                                        If polyaZapisi(4) <> "" Then
                                                            COUNTDEJA = polyaZapisi(4)
                                                        End If
                                                        If polyaZapisi(3) = "шт." Then
                                                            Dim a2, a3 As Double
                                                            a2 = (COUNTNEED * polyaZapisi(2)) / COUNTDEJA
                                                            a3 = Fix((COUNTNEED * polyaZapisi(2)) / COUNTDEJA)
                                                            If a2 = a3 Then
                                                                EDIIER = a3
                                                            Else
                                                                EDIIER = a3 + 1
                                                            End If
                                                        Else
                                                            Try
                                                                EDIIER = Format((COUNTNEED * polyaZapisi(2)) / COUNTDEJA, "0.00")
                                                            Catch ex As Exception

                                                            End Try
                                                        End If

                                                        Dim naimenovanie As String = polyaZapisi(5)

                                                        Dim strokaNaidena As Integer = 0

                                                        For k = 0 To DataGridView23.RowCount - 1
                                                            If DataGridView23(1, k).Value = naimenovanie Then

                                                                DataGridView23(2, k).Value = CStr(CDbl(DataGridView23(2, k).Value) + CDbl(EDIIER))
                                                                strokaNaidena = 1
                                                                Exit For
                                                            End If
                                                        Next
                                                        If strokaNaidena = 0 Then
                                                            DataGridView23.Rows.Add()
                                                            DataGridView23(1, DataGridView23.RowCount - 1).Value = naimenovanie
                                                            DataGridView23(2, DataGridView23.RowCount - 1).Value = EDIIER

                                                            Try
                                                                For jj6 = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                                                                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(jj6).Item(1) + " " + Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(jj6).Item(9) = polyaZapisi(0) Then
                                                                        DataGridView23(3, DataGridView23.RowCount - 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(jj6).Item(8).ToString.Replace("м2", "м²").Replace("м3", "м³")
                                                                        Exit For
                                                                    End If
                                                                Next
                                                            Catch ex As Exception

                                                            End Try
                                                        End If


                                                    End If

                                                Next
                                            Else
                                                Dim zapisiUchastka As String() = DataGridView10K(5, jj).Value.ToString.Split("^")

                                                For g = 0 To zapisiUchastka.Length - 1
                                                    Dim polyaZapisi As String() = zapisiUchastka(g).Split("*")

                                                    ' And evaluates every operand, so field 9 is read
                                                    ' for each record, even one that is not flagged. A
                                                    ' record with fewer than ten fields throws here and
                                                    ' ends this section's pass through the Catch,
                                                    ' although the flat layout reads such a record
                                                    ' without trouble.
                                                    If polyaZapisi(7) = "1" And polyaZapisi(8) <> "Кабель" And polyaZapisi(9) = ТекущийРаздел Then

                                                        Dim EDIIER As String = "0"
                                                        Dim COUNTNEED As Double = DataGridView10K(4, jj).Value
                                                        Dim COUNTDEJA As Double = 1
                                                        If polyaZapisi(5) <> "" Then
                                                            COUNTDEJA = polyaZapisi(5)
                                                        End If
                                                        If polyaZapisi(4) = "шт." Then
                                                            Dim a2, a3 As Double
                                                            a2 = (COUNTNEED * polyaZapisi(3)) / COUNTDEJA
                                                            a3 = Fix((COUNTNEED * polyaZapisi(3)) / COUNTDEJA)
                                                            If a2 = a3 Then
                                                                EDIIER = a3
                                                            Else
                                                                EDIIER = a3 + 1
                                                            End If
                                                        Else
                                                            Try
                                                                If polyaZapisi(3) <> "" Then
                                                                    EDIIER = Format((COUNTNEED * polyaZapisi(3)) / COUNTDEJA, "0.00")
                                                                Else
                                                                    EDIIER = Format((COUNTNEED * polyaZapisi(2)) / COUNTDEJA, "0.00")
                                                                End If
                                                            Catch ex As Exception

                                                            End Try
                                                        End If

                                                        Dim naimenovanie As String = polyaZapisi(6)

                                                        Dim strokaNaidena As Integer = 0

                                                        For k = 0 To DataGridView23.RowCount - 1
                                                            If DataGridView23(1, k).Value = naimenovanie Then

                                                                DataGridView23(2, k).Value = CStr(CDbl(DataGridView23(2, k).Value) + CDbl(EDIIER))
                                                                strokaNaidena = 1
                                                                Exit For
                                                            End If
                                                        Next
                                                        If strokaNaidena = 0 Then
                                                            DataGridView23.Rows.Add()
                                                            DataGridView23(1, DataGridView23.RowCount - 1).Value = naimenovanie
                                                            DataGridView23(2, DataGridView23.RowCount - 1).Value = EDIIER

                                                            Try
                                                                For jj6 = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                                                                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(jj6).Item(1) + " " + Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(jj6).Item(9) = polyaZapisi(0) Then
                                                                        DataGridView23(3, DataGridView23.RowCount - 1).Value = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(jj6).Item(8).ToString.Replace("м2", "м²").Replace("м3", "м³")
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

                                End If

                                Catch ex As Exception

                                End Try
                            Next

                        Catch ex As Exception

                        End Try

                        ' In the grouped layout the combined height-works and cable-line list of
                        ' each section is sorted by SORTV1, not PSORTV1.
                        If SORTV1 = "1" Then
                            DataGridView23.Sort(DataGridView23.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
                        End If

                        Try

                            ' A header and a number are spent only on sections that have items.
                            If DataGridView23.RowCount > 0 Then
                                DataGridView330.Rows.Add()
                                DataGridView330(0, DataGridView330.Rows.Count - 1).Value = CStr(ii1)
                                ' If the second list has fewer entries than the first, this read
                                ' throws after the row has been added and numbered. The row keeps
                                ' its number but gets no title and no colour, ii1 is not raised,
                                ' and the items below are numbered under the previous number.
                                DataGridView330(1, DataGridView330.Rows.Count - 1).Value = Массив_разделов_Доступных(k3)

                                For ii78 = 0 To DataGridView330.ColumnCount - 1
                                    DataGridView330(ii78, DataGridView330.Rows.Count - 1).Style.BackColor = Color.FromArgb(255, 192, 192)
                                Next
                                DataGridView330(1, DataGridView330.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft

                                ii1 = ii1 + 1

                            End If
                        Catch ex As Exception

                        End Try

                        ' Items under a section header restart from .1 for each section. Their
                        ' order is the scratch order, sorted when SORTV1 is "1".
                        For b = 0 To DataGridView23.RowCount - 1
                            DataGridView330.Rows.Add()
                            ' & binds looser than + and -, so this reads (ii1 - 1) & "." & (b +
                            ' 1). ii1 was already raised for the header, so under a header
                            ' numbered 3 the items read "3.1", "3.2".
                            DataGridView330(0, DataGridView330.RowCount - 1).Value = ii1 - 1 & "." & b + 1
                            DataGridView330(1, DataGridView330.RowCount - 1).Value = DataGridView23(1, b).Value
                            DataGridView330(2, DataGridView330.RowCount - 1).Value = DataGridView23(2, b).Value
                            DataGridView330(3, DataGridView330.RowCount - 1).Value = DataGridView23(3, b).Value
                            DataGridView330(4, DataGridView330.RowCount - 1).Value = ""

                        Next

                    Next

                    ' Subscriber branches and extra equipment are not split by section; they
                    ' follow all sections as groups of their own.
                    DataGridView23.Rows.Clear()

                    ' Subscriber branches and extra equipment are collected exactly as in the flat
                    ' layout; only the way they are numbered differs.
                    Try
                        For j As Integer = 0 To DataGridView2.Rows.Count - 1 'Добавление участков монтажа абонентского ответвления

                            If DataGridView2(2, j).Value <> "0" And DataGridView2(2, j).Value <> "" Then
                                If DataGridView2(6, j).Value <> "" And DataGridView2(6, j).Value <> "0" Then

                                    Dim spisokLinii As String() = DataGridView2(6, j).Value.ToString.Split("#")

                                    For g = 0 To spisokLinii.Length - 1
                                        Dim zapisiLinii As String() = spisokLinii(g).Split("^")

                                        For gg = 0 To zapisiLinii.Length - 1

                                            Dim polyaZapisi As String() = zapisiLinii(gg).Split("*")

                                            If polyaZapisi.Length > 1 And polyaZapisi(0) <> "0" And polyaZapisi(0) <> "" Then
                                                If polyaZapisi(1) = "Абонентское ответвление (1-фазное)" Or polyaZapisi(1) = "Абонентское ответвление (3-фазное)" Or polyaZapisi(1) = "Магистральное ответвление" Then

                                                    Dim naimenovanie As String = polyaZapisi(1) & " - линия №" & g + 1

                                                    Dim strokaNaidena As Integer = 0

                                                    For k = 0 To DataGridView23.RowCount - 1
                                                        If DataGridView23(1, k).Value = naimenovanie Then

                                                            DataGridView23(2, k).Value = CStr(CDbl(DataGridView23(2, k).Value) + polyaZapisi(0) * CDbl(DataGridView2(2, j).Value))
                                                            strokaNaidena = 1
                                                            Exit For
                                                        End If
                                                    Next
                                                    If strokaNaidena = 0 Then
                                                        DataGridView23.Rows.Add()
                                                        DataGridView23(1, DataGridView23.RowCount - 1).Value = naimenovanie
                                                        DataGridView23(2, DataGridView23.RowCount - 1).Value = CStr(polyaZapisi(0) * CDbl(DataGridView2(2, j).Value))
                                                        DataGridView23(3, DataGridView23.RowCount - 1).Value = "компл."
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
                            ' In the grouped layout group headers carry a number, unlike in the
                            ' flat layout.
                            DataGridView330(0, DataGridView330.Rows.Count - 1).Value = CStr(ii1)
                            DataGridView330(1, DataGridView330.Rows.Count - 1).Value = "Монтаж абонентского ответвления:"

                            For ii78 = 0 To DataGridView330.ColumnCount - 1
                                DataGridView330(ii78, DataGridView330.Rows.Count - 1).Style.BackColor = Color.FromArgb(255, 192, 192)
                            Next
                            DataGridView330(1, DataGridView330.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft

                            ' ii1 is raised inside the header Try. If adding the header fails, the
                            ' items below are numbered under the previous group's number.
                            ii1 = ii1 + 1
                        Catch ex As Exception

                        End Try

                        ' Example: under header 4 the items read "4.1", "4.2" and so on, in
                        ' scratch order.
                        For b = 0 To DataGridView23.RowCount - 1
                            DataGridView330.Rows.Add()
                            DataGridView330(0, DataGridView330.RowCount - 1).Value = ii1 - 1 & "." & b + 1
                            DataGridView330(1, DataGridView330.RowCount - 1).Value = DataGridView23(1, b).Value
                            DataGridView330(2, DataGridView330.RowCount - 1).Value = DataGridView23(2, b).Value
                            DataGridView330(3, DataGridView330.RowCount - 1).Value = DataGridView23(3, b).Value
                            DataGridView330(4, DataGridView330.RowCount - 1).Value = ""
                        Next

                    End If

                    DataGridView23.Rows.Clear()

                    Try
                        For j As Integer = 0 To DataGridView2.Rows.Count - 1 'Добавление участков монтажа дополнительного оборудования

                            If DataGridView2(2, j).Value <> "0" And DataGridView2(2, j).Value <> "" Then
                                If DataGridView2(6, j).Value <> "" And DataGridView2(6, j).Value <> "0" Then

                                    Dim spisokLinii As String() = DataGridView2(6, j).Value.ToString.Split("#")

                                    For g = 0 To spisokLinii.Length - 1
                                        Dim zapisiLinii As String() = spisokLinii(g).Split("^")

                                        For gg = 0 To zapisiLinii.Length - 1

                                            Dim polyaZapisi As String() = zapisiLinii(gg).Split("*")

                                            If polyaZapisi.Length > 1 And polyaZapisi(0) <> "0" And polyaZapisi(0) <> "" Then
                                                If polyaZapisi(1) <> "Абонентское ответвление (1-фазное)" And polyaZapisi(1) <> "Абонентское ответвление (3-фазное)" And polyaZapisi(1) <> "Магистральное ответвление" Then

                                                    Dim naimenovanie As String = polyaZapisi(1) & " - линия №" & g + 1

                                                    Dim strokaNaidena As Integer = 0

                                                    For k = 0 To DataGridView23.RowCount - 1
                                                        If DataGridView23(1, k).Value = naimenovanie Then

                                                            DataGridView23(2, k).Value = CStr(CDbl(DataGridView23(2, k).Value) + polyaZapisi(0) * CDbl(DataGridView2(2, j).Value))
                                                            strokaNaidena = 1
                                                            Exit For
                                                        End If
                                                    Next
                                                    If strokaNaidena = 0 Then
                                                        DataGridView23.Rows.Add()
                                                        DataGridView23(1, DataGridView23.RowCount - 1).Value = naimenovanie
                                                        DataGridView23(2, DataGridView23.RowCount - 1).Value = CStr(polyaZapisi(0) * CDbl(DataGridView2(2, j).Value))
                                                        DataGridView23(3, DataGridView23.RowCount - 1).Value = "компл."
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
                            DataGridView330(0, DataGridView330.Rows.Count - 1).Value = CStr(ii1)
                            DataGridView330(1, DataGridView330.Rows.Count - 1).Value = "Монтаж дополнительного оборудования:"

                            For ii78 = 0 To DataGridView330.ColumnCount - 1
                                DataGridView330(ii78, DataGridView330.Rows.Count - 1).Style.BackColor = Color.FromArgb(255, 192, 192)
                            Next
                            DataGridView330(1, DataGridView330.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft

                            ii1 = ii1 + 1
                        Catch ex As Exception

                        End Try

                        For b = 0 To DataGridView23.RowCount - 1
                            DataGridView330.Rows.Add()
                            DataGridView330(0, DataGridView330.RowCount - 1).Value = ii1 - 1 & "." & b + 1
                            DataGridView330(1, DataGridView330.RowCount - 1).Value = DataGridView23(1, b).Value
                            DataGridView330(2, DataGridView330.RowCount - 1).Value = DataGridView23(2, b).Value
                            DataGridView330(3, DataGridView330.RowCount - 1).Value = DataGridView23(3, b).Value
                            DataGridView330(4, DataGridView330.RowCount - 1).Value = ""
                        Next

                    End If

                End If

                Try
                    ' Every row is visited, headers included. Headers have no quantity, so the
                    ' test below passes them over.
                    For ii99 = 0 To DataGridView330.Rows.Count - 1
                        ' Column 2 holds the quantity.
                        Dim kolichestvo As String = DataGridView330(2, ii99).Value
                        ' A missing cell gives Nothing, which VB compares equal to an empty
                        ' string, so both are skipped by this test.
                        If kolichestvo <> Nothing Or kolichestvo <> "" Then
                            ' Only values with a decimal separator are trimmed, so whole numbers
                            ' such as "100" keep their zeros. Format follows the current culture,
                            ' which is why both "," and "." are checked.
                            If kolichestvo.Contains(",") Or kolichestvo.Contains(".") Then
                                ' Only the end of the string is changed. A value such as "10.05"
                                ' stops at the final "5" and is kept whole.
                                Dim posledniiSimvol As Integer = kolichestvo.Length - 1
                                ' Walks back from the end. A trailing zero is cut and ii11 is
                                ' reset to the new length, which Next lowers by one so it points
                                ' at the new last character. A separator is cut and ends the walk.
                                ' Example: "12.00" becomes "12.0", then "12.", then "12"; "12.50"
                                ' becomes "12.5".
                                For ii11 = posledniiSimvol To 0 Step -1
                                    If kolichestvo(ii11) = "0" Then
                                        kolichestvo = kolichestvo.Substring(0, kolichestvo.Length - 1)
                                        ii11 = kolichestvo.Length
                                    ElseIf kolichestvo(ii11) = "," Or kolichestvo(ii11) = "." Then
                                        kolichestvo = kolichestvo.Substring(0, kolichestvo.Length - 1)
                                        Exit For
                                    Else
                                        Exit For
                                    End If
                                Next
                                ' The value is written back as text even when nothing was trimmed.
                                DataGridView330(2, ii99).Value = kolichestvo
                            End If
                        End If
                    Next
                Catch ex As Exception

                End Try


            Catch ex As Exception

            End Try

            ' Shown again even when a step above failed, since every failure is caught before this
            ' point.
            DataGridView330.Visible = True

            ' The scratch grid is emptied so that its last group does not remain in it after the
            ' build.
            DataGridView23.Rows.Clear()
            ' Leaves no cell current or selected in the finished bill.
            DataGridView330.CurrentCell = Nothing
            DataGridView330.ClearSelection()

            ' A failure to create or show the notice is swallowed, and the bill is already
            ' complete at this point.
            Try
                ' Random.Next with equal bounds returns that bound, so these values are always
                ' 2000 and 100.
                Dim toast As New ToastForm(rng.Next(2000, 2000), "Ведомость сформирована!!!!") With {
                        .Height = rng.Next(100, 100)
                    }
                toast.Show()
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try

    End Sub

End Class
