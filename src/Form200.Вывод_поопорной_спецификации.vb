' Fills the output grid DataGridView500 with numbered specification rows, using DataGridView23 as
' a working grid for the items of up to nine fixed categories. PVIVOD100 walks the "^"-separated
' category list PKATEGORIA and passes each listed category with a nonzero count, plus the current
' section name, to PVIVKATEGORIA500. It then copies DataGridView23's rows into DataGridView500.
' Form-level flags steer the output: PSORT2 = "1" groups it under pink section header rows taken
' from PRAZDELgot, PSORT1 = "1" sorts the working grid by column 1 before copying, and PSORT3
' picks per-category numbering ("1") or one block per section ("0"). The running top-level number
' nomer is shared with the caller by reference.
Imports System.IO.Path
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Data.Sql
Imports System.Data.SqlTypes
Partial Public Class Form200
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Appends rows to DataGridView500 and advances nomer as groups are written, so the caller sees
    ''' the next free number afterwards. Each category arrives as a data object and its count. A
    ''' count of 0 keeps a category from being passed on even when it is listed. Header rows are
    ''' recognised later only by the back colour of their first cell, which is how an empty section
    ''' header is reused or removed. Any exception ends the method silently and leaves the rows
    ''' added so far in place.
    ''' </summary>
    Public Sub PVIVOD100(ByRef nomer As Integer, ByRef ZHB As Object,
                          ByRef ZHBKol As Integer, ByRef ARM As Object, ByRef ARMKol As Integer, ByRef STAL As Object, ByRef STALKol As Integer, ByRef ELECTROT As Object,
                          ByRef ELECTROTKol As Integer, ByRef MATER As Object, ByRef MATERKol As Integer, ByRef STANDART As Object, ByRef STANDARTKol As Integer, ByRef INSTRUMENT As Object, ByRef INSTRUMENTKol As Integer, ByRef DEREVO As Object, ByRef DEREVOKol As Integer, ByRef SBORUZEL As Object, ByRef SBORUZELKol As Integer,
                          ByRef MATPROKAT As Object, ByRef MATPROKATKol As Integer)

        Try

            ' Holds the section name for the current pass. It stays empty for a blank entry, and
            ' only then can the yellow "Спецификация ВЛ:" header appear in the block path below.
            Dim PRAZDEL1 As String = ""
            Dim PRAZDEL11 As String = ""

            ' Section mode: each distinct entry of PRAZDELgot becomes a pink header row, followed
            ' by the items of that section's categories.
            If PSORT2 = "1" Then
                Dim mass_pr() As String = PRAZDEL.Split("^")
                ' PRAZDELgot supplies the section names, one per "^"-separated entry; a string
                ' with no "^" gives a single section.
                Dim mass_prgotova() As String = PRAZDELgot.Split("^")
                ' Entries are de-duplicated by comparing each one with every earlier entry. For
                ' "A^B^A" only positions 0 and 1 are processed, and the repeat at position 2 is
                ' skipped entirely.
                For j = 0 To mass_prgotova.Length - 1
                    Dim index2 As Integer = 0
                    For i = 0 To j - 1
                        If mass_prgotova(j) = mass_prgotova(i) Then index2 = 1
                    Next
                    If index2 = 0 Then
                        ' The working grid is emptied once per section, not per category. Nothing
                        ' below clears it between the categories of one section, so each category
                        ' pass sees everything it holds at that moment.
                        DataGridView23.Rows.Clear()
                        PRAZDEL1 = mass_prgotova(j)
                        ' A blank entry, as in "A^^B", gets no header row, but its categories are
                        ' still processed with an empty section name.
                        If PRAZDEL1 <> "" Then
                            Try
                                ' A last row that is already a pink header belongs to an earlier
                                ' section that received no items. It is overwritten instead of
                                ' adding a row, and nomer keeps its value. For example, header 3
                                ' for section A with nothing under it becomes header 3 for section
                                ' B.
                                If DataGridView500.Item(0, DataGridView500.Rows.Count - 1).Style.BackColor <> Color.FromArgb(255, 192, 192) Then
                                    DataGridView500.Rows.Add()
                                    ' Only in PSORT3 = "0" mode does a section header take a
                                    ' number; in per-category mode the numbers go to the
                                    ' categories and the header's first column is not set.
                                    If PSORT3 = "0" Then nomer = nomer + 1
                                End If
                                If PSORT3 = "0" Then DataGridView500.Item(0, DataGridView500.Rows.Count - 1).Value = CStr(nomer)
                                DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Value = PRAZDEL1
                                ' Every cell is painted so that the colour checks on column 0,
                                ' here and after the section loop, recognise the row as a section
                                ' header.
                                For i = 0 To DataGridView500.ColumnCount - 1
                                    DataGridView500.Item(i, DataGridView500.Rows.Count - 1).Style.BackColor = Color.FromArgb(255, 192, 192)
                                Next
                                DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter

                                DataGridView500.Item(8, DataGridView500.RowCount - 1).Value = DBNull.Value
                                DataGridView500.Item(11, DataGridView500.RowCount - 1).Value = DBNull.Value
                            Catch ex As Exception

                            End Try
                        End If
                        ' Index 0 of the split is skipped, so the part before the first "^" is
                        ' never treated as a category. For example, "^Материалы^Инструмент" yields
                        ' two categories. Names must match the literals below exactly, and an
                        ' unknown name does nothing.
                        Dim mass_kateg() As String = PKATEGORIA.Split("^")
                        For i = 1 To mass_kateg.Length - 1

                            ' PRZN records whether this category was actually passed on. In PSORT3
                            ' = "1" mode that decides whether anything is copied on this pass.
                            Dim PRZN As Integer = 0
                            ' Each name is tested on its own. A name listed twice in PKATEGORIA is
                            ' handled again on each pass where it appears.
                            If mass_kateg(i) = "Железобетонные элементы" Then
                                If ZHBKol <> 0 Then
                                    PVIVKATEGORIA500(nomer, ZHB, ZHBKol, "Железобетонные элементы", PRAZDEL1)
                                    PRZN = 1
                                End If
                            End If
                            If mass_kateg(i) = "Деревянные изделия" Then
                                If DEREVOKol <> 0 Then
                                    PVIVKATEGORIA500(nomer, DEREVO, DEREVOKol, "Деревянные изделия", PRAZDEL1)
                                    PRZN = 1
                                End If
                            End If
                            If mass_kateg(i) = "Металлические конструкции" Then
                                If STALKol <> 0 Then
                                    PVIVKATEGORIA500(nomer, STAL, STALKol, "Металлические конструкции", PRAZDEL1)
                                    PRZN = 1
                                End If
                            End If
                            If mass_kateg(i) = "Электротехнические изделия и прочее" Then
                                If ELECTROTKol <> 0 Then
                                    PVIVKATEGORIA500(nomer, ELECTROT, ELECTROTKol, "Электротехнические изделия и прочее", PRAZDEL1)
                                    PRZN = 1
                                End If
                            End If
                            If mass_kateg(i) = "Линейная арматура" Then
                                If ARMKol <> 0 Then
                                    PVIVKATEGORIA500(nomer, ARM, ARMKol, "Линейная арматура", PRAZDEL1)
                                    PRZN = 1
                                End If
                            End If
                            If mass_kateg(i) = "Материалы" Then
                                If MATERKol <> 0 Then
                                    PVIVKATEGORIA500(nomer, MATER, MATERKol, "Материалы", PRAZDEL1)
                                    PRZN = 1
                                End If
                            End If
                            If mass_kateg(i) = "Стандартные изделия" Then
                                If STANDARTKol <> 0 Then
                                    PVIVKATEGORIA500(nomer, STANDART, STANDARTKol, "Стандартные изделия", PRAZDEL1)
                                    PRZN = 1
                                End If
                            End If
                            If mass_kateg(i) = "Инструмент" Then
                                If INSTRUMENTKol <> 0 Then
                                    PVIVKATEGORIA500(nomer, INSTRUMENT, INSTRUMENTKol, "Инструмент", PRAZDEL1)
                                    PRZN = 1
                                End If
                            End If
                            If mass_kateg(i) = "Сборочный узел" Then
                                If SBORUZELKol <> 0 Then
                                    PVIVKATEGORIA500(nomer, SBORUZEL, SBORUZELKol, "Сборочный узел", PRAZDEL1)
                                    PRZN = 1
                                End If
                            End If
                            If mass_kateg(i) = "Металлопрокат" Then
                                If MATPROKATKol <> 0 Then
                                    PVIVKATEGORIA500(nomer, MATPROKAT, MATPROKATKol, "Металлопрокат", PRAZDEL1)
                                    PRZN = 1
                                End If
                            End If
                            ' kol11 numbers the copied rows within the current group, starting at
                            ' 1, which gives labels such as "4.1" and "4.2".
                            Dim kol11 As Integer = 1
                            ' Sorting runs on every category pass, before any copy, and orders the
                            ' whole working grid by column 1.
                            If PSORT1 = "1" Then DataGridView23.Sort(DataGridView23.Columns.Item(1), System.ComponentModel.ListSortDirection.Ascending)

                            ' Per-category mode: each category that was passed on gets its own
                            ' number, and its copied rows are numbered under it.
                            If PSORT3 = "1" Then
                                If PRZN = 1 Then
                                    ' Columns 1 to 7, 9 and 10 are copied, along with the Tag of
                                    ' column 1. Column 8 is not copied.
                                    For jj As Integer = 0 To DataGridView23.Rows.Count - 1

                                        DataGridView500.Rows.Add()

                                        DataGridView500.Item(0, DataGridView500.Rows.Count - 1).Value = CStr(nomer) & "." & CStr(kol11)
                                        DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(1, jj).Value
                                        DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Tag = DataGridView23.Item(1, jj).Tag
                                        DataGridView500.Item(2, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(2, jj).Value
                                        DataGridView500.Item(3, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(3, jj).Value
                                        DataGridView500.Item(4, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(4, jj).Value
                                        DataGridView500.Item(5, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(5, jj).Value
                                        DataGridView500.Item(6, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(6, jj).Value
                                        DataGridView500.Item(7, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(7, jj).Value
                                        DataGridView500.Item(9, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(9, jj).Value
                                        ' An empty column 10 also sets column 11 to DBNull;
                                        ' otherwise column 11 stays as the new row has it. Under
                                        ' VB's loose comparison, a Nothing value also counts as
                                        ' empty here.
                                        If DataGridView23.Item(10, jj).Value = "" Then
                                            DataGridView500.Item(10, DataGridView500.Rows.Count - 1).Value = ""
                                            DataGridView500.Item(11, DataGridView500.RowCount - 1).Value = DBNull.Value
                                        Else
                                            DataGridView500.Item(10, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(10, jj).Value

                                        End If
                                        kol11 = kol11 + 1
                                    Next

                                    ' nomer moves on only if the working grid has rows. For
                                    ' example, nomer 4 with three rows gives 4.1 to 4.3 and then
                                    ' 5.
                                    If DataGridView23.Rows.Count = 0 Then Else nomer = nomer + 1
                                End If

                            Else
                                ' Block mode: nothing is copied until the last category pass. At
                                ' that point DataGridView23 holds every row gathered for the
                                ' section, and they are written as one group under number nomer.
                                If i = mass_kateg.Length - 1 Then
                                    ' The yellow header is added only when there are rows and no
                                    ' section name, because a named section already has its pink
                                    ' header carrying the number.
                                    If DataGridView23.RowCount = 0 Or PRAZDEL1 <> "" Then

                                    Else
                                        ' A failure while building this header is ignored, and the
                                        ' item rows below are still copied.
                                        Try
                                            DataGridView500.Rows.Add()
                                            ' The header shares nomer with its items, and nomer is
                                            ' not advanced here. The increment done when the next
                                            ' section header is added supplies the next number.
                                            DataGridView500.Item(0, DataGridView500.Rows.Count - 1).Value = CStr(nomer)
                                            DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Value = "Спецификация ВЛ:"
                                            DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Style.BackColor = Color.Yellow
                                            DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter

                                            DataGridView500.Item(8, DataGridView500.RowCount - 1).Value = DBNull.Value
                                            DataGridView500.Item(11, DataGridView500.RowCount - 1).Value = DBNull.Value
                                        Catch ex As Exception

                                        End Try

                                    End If


                                    ' The copy runs whether or not a header was added; with zero
                                    ' rows the loop does nothing.
                                    For jj As Integer = 0 To DataGridView23.Rows.Count - 1

                                        DataGridView500.Rows.Add()

                                        DataGridView500.Item(0, DataGridView500.Rows.Count - 1).Value = CStr(nomer) & "." & CStr(kol11)
                                        DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(1, jj).Value
                                        DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Tag = DataGridView23.Item(1, jj).Tag
                                        DataGridView500.Item(2, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(2, jj).Value
                                        DataGridView500.Item(3, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(3, jj).Value
                                        DataGridView500.Item(4, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(4, jj).Value
                                        DataGridView500.Item(5, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(5, jj).Value
                                        DataGridView500.Item(6, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(6, jj).Value
                                        DataGridView500.Item(7, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(7, jj).Value
                                        DataGridView500.Item(9, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(9, jj).Value
                                        If DataGridView23.Item(10, jj).Value = "" Then
                                            DataGridView500.Item(10, DataGridView500.Rows.Count - 1).Value = ""
                                            DataGridView500.Item(11, DataGridView500.RowCount - 1).Value = DBNull.Value
                                        Else
                                            DataGridView500.Item(10, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(10, jj).Value

                                        End If
                                        kol11 = kol11 + 1
                                    Next


                                End If
                            End If

                        Next
                    End If

                Next
                ' After all sections, a trailing pink header with no items after it is removed. In
                ' PSORT3 = "0" mode the number it took is given back; for example, nomer 6 for an
                ' empty last section returns to 5.
                If DataGridView500.Item(0, DataGridView500.Rows.Count - 1).Style.BackColor = Color.FromArgb(255, 192, 192) Then
                    DataGridView500.Rows.RemoveAt(DataGridView500.Rows.Count - 1)
                    If PSORT3 = "0" Then nomer = nomer - 1
                End If
            Else
                ' Without sections, DataGridView23 is cleared here, and with PSORT3 = "1" also after
                ' each category is copied. Every category is passed an empty section name.
                DataGridView23.Rows.Clear()
                ' Uses the same split as the section path, so again the part before the first "^"
                ' is not a category.
                Dim mass_kateg() As String = PKATEGORIA.Split("^")
                For i = 1 To mass_kateg.Length - 1

                    Dim PRZN As Integer = 0


                    ' The same nine category names and counts are checked as in the section path,
                    ' each on its own pass.
                    If mass_kateg(i) = "Железобетонные элементы" Then
                        If ZHBKol <> 0 Then
                            PVIVKATEGORIA500(nomer, ZHB, ZHBKol, "Железобетонные элементы", PRAZDEL11)
                            PRZN = 1
                        End If
                    End If
                    If mass_kateg(i) = "Деревянные изделия" Then
                        If DEREVOKol <> 0 Then
                            PVIVKATEGORIA500(nomer, DEREVO, DEREVOKol, "Деревянные изделия", PRAZDEL11)
                            PRZN = 1
                        End If
                    End If
                    If mass_kateg(i) = "Металлические конструкции" Then
                        If STALKol <> 0 Then
                            PVIVKATEGORIA500(nomer, STAL, STALKol, "Металлические конструкции", PRAZDEL11)
                            PRZN = 1
                        End If
                    End If
                    If mass_kateg(i) = "Электротехнические изделия и прочее" Then
                        If ELECTROTKol <> 0 Then
                            PVIVKATEGORIA500(nomer, ELECTROT, ELECTROTKol, "Электротехнические изделия и прочее", PRAZDEL11)
                            PRZN = 1
                        End If
                    End If
                    If mass_kateg(i) = "Линейная арматура" Then
                        If ARMKol <> 0 Then
                            PVIVKATEGORIA500(nomer, ARM, ARMKol, "Линейная арматура", PRAZDEL11)
                            PRZN = 1
                        End If
                    End If
                    If mass_kateg(i) = "Материалы" Then
                        If MATERKol <> 0 Then
                            PVIVKATEGORIA500(nomer, MATER, MATERKol, "Материалы", PRAZDEL11)
                            PRZN = 1
                        End If
                    End If
                    If mass_kateg(i) = "Стандартные изделия" Then
                        If STANDARTKol <> 0 Then
                            PVIVKATEGORIA500(nomer, STANDART, STANDARTKol, "Стандартные изделия", PRAZDEL11)
                            PRZN = 1
                        End If
                    End If
                    If mass_kateg(i) = "Инструмент" Then
                        If INSTRUMENTKol <> 0 Then
                            PVIVKATEGORIA500(nomer, INSTRUMENT, INSTRUMENTKol, "Инструмент", PRAZDEL11)
                            PRZN = 1
                        End If
                    End If
                    If mass_kateg(i) = "Сборочный узел" Then
                        If SBORUZELKol <> 0 Then
                            PVIVKATEGORIA500(nomer, SBORUZEL, SBORUZELKol, "Сборочный узел", PRAZDEL11)
                            PRZN = 1
                        End If
                    End If
                    If mass_kateg(i) = "Металлопрокат" Then
                        If MATPROKATKol <> 0 Then
                            PVIVKATEGORIA500(nomer, MATPROKAT, MATPROKATKol, "Металлопрокат", PRAZDEL11)
                            PRZN = 1
                        End If
                    End If
                    ' kol11 restarts at 1 on every category pass, so each group's sub-numbers
                    ' begin at ".1".
                    Dim kol11 As Integer = 1
                    ' As in the section path, sorting happens on every pass and covers all rows
                    ' currently in the working grid.
                    If PSORT1 = "1" Then DataGridView23.Sort(DataGridView23.Columns.Item(1), System.ComponentModel.ListSortDirection.Ascending)

                    ' Per-category mode without sections: each category that was passed on is
                    ' copied as its own numbered group.
                    If PSORT3 = "1" Then
                        If PRZN = 1 Then
                            ' Uses the same column mapping as the section path: columns 1 to 7, 9,
                            ' 10 and the column 1 Tag, with column 8 left out.
                            For jj As Integer = 0 To DataGridView23.Rows.Count - 1

                                DataGridView500.Rows.Add()

                                DataGridView500.Item(0, DataGridView500.Rows.Count - 1).Value = CStr(nomer) & "." & CStr(kol11)
                                DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(1, jj).Value
                                DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Tag = DataGridView23.Item(1, jj).Tag
                                DataGridView500.Item(2, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(2, jj).Value
                                DataGridView500.Item(3, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(3, jj).Value
                                DataGridView500.Item(4, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(4, jj).Value
                                DataGridView500.Item(5, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(5, jj).Value
                                DataGridView500.Item(6, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(6, jj).Value
                                DataGridView500.Item(7, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(7, jj).Value
                                DataGridView500.Item(9, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(9, jj).Value
                                ' An empty or Nothing column 10 also blanks column 11 with DBNull.
                                If DataGridView23.Item(10, jj).Value = "" Then
                                    DataGridView500.Item(10, DataGridView500.Rows.Count - 1).Value = ""
                                    DataGridView500.Item(11, DataGridView500.RowCount - 1).Value = DBNull.Value
                                Else
                                    DataGridView500.Item(10, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(10, jj).Value

                                End If
                                kol11 = kol11 + 1
                            Next

                            ' Unlike the section path, nomer advances whenever the category was
                            ' passed on, even if the working grid ended up with no rows. For
                            ' example, nomer 2 becomes 3 after an empty category.
                            nomer = nomer + 1
                            DataGridView23.Rows.Clear()
                        End If

                    Else
                        ' Block mode: only on the final category pass are the accumulated rows
                        ' written, under a single yellow header numbered nomer. nomer itself is
                        ' not advanced afterwards.
                        If i = mass_kateg.Length - 1 Then
                            ' With no rows at all, neither the header nor any item row is written.
                            If DataGridView23.RowCount = 0 Then

                            Else
                                ' An exception while building the header is swallowed, and the
                                ' item copy below still runs.
                                Try
                                    DataGridView500.Rows.Add()
                                    DataGridView500.Item(0, DataGridView500.Rows.Count - 1).Value = CStr(nomer)
                                    DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Value = "Спецификация ВЛ:"
                                    DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Style.BackColor = Color.Yellow
                                    DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter

                                    DataGridView500.Item(8, DataGridView500.RowCount - 1).Value = DBNull.Value
                                    DataGridView500.Item(11, DataGridView500.RowCount - 1).Value = DBNull.Value
                                Catch ex As Exception

                                End Try

                            End If

                            ' Items are numbered nomer.1, nomer.2 and so on, under the header that
                            ' shares number nomer.
                            For jj As Integer = 0 To DataGridView23.Rows.Count - 1

                                DataGridView500.Rows.Add()

                                DataGridView500.Item(0, DataGridView500.Rows.Count - 1).Value = CStr(nomer) & "." & CStr(kol11)
                                DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(1, jj).Value
                                DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Tag = DataGridView23.Item(1, jj).Tag
                                DataGridView500.Item(2, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(2, jj).Value
                                DataGridView500.Item(3, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(3, jj).Value
                                DataGridView500.Item(4, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(4, jj).Value
                                DataGridView500.Item(5, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(5, jj).Value
                                DataGridView500.Item(6, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(6, jj).Value
                                DataGridView500.Item(7, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(7, jj).Value
                                DataGridView500.Item(9, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(9, jj).Value
                                ' Column 10 decides column 11 in the same way as in the other copy
                                ' loops.
                                If DataGridView23.Item(10, jj).Value = "" Then
                                    DataGridView500.Item(10, DataGridView500.Rows.Count - 1).Value = ""
                                    DataGridView500.Item(11, DataGridView500.RowCount - 1).Value = DBNull.Value
                                Else
                                    DataGridView500.Item(10, DataGridView500.Rows.Count - 1).Value = DataGridView23.Item(10, jj).Value

                                End If
                                ' The counter keeps rising across all rows of the block, because
                                ' everything is copied in this single pass.
                                kol11 = kol11 + 1
                            Next

                        End If
                    End If

                Next
            End If


        Catch ex As Exception

        End Try

    End Sub

End Class
