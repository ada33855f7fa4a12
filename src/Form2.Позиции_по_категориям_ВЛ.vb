' Sorts one specification position into per-category tables. The routine finds the first row of
' Form1's catalog table whose columns 1 and 10, joined by a space, equal el. The category text in
' that row's column 6 picks one of nine caller-owned arrays. In that array the routine either
' appends an 11-column row holding catalog data, quantity el1 and section Razdel, or adds el1 to
' the quantity of a row already present. PSORT2 decides whether rows merge by code alone or by
' code and section. Arrays and counters come in ByRef and persist between calls, so repeated calls
' build up totals and the caller must size and reset them.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each array is used as a two-dimensional table: the first index is a row number and the
    ''' second a column from 0 to 10. Its Kol partner is both the count of filled rows and the index
    ''' where the next row goes. The counters are ByRef so increments reach the caller, who must
    ''' start each at 0 before the first call of a batch and keep them across calls. el is the
    ''' lookup key, el1 the quantity to add, and Razdel the section label written to column 10.
    ''' </summary>
    Sub PZapolnenie1(ByRef Razdel As String, ByRef el As Object, ByRef el1 As Object, ByRef ZHB As Object, ByRef ZHBKol As Integer, ByRef ARM As Object, ByRef ARMKol As Integer, ByRef STAL As Object, ByRef STALKol As Integer,
                     ByRef ELECTROT As Object, ByRef ELECTROTKol As Integer, ByRef MATER As Object, ByRef MATERKol As Integer, ByRef STANDART As Object, ByRef STANDARTKol As Integer,
                     ByRef INSTRUMENT As Object, ByRef INSTRUMENTKol As Integer, ByRef DEREVO As Object, ByRef DEREVOKol As Integer, ByRef SBORUZEL As Object, ByRef SBORUZELKol As Integer, ByRef MATPROKAT As Object, ByRef MATPROKATKol As Integer)
        ' Any exception ends the routine with a message from the Catch, including an index past
        ' a table's upper bound or a quantity CDbl cannot read. Rows and sums written before the
        ' failure stay. A counter is raised only after a row's last column is set, so a row that
        ' fails part way is not counted.
        Try
            ' Catalog rows are scanned in table order and the scan stops at the first row whose
            ' key matches, so later rows with the same key are never looked at. When no row
            ' matches, the loop simply runs out and no table or counter changes.
            For x = 0 To Form1.Database1DataSet1.Каталог.Rows.Count - 1

                ' The key is catalog column 1 and column 10 joined by one space and compared whole
                ' with el. For example, column 1 "K-2" and column 10 "L" give "K-2 L", so el must
                ' be exactly that text; an extra space or a missing part makes the row miss.
                If Form1.Database1DataSet1.Каталог.Rows(x).Item(1) + " " + Form1.Database1DataSet1.Каталог.Rows(x).Item(10) = el Then


                    ' Each category test below is a separate If, but a row holds one category
                    ' text, so at most one table receives it. A matched row whose category is none
                    ' of the tested texts adds nothing, yet it still ends the catalog scan through
                    ' the Exit For at the bottom.
                    If Form1.Database1DataSet1.Каталог.Rows(x).Item(6) = "Железобетонные элементы" Then
                        ' An empty table is filled directly here because the search loop in the
                        ' Else branch would run from 0 to -1. That loop makes no pass, so its
                        ' append step could never fire for a first row.
                        If ZHBKol = 0 Then
                            'заносим в таблицу
                            ZHB(ZHBKol, 0) = Form1.Database1DataSet1.Каталог.Rows(x).Item(2)
                            ' Column layout shared by all nine tables: 0 from catalog column 2,
                            ' and 1 from catalog column 1, which is the code later rows are
                            ' matched on. Then 2 from column 10, 3 from column 13, 4 the quantity,
                            ' 5 the scaled value, 6 the note, 8 the mark, 9 the units and 10 the
                            ' section. Column 7 is never written in this routine.
                            ZHB(ZHBKol, 1) = Form1.Database1DataSet1.Каталог.Rows(x).Item(1)
                            ZHB(ZHBKol, 2) = Form1.Database1DataSet1.Каталог.Rows(x).Item(10)
                            ZHB(ZHBKol, 3) = Form1.Database1DataSet1.Каталог.Rows(x).Item(13)
                            ' The quantity is stored as passed. Once a later call merges into this
                            ' row, the cell is replaced by a string built with CStr, so readers of
                            ' column 4 must convert it back before doing arithmetic.
                            ZHB(ZHBKol, 4) = el1

                            ' Catalog column 4 is divided by 1000 and formatted with exactly three
                            ' decimals: 1250 becomes 1.250, with the decimal separator of the
                            ' current culture. When the value is DBNull or not numeric, CDbl
                            ' throws and this inner Catch swallows it. Column 5 then keeps
                            ' whatever that slot held before, while the rest of the row is still
                            ' written.
                            Try
                                ZHB(ZHBKol, 5) = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(x).Item(4)) / 1000, "0.000")
                            Catch ex As Exception
                            End Try


                            ' Copied with no DBNull check, so the note cell can hold DBNull.Value
                            ' instead of text; columns 0, 2 and 3 above are copied the same way.
                            ZHB(ZHBKol, 6) = Form1.Database1DataSet1.Каталог.Rows(x).Item(12) 'Примечание
                            ' Preset to an empty string so column 8 holds text even when the mark
                            ' source tested next is null or empty.
                            ZHB(ZHBKol, 8) = ""

                            ' The DBNull test comes first, so the comparison with an empty string
                            ' on the next line is only made on a real value.
                            If Form1.Database1DataSet1.Каталог.Rows(x).Item(21) Is DBNull.Value = False Then
                                If Form1.Database1DataSet1.Каталог.Rows(x).Item(21) <> "" Then
                                    Dim m As String()
                                    ' Only the text before the first caret becomes the mark:
                                    ' "A^B^C" yields "A", and a value with no caret is kept whole.
                                    ' Split returns at least one element, so m(0) always exists
                                    ' here.
                                    m = Form1.Database1DataSet1.Каталог.Rows(x).Item(21).ToString.Split("^")

                                    ZHB(ZHBKol, 8) = m(0) 'Марка
                                End If
                            End If


                            ' Units come from catalog column 20; DBNull is replaced by an empty
                            ' string so column 9 is never DBNull.
                            If Form1.Database1DataSet1.Каталог.Rows(x).Item(20) Is DBNull.Value = False Then
                                ZHB(ZHBKol, 9) = Form1.Database1DataSet1.Каталог.Rows(x).Item(20) 'Единицы
                            Else
                                ZHB(ZHBKol, 9) = ""
                            End If
                            ' Every new row records the section of the call that created it. It is
                            ' half of the merge key when PSORT2 is not "0"; otherwise it stays as
                            ' the first section and is not updated by later merges.
                            ZHB(ZHBKol, 10) = Razdel 'Раздел
                            ' Raising the counter only after the whole row is written keeps it
                            ' equal to both the number of filled rows and the index of the next
                            ' free row.
                            ZHBKol = ZHBKol + 1
                        Else


                            ' Linear search over the filled rows. The upper bound is evaluated
                            ' once when the loop starts, so raising ZHBKol on append inside the
                            ' loop does not add a pass; the pass that appends is already the last
                            ' one.
                            For i = 0 To ZHBKol - 1
                                ' With PSORT2 equal to "0", rows merge by code alone across
                                ' sections. The first row with the same column 1 value takes the
                                ' quantity, and its column 10 keeps the section it was created
                                ' with.
                                If PSORT2 = "0" Then
                                    If ZHB(i, 1) = Form1.Database1DataSet1.Каталог.Rows(x).Item(1) Then
                                        ' Both sides go through CDbl and the sum is stored back as
                                        ' a string. For example, a cell holding 3 plus an el1 of
                                        ' 2.5 leaves 5.5 as text.
                                        ZHB(i, 4) = CStr(CDbl(ZHB(i, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                Else

                                    ' Any other PSORT2 value needs both the code and the section
                                    ' to match. The same catalog item used in two sections
                                    ' therefore gives two separate rows, each with its own total.
                                    If ZHB(i, 1) = Form1.Database1DataSet1.Каталог.Rows(x).Item(1) And ZHB(i, 10) = Razdel Then
                                        ZHB(i, 4) = CStr(CDbl(ZHB(i, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                End If
                                ' A match always leaves through Exit For, so this test only sees
                                ' the last row when nothing matched earlier. In both modes the
                                ' condition is then true exactly when the last row is not a match
                                ' either, meaning no row matched. For example, with rows 0 and 1
                                ' holding codes P and Q and an incoming code R, the pass with i =
                                ' 1 finds Q different and appends R as row 2.
                                If i = ZHBKol - 1 And (ZHB(i, 1) <> Form1.Database1DataSet1.Каталог.Rows(x).Item(1) Or ZHB(i, 10) <> Razdel) Then
                                    ' The new row goes at index ZHBKol, one past the last filled
                                    ' row, using the same column layout as the first-row branch.
                                    ZHB(ZHBKol, 0) = Form1.Database1DataSet1.Каталог.Rows(x).Item(2)
                                    ZHB(ZHBKol, 1) = Form1.Database1DataSet1.Каталог.Rows(x).Item(1)
                                    ZHB(ZHBKol, 2) = Form1.Database1DataSet1.Каталог.Rows(x).Item(10)
                                    ZHB(ZHBKol, 3) = Form1.Database1DataSet1.Каталог.Rows(x).Item(13)
                                    ZHB(ZHBKol, 4) = el1

                                    ' Same scaled value as for a first row; a failure here also
                                    ' leaves column 5 unwritten without stopping the append.
                                    Try
                                        ZHB(ZHBKol, 5) = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(x).Item(4)) / 1000, "0.000")
                                    Catch ex As Exception
                                    End Try


                                    ZHB(ZHBKol, 6) = Form1.Database1DataSet1.Каталог.Rows(x).Item(12) 'Примечание
                                    ' Cleared before the mark lookup so an empty or null source
                                    ' gives an empty mark rather than whatever this slot held
                                    ' before.
                                    ZHB(ZHBKol, 8) = ""

                                    If Form1.Database1DataSet1.Каталог.Rows(x).Item(21) Is DBNull.Value = False Then
                                        If Form1.Database1DataSet1.Каталог.Rows(x).Item(21) <> "" Then
                                            Dim md As String()
                                            ' Again the mark is the text before the first caret of
                                            ' catalog column 21.
                                            md = Form1.Database1DataSet1.Каталог.Rows(x).Item(21).ToString.Split("^")

                                            ZHB(ZHBKol, 8) = md(0) 'Марка
                                        End If
                                    End If


                                    If Form1.Database1DataSet1.Каталог.Rows(x).Item(20) Is DBNull.Value = False Then
                                        ZHB(ZHBKol, 9) = Form1.Database1DataSet1.Каталог.Rows(x).Item(20) 'Единицы
                                    Else
                                        ZHB(ZHBKol, 9) = ""
                                    End If

                                    ' The section of this call is recorded so later section-aware
                                    ' searches can tell this row apart from rows of other
                                    ' sections.
                                    ZHB(ZHBKol, 10) = Razdel 'Раздел
                                    ' The loop ends right after this pass because its bound was
                                    ' fixed at entry. The raised counter is seen by the next call
                                    ' as the new row count.
                                    ZHBKol = ZHBKol + 1
                                End If
                            Next
                        End If
                    End If

                    ' Rows of this category go to ARM by the same path: direct insert into an
                    ' empty table, otherwise merge by code, or by code and section, otherwise
                    ' append at ARMKol.
                    If Form1.Database1DataSet1.Каталог.Rows(x).Item(6) = "Линейная арматура" Then
                        ' ARMKol of 0 means ARM has no rows yet. The search loop below would make
                        ' no pass, so the first row is written here.
                        If ARMKol = 0 Then
                            'заносим в таблицу
                            ARM(ARMKol, 0) = Form1.Database1DataSet1.Каталог.Rows(x).Item(2)
                            ARM(ARMKol, 1) = Form1.Database1DataSet1.Каталог.Rows(x).Item(1)
                            ARM(ARMKol, 2) = Form1.Database1DataSet1.Каталог.Rows(x).Item(10)
                            ARM(ARMKol, 3) = Form1.Database1DataSet1.Каталог.Rows(x).Item(13)
                            ARM(ARMKol, 4) = el1
                            ' A catalog value of 800 in column 4 becomes 0.800 here. An unreadable
                            ' value leaves ARM column 5 unwritten and the row continues.
                            Try
                                ARM(ARMKol, 5) = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(x).Item(4)) / 1000, "0.000")
                            Catch ex As Exception
                            End Try
                            ARM(ARMKol, 6) = Form1.Database1DataSet1.Каталог.Rows(x).Item(12) 'Примечание
                            ARM(ARMKol, 8) = ""

                            If Form1.Database1DataSet1.Каталог.Rows(x).Item(21) Is DBNull.Value = False Then
                                If Form1.Database1DataSet1.Каталог.Rows(x).Item(21) <> "" Then
                                    Dim ms As String()
                                    ' Element 0 of the caret split becomes the mark in ARM column
                                    ' 8.
                                    ms = Form1.Database1DataSet1.Каталог.Rows(x).Item(21).ToString.Split("^")

                                    ARM(ARMKol, 8) = ms(0) 'Марка
                                End If
                            End If


                            If Form1.Database1DataSet1.Каталог.Rows(x).Item(20) Is DBNull.Value = False Then
                                ARM(ARMKol, 9) = Form1.Database1DataSet1.Каталог.Rows(x).Item(20) 'Единицы
                            Else
                                ARM(ARMKol, 9) = ""
                            End If
                            ARM(ARMKol, 10) = Razdel 'Раздел
                            ' ARMKol now points at the next free ARM row.
                            ARMKol = ARMKol + 1
                        Else


                            ' Search ARM rows 0 to ARMKol-1. Because the bound is fixed at loop
                            ' entry, a row appended during this call is not revisited.
                            For i = 0 To ARMKol - 1
                                If PSORT2 = "0" Then
                                    If ARM(i, 1) = Form1.Database1DataSet1.Каталог.Rows(x).Item(1) Then
                                        ' Adds el1 to the stored quantity; for example, a stored 4
                                        ' and an el1 of 6 give 10 as text.
                                        ARM(i, 4) = CStr(CDbl(ARM(i, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                Else

                                    ' Section-aware merge: only a row created under the same
                                    ' Razdel counts as a match.
                                    If ARM(i, 1) = Form1.Database1DataSet1.Каталог.Rows(x).Item(1) And ARM(i, 10) = Razdel Then
                                        ARM(i, 4) = CStr(CDbl(ARM(i, 4)) + CDbl(el1))
                                        Exit For
                                    End If

                                End If
                                ' Reached with a true condition only on the final pass when no ARM
                                ' row matched, so exactly one row is appended.
                                If i = ARMKol - 1 And (ARM(i, 1) <> Form1.Database1DataSet1.Каталог.Rows(x).Item(1) Or ARM(i, 10) <> Razdel) Then
                                    ARM(ARMKol, 0) = Form1.Database1DataSet1.Каталог.Rows(x).Item(2)
                                    ARM(ARMKol, 1) = Form1.Database1DataSet1.Каталог.Rows(x).Item(1)
                                    ARM(ARMKol, 2) = Form1.Database1DataSet1.Каталог.Rows(x).Item(10)
                                    ARM(ARMKol, 3) = Form1.Database1DataSet1.Каталог.Rows(x).Item(13)
                                    ' A fresh ARM row starts with the quantity of this call alone.
                                    ARM(ARMKol, 4) = el1
                                    Try
                                        ARM(ARMKol, 5) = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(x).Item(4)) / 1000, "0.000")
                                    Catch ex As Exception
                                    End Try
                                    ARM(ARMKol, 6) = Form1.Database1DataSet1.Каталог.Rows(x).Item(12) 'Примечание
                                    ARM(ARMKol, 8) = ""

                                    If Form1.Database1DataSet1.Каталог.Rows(x).Item(21) Is DBNull.Value = False Then
                                        If Form1.Database1DataSet1.Каталог.Rows(x).Item(21) <> "" Then
                                            Dim msd As String()
                                            msd = Form1.Database1DataSet1.Каталог.Rows(x).Item(21).ToString.Split("^")

                                            ARM(ARMKol, 8) = msd(0) 'Марка
                                        End If
                                    End If


                                    If Form1.Database1DataSet1.Каталог.Rows(x).Item(20) Is DBNull.Value = False Then
                                        ARM(ARMKol, 9) = Form1.Database1DataSet1.Каталог.Rows(x).Item(20) 'Единицы
                                    Else
                                        ARM(ARMKol, 9) = ""
                                    End If

                                    ARM(ARMKol, 10) = Razdel 'Раздел
                                    ' ARMKol now counts the appended row as well.
                                    ARMKol = ARMKol + 1
                                End If
                            Next
                        End If

                    End If

                    ' Rows of this category go to STAL with the shared column layout; a row of
                    ' this category never reaches any other table.
                    If Form1.Database1DataSet1.Каталог.Rows(x).Item(6) = "Металлические конструкции" Then
                        ' First STAL row, written without a search because the loop below would be
                        ' empty.
                        If STALKol = 0 Then
                            'заносим в таблицу
                            STAL(STALKol, 0) = Form1.Database1DataSet1.Каталог.Rows(x).Item(2)
                            STAL(STALKol, 1) = Form1.Database1DataSet1.Каталог.Rows(x).Item(1)
                            STAL(STALKol, 2) = Form1.Database1DataSet1.Каталог.Rows(x).Item(10)
                            STAL(STALKol, 3) = Form1.Database1DataSet1.Каталог.Rows(x).Item(13)
                            STAL(STALKol, 4) = el1
                            ' A catalog value of 45 becomes 0.045 here; failures are ignored and
                            ' column 5 stays unwritten.
                            Try
                                STAL(STALKol, 5) = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(x).Item(4)) / 1000, "0.000")
                            Catch ex As Exception
                            End Try
                            STAL(STALKol, 6) = Form1.Database1DataSet1.Каталог.Rows(x).Item(12) 'Примечание
                            STAL(STALKol, 8) = ""

                            If Form1.Database1DataSet1.Каталог.Rows(x).Item(21) Is DBNull.Value = False Then
                                If Form1.Database1DataSet1.Каталог.Rows(x).Item(21) <> "" Then
                                    Dim mss As String()
                                    mss = Form1.Database1DataSet1.Каталог.Rows(x).Item(21).ToString.Split("^")

                                    ' The mark is the text before the first caret.
                                    STAL(STALKol, 8) = mss(0) 'Марка
                                End If
                            End If


                            If Form1.Database1DataSet1.Каталог.Rows(x).Item(20) Is DBNull.Value = False Then
                                STAL(STALKol, 9) = Form1.Database1DataSet1.Каталог.Rows(x).Item(20) 'Единицы
                            Else
                                STAL(STALKol, 9) = ""
                            End If

                            STAL(STALKol, 10) = Razdel 'Раздел
                            ' STALKol now equals the number of STAL rows.
                            STALKol = STALKol + 1
                        Else

                            ' Search STAL rows in order; the first matching row takes the
                            ' quantity.
                            For i = 0 To STALKol - 1
                                If PSORT2 = "0" Then
                                    If STAL(i, 1) = Form1.Database1DataSet1.Каталог.Rows(x).Item(1) Then
                                        ' Merge by code only: the summed quantity is stored back
                                        ' as text.
                                        STAL(i, 4) = CStr(CDbl(STAL(i, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                Else

                                    ' Both code and section must match in this mode.
                                    If STAL(i, 1) = Form1.Database1DataSet1.Каталог.Rows(x).Item(1) And STAL(i, 10) = Razdel Then
                                        STAL(i, 4) = CStr(CDbl(STAL(i, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                End If
                                ' True only on the final pass with no match found, which triggers
                                ' one append.
                                If i = STALKol - 1 And (STAL(i, 1) <> Form1.Database1DataSet1.Каталог.Rows(x).Item(1) Or STAL(i, 10) <> Razdel) Then
                                    STAL(STALKol, 0) = Form1.Database1DataSet1.Каталог.Rows(x).Item(2)
                                    STAL(STALKol, 1) = Form1.Database1DataSet1.Каталог.Rows(x).Item(1)
                                    STAL(STALKol, 2) = Form1.Database1DataSet1.Каталог.Rows(x).Item(10)
                                    STAL(STALKol, 3) = Form1.Database1DataSet1.Каталог.Rows(x).Item(13)
                                    STAL(STALKol, 4) = el1
                                    Try
                                        STAL(STALKol, 5) = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(x).Item(4)) / 1000, "0.000")
                                    Catch ex As Exception
                                    End Try
                                    STAL(STALKol, 6) = Form1.Database1DataSet1.Каталог.Rows(x).Item(12) 'Примечание

                                    ' Overwrites whatever this slot held, so a null or empty mark
                                    ' source leaves an empty mark.
                                    STAL(STALKol, 8) = ""


                                    If Form1.Database1DataSet1.Каталог.Rows(x).Item(21) Is DBNull.Value = False Then
                                        If Form1.Database1DataSet1.Каталог.Rows(x).Item(21) <> "" Then
                                            Dim mst As String()
                                            mst = Form1.Database1DataSet1.Каталог.Rows(x).Item(21).ToString.Split("^")

                                            STAL(STALKol, 8) = mst(0) 'Марка
                                        End If
                                    End If

                                    If Form1.Database1DataSet1.Каталог.Rows(x).Item(20) Is DBNull.Value = False Then
                                        STAL(STALKol, 9) = Form1.Database1DataSet1.Каталог.Rows(x).Item(20) 'Единицы
                                    Else
                                        STAL(STALKol, 9) = ""
                                    End If

                                    STAL(STALKol, 10) = Razdel 'Раздел
                                    ' Counting after the section is set keeps STALKol in step with
                                    ' the filled rows.
                                    STALKol = STALKol + 1
                                End If
                            Next
                        End If
                    End If

                    ' Two category texts feed this one table. An item of either category with the
                    ' same column 1 code merges into one row and their quantities add.
                    If Form1.Database1DataSet1.Каталог.Rows(x).Item(6) = "Электротехнические изделия и прочее" Or Form1.Database1DataSet1.Каталог.Rows(x).Item(6) = "Кабельно-проводниковая продукция" Then
                        ' First ELECTROT row, inserted directly because the search below cannot
                        ' append to an empty table.
                        If ELECTROTKol = 0 Then
                            'заносим в таблицу
                            ELECTROT(ELECTROTKol, 0) = Form1.Database1DataSet1.Каталог.Rows(x).Item(2)
                            ELECTROT(ELECTROTKol, 1) = Form1.Database1DataSet1.Каталог.Rows(x).Item(1)
                            ELECTROT(ELECTROTKol, 2) = Form1.Database1DataSet1.Каталог.Rows(x).Item(10)
                            ELECTROT(ELECTROTKol, 3) = Form1.Database1DataSet1.Каталог.Rows(x).Item(13)
                            ELECTROT(ELECTROTKol, 4) = el1
                            ' Three-decimal value of catalog column 4 divided by 1000; a parse
                            ' failure only skips column 5.
                            Try
                                ELECTROT(ELECTROTKol, 5) = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(x).Item(4)) / 1000, "0.000")
                            Catch ex As Exception
                            End Try
                            ELECTROT(ELECTROTKol, 6) = Form1.Database1DataSet1.Каталог.Rows(x).Item(12) 'Примечание
                            ELECTROT(ELECTROTKol, 8) = ""

                            If Form1.Database1DataSet1.Каталог.Rows(x).Item(21) Is DBNull.Value = False Then
                                If Form1.Database1DataSet1.Каталог.Rows(x).Item(21) <> "" Then
                                    Dim mset As String()
                                    ' Element 0 of the caret split becomes the mark.
                                    mset = Form1.Database1DataSet1.Каталог.Rows(x).Item(21).ToString.Split("^")

                                    ELECTROT(ELECTROTKol, 8) = mset(0) 'Марка
                                End If
                            End If

                            If Form1.Database1DataSet1.Каталог.Rows(x).Item(20) Is DBNull.Value = False Then
                                ELECTROT(ELECTROTKol, 9) = Form1.Database1DataSet1.Каталог.Rows(x).Item(20) 'Единицы
                            Else
                                ELECTROT(ELECTROTKol, 9) = ""
                            End If


                            ELECTROT(ELECTROTKol, 10) = Razdel 'Раздел
                            ' ELECTROTKol now points at the next free ELECTROT row.
                            ELECTROTKol = ELECTROTKol + 1
                        Else


                            ' Linear search over the existing ELECTROT rows of both categories.
                            For i = 0 To ELECTROTKol - 1
                                If PSORT2 = "0" Then
                                    If ELECTROT(i, 1) = Form1.Database1DataSet1.Каталог.Rows(x).Item(1) Then
                                        ' Adds el1 to the first row with the same code, whichever
                                        ' of the two categories created it.
                                        ELECTROT(i, 4) = CStr(CDbl(ELECTROT(i, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                Else

                                    ' In section mode the row must also carry the same Razdel in
                                    ' column 10.
                                    If ELECTROT(i, 1) = Form1.Database1DataSet1.Каталог.Rows(x).Item(1) And ELECTROT(i, 10) = Razdel Then
                                        ELECTROT(i, 4) = CStr(CDbl(ELECTROT(i, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                End If
                                ' No ELECTROT row matched once this holds on the final pass, so a
                                ' new row is appended.
                                If i = ELECTROTKol - 1 And (ELECTROT(i, 1) <> Form1.Database1DataSet1.Каталог.Rows(x).Item(1) Or ELECTROT(i, 10) <> Razdel) Then
                                    ELECTROT(ELECTROTKol, 0) = Form1.Database1DataSet1.Каталог.Rows(x).Item(2)
                                    ELECTROT(ELECTROTKol, 1) = Form1.Database1DataSet1.Каталог.Rows(x).Item(1)
                                    ELECTROT(ELECTROTKol, 2) = Form1.Database1DataSet1.Каталог.Rows(x).Item(10)
                                    ELECTROT(ELECTROTKol, 3) = Form1.Database1DataSet1.Каталог.Rows(x).Item(13)
                                    ELECTROT(ELECTROTKol, 4) = el1
                                    Try
                                        ELECTROT(ELECTROTKol, 5) = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(x).Item(4)) / 1000, "0.000")
                                    Catch ex As Exception
                                    End Try
                                    ELECTROT(ELECTROTKol, 6) = Form1.Database1DataSet1.Каталог.Rows(x).Item(12) 'Примечание
                                    ELECTROT(ELECTROTKol, 8) = ""

                                    If Form1.Database1DataSet1.Каталог.Rows(x).Item(21) Is DBNull.Value = False Then
                                        If Form1.Database1DataSet1.Каталог.Rows(x).Item(21) <> "" Then
                                            Dim mseta As String()
                                            mseta = Form1.Database1DataSet1.Каталог.Rows(x).Item(21).ToString.Split("^")

                                            ELECTROT(ELECTROTKol, 8) = mseta(0) 'Марка
                                        End If
                                    End If

                                    If Form1.Database1DataSet1.Каталог.Rows(x).Item(20) Is DBNull.Value = False Then
                                        ELECTROT(ELECTROTKol, 9) = Form1.Database1DataSet1.Каталог.Rows(x).Item(20) 'Единицы
                                    Else
                                        ELECTROT(ELECTROTKol, 9) = ""
                                    End If


                                    ELECTROT(ELECTROTKol, 10) = Razdel 'Раздел
                                    ' ELECTROTKol counts the appended row; this pass was the
                                    ' loop's last.
                                    ELECTROTKol = ELECTROTKol + 1
                                End If
                            Next
                        End If
                    End If

                    ' Rows of this category go to MATER through the same insert, merge and append
                    ' steps.
                    If Form1.Database1DataSet1.Каталог.Rows(x).Item(6) = "Материалы" Then
                        ' An empty MATER table is filled directly, since the search loop would
                        ' make no pass.
                        If MATERKol = 0 Then
                            'заносим в таблицу
                            MATER(MATERKol, 0) = Form1.Database1DataSet1.Каталог.Rows(x).Item(2)
                            MATER(MATERKol, 1) = Form1.Database1DataSet1.Каталог.Rows(x).Item(1)
                            MATER(MATERKol, 2) = Form1.Database1DataSet1.Каталог.Rows(x).Item(10)
                            MATER(MATERKol, 3) = Form1.Database1DataSet1.Каталог.Rows(x).Item(13)
                            MATER(MATERKol, 4) = el1
                            ' A catalog value of 2000 gives 2.000; an unreadable value leaves
                            ' column 5 as it was.
                            Try
                                MATER(MATERKol, 5) = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(x).Item(4)) / 1000, "0.000")
                            Catch ex As Exception
                            End Try
                            MATER(MATERKol, 6) = Form1.Database1DataSet1.Каталог.Rows(x).Item(12) 'Примечание
                            MATER(MATERKol, 8) = ""

                            If Form1.Database1DataSet1.Каталог.Rows(x).Item(21) Is DBNull.Value = False Then
                                If Form1.Database1DataSet1.Каталог.Rows(x).Item(21) <> "" Then
                                    Dim mse As String()
                                    ' The text before the first caret is kept as the mark.
                                    mse = Form1.Database1DataSet1.Каталог.Rows(x).Item(21).ToString.Split("^")

                                    MATER(MATERKol, 8) = mse(0) 'Марка
                                End If
                            End If

                            If Form1.Database1DataSet1.Каталог.Rows(x).Item(20) Is DBNull.Value = False Then
                                MATER(MATERKol, 9) = Form1.Database1DataSet1.Каталог.Rows(x).Item(20) 'Единицы
                            Else
                                MATER(MATERKol, 9) = ""
                            End If

                            MATER(MATERKol, 10) = Razdel 'Раздел
                            ' MATERKol now counts the first row.
                            MATERKol = MATERKol + 1
                        Else


                            ' The upper bound is captured at loop entry, so an append inside does
                            ' not extend the scan.
                            For i = 0 To MATERKol - 1
                                If PSORT2 = "0" Then
                                    If MATER(i, 1) = Form1.Database1DataSet1.Каталог.Rows(x).Item(1) Then
                                        ' Sums the stored quantity and el1 as doubles and stores
                                        ' the result back as text.
                                        MATER(i, 4) = CStr(CDbl(MATER(i, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                Else

                                    ' Section mode: the same code under another section does not
                                    ' merge.
                                    If MATER(i, 1) = Form1.Database1DataSet1.Каталог.Rows(x).Item(1) And MATER(i, 10) = Razdel Then
                                        MATER(i, 4) = CStr(CDbl(MATER(i, 4)) + CDbl(el1))
                                        Exit For
                                    End If

                                End If
                                ' Only the final pass with no match gets here with a true
                                ' condition.
                                If i = MATERKol - 1 And (MATER(i, 1) <> Form1.Database1DataSet1.Каталог.Rows(x).Item(1) Or MATER(i, 10) <> Razdel) Then
                                    MATER(MATERKol, 0) = Form1.Database1DataSet1.Каталог.Rows(x).Item(2)
                                    MATER(MATERKol, 1) = Form1.Database1DataSet1.Каталог.Rows(x).Item(1)
                                    MATER(MATERKol, 2) = Form1.Database1DataSet1.Каталог.Rows(x).Item(10)
                                    MATER(MATERKol, 3) = Form1.Database1DataSet1.Каталог.Rows(x).Item(13)
                                    MATER(MATERKol, 4) = el1
                                    Try
                                        MATER(MATERKol, 5) = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(x).Item(4)) / 1000, "0.000")
                                    Catch ex As Exception
                                    End Try
                                    MATER(MATERKol, 6) = Form1.Database1DataSet1.Каталог.Rows(x).Item(12) 'Примечание
                                    MATER(MATERKol, 8) = ""

                                    If Form1.Database1DataSet1.Каталог.Rows(x).Item(21) Is DBNull.Value = False Then
                                        If Form1.Database1DataSet1.Каталог.Rows(x).Item(21) <> "" Then
                                            Dim markaPolya As String()
                                            ' The mark is the text before the first caret.
                                            markaPolya = Form1.Database1DataSet1.Каталог.Rows(x).Item(21).ToString.Split("^")

                                            MATER(MATERKol, 8) = markaPolya(0) 'Марка
                                        End If
                                    End If
                                    If Form1.Database1DataSet1.Каталог.Rows(x).Item(20) Is DBNull.Value = False Then
                                        MATER(MATERKol, 9) = Form1.Database1DataSet1.Каталог.Rows(x).Item(20) 'Единицы
                                    Else
                                        MATER(MATERKol, 9) = ""
                                    End If
                                    MATER(MATERKol, 10) = Razdel 'Раздел
                                    ' MATERKol advances to the next free index.
                                    MATERKol = MATERKol + 1
                                End If
                            Next
                        End If
                    End If

                    ' Rows of this category go to STANDART using the same column layout.
                    If Form1.Database1DataSet1.Каталог.Rows(x).Item(6) = "Стандартные изделия" Then
                        ' First STANDART row, written without a search.
                        If STANDARTKol = 0 Then
                            'заносим в таблицу
                            STANDART(STANDARTKol, 0) = Form1.Database1DataSet1.Каталог.Rows(x).Item(2)
                            STANDART(STANDARTKol, 1) = Form1.Database1DataSet1.Каталог.Rows(x).Item(1)
                            STANDART(STANDARTKol, 2) = Form1.Database1DataSet1.Каталог.Rows(x).Item(10)
                            STANDART(STANDARTKol, 3) = Form1.Database1DataSet1.Каталог.Rows(x).Item(13)
                            STANDART(STANDARTKol, 4) = el1
                            Try
                                ' Catalog column 4 divided by 1000 with three decimals, for
                                ' example 75 becomes 0.075; a parse failure is ignored.
                                STANDART(STANDARTKol, 5) = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(x).Item(4)) / 1000, "0.000")
                            Catch ex As Exception
                            End Try
                            STANDART(STANDARTKol, 6) = Form1.Database1DataSet1.Каталог.Rows(x).Item(12) 'Примечание
                            STANDART(STANDARTKol, 8) = ""

                            If Form1.Database1DataSet1.Каталог.Rows(x).Item(21) Is DBNull.Value = False Then
                                If Form1.Database1DataSet1.Каталог.Rows(x).Item(21) <> "" Then
                                    Dim markaPolya As String()
                                    markaPolya = Form1.Database1DataSet1.Каталог.Rows(x).Item(21).ToString.Split("^")

                                    STANDART(STANDARTKol, 8) = markaPolya(0) 'Марка
                                End If
                            End If

                            If Form1.Database1DataSet1.Каталог.Rows(x).Item(20) Is DBNull.Value = False Then
                                STANDART(STANDARTKol, 9) = Form1.Database1DataSet1.Каталог.Rows(x).Item(20) 'Единицы
                            Else
                                STANDART(STANDARTKol, 9) = ""
                            End If
                            STANDART(STANDARTKol, 10) = Razdel 'Раздел
                            ' STANDARTKol now points past the first row.
                            STANDARTKol = STANDARTKol + 1
                        Else


                            ' Scan filled STANDART rows for one with the same code, or code and
                            ' section.
                            For i = 0 To STANDARTKol - 1

                                If PSORT2 = "0" Then
                                    If STANDART(i, 1) = Form1.Database1DataSet1.Каталог.Rows(x).Item(1) Then
                                        ' Merge by code: quantities add, for example 1 and 1 give
                                        ' 2 as text.
                                        STANDART(i, 4) = CStr(CDbl(STANDART(i, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                Else

                                    ' Both columns 1 and 10 must match before the quantity is
                                    ' added.
                                    If STANDART(i, 1) = Form1.Database1DataSet1.Каталог.Rows(x).Item(1) And STANDART(i, 10) = Razdel Then
                                        STANDART(i, 4) = CStr(CDbl(STANDART(i, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                End If
                                ' With no match by the final pass, a new STANDART row is appended
                                ' at index STANDARTKol.
                                If i = STANDARTKol - 1 And (STANDART(i, 1) <> Form1.Database1DataSet1.Каталог.Rows(x).Item(1) Or STANDART(i, 10) <> Razdel) Then
                                    STANDART(STANDARTKol, 0) = Form1.Database1DataSet1.Каталог.Rows(x).Item(2)
                                    STANDART(STANDARTKol, 1) = Form1.Database1DataSet1.Каталог.Rows(x).Item(1)
                                    STANDART(STANDARTKol, 2) = Form1.Database1DataSet1.Каталог.Rows(x).Item(10)
                                    STANDART(STANDARTKol, 3) = Form1.Database1DataSet1.Каталог.Rows(x).Item(13)
                                    STANDART(STANDARTKol, 4) = el1
                                    Try
                                        STANDART(STANDARTKol, 5) = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(x).Item(4)) / 1000, "0.000")
                                    Catch ex As Exception
                                    End Try
                                    STANDART(STANDARTKol, 6) = Form1.Database1DataSet1.Каталог.Rows(x).Item(12) 'Примечание
                                    STANDART(STANDARTKol, 8) = ""

                                    If Form1.Database1DataSet1.Каталог.Rows(x).Item(21) Is DBNull.Value = False Then
                                        If Form1.Database1DataSet1.Каталог.Rows(x).Item(21) <> "" Then
                                            Dim markaPolya As String()
                                            markaPolya = Form1.Database1DataSet1.Каталог.Rows(x).Item(21).ToString.Split("^")

                                            STANDART(STANDARTKol, 8) = markaPolya(0) 'Марка
                                        End If
                                    End If
                                    If Form1.Database1DataSet1.Каталог.Rows(x).Item(20) Is DBNull.Value = False Then
                                        STANDART(STANDARTKol, 9) = Form1.Database1DataSet1.Каталог.Rows(x).Item(20) 'Единицы
                                    Else
                                        STANDART(STANDARTKol, 9) = ""
                                    End If

                                    STANDART(STANDARTKol, 10) = Razdel 'Раздел
                                    ' STANDARTKol counts the new row.
                                    STANDARTKol = STANDARTKol + 1
                                End If
                            Next
                        End If
                    End If


                    ' Rows of this category go to INSTRUMENT with the shared layout.
                    If Form1.Database1DataSet1.Каталог.Rows(x).Item(6) = "Инструмент" Then
                        ' An empty INSTRUMENT table takes the row directly.
                        If INSTRUMENTKol = 0 Then
                            'заносим в таблицу
                            INSTRUMENT(INSTRUMENTKol, 0) = Form1.Database1DataSet1.Каталог.Rows(x).Item(2)
                            INSTRUMENT(INSTRUMENTKol, 1) = Form1.Database1DataSet1.Каталог.Rows(x).Item(1)
                            INSTRUMENT(INSTRUMENTKol, 2) = Form1.Database1DataSet1.Каталог.Rows(x).Item(10)
                            INSTRUMENT(INSTRUMENTKol, 3) = Form1.Database1DataSet1.Каталог.Rows(x).Item(13)
                            INSTRUMENT(INSTRUMENTKol, 4) = el1
                            ' A parse failure of catalog column 4 is ignored, leaving column 5
                            ' unwritten.
                            Try
                                INSTRUMENT(INSTRUMENTKol, 5) = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(x).Item(4)) / 1000, "0.000")
                            Catch ex As Exception
                            End Try
                            INSTRUMENT(INSTRUMENTKol, 6) = Form1.Database1DataSet1.Каталог.Rows(x).Item(12) 'Примечание
                            INSTRUMENT(INSTRUMENTKol, 8) = ""

                            If Form1.Database1DataSet1.Каталог.Rows(x).Item(21) Is DBNull.Value = False Then
                                If Form1.Database1DataSet1.Каталог.Rows(x).Item(21) <> "" Then
                                    Dim msi As String()
                                    msi = Form1.Database1DataSet1.Каталог.Rows(x).Item(21).ToString.Split("^")

                                    INSTRUMENT(INSTRUMENTKol, 8) = msi(0) 'Марка
                                End If
                            End If

                            If Form1.Database1DataSet1.Каталог.Rows(x).Item(20) Is DBNull.Value = False Then
                                INSTRUMENT(INSTRUMENTKol, 9) = Form1.Database1DataSet1.Каталог.Rows(x).Item(20) 'Единицы
                            Else
                                INSTRUMENT(INSTRUMENTKol, 9) = ""
                            End If

                            INSTRUMENT(INSTRUMENTKol, 10) = Razdel 'Раздел
                            ' INSTRUMENTKol now counts the first row.
                            INSTRUMENTKol = INSTRUMENTKol + 1
                        Else


                            ' Search filled INSTRUMENT rows; the bound is fixed when the loop
                            ' starts.
                            For i = 0 To INSTRUMENTKol - 1
                                If PSORT2 = "0" Then
                                    If INSTRUMENT(i, 1) = Form1.Database1DataSet1.Каталог.Rows(x).Item(1) Then
                                        ' Adds el1 to the matching row's quantity and stops the
                                        ' search.
                                        INSTRUMENT(i, 4) = CStr(CDbl(INSTRUMENT(i, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                Else

                                    ' Section mode needs the same Razdel too.
                                    If INSTRUMENT(i, 1) = Form1.Database1DataSet1.Каталог.Rows(x).Item(1) And INSTRUMENT(i, 10) = Razdel Then
                                        INSTRUMENT(i, 4) = CStr(CDbl(INSTRUMENT(i, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                End If

                                ' True here only when no INSTRUMENT row matched.
                                If i = INSTRUMENTKol - 1 And (INSTRUMENT(i, 1) <> Form1.Database1DataSet1.Каталог.Rows(x).Item(1) Or INSTRUMENT(i, 10) <> Razdel) Then
                                    INSTRUMENT(INSTRUMENTKol, 0) = Form1.Database1DataSet1.Каталог.Rows(x).Item(2)
                                    INSTRUMENT(INSTRUMENTKol, 1) = Form1.Database1DataSet1.Каталог.Rows(x).Item(1)
                                    INSTRUMENT(INSTRUMENTKol, 2) = Form1.Database1DataSet1.Каталог.Rows(x).Item(10)
                                    INSTRUMENT(INSTRUMENTKol, 3) = Form1.Database1DataSet1.Каталог.Rows(x).Item(13)
                                    INSTRUMENT(INSTRUMENTKol, 4) = el1
                                    Try
                                        INSTRUMENT(INSTRUMENTKol, 5) = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(x).Item(4)) / 1000, "0.000")
                                    Catch ex As Exception
                                    End Try
                                    INSTRUMENT(INSTRUMENTKol, 6) = Form1.Database1DataSet1.Каталог.Rows(x).Item(12) 'Примечание
                                    INSTRUMENT(INSTRUMENTKol, 8) = ""

                                    If Form1.Database1DataSet1.Каталог.Rows(x).Item(21) Is DBNull.Value = False Then
                                        If Form1.Database1DataSet1.Каталог.Rows(x).Item(21) <> "" Then
                                            Dim msif As String()
                                            msif = Form1.Database1DataSet1.Каталог.Rows(x).Item(21).ToString.Split("^")

                                            INSTRUMENT(INSTRUMENTKol, 8) = msif(0) 'Марка
                                        End If
                                    End If

                                    If Form1.Database1DataSet1.Каталог.Rows(x).Item(20) Is DBNull.Value = False Then
                                        INSTRUMENT(INSTRUMENTKol, 9) = Form1.Database1DataSet1.Каталог.Rows(x).Item(20) 'Единицы
                                    Else
                                        INSTRUMENT(INSTRUMENTKol, 9) = ""
                                    End If
                                    INSTRUMENT(INSTRUMENTKol, 10) = Razdel 'Раздел
                                    ' INSTRUMENTKol advances past the appended row.
                                    INSTRUMENTKol = INSTRUMENTKol + 1
                                End If
                            Next
                        End If
                    End If


                    ' Rows of this category go to DEREVO by the same steps.
                    If Form1.Database1DataSet1.Каталог.Rows(x).Item(6) = "Деревянные изделия" Then

                        ' First DEREVO row, inserted without a search.
                        If DEREVOKol = 0 Then
                            'заносим в таблицу
                            DEREVO(DEREVOKol, 0) = Form1.Database1DataSet1.Каталог.Rows(x).Item(2)
                            DEREVO(DEREVOKol, 1) = Form1.Database1DataSet1.Каталог.Rows(x).Item(1)
                            DEREVO(DEREVOKol, 2) = Form1.Database1DataSet1.Каталог.Rows(x).Item(10)
                            DEREVO(DEREVOKol, 3) = Form1.Database1DataSet1.Каталог.Rows(x).Item(13)
                            DEREVO(DEREVOKol, 4) = el1
                            ' Three-decimal scaled value, for example 3500 gives 3.500; errors are
                            ' swallowed.
                            Try
                                DEREVO(DEREVOKol, 5) = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(x).Item(4)) / 1000, "0.000")
                            Catch ex As Exception
                            End Try
                            DEREVO(DEREVOKol, 6) = Form1.Database1DataSet1.Каталог.Rows(x).Item(12) 'Примечание
                            DEREVO(DEREVOKol, 8) = ""

                            If Form1.Database1DataSet1.Каталог.Rows(x).Item(21) Is DBNull.Value = False Then
                                If Form1.Database1DataSet1.Каталог.Rows(x).Item(21) <> "" Then
                                    Dim msid As String()
                                    msid = Form1.Database1DataSet1.Каталог.Rows(x).Item(21).ToString.Split("^")

                                    DEREVO(DEREVOKol, 8) = msid(0) 'Марка
                                End If
                            End If

                            If Form1.Database1DataSet1.Каталог.Rows(x).Item(20) Is DBNull.Value = False Then
                                DEREVO(DEREVOKol, 9) = Form1.Database1DataSet1.Каталог.Rows(x).Item(20) 'Единицы
                            Else
                                DEREVO(DEREVOKol, 9) = ""
                            End If

                            DEREVO(DEREVOKol, 10) = Razdel 'Раздел
                            ' DEREVOKol now counts the first row.
                            DEREVOKol = DEREVOKol + 1
                        Else

                            ' Search existing DEREVO rows in order.
                            For i = 0 To DEREVOKol - 1

                                If PSORT2 = "0" Then
                                    If DEREVO(i, 1) = Form1.Database1DataSet1.Каталог.Rows(x).Item(1) Then
                                        ' Quantity merge by code, stored back as text.
                                        DEREVO(i, 4) = CStr(CDbl(DEREVO(i, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                Else

                                    ' Code and section must both match in this mode.
                                    If DEREVO(i, 1) = Form1.Database1DataSet1.Каталог.Rows(x).Item(1) And DEREVO(i, 10) = Razdel Then
                                        DEREVO(i, 4) = CStr(CDbl(DEREVO(i, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                End If
                                ' The final pass without a match appends one DEREVO row.
                                If i = DEREVOKol - 1 And (DEREVO(i, 1) <> Form1.Database1DataSet1.Каталог.Rows(x).Item(1) Or DEREVO(i, 10) <> Razdel) Then
                                    DEREVO(DEREVOKol, 0) = Form1.Database1DataSet1.Каталог.Rows(x).Item(2)
                                    DEREVO(DEREVOKol, 1) = Form1.Database1DataSet1.Каталог.Rows(x).Item(1)
                                    DEREVO(DEREVOKol, 2) = Form1.Database1DataSet1.Каталог.Rows(x).Item(10)
                                    DEREVO(DEREVOKol, 3) = Form1.Database1DataSet1.Каталог.Rows(x).Item(13)
                                    DEREVO(DEREVOKol, 4) = el1
                                    Try
                                        DEREVO(DEREVOKol, 5) = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(x).Item(4)) / 1000, "0.000")
                                    Catch ex As Exception
                                    End Try
                                    DEREVO(DEREVOKol, 6) = Form1.Database1DataSet1.Каталог.Rows(x).Item(12) 'Примечание
                                    DEREVO(DEREVOKol, 8) = ""

                                    If Form1.Database1DataSet1.Каталог.Rows(x).Item(21) Is DBNull.Value = False Then
                                        If Form1.Database1DataSet1.Каталог.Rows(x).Item(21) <> "" Then
                                            Dim msidi As String()
                                            msidi = Form1.Database1DataSet1.Каталог.Rows(x).Item(21).ToString.Split("^")

                                            DEREVO(DEREVOKol, 8) = msidi(0) 'Марка
                                        End If
                                    End If
                                    If Form1.Database1DataSet1.Каталог.Rows(x).Item(20) Is DBNull.Value = False Then
                                        DEREVO(DEREVOKol, 9) = Form1.Database1DataSet1.Каталог.Rows(x).Item(20) 'Единицы
                                    Else
                                        DEREVO(DEREVOKol, 9) = ""
                                    End If

                                    DEREVO(DEREVOKol, 10) = Razdel 'Раздел
                                    ' DEREVOKol now counts the appended row.
                                    DEREVOKol = DEREVOKol + 1
                                End If
                            Next
                        End If
                    End If


                    ' Rows of this category go to SBORUZEL, again with the shared layout.
                    If Form1.Database1DataSet1.Каталог.Rows(x).Item(6) = "Сборочный узел" Then
                        ' An empty SBORUZEL table is filled directly.
                        If SBORUZELKol = 0 Then
                            'заносим в таблицу
                            SBORUZEL(SBORUZELKol, 0) = Form1.Database1DataSet1.Каталог.Rows(x).Item(2)
                            SBORUZEL(SBORUZELKol, 1) = Form1.Database1DataSet1.Каталог.Rows(x).Item(1)
                            SBORUZEL(SBORUZELKol, 2) = Form1.Database1DataSet1.Каталог.Rows(x).Item(10)
                            SBORUZEL(SBORUZELKol, 3) = Form1.Database1DataSet1.Каталог.Rows(x).Item(13)
                            SBORUZEL(SBORUZELKol, 4) = el1
                            ' An unreadable catalog column 4 leaves column 5 unwritten, but the
                            ' row is still added.
                            Try
                                SBORUZEL(SBORUZELKol, 5) = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(x).Item(4)) / 1000, "0.000")
                            Catch ex As Exception
                            End Try
                            SBORUZEL(SBORUZELKol, 6) = Form1.Database1DataSet1.Каталог.Rows(x).Item(12) 'Примечание
                            SBORUZEL(SBORUZELKol, 8) = ""

                            If Form1.Database1DataSet1.Каталог.Rows(x).Item(21) Is DBNull.Value = False Then
                                If Form1.Database1DataSet1.Каталог.Rows(x).Item(21) <> "" Then
                                    Dim mssz As String()
                                    mssz = Form1.Database1DataSet1.Каталог.Rows(x).Item(21).ToString.Split("^")

                                    SBORUZEL(SBORUZELKol, 8) = mssz(0) 'Марка
                                End If
                            End If

                            If Form1.Database1DataSet1.Каталог.Rows(x).Item(20) Is DBNull.Value = False Then
                                SBORUZEL(SBORUZELKol, 9) = Form1.Database1DataSet1.Каталог.Rows(x).Item(20) 'Единицы
                            Else
                                SBORUZEL(SBORUZELKol, 9) = ""
                            End If

                            SBORUZEL(SBORUZELKol, 10) = Razdel 'Раздел
                            ' SBORUZELKol now counts the first row.
                            SBORUZELKol = SBORUZELKol + 1
                        Else

                            ' Linear scan of the filled SBORUZEL rows.
                            For i = 0 To SBORUZELKol - 1
                                If PSORT2 = "0" Then
                                    If SBORUZEL(i, 1) = Form1.Database1DataSet1.Каталог.Rows(x).Item(1) Then
                                        ' Adds el1 to the first row with the same code.
                                        SBORUZEL(i, 4) = CStr(CDbl(SBORUZEL(i, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                Else

                                    ' Only a row from the same section merges in this mode.
                                    If SBORUZEL(i, 1) = Form1.Database1DataSet1.Каталог.Rows(x).Item(1) And SBORUZEL(i, 10) = Razdel Then
                                        SBORUZEL(i, 4) = CStr(CDbl(SBORUZEL(i, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                End If
                                ' Reached with a true condition only when nothing matched, so the
                                ' row is appended at SBORUZELKol.
                                If i = SBORUZELKol - 1 And (SBORUZEL(i, 1) <> Form1.Database1DataSet1.Каталог.Rows(x).Item(1) Or SBORUZEL(i, 10) <> Razdel) Then
                                    SBORUZEL(SBORUZELKol, 0) = Form1.Database1DataSet1.Каталог.Rows(x).Item(2)
                                    SBORUZEL(SBORUZELKol, 1) = Form1.Database1DataSet1.Каталог.Rows(x).Item(1)
                                    SBORUZEL(SBORUZELKol, 2) = Form1.Database1DataSet1.Каталог.Rows(x).Item(10)
                                    SBORUZEL(SBORUZELKol, 3) = Form1.Database1DataSet1.Каталог.Rows(x).Item(13)
                                    SBORUZEL(SBORUZELKol, 4) = el1
                                    Try
                                        SBORUZEL(SBORUZELKol, 5) = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(x).Item(4)) / 1000, "0.000")
                                    Catch ex As Exception
                                    End Try
                                    SBORUZEL(SBORUZELKol, 6) = Form1.Database1DataSet1.Каталог.Rows(x).Item(12) 'Примечание
                                    SBORUZEL(SBORUZELKol, 8) = ""
                                    If Form1.Database1DataSet1.Каталог.Rows(x).Item(21) Is DBNull.Value = False Then
                                        If Form1.Database1DataSet1.Каталог.Rows(x).Item(21) <> "" Then
                                            Dim msszk As String()
                                            msszk = Form1.Database1DataSet1.Каталог.Rows(x).Item(21).ToString.Split("^")

                                            SBORUZEL(SBORUZELKol, 8) = msszk(0) 'Марка
                                        End If
                                    End If

                                    If Form1.Database1DataSet1.Каталог.Rows(x).Item(20) Is DBNull.Value = False Then
                                        SBORUZEL(SBORUZELKol, 9) = Form1.Database1DataSet1.Каталог.Rows(x).Item(20) 'Единицы
                                    Else
                                        SBORUZEL(SBORUZELKol, 9) = ""
                                    End If

                                    SBORUZEL(SBORUZELKol, 10) = Razdel 'Раздел
                                    ' SBORUZELKol advances to the next free index.
                                    SBORUZELKol = SBORUZELKol + 1
                                End If
                            Next
                        End If
                    End If


                    ' Rows of this category go to MATPROKAT, the last of the nine tables.
                    If Form1.Database1DataSet1.Каталог.Rows(x).Item(6) = "Металлопрокат" Then
                        ' First MATPROKAT row, written directly.
                        If MATPROKATKol = 0 Then
                            'заносим в таблицу
                            MATPROKAT(MATPROKATKol, 0) = Form1.Database1DataSet1.Каталог.Rows(x).Item(2)
                            MATPROKAT(MATPROKATKol, 1) = Form1.Database1DataSet1.Каталог.Rows(x).Item(1)
                            MATPROKAT(MATPROKATKol, 2) = Form1.Database1DataSet1.Каталог.Rows(x).Item(10)
                            MATPROKAT(MATPROKATKol, 3) = Form1.Database1DataSet1.Каталог.Rows(x).Item(13)
                            MATPROKAT(MATPROKATKol, 4) = el1
                            ' For example, 12 gives 0.012; a failure leaves column 5 unwritten.
                            Try
                                MATPROKAT(MATPROKATKol, 5) = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(x).Item(4)) / 1000, "0.000")
                            Catch ex As Exception
                            End Try
                            MATPROKAT(MATPROKATKol, 6) = Form1.Database1DataSet1.Каталог.Rows(x).Item(12) 'Примечание
                            MATPROKAT(MATPROKATKol, 8) = ""

                            If Form1.Database1DataSet1.Каталог.Rows(x).Item(21) Is DBNull.Value = False Then
                                If Form1.Database1DataSet1.Каталог.Rows(x).Item(21) <> "" Then
                                    Dim msze As String()
                                    msze = Form1.Database1DataSet1.Каталог.Rows(x).Item(21).ToString.Split("^")

                                    MATPROKAT(MATPROKATKol, 8) = msze(0) 'Марка
                                End If
                            End If

                            If Form1.Database1DataSet1.Каталог.Rows(x).Item(20) Is DBNull.Value = False Then
                                MATPROKAT(MATPROKATKol, 9) = Form1.Database1DataSet1.Каталог.Rows(x).Item(20) 'Единицы
                            Else
                                MATPROKAT(MATPROKATKol, 9) = ""
                            End If

                            MATPROKAT(MATPROKATKol, 10) = Razdel 'Раздел
                            ' MATPROKATKol now counts the first row.
                            MATPROKATKol = MATPROKATKol + 1
                        Else

                            ' Search the existing MATPROKAT rows for a merge target.
                            For i = 0 To MATPROKATKol - 1
                                If PSORT2 = "0" Then
                                    If MATPROKAT(i, 1) = Form1.Database1DataSet1.Каталог.Rows(x).Item(1) Then
                                        ' Merge by code: the sum of doubles is stored back as
                                        ' text.
                                        MATPROKAT(i, 4) = CStr(CDbl(MATPROKAT(i, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                Else

                                    ' Section mode requires column 10 to equal Razdel as well.
                                    If MATPROKAT(i, 1) = Form1.Database1DataSet1.Каталог.Rows(x).Item(1) And MATPROKAT(i, 10) = Razdel Then
                                        MATPROKAT(i, 4) = CStr(CDbl(MATPROKAT(i, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                End If
                                ' The final pass with no match appends a new MATPROKAT row.
                                If i = MATPROKATKol - 1 And (MATPROKAT(i, 1) <> Form1.Database1DataSet1.Каталог.Rows(x).Item(1) Or MATPROKAT(i, 10) <> Razdel) Then
                                    MATPROKAT(MATPROKATKol, 0) = Form1.Database1DataSet1.Каталог.Rows(x).Item(2)
                                    MATPROKAT(MATPROKATKol, 1) = Form1.Database1DataSet1.Каталог.Rows(x).Item(1)
                                    MATPROKAT(MATPROKATKol, 2) = Form1.Database1DataSet1.Каталог.Rows(x).Item(10)
                                    MATPROKAT(MATPROKATKol, 3) = Form1.Database1DataSet1.Каталог.Rows(x).Item(13)
                                    MATPROKAT(MATPROKATKol, 4) = el1
                                    Try
                                        MATPROKAT(MATPROKATKol, 5) = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(x).Item(4)) / 1000, "0.000")
                                    Catch ex As Exception
                                    End Try
                                    MATPROKAT(MATPROKATKol, 6) = Form1.Database1DataSet1.Каталог.Rows(x).Item(12) 'Примечание
                                    MATPROKAT(MATPROKATKol, 8) = ""
                                    If Form1.Database1DataSet1.Каталог.Rows(x).Item(21) Is DBNull.Value = False Then
                                        If Form1.Database1DataSet1.Каталог.Rows(x).Item(21) <> "" Then
                                            Dim msza As String()
                                            msza = Form1.Database1DataSet1.Каталог.Rows(x).Item(21).ToString.Split("^")

                                            MATPROKAT(MATPROKATKol, 8) = msza(0) 'Марка
                                        End If
                                    End If
                                    If Form1.Database1DataSet1.Каталог.Rows(x).Item(20) Is DBNull.Value = False Then
                                        MATPROKAT(MATPROKATKol, 9) = Form1.Database1DataSet1.Каталог.Rows(x).Item(20) 'Единицы
                                    Else
                                        MATPROKAT(MATPROKATKol, 9) = ""
                                    End If
                                    MATPROKAT(MATPROKATKol, 10) = Razdel 'Раздел
                                    ' MATPROKATKol counts the appended row.
                                    MATPROKATKol = MATPROKATKol + 1
                                End If
                            Next
                        End If
                    End If

                    ' By this point the inner search loops are closed, so Exit For leaves the
                    ' catalog loop. It runs for every key match, whether or not any table took the
                    ' row.
                    Exit For
                End If
            Next
        Catch ex As Exception
            ' The box is system modal. Afterwards the Sub returns normally, so the call itself
            ' gives the caller no sign that the tables may be incomplete.
            MsgBox(ex.Message, vbCritical + vbSystemModal, "Ошибка")
        End Try
    End Sub
End Class
