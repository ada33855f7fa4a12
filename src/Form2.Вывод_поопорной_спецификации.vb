' Appends numbered rows to DataGridView500, taking them category by category from DataGridView23
' in the order listed in PKATEGORIA, and optionally groups them under one header row per distinct
' section taken from PRAZDELgot. The flags PSORT1, PSORT2 and PSORT3, read as the strings "1"/"0",
' choose sorting, section grouping, and whether each category gets its own number or all
' categories share one. For each listed category whose count is non-zero, PVIVKATEGORIA500 is
' called with that category's array, count, name and current section, and the rows copied
' afterwards are read from DataGridView23. The running number nomer is shared with the caller by
' reference, so several calls can continue one numbering.
Imports System.Data.OleDb
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Staging grid: copy loops read columns 1 to 7, 9 and 10 and the column 1 Tag from it, and
    ''' this method clears it at the points noted below so that rows are not copied twice.
    ''' </summary>
    Friend WithEvents DataGridView23 As System.Windows.Forms.DataGridView

    ''' <summary>
    ''' Each category comes as an array plus a count, and a zero count means that category is
    ''' skipped even when PKATEGORIA lists it. nomer is ByRef: it enters as the last number used and
    ''' leaves as the number to continue from, so the caller sees every increment and decrement made
    ''' here.
    ''' </summary>
    Public Sub PVIVOD100(ByRef nomer As Integer, ByRef ZHB As Object, ByRef ZHBKol As Integer, ByRef ARM As Object, ByRef ARMKol As Integer, ByRef STAL As Object, ByRef STALKol As Integer, ByRef ELECTROT As Object, ByRef ELECTROTKol As Integer, ByRef MATER As Object, ByRef MATERKol As Integer, ByRef STANDART As Object, ByRef STANDARTKol As Integer, ByRef INSTRUMENT As Object, ByRef INSTRUMENTKol As Integer, ByRef DEREVO As Object, ByRef DEREVOKol As Integer, ByRef SBORUZEL As Object, ByRef SBORUZELKol As Integer, ByRef MATPROKAT As Object, ByRef MATPROKATKol As Integer)
        ' Any exception not caught by the inner Try blocks ends the method silently, leaving
        ' DataGridView500 with whatever rows were added up to that point.
        Try
            Dim PRAZDELans1 As String = ""
            Dim PRAZDELans2 As String = ""
            Dim LPOD As String()
            Dim LPODgot As String()
            ' PSORT2 = "1" selects the section-grouped output; any other value runs the flat
            ' branch, which has no section headers and always passes an empty section name.
            If PSORT2 = "1" Then
                LPOD = PRAZDEL.Split("^")
                ' Sections are separated by "^"; for example "A^B^A" gives three entries, of which
                ' the third is dropped below as a repeat of the first.
                LPODgot = PRAZDELgot.Split("^")
                ' Each entry is compared with all earlier ones, so only the first occurrence of a
                ' section name is output and later duplicates are skipped, keeping the order in
                ' which names first appear.
                For LP As Integer = 0 To LPODgot.Length - 1
                    Dim proverkaLPODgot As Integer = 0
                    For I As Integer = 0 To LP - 1
                        If LPODgot(LP) = LPODgot(I) Then
                            proverkaLPODgot = 1
                        End If
                    Next
                    If proverkaLPODgot = 0 Then
                        ' In the section branch this method clears DataGridView23 here, once per
                        ' section. With PSORT3 = "1", the category loop below also clears it after
                        ' each category is copied.
                        DataGridView23.Rows.Clear()
                        ' This section name is passed to every PVIVKATEGORIA500 call for the
                        ' section; an empty name skips the header block but still processes the
                        ' categories.
                        PRAZDELans2 = LPODgot(LP)
                        If PRAZDELans2 <> "" Then
                            Try
                                ' A header row is recognised by its pink back colour in column 0.
                                ' If the last row is already a header (a previous section produced
                                ' no items), it is reused and overwritten instead of adding a new
                                ' one. This reads the last row, so an empty DataGridView500 makes
                                ' the lookup fail and the inner Catch skips the header.
                                If DataGridView500.Item(0, DataGridView500.Rows.Count - 1).Style.BackColor <> Color.FromArgb(255, 192, 192) Then
                                    DataGridView500.Rows.Add()
                                    ' With PSORT3 = "0" a header takes the next whole number, and
                                    ' a reused header keeps the number it already has; with PSORT3
                                    ' = "1" the numbers go to the categories instead.
                                    If PSORT3 = "0" Then
                                        nomer = nomer + 1
                                    End If
                                End If

                                If PSORT3 = "0" Then
                                    DataGridView500.Item(0, DataGridView500.Rows.Count - 1).Value = CStr(nomer)
                                End If
                                DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Value = PRAZDELans2
                                ' Every cell of the header row is coloured, which is the marker
                                ' tested above and again after the section loop.
                                For I As Integer = 0 To DataGridView500.ColumnCount - 1
                                    DataGridView500.Item(I, DataGridView500.Rows.Count - 1).Style.BackColor = Color.FromArgb(255, 192, 192)
                                Next
                                DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                                ' Columns 8 and 11 of a header row are set to DBNull rather than
                                ' left empty.
                                DataGridView500.Item(8, DataGridView500.RowCount - 1).Value = System.DBNull.Value
                                DataGridView500.Item(11, DataGridView500.RowCount - 1).Value = System.DBNull.Value
                            Catch ex As Exception
                            End Try
                        End If



                        Dim LKATEGORIA As String() = PKATEGORIA.Split("^")
                        ' The loop starts at index 1, so the first "^"-separated element is never
                        ' treated as a category; for "^X^Y" the split gives {"", "X", "Y"} and KAG
                        ' runs over 1 and 2 only. Output order follows this list, not the order of
                        ' the If blocks below.
                        For KAG = 1 To LKATEGORIA.Length - 1
                            ' kategoriyaVyvedena becomes 1 only when this category name matched and its count is
                            ' non-zero. With PSORT3 = "1", rows are copied only in that case.
                            Dim kategoriyaVyvedena = 0
                            ' The category literals are distinct, so at most one of these blocks
                            ' runs for a given KAG. A name in PKATEGORIA that matches none of them
                            ' outputs nothing.
                            If LKATEGORIA(KAG) = "Железобетонные элементы" Then
                                If ZHBKol <> 0 Then

                                    PVIVKATEGORIA500(nomer, ZHB, ZHBKol, "Железобетонные элементы", PRAZDELans2)
                                    kategoriyaVyvedena = 1
                                End If
                            End If
                            If LKATEGORIA(KAG) = "Деревянные изделия" Then

                                If DEREVOKol <> 0 Then


                                    PVIVKATEGORIA500(nomer, DEREVO, DEREVOKol, "Деревянные изделия", PRAZDELans2)
                                    kategoriyaVyvedena = 1
                                End If
                            End If
                            If LKATEGORIA(KAG) = "Металлические конструкции" Then

                                If STALKol <> 0 Then


                                    PVIVKATEGORIA500(nomer, STAL, STALKol, "Металлические конструкции", PRAZDELans2)
                                    kategoriyaVyvedena = 1
                                End If
                            End If
                            If LKATEGORIA(KAG) = "Электротехнические изделия и прочее" Then
                                If ELECTROTKol <> 0 Then


                                    PVIVKATEGORIA500(nomer, ELECTROT, ELECTROTKol, "Электротехнические изделия и прочее", PRAZDELans2)
                                    kategoriyaVyvedena = 1
                                End If
                            End If
                            If LKATEGORIA(KAG) = "Линейная арматура" Then

                                If ARMKol <> 0 Then


                                    PVIVKATEGORIA500(nomer, ARM, ARMKol, "Линейная арматура", PRAZDELans2)
                                    kategoriyaVyvedena = 1
                                End If
                            End If
                            If LKATEGORIA(KAG) = "Материалы" Then


                                If MATERKol <> 0 Then


                                    PVIVKATEGORIA500(nomer, MATER, MATERKol, "Материалы", PRAZDELans2)
                                    kategoriyaVyvedena = 1
                                End If
                            End If
                            If LKATEGORIA(KAG) = "Стандартные изделия" Then


                                If STANDARTKol <> 0 Then


                                    PVIVKATEGORIA500(nomer, STANDART, STANDARTKol, "Стандартные изделия", PRAZDELans2)
                                    kategoriyaVyvedena = 1
                                End If
                            End If
                            If LKATEGORIA(KAG) = "Инструмент" Then
                                If INSTRUMENTKol <> 0 Then


                                    PVIVKATEGORIA500(nomer, INSTRUMENT, INSTRUMENTKol, "Инструмент", PRAZDELans2)
                                    kategoriyaVyvedena = 1
                                End If
                            End If
                            If LKATEGORIA(KAG) = "Сборочный узел" Then
                                If SBORUZELKol <> 0 Then


                                    PVIVKATEGORIA500(nomer, SBORUZEL, SBORUZELKol, "Сборочный узел", PRAZDELans2)
                                    kategoriyaVyvedena = 1
                                End If
                            End If
                            If LKATEGORIA(KAG) = "Металлопрокат" Then
                                If MATPROKATKol <> 0 Then


                                    PVIVKATEGORIA500(nomer, MATPROKAT, MATPROKATKol, "Металлопрокат", PRAZDELans2)
                                    kategoriyaVyvedena = 1
                                End If
                            End If
                            ' Sub-number within the current group, restarting at 1 for each
                            ' category iteration; rows are numbered as nomer.pervyi, for example
                            ' with nomer = 3 the rows become "3.1", "3.2", "3.3".
                            Dim pervyi As Integer = 1
                            ' The sort by column 1 runs before copying, so numbering follows the
                            ' sorted order. In the PSORT3 = "0" mode it sorts everything
                            ' accumulated so far from all earlier categories.
                            If PSORT1 = "1" Then
                                DataGridView23.Sort(DataGridView23.Columns.Item(1), System.ComponentModel.ListSortDirection.Ascending)
                            End If


                            ' PSORT3 = "1": each output category is copied at once as its own
                            ' group numbered nomer.1, nomer.2 and so on, and then the number moves
                            ' on.
                            If PSORT3 = "1" Then
                                If kategoriyaVyvedena = 1 Then
                                    For I As Integer = 0 To DataGridView23.Rows.Count - 1
                                        DataGridView500.Rows.Add()
                                        DataGridView500.Item(0, DataGridView500.Rows.Count - 1).Value = nomer & "." & pervyi
                                        DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(1, I).Value
                                        DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Tag = DataGridView23.Item(1, I).Tag
                                        DataGridView500.Item(2, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(2, I).Value
                                        DataGridView500.Item(3, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(3, I).Value
                                        DataGridView500.Item(4, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(4, I).Value
                                        DataGridView500.Item(5, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(5, I).Value
                                        DataGridView500.Item(6, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(6, I).Value
                                        DataGridView500.Item(7, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(7, I).Value
                                        DataGridView500.Item(9, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(9, I).Value
                                        ' Column 8 is not copied. When column 10 is empty, column
                                        ' 11 is set to DBNull; otherwise column 10 is copied and
                                        ' column 11 is left as the new row has it.
                                        If DataGridView23.Item(10, I).Value = "" Then
                                            DataGridView500.Item(10, DataGridView500.Rows.Count - 1).Value = ""
                                            DataGridView500.Item(11, DataGridView500.RowCount - 1).Value = System.DBNull.Value
                                        Else
                                            DataGridView500.Item(10, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(10, I).Value
                                        End If
                                        pervyi = pervyi + 1
                                    Next
                                    ' nomer advances only when the category really produced rows,
                                    ' so a matched category that added nothing does not use up a
                                    ' number. Clearing the staging grid afterwards keeps the next
                                    ' category from copying these rows again.
                                    If DataGridView23.Rows.Count <> 0 Then
                                        nomer = nomer + 1
                                    End If
                                    DataGridView23.Rows.Clear()
                                End If
                            Else
                                ' PSORT3 = "0": rows from all categories pile up in DataGridView23
                                ' and are copied only once, on the last category index. This
                                ' happens even if that last category itself did not match or had a
                                ' zero count, so all rows share one number.
                                If KAG = LKATEGORIA.Length - 1 Then

                                    ' The "Спецификация ВЛ:" header is added only when there are
                                    ' rows to copy and there is no section header, because a named
                                    ' section already has its pink header row carrying the number.
                                    ' Only column 1 of this header is coloured yellow, so the
                                    ' pink-header check does not treat it as a section header.
                                    If DataGridView23.RowCount <> 0 And PRAZDELans2 = "" Then
                                        Try
                                            DataGridView500.Rows.Add()
                                            DataGridView500.Item(0, DataGridView500.Rows.Count - 1).Value = CStr(nomer)
                                            DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Value = "Спецификация ВЛ:"
                                            DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Style.BackColor = Color.Yellow
                                            DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                                            DataGridView500.Item(8, DataGridView500.RowCount - 1).Value = System.DBNull.Value
                                            DataGridView500.Item(11, DataGridView500.RowCount - 1).Value = System.DBNull.Value
                                        Catch ex As Exception
                                        End Try
                                    End If

                                    ' Unlike the PSORT3 = "1" path, nomer is not advanced after
                                    ' this copy; in the section branch the next section's header
                                    ' increments it instead.
                                    For I As Integer = 0 To DataGridView23.Rows.Count - 1
                                        DataGridView500.Rows.Add()
                                        DataGridView500.Item(0, DataGridView500.Rows.Count - 1).Value = nomer & "." & pervyi
                                        DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(1, I).Value
                                        DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Tag = DataGridView23.Item(1, I).Tag
                                        DataGridView500.Item(2, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(2, I).Value
                                        DataGridView500.Item(3, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(3, I).Value
                                        DataGridView500.Item(4, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(4, I).Value
                                        DataGridView500.Item(5, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(5, I).Value
                                        DataGridView500.Item(6, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(6, I).Value
                                        DataGridView500.Item(7, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(7, I).Value
                                        DataGridView500.Item(9, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(9, I).Value
                                        If DataGridView23.Item(10, I).Value = "" Then
                                            DataGridView500.Item(10, DataGridView500.Rows.Count - 1).Value = ""
                                            DataGridView500.Item(11, DataGridView500.RowCount - 1).Value = System.DBNull.Value
                                        Else
                                            DataGridView500.Item(10, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(10, I).Value
                                        End If
                                        pervyi = pervyi + 1
                                    Next
                                End If
                            End If
                        Next
                       
                    End If
                Next
                ' After all sections, a trailing pink header means the last section produced no
                ' item rows, so it is removed. Under PSORT3 = "0" its number is given back; for
                ' example a header that took 5 leaves nomer at 4. Only the last row is checked,
                ' and an empty DataGridView500 here jumps to the outer Catch.
                If DataGridView500.Item(0, DataGridView500.Rows.Count - 1).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                    DataGridView500.Rows.RemoveAt(DataGridView500.Rows.Count - 1)
                    If PSORT3 = "0" Then nomer = nomer - 1
                End If
            Else
                ' Cleared once for the whole run. With PSORT3 = "1", the category loop below also
                ' clears it after each category is copied.
                DataGridView23.Rows.Clear()
                ' Same category pass as in the section branch, but every PVIVKATEGORIA500 call
                ' receives PRAZDELans1, which is never assigned and stays "".
                Dim LKATEGORIA As String() = PKATEGORIA.Split("^")
                For KAG = 1 To LKATEGORIA.Length - 1
                    Dim kategoriyaVyvedena = 0
                    If LKATEGORIA(KAG) = "Железобетонные элементы" Then
                        If ZHBKol <> 0 Then

                            PVIVKATEGORIA500(nomer, ZHB, ZHBKol, "Железобетонные элементы", PRAZDELans1)
                            kategoriyaVyvedena = 1
                        End If
                    End If
                    If LKATEGORIA(KAG) = "Деревянные изделия" Then

                        If DEREVOKol <> 0 Then


                            PVIVKATEGORIA500(nomer, DEREVO, DEREVOKol, "Деревянные изделия", PRAZDELans1)
                            kategoriyaVyvedena = 1
                        End If
                    End If
                    If LKATEGORIA(KAG) = "Металлические конструкции" Then

                        If STALKol <> 0 Then


                            PVIVKATEGORIA500(nomer, STAL, STALKol, "Металлические конструкции", PRAZDELans1)
                            kategoriyaVyvedena = 1
                        End If
                    End If
                    If LKATEGORIA(KAG) = "Электротехнические изделия и прочее" Then
                        If ELECTROTKol <> 0 Then


                            PVIVKATEGORIA500(nomer, ELECTROT, ELECTROTKol, "Электротехнические изделия и прочее", PRAZDELans1)
                            kategoriyaVyvedena = 1
                        End If
                    End If
                    If LKATEGORIA(KAG) = "Линейная арматура" Then

                        If ARMKol <> 0 Then


                            PVIVKATEGORIA500(nomer, ARM, ARMKol, "Линейная арматура", PRAZDELans1)
                            kategoriyaVyvedena = 1
                        End If
                    End If
                    If LKATEGORIA(KAG) = "Материалы" Then


                        If MATERKol <> 0 Then


                            PVIVKATEGORIA500(nomer, MATER, MATERKol, "Материалы", PRAZDELans1)
                            kategoriyaVyvedena = 1
                        End If
                    End If
                    If LKATEGORIA(KAG) = "Стандартные изделия" Then


                        If STANDARTKol <> 0 Then


                            PVIVKATEGORIA500(nomer, STANDART, STANDARTKol, "Стандартные изделия", PRAZDELans1)
                            kategoriyaVyvedena = 1
                        End If
                    End If
                    If LKATEGORIA(KAG) = "Инструмент" Then
                        If INSTRUMENTKol <> 0 Then


                            PVIVKATEGORIA500(nomer, INSTRUMENT, INSTRUMENTKol, "Инструмент", PRAZDELans1)
                            kategoriyaVyvedena = 1
                        End If
                    End If
                    If LKATEGORIA(KAG) = "Сборочный узел" Then
                        If SBORUZELKol <> 0 Then


                            PVIVKATEGORIA500(nomer, SBORUZEL, SBORUZELKol, "Сборочный узел", PRAZDELans1)
                            kategoriyaVyvedena = 1
                        End If
                    End If
                    If LKATEGORIA(KAG) = "Металлопрокат" Then
                        If MATPROKATKol <> 0 Then


                            PVIVKATEGORIA500(nomer, MATPROKAT, MATPROKATKol, "Металлопрокат", PRAZDELans1)
                            kategoriyaVyvedena = 1
                        End If
                    End If
                    ' Restarted for each category; under PSORT3 = "0" only the value used in the
                    ' final copy matters, so the numbers run 1, 2, 3 across all accumulated rows.
                    Dim pervyi As Integer = 1
                    If PSORT1 = "1" Then
                        DataGridView23.Sort(DataGridView23.Columns.Item(1), System.ComponentModel.ListSortDirection.Ascending)
                    End If
                    ' Per-category numbering as in the section branch.
                    If PSORT3 = "1" Then
                        If kategoriyaVyvedena = 1 Then

                            For I As Integer = 0 To DataGridView23.Rows.Count - 1
                                DataGridView500.Rows.Add()
                                DataGridView500.Item(0, DataGridView500.Rows.Count - 1).Value = nomer & "." & pervyi
                                DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(1, I).Value
                                DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Tag = DataGridView23.Item(1, I).Tag
                                DataGridView500.Item(2, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(2, I).Value
                                DataGridView500.Item(3, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(3, I).Value
                                DataGridView500.Item(4, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(4, I).Value
                                DataGridView500.Item(5, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(5, I).Value
                                DataGridView500.Item(6, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(6, I).Value
                                DataGridView500.Item(7, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(7, I).Value
                                DataGridView500.Item(9, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(9, I).Value
                                If DataGridView23.Item(10, I).Value = "" Then
                                    DataGridView500.Item(10, DataGridView500.Rows.Count - 1).Value = ""
                                    DataGridView500.Item(11, DataGridView500.RowCount - 1).Value = System.DBNull.Value
                                Else
                                    DataGridView500.Item(10, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(10, I).Value
                                End If
                                pervyi = pervyi + 1
                            Next
                            ' Here nomer advances after every matched category with a non-zero
                            ' count, including one that left DataGridView23 empty, whereas the
                            ' section branch advances only when rows were copied.
                            nomer = nomer + 1
                            DataGridView23.Rows.Clear()

                        End If
                    Else
                        ' Everything accumulated is copied on the last category index under a
                        ' single nomer, which this branch does not change afterwards.
                        If KAG = LKATEGORIA.Length - 1 Then
                            ' This header row carries the group number in column 0 and is added
                            ' only when there is at least one row to copy, so an empty result adds
                            ' nothing to DataGridView500.
                            If DataGridView23.RowCount <> 0 Then
                                Try
                                    DataGridView500.Rows.Add()
                                    DataGridView500.Item(0, DataGridView500.Rows.Count - 1).Value = CStr(nomer)
                                    DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Value = "Спецификация ВЛ:"
                                    DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Style.BackColor = Color.Yellow
                                    DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                                    DataGridView500.Item(8, DataGridView500.RowCount - 1).Value = System.DBNull.Value
                                    DataGridView500.Item(11, DataGridView500.RowCount - 1).Value = System.DBNull.Value
                                Catch ex As Exception
                                End Try
                            End If
                            ' Each staged row becomes one new DataGridView500 row with the same
                            ' column mapping as the other copy loops. Sub-numbers continue from
                            ' pervyi.
                            For I As Integer = 0 To DataGridView23.Rows.Count - 1
                                DataGridView500.Rows.Add()
                                DataGridView500.Item(0, DataGridView500.Rows.Count - 1).Value = nomer & "." & pervyi
                                DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(1, I).Value
                                DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Tag = DataGridView23.Item(1, I).Tag
                                DataGridView500.Item(2, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(2, I).Value
                                DataGridView500.Item(3, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(3, I).Value
                                DataGridView500.Item(4, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(4, I).Value
                                DataGridView500.Item(5, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(5, I).Value
                                DataGridView500.Item(6, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(6, I).Value
                                DataGridView500.Item(7, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(7, I).Value
                                DataGridView500.Item(9, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(9, I).Value
                                ' As in the other copy loops, an empty column 10 sets column 11 to
                                ' DBNull, and column 8 is not copied.
                                If DataGridView23.Item(10, I).Value = "" Then
                                    DataGridView500.Item(10, DataGridView500.Rows.Count - 1).Value = ""
                                    DataGridView500.Item(11, DataGridView500.RowCount - 1).Value = System.DBNull.Value
                                Else
                                    DataGridView500.Item(10, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(10, I).Value
                                End If
                                pervyi = pervyi + 1
                            Next
                        End If
                    End If
                Next

            End If
        
        Catch ex As Exception
        End Try


    End Sub
End Class
