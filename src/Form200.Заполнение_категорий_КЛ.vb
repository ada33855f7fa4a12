' Looks up one item, given as a code and a column 9 value joined by a space, in the catalogue
' table of the shared dataset, and routes the matching row by its column 4 category into one of
' nine caller-owned lists. Each list is a two-dimensional array paired with a ByRef count. The
' method either writes a new row at the count and raises it, or adds el1 to the quantity of an
' existing row. PSORT2, read from outside the method, decides whether rows merge by code alone or
' by code and section. The caller must load the catalogue and size each array before the call.
' Errors end in a message box and are not passed back.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports Microsoft

Partial Public Class Form200
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Looks up the catalogue row whose code plus " " plus column 9 equals el and files it into one
    ''' category list by column 4. The ZHB..MATPROKAT lists are two-dimensional arrays the caller
    ''' sizes, and each count gives the next free row. A repeat of an item already in its list adds
    ''' el1 to that row's quantity instead of adding a new row.
    ''' </summary>
    Public Sub KZapolnenie1(ByRef Razdel As String, ByRef el As Object, ByRef el1 As Object, ByRef ZHB As Object, ByRef ZHBKol As Integer, ByRef ARM As Object, ByRef ARMKol As Integer, ByRef STAL As Object,
                       ByRef STALKol As Integer, ByRef ELECTROT As Object, ByRef ELECTROTKol As Integer, ByRef MATER As Object, ByRef MATERKol As Integer, ByRef STANDART As Object,
                       ByRef STANDARTKol As Integer, ByRef INSTRUMENT As Object, ByRef INSTRUMENTKol As Integer, ByRef DEREVO As Object, ByRef DEREVOKol As Integer,
                       ByRef SBORUZEL As Object, ByRef SBORUZELKol As Integer,
                       ByRef MATPROKAT As Object, ByRef MATPROKATKol As Integer)
        ' Any exception stops the whole call with a message from the Catch. Rows written before
        ' the failure stay, and the count stays as it was. If a list's array is full, the first
        ' write to the new row throws before the count is raised, so the item is not added.
        Try
            ' The scan runs in catalogue order. Only the first row whose key equals el is used,
            ' because of the Exit For at the end of the match branch.
            For i As Integer = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                ' The key joins column 1 and column 9 with one space. For example, "A1" and "B"
                ' give "A1 B", so el must be built the same way to match.
                If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1) + " " + Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(9) = el Then
                    ' Every category test reads the same column 4, so a catalogue row lands in at
                    ' most one list. A category that matches none of the tests is found but adds
                    ' nothing.
                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(4) = "Железобетонные элементы" Then
                        ' An empty list has nothing to merge with, so the first item is written
                        ' straight into row 0.
                        If ZHBKol = 0 Then
                            ' Cell 0 takes catalogue column 2. Only cell 1, and cell 10 in one
                            ' mode, take part in the merge test later, so two rows may carry the
                            ' same cell 0 value without affecting grouping.
                            ZHB(ZHBKol, 0) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(2)
                            ' Cell 1 holds the code from column 1. It is the merge key in both
                            ' PSORT2 modes, so whatever is put here decides which later items add
                            ' to this row instead of making a new one.
                            ZHB(ZHBKol, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1)
                            ' Column 9 is the same value that forms the second half of the lookup
                            ' key. For a row made here, cell 1 plus a space plus cell 2 gives back
                            ' the el that found it.
                            ZHB(ZHBKol, 2) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(9)
                            ZHB(ZHBKol, 3) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(8)
                            ' el1 goes into cell 4 without any conversion, so a first-added row
                            ' keeps el1's own type. It turns into a String only when a later merge
                            ' rewrites the cell through CStr.
                            ZHB(ZHBKol, 4) = el1
                            ' The inner Try keeps a bad column 5 from losing the row. If the value
                            ' is DBNull or text that CDbl cannot read, the exception is swallowed,
                            ' cell 5 keeps whatever the array held there, and the remaining cells
                            ' are still written and counted.
                            Try
                                ' Column 5 is divided by 1000 and shown with three decimals, so
                                ' 1250 becomes "1.250". The decimal separator follows the current
                                ' culture.
                                ZHB(ZHBKol, 5) = Format(CDbl(Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(5)) / 1000, "0.000")
                            Catch ex As Exception
                            End Try
                            ' Cell 6 copies column 11 as it is. Cell 7 is skipped by this method
                            ' in every branch, so it keeps whatever the caller's array already
                            ' had.
                            ZHB(ZHBKol, 6) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(11)
                            ' Cells 8 and 9 are set to empty strings. After this call they
                            ' therefore hold text, not Nothing, for any row this method creates.
                            ZHB(ZHBKol, 8) = ""
                            ZHB(ZHBKol, 9) = ""
                            ' Cell 10 records the section of the call that created the row. A
                            ' later merge under PSORT2 "0" from a different section adds to cell 4
                            ' but leaves cell 10 at this first value.
                            ZHB(ZHBKol, 10) = Razdel
                            ' Each new row gets the fixed text "1" in cell 11, and no merge branch
                            ' touches it. It does not count how many times an item was merged.
                            ZHB(ZHBKol, 11) = "1"
                            ' The count is raised only after every cell is written, so a row that
                            ' fails partway does not count.
                            ZHBKol = ZHBKol + 1
                        Else


                        ' In Visual Basic the For upper bound is read once, at the start. An item
                        ' added at the last step therefore does not stretch this scan.
                        For k As Integer = 0 To ZHBKol - 1
                            ' When PSORT2 is "0", equal codes merge across all sections. Otherwise
                            ' an item merges only with a row of the same code and the same Razdel,
                            ' so each section keeps its own row.
                            If PSORT2 = "0" Then
                                ' Only cell 1 is compared in this mode. For example, with row 0
                                ' made for code A in section 1, a call for A in section 2 adds to
                                ' row 0 and does not make a second row.
                                If ZHB(k, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1) Then
                                    ' Quantities are added as Double and stored back as text, so
                                    ' "2" plus "3.5" gives "5.5". If el1 is not numeric, CDbl
                                    ' throws and the outer Try ends the call.
                                    ZHB(k, 4) = CStr(CDbl(ZHB(k, 4)) + CDbl(el1))
                                    ' Leaving at the first match keeps the rule that one item
                                    ' updates at most one row.
                                    Exit For
                                End If
                            Else
                                ' VB's And is not short-circuit, so both comparisons run for every
                                ' row. For example, with rows (A, section 1) and (B, section 1),
                                ' an item A in section 2 matches neither, and the loop reaches the
                                ' last row and appends it at index 2.
                                If ZHB(k, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1) And ZHB(k, 10) = Razdel Then
                                    ' For example, a cell 4 of "4" and an el1 of 1.5 give 5.5,
                                    ' which CStr stores as text using the current culture's
                                    ' decimal separator.
                                    ZHB(k, 4) = CStr(CDbl(ZHB(k, 4)) + CDbl(el1))
                                    Exit For
                                End If

                            End If


                            ' Any match has already left the loop. So reaching the last row here
                            ' means no row matched, and the item is added as a new row. Under
                            ' PSORT2 "0" the last row's code must differ, because an equal code
                            ' would have matched one step earlier.
                            If k = ZHBKol - 1 And (ZHB(k, 1) <> Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1) Or
                               ZHB(k, 10) <> Razdel) Then
                                ' The new row uses the same cell layout as a first entry, so the
                                ' merge compares cells 1 and 10 in the same way for all rows.
                                ZHB(ZHBKol, 0) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(2)
                                ' The new row stores the same code that failed to match. The next
                                ' call with this code, under the same grouping, therefore finds it
                                ' and merges instead of appending again.
                                ZHB(ZHBKol, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1)
                                ZHB(ZHBKol, 2) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(9)
                                ZHB(ZHBKol, 3) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(8)
                                ' As in the first-entry path, el1 goes into the quantity cell
                                ' without conversion, and the merge branches convert it only when
                                ' it is summed.
                                ZHB(ZHBKol, 4) = el1
                                Try
                                    ZHB(ZHBKol, 5) = Format(CDbl(Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(5)) / 1000, "0.000")
                                Catch ex As Exception
                                End Try
                                ' The new row's remaining cells follow the first-entry layout
                                ' exactly, including the unwritten cell 7. Rows made at count 0
                                ' and rows appended later look the same to any code that reads the
                                ' list.
                                ZHB(ZHBKol, 6) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(11)
                                ZHB(ZHBKol, 8) = ""
                                ZHB(ZHBKol, 9) = ""
                                ZHB(ZHBKol, 10) = Razdel
                                ZHB(ZHBKol, 11) = "1"
                                ' The increment comes after the last cell write. If the array has
                                ' no row at index ZHBKol, the first write above throws into the
                                ' outer Catch and the count is unchanged.
                                ZHBKol = ZHBKol + 1
                            End If

                        Next k
                        End If
                    End If

                    ' The ARM list follows the same add-or-merge rules and counter behaviour as
                    ' ZHB.
                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(4) = "Линейная арматура" Then
                        ' Only a count of exactly 0 takes this path. A negative count falls to the
                        ' Else branch, where a loop from 0 to a negative bound runs no steps, so
                        ' the item is dropped with no message.
                        If ARMKol = 0 Then
                            ARM(ARMKol, 0) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(2)
                            ARM(ARMKol, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1)
                            ARM(ARMKol, 2) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(9)
                            ARM(ARMKol, 3) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(8)
                            ARM(ARMKol, 4) = el1
                            Try
                                ' For example, a column 5 value of 75 gives 0.075 and is stored as
                                ' "0.075". A value of 0 gives "0.000".
                                ARM(ARMKol, 5) = Format(CDbl(Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(5)) / 1000, "0.000")
                            Catch ex As Exception
                            End Try
                            ARM(ARMKol, 6) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(11)
                            ARM(ARMKol, 8) = ""
                            ARM(ARMKol, 9) = ""
                            ARM(ARMKol, 10) = Razdel
                            ARM(ARMKol, 11) = "1"
                            ' Because the count is ByRef, the caller sees the new value after the
                            ' call and can pass it back in on the next item to keep appending to
                            ' the same list.
                            ARMKol = ARMKol + 1
                        Else

                        ' The merge rule is the same as ZHB: by code only when PSORT2 is "0",
                        ' otherwise by code and Razdel.
                        For k As Integer = 0 To ARMKol - 1
                            ' PSORT2 is not a parameter, so its value at the moment of each call
                            ' sets the grouping for that item. Changing it between calls can leave
                            ' one list holding both code-only merged rows and per-section rows.
                            If PSORT2 = "0" Then
                                If ARM(k, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1) Then
                                    ARM(k, 4) = CStr(CDbl(ARM(k, 4)) + CDbl(el1))
                                    Exit For
                                End If
                            Else
                                If ARM(k, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1) And ARM(k, 10) = Razdel Then
                                    ARM(k, 4) = CStr(CDbl(ARM(k, 4)) + CDbl(el1))
                                    Exit For
                                End If

                            End If

                            ' Under the section mode, reaching this test at the last row means
                            ' that row failed the code-and-section match, which is exactly when
                            ' code differs or section differs. So in both modes the bracketed part
                            ' holds whenever it is reached, and the test comes down to k being the
                            ' last index.
                            If k = ARMKol - 1 And (ARM(k, 1) <> Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1) Or
                               ARM(k, 10) <> Razdel) Then
                                ' The append writes to index ARMKol, which at this point is one
                                ' past the last row scanned. Each array therefore needs a row
                                ' beyond the current count for an append to succeed.
                                ARM(ARMKol, 0) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(2)
                                ARM(ARMKol, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1)
                                ARM(ARMKol, 2) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(9)
                                ARM(ARMKol, 3) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(8)
                                ARM(ARMKol, 4) = el1
                                Try
                                    ARM(ARMKol, 5) = Format(CDbl(Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(5)) / 1000, "0.000")
                                Catch ex As Exception
                                End Try
                                ARM(ARMKol, 6) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(11)
                                ARM(ARMKol, 8) = ""
                                ARM(ARMKol, 9) = ""
                                ARM(ARMKol, 10) = Razdel
                                ARM(ARMKol, 11) = "1"
                                ' After the append the loop ends, because its bound was fixed at
                                ' the old count. Exactly one row is added per call.
                                ARMKol = ARMKol + 1
                            End If
                        Next k
                        End If
                    End If

                    ' The STAL list follows the same add-or-merge rules.
                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(4) = "Металлические конструкции" Then
                        ' Each list keeps its own count. A first STAL item starts at row 0 even
                        ' when other lists already hold rows.
                        If STALKol = 0 Then
                            STAL(STALKol, 0) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(2)
                            STAL(STALKol, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1)
                            STAL(STALKol, 2) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(9)
                            STAL(STALKol, 3) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(8)
                            STAL(STALKol, 4) = el1
                            Try
                                ' The division by 1000 happens on a Double before formatting. A
                                ' column 5 value of 2500 therefore gives "2.500", not a rounded
                                ' integer.
                                STAL(STALKol, 5) = Format(CDbl(Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(5)) / 1000, "0.000")
                            Catch ex As Exception
                            End Try
                            STAL(STALKol, 6) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(11)
                            STAL(STALKol, 8) = ""
                            STAL(STALKol, 9) = ""
                            STAL(STALKol, 10) = Razdel
                            STAL(STALKol, 11) = "1"
                            ' Every array written here needs a second dimension with an upper
                            ' bound of at least 11, because cell 11 is written for each new row. A
                            ' narrower array throws on that write, after the earlier cells of the
                            ' row were already filled.
                            STALKol = STALKol + 1
                        Else

                        ' With a count of 1 the loop runs once, and k = 0 is both the first and
                        ' the last row. In that one step the item either merges into row 0 or is
                        ' appended as row 1.
                        For k As Integer = 0 To STALKol - 1
                            If PSORT2 = "0" Then
                                If STAL(k, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1) Then
                                    ' CDbl reads the stored cell 4 as well as el1. If a
                                    ' first-added row got a non-numeric el1, the next merge into
                                    ' it throws, the outer Catch shows the message, and the
                                    ' quantity stays as it was.
                                    STAL(k, 4) = CStr(CDbl(STAL(k, 4)) + CDbl(el1))
                                    Exit For
                                End If
                            Else
                                ' Rows from different sections with the same code stay separate
                                ' here. For example, A in section 1 with quantity 2 and A in
                                ' section 2 with quantity 3 remain two rows, not one row of 5.
                                If STAL(k, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1) And STAL(k, 10) = Razdel Then
                                    STAL(k, 4) = CStr(CDbl(STAL(k, 4)) + CDbl(el1))
                                    Exit For
                                End If

                            End If

                            ' The test runs after the merge check on the same k. For the last row,
                            ' a failed match is seen in the same step, and nothing is checked
                            ' after it.
                            If k = STALKol - 1 And (STAL(k, 1) <> Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1) Or
                               STAL(k, 10) <> Razdel) Then
                                ' The row written here is at the old count, and the loop variable
                                ' k never reaches it during this call.
                                STAL(STALKol, 0) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(2)
                                STAL(STALKol, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1)
                                STAL(STALKol, 2) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(9)
                                STAL(STALKol, 3) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(8)
                                STAL(STALKol, 4) = el1
                                Try
                                    STAL(STALKol, 5) = Format(CDbl(Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(5)) / 1000, "0.000")
                                Catch ex As Exception
                                End Try
                                STAL(STALKol, 6) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(11)
                                STAL(STALKol, 8) = ""
                                STAL(STALKol, 9) = ""
                                STAL(STALKol, 10) = Razdel
                                STAL(STALKol, 11) = "1"
                                ' The STAL count moves only on an append. Merges change cell 4 of
                                ' an existing row but leave STALKol as it was.
                                STALKol = STALKol + 1
                            End If
                        Next k
                        End If
                    End If


                    ' Three catalogue categories share the ELECTROT list, and they merge by code
                    ' like one category. The same code under two of these categories would still
                    ' add up in one row.
                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(4) = "Электротехнические изделия и прочее" Or Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(4) = "Кабельно-проводниковая продукция" Or Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(4) = "Арматура для ВОЛС" Then
                        ' The three categories are tested with Or on the same column 4 value, so a
                        ' row can satisfy at most one of them. Either way it goes to this single
                        ' list.
                        If ELECTROTKol = 0 Then
                            ' Column 4 is never copied into any cell. Once stored, rows that came
                            ' from the three categories sharing this list cannot be told apart by
                            ' category.
                            ELECTROT(ELECTROTKol, 0) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(2)
                            ELECTROT(ELECTROTKol, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1)
                            ELECTROT(ELECTROTKol, 2) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(9)
                            ELECTROT(ELECTROTKol, 3) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(8)
                            ELECTROT(ELECTROTKol, 4) = el1
                            Try
                                ELECTROT(ELECTROTKol, 5) = Format(CDbl(Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(5)) / 1000, "0.000")
                            Catch ex As Exception
                            End Try
                            ' Column 11 is copied without conversion in every list, so cell 6
                            ' keeps the catalogue's own value type, including DBNull if the
                            ' catalogue cell is empty.
                            ELECTROT(ELECTROTKol, 6) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(11)
                            ELECTROT(ELECTROTKol, 8) = ""
                            ELECTROT(ELECTROTKol, 9) = ""
                            ' Cell 10 is compared with Razdel only in the non-"0" mode. In the "0"
                            ' mode it is written but plays no part in the merge.
                            ELECTROT(ELECTROTKol, 10) = Razdel
                            ELECTROT(ELECTROTKol, 11) = "1"
                            ELECTROTKol = ELECTROTKol + 1
                        Else

                        ' The quantity sum and the new-row rule are the same as in the ZHB block.
                        For k As Integer = 0 To ELECTROTKol - 1
                            ' Both grouping modes walk the list from row 0 upward and stop at the
                            ' first hit. If earlier calls under the other mode left duplicate
                            ' codes, the lowest-index row takes the quantity.
                            If PSORT2 = "0" Then
                                If ELECTROT(k, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1) Then
                                    ' The sum is stored back through CStr, so after the first
                                    ' merge cell 4 is always a String regardless of el1's type.
                                    ELECTROT(k, 4) = CStr(CDbl(ELECTROT(k, 4)) + CDbl(el1))
                                    Exit For
                                End If
                            Else
                                If ELECTROT(k, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1) And ELECTROT(k, 10) = Razdel Then
                                    ELECTROT(k, 4) = CStr(CDbl(ELECTROT(k, 4)) + CDbl(el1))
                                    Exit For
                                End If
                            End If


                            ' If the list holds duplicates of this code from section-mode calls, a
                            ' code-only match always hits an earlier row first, so this append
                            ' test is never reached for such an item.
                            If k = ELECTROTKol - 1 And (ELECTROT(k, 1) <> Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1) Or
                               ELECTROT(k, 10) <> Razdel) Then
                                ELECTROT(ELECTROTKol, 0) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(2)
                                ELECTROT(ELECTROTKol, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1)
                                ELECTROT(ELECTROTKol, 2) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(9)
                                ELECTROT(ELECTROTKol, 3) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(8)
                                ELECTROT(ELECTROTKol, 4) = el1
                                Try
                                    ELECTROT(ELECTROTKol, 5) = Format(CDbl(Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(5)) / 1000, "0.000")
                                Catch ex As Exception
                                End Try
                                ELECTROT(ELECTROTKol, 6) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(11)
                                ELECTROT(ELECTROTKol, 8) = ""
                                ELECTROT(ELECTROTKol, 9) = ""
                                ELECTROT(ELECTROTKol, 10) = Razdel
                                ELECTROT(ELECTROTKol, 11) = "1"
                                ' ELECTROTKol counts rows, not distinct categories. One row per
                                ' code may hold quantities that came from any of the three
                                ' categories.
                                ELECTROTKol = ELECTROTKol + 1
                            End If

                        Next k
                        End If
                    End If


                    ' The MATER list follows the same add-or-merge rules.
                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(4) = "Материалы" Then
                        ' The MATER count starts the same way as the others. Nothing in this
                        ' method resets a count, so starting a fresh list is up to the caller.
                        If MATERKol = 0 Then
                            MATER(MATERKol, 0) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(2)
                            MATER(MATERKol, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1)
                            MATER(MATERKol, 2) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(9)
                            MATER(MATERKol, 3) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(8)
                            MATER(MATERKol, 4) = el1
                            Try
                                ' Only column 5 goes through the divide-and-format step. Every
                                ' other value is taken from the catalogue row without conversion.
                                MATER(MATERKol, 5) = Format(CDbl(Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(5)) / 1000, "0.000")
                            Catch ex As Exception
                            End Try
                            MATER(MATERKol, 6) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(11)
                            MATER(MATERKol, 8) = ""
                            MATER(MATERKol, 9) = ""
                            MATER(MATERKol, 10) = Razdel
                            MATER(MATERKol, 11) = "1"
                            MATERKol = MATERKol + 1
                        Else

                        ' Scan cost grows with the list size, since each call compares against
                        ' rows from 0 up to the first match or the last row.
                        For k As Integer = 0 To MATERKol - 1
                            If PSORT2 = "0" Then
                                If MATER(k, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1) Then
                                    ' For example, cell 4 holding "10" and el1 of 2 give "12". The
                                    ' row's other cells, including cell 10, stay as first written.
                                    MATER(k, 4) = CStr(CDbl(MATER(k, 4)) + CDbl(el1))
                                    Exit For
                                End If
                            Else
                                If MATER(k, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1) And MATER(k, 10) = Razdel Then
                                    MATER(k, 4) = CStr(CDbl(MATER(k, 4)) + CDbl(el1))
                                    Exit For
                                End If
                            End If


                            ' Under either mode, the test only appends when k equals the old count
                            ' minus one, so an item can never be appended twice in one call.
                            If k = MATERKol - 1 And (MATER(k, 1) <> Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1) Or
                               MATER(k, 10) <> Razdel) Then
                                MATER(MATERKol, 0) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(2)
                                MATER(MATERKol, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1)
                                MATER(MATERKol, 2) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(9)
                                MATER(MATERKol, 3) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(8)
                                MATER(MATERKol, 4) = el1
                                Try
                                    MATER(MATERKol, 5) = Format(CDbl(Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(5)) / 1000, "0.000")
                                Catch ex As Exception
                                End Try
                                MATER(MATERKol, 6) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(11)
                                MATER(MATERKol, 8) = ""
                                MATER(MATERKol, 9) = ""
                                MATER(MATERKol, 10) = Razdel
                                MATER(MATERKol, 11) = "1"
                                ' On a failed write to a full array, MATERKol stays put, so a
                                ' later call with a larger array can still append at the same
                                ' index.
                                MATERKol = MATERKol + 1
                            End If
                        Next k
                        End If
                    End If


                    ' The STANDART list follows the same add-or-merge rules.
                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(4) = "Стандартные изделия" Then
                        ' The category text is compared with the exact Russian string here. A
                        ' catalogue value spelled differently matches no block and the item is
                        ' found but not stored.
                        If STANDARTKol = 0 Then
                            STANDART(STANDARTKol, 0) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(2)
                            STANDART(STANDARTKol, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1)
                            STANDART(STANDARTKol, 2) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(9)
                            STANDART(STANDARTKol, 3) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(8)
                            STANDART(STANDARTKol, 4) = el1
                            Try
                                ' If column 5 cannot be read, the row is still added and counted.
                                ' Only cell 5 is left as it was in the array.
                                STANDART(STANDARTKol, 5) = Format(CDbl(Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(5)) / 1000, "0.000")
                            Catch ex As Exception
                            End Try
                            STANDART(STANDARTKol, 6) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(11)
                            STANDART(STANDARTKol, 8) = ""
                            STANDART(STANDARTKol, 9) = ""
                            STANDART(STANDARTKol, 10) = Razdel
                            STANDART(STANDARTKol, 11) = "1"
                            STANDARTKol = STANDARTKol + 1
                        Else

                        ' The loop index k is read-only in practice. Writes go to row k only on a
                        ' match and to row STANDARTKol only on an append.
                        For k As Integer = 0 To STANDARTKol - 1
                            If PSORT2 = "0" Then
                                If STANDART(k, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1) Then
                                    STANDART(k, 4) = CStr(CDbl(STANDART(k, 4)) + CDbl(el1))
                                    Exit For
                                End If
                            Else
                                ' Razdel is compared with the stored cell 10 of each row. An item
                                ' with a section never seen before can therefore only append,
                                ' never merge.
                                If STANDART(k, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1) And STANDART(k, 10) = Razdel Then
                                    STANDART(k, 4) = CStr(CDbl(STANDART(k, 4)) + CDbl(el1))
                                    Exit For
                                End If
                            End If


                            ' When the list holds only rows from other sections, no row matches in
                            ' the section mode, and the item is appended at the end.
                            If k = STANDARTKol - 1 And (STANDART(k, 1) <> Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1) Or
                               STANDART(k, 10) <> Razdel) Then
                                STANDART(STANDARTKol, 0) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(2)
                                STANDART(STANDARTKol, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1)
                                STANDART(STANDARTKol, 2) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(9)
                                STANDART(STANDARTKol, 3) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(8)
                                STANDART(STANDARTKol, 4) = el1
                                Try
                                    STANDART(STANDARTKol, 5) = Format(CDbl(Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(5)) / 1000, "0.000")
                                Catch ex As Exception
                                End Try
                                STANDART(STANDARTKol, 6) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(11)
                                STANDART(STANDARTKol, 8) = ""
                                STANDART(STANDARTKol, 9) = ""
                                STANDART(STANDARTKol, 10) = Razdel
                                STANDART(STANDARTKol, 11) = "1"
                                ' After this block, control goes to the next category test.
                                ' Because column 4 already matched here, every later test fails,
                                ' and the scan then exits.
                                STANDARTKol = STANDARTKol + 1
                            End If
                        Next k
                        End If
                    End If

                    ' The INSTRUMENT list follows the same add-or-merge rules.
                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(4) = "Инструмент" Then
                        ' Lists are independent. An instrument and a material with the same code
                        ' never merge, because each category block scans only its own array.
                        If INSTRUMENTKol = 0 Then
                            INSTRUMENT(INSTRUMENTKol, 0) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(2)
                            INSTRUMENT(INSTRUMENTKol, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1)
                            INSTRUMENT(INSTRUMENTKol, 2) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(9)
                            INSTRUMENT(INSTRUMENTKol, 3) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(8)
                            INSTRUMENT(INSTRUMENTKol, 4) = el1
                            Try
                                ' Format uses the "0.000" pattern, so large values keep all
                                ' integer digits. For example, 1234567 gives "1234.567".
                                INSTRUMENT(INSTRUMENTKol, 5) = Format(CDbl(Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(5)) / 1000, "0.000")
                            Catch ex As Exception
                            End Try
                            INSTRUMENT(INSTRUMENTKol, 6) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(11)
                            INSTRUMENT(INSTRUMENTKol, 8) = ""
                            INSTRUMENT(INSTRUMENTKol, 9) = ""
                            INSTRUMENT(INSTRUMENTKol, 10) = Razdel
                            INSTRUMENT(INSTRUMENTKol, 11) = "1"
                            INSTRUMENTKol = INSTRUMENTKol + 1
                        Else

                        ' Each category block has its own k, scoped to its For. The loops do not
                        ' share position with one another.
                        For k As Integer = 0 To INSTRUMENTKol - 1
                            If PSORT2 = "0" Then
                                If INSTRUMENT(k, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1) Then
                                    INSTRUMENT(k, 4) = CStr(CDbl(INSTRUMENT(k, 4)) + CDbl(el1))
                                    Exit For
                                End If
                            Else
                                ' Both cell 1 and cell 10 are compared as late-bound objects, so
                                ' the stored values and the catalogue values must compare equal as
                                ' the runtime sees them. For example, the same code text stored
                                ' from el and from column 1 compare equal.
                                If INSTRUMENT(k, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1) And INSTRUMENT(k, 10) = Razdel Then
                                    INSTRUMENT(k, 4) = CStr(CDbl(INSTRUMENT(k, 4)) + CDbl(el1))
                                    Exit For
                                End If
                            End If


                            ' Appending at the last index uses the same cell layout as the first
                            ' entry. Any change to the cell layout has to be made in both places
                            ' of each block to keep the merge keys aligned.
                            If k = INSTRUMENTKol - 1 And (INSTRUMENT(k, 1) <> Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1) Or
                               INSTRUMENT(k, 10) <> Razdel) Then
                                INSTRUMENT(INSTRUMENTKol, 0) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(2)
                                INSTRUMENT(INSTRUMENTKol, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1)
                                INSTRUMENT(INSTRUMENTKol, 2) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(9)
                                INSTRUMENT(INSTRUMENTKol, 3) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(8)
                                INSTRUMENT(INSTRUMENTKol, 4) = el1
                                Try
                                    INSTRUMENT(INSTRUMENTKol, 5) = Format(CDbl(Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(5)) / 1000, "0.000")
                                Catch ex As Exception
                                End Try
                                INSTRUMENT(INSTRUMENTKol, 6) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(11)
                                INSTRUMENT(INSTRUMENTKol, 8) = ""
                                INSTRUMENT(INSTRUMENTKol, 9) = ""
                                INSTRUMENT(INSTRUMENTKol, 10) = Razdel
                                INSTRUMENT(INSTRUMENTKol, 11) = "1"
                                ' The increment is the last step of the append. The count then
                                ' points one past the new row, ready for the next call.
                                INSTRUMENTKol = INSTRUMENTKol + 1
                            End If
                        Next k
                        End If
                    End If

                    ' The DEREVO list follows the same add-or-merge rules.
                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(4) = "Деревянные изделия" Then
                        ' A DEREVO list that is still empty takes the item at row 0 with no scan,
                        ' so its first item can never merge.
                        If DEREVOKol = 0 Then
                            DEREVO(DEREVOKol, 0) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(2)
                            DEREVO(DEREVOKol, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1)
                            DEREVO(DEREVOKol, 2) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(9)
                            DEREVO(DEREVOKol, 3) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(8)
                            DEREVO(DEREVOKol, 4) = el1
                            Try
                                ' The division by 1000 applies to every list in the same way. All
                                ' nine lists therefore hold cell 5 on the same scale.
                                DEREVO(DEREVOKol, 5) = Format(CDbl(Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(5)) / 1000, "0.000")
                            Catch ex As Exception
                            End Try
                            DEREVO(DEREVOKol, 6) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(11)
                            DEREVO(DEREVOKol, 8) = ""
                            DEREVO(DEREVOKol, 9) = ""
                            DEREVO(DEREVOKol, 10) = Razdel
                            DEREVO(DEREVOKol, 11) = "1"
                            DEREVOKol = DEREVOKol + 1
                        Else

                        ' If DEREVOKol is larger than the rows actually filled, the scan reads
                        ' unfilled rows. Their cell 1 and cell 10 compare against the item like
                        ' any other row.
                        For k As Integer = 0 To DEREVOKol - 1
                            If PSORT2 = "0" Then
                                If DEREVO(k, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1) Then
                                    DEREVO(k, 4) = CStr(CDbl(DEREVO(k, 4)) + CDbl(el1))
                                    Exit For
                                End If
                            Else
                                ' The section mode needs both keys equal. For example, code W in
                                ' section 3 merges only into a row whose cell 1 is W and cell 10
                                ' is 3.
                                If DEREVO(k, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1) And DEREVO(k, 10) = Razdel Then
                                    DEREVO(k, 4) = CStr(CDbl(DEREVO(k, 4)) + CDbl(el1))
                                    Exit For
                                End If
                            End If


                            ' This append test mirrors the other lists. The only variation between
                            ' blocks is the array and count they touch.
                            If k = DEREVOKol - 1 And (DEREVO(k, 1) <> Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1) Or
                               DEREVO(k, 10) <> Razdel) Then
                                DEREVO(DEREVOKol, 0) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(2)
                                DEREVO(DEREVOKol, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1)
                                DEREVO(DEREVOKol, 2) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(9)
                                DEREVO(DEREVOKol, 3) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(8)
                                DEREVO(DEREVOKol, 4) = el1
                                Try
                                    DEREVO(DEREVOKol, 5) = Format(CDbl(Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(5)) / 1000, "0.000")
                                Catch ex As Exception
                                End Try
                                DEREVO(DEREVOKol, 6) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(11)
                                DEREVO(DEREVOKol, 8) = ""
                                DEREVO(DEREVOKol, 9) = ""
                                DEREVO(DEREVOKol, 10) = Razdel
                                DEREVO(DEREVOKol, 11) = "1"
                                ' Like every other count, DEREVOKol rises by at most one per call,
                                ' since only one category block can match and each adds at most
                                ' one row.
                                DEREVOKol = DEREVOKol + 1
                            End If
                        Next k
                        End If
                    End If

                    'Если относится к металлопрокату
                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(4) = "Металлопрокат" Then
                        ' The MATPROKAT list follows the same add-or-merge rules as the lists
                        ' above.
                        If MATPROKATKol = 0 Then
                            ' This first-entry path matches those above, so MATPROKAT rows share
                            ' the same twelve-cell layout as the other lists.
                            MATPROKAT(MATPROKATKol, 0) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(2)
                            MATPROKAT(MATPROKATKol, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1)
                            MATPROKAT(MATPROKATKol, 2) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(9)
                            MATPROKAT(MATPROKATKol, 3) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(8)
                            MATPROKAT(MATPROKATKol, 4) = el1
                            Try
                                ' A failing conversion here is contained by its own Try, just as
                                ' in the other lists, and does not reach the outer Catch.
                                MATPROKAT(MATPROKATKol, 5) = Format(CDbl(Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(5)) / 1000, "0.000")
                            Catch ex As Exception
                            End Try
                            MATPROKAT(MATPROKATKol, 6) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(11)
                            MATPROKAT(MATPROKATKol, 8) = ""
                            MATPROKAT(MATPROKATKol, 9) = ""
                            MATPROKAT(MATPROKATKol, 10) = Razdel
                            MATPROKAT(MATPROKATKol, 11) = "1"
                            MATPROKATKol = MATPROKATKol + 1
                        Else

                        ' The scan bound comes from MATPROKATKol at loop entry. The append inside
                        ' this loop therefore ends the scan after that step.
                        For k As Integer = 0 To MATPROKATKol - 1
                            If PSORT2 = "0" Then
                                If MATPROKAT(k, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1) Then
                                    ' Sums go through Double, so integer quantities stay whole.
                                    ' For example, 3 plus 4 gives "7".
                                    MATPROKAT(k, 4) = CStr(CDbl(MATPROKAT(k, 4)) + CDbl(el1))
                                    Exit For
                                End If
                            Else
                                ' The section check here uses the same cell 10 that the append
                                ' writes from Razdel, so the two stay consistent for rows made by
                                ' this method.
                                If MATPROKAT(k, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1) And MATPROKAT(k, 10) = Razdel Then
                                    MATPROKAT(k, 4) = CStr(CDbl(MATPROKAT(k, 4)) + CDbl(el1))
                                    Exit For
                                End If


                            End If
                            ' Reaching the last row with no match adds the item, which is the same
                            ' rule as every other list.
                            If k = MATPROKATKol - 1 And (MATPROKAT(k, 1) <> Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1) Or
                               MATPROKAT(k, 10) <> Razdel) Then
                                ' The append writes the same cells as the first-entry path above.
                                ' Cell 7 is again left untouched.
                                MATPROKAT(MATPROKATKol, 0) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(2)
                                MATPROKAT(MATPROKATKol, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(1)
                                MATPROKAT(MATPROKATKol, 2) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(9)
                                MATPROKAT(MATPROKATKol, 3) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(8)
                                MATPROKAT(MATPROKATKol, 4) = el1
                                Try
                                    MATPROKAT(MATPROKATKol, 5) = Format(CDbl(Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(5)) / 1000, "0.000")
                                Catch ex As Exception
                                End Try
                                MATPROKAT(MATPROKATKol, 6) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог_для_КЛ.Rows(i)(11)
                                MATPROKAT(MATPROKATKol, 8) = ""
                                MATPROKAT(MATPROKATKol, 9) = ""
                                MATPROKAT(MATPROKATKol, 10) = Razdel
                                MATPROKAT(MATPROKATKol, 11) = "1"
                                ' After this the category block ends and the scan leaves at the
                                ' Exit For below, so no further catalogue rows are read for this
                                ' item.
                                MATPROKATKol = MATPROKATKol + 1
                            End If
                        Next k
                        End If
                    End If
                    ' The scan stops after the first row whose key matches, even when its category
                    ' put it in no list. A later catalogue row with the same key is never read.
                    Exit For
                End If
            Next i

        Catch ex As Exception
            ' The message box is system-modal, with the exception text and the caption "Ошибка".
            ' It is not rethrown, so a caller sees only the counts and arrays as they stood when
            ' the failure happened.
            MsgBox(ex.Message, vbCritical + vbSystemModal, "Ошибка")
        End Try

    End Sub


End Class
