' Looks up one catalog entry in Form1.Database1DataSet1.Каталог and files it into one of ten
' caller-owned two-dimensional Object arrays. The key is the text of Item(1), a space and
' Item(10), and the target array is chosen by the category text in column 6. Each array has a
' ByRef counter that marks its next free row, so a caller can call this repeatedly to build
' grouped material lists section by section. An entry already in its array has its quantity added
' to the existing row. Otherwise a new row is appended. Rows are merged by Item(1) alone when
' SORT2 is "0", and by Item(1) together with the section text otherwise. Failures are silent:
' apart from the guarded column 4 conversion, any exception ends the scan and leaves arrays and
' counters as they were at that moment.
Imports System.Net.Mail
Partial Public Class Form2
    Inherits Form

    ''' <summary>
    ''' Razdel is the section text stored in column 10 of every new row. el is the lookup key and
    ''' el1 is the quantity added to the matching row. Each array must already have at least 11
    ''' columns and rows past its counter, because nothing here resizes it. Each counter must equal
    ''' the number of rows already filled in its array, starting at 0 for an empty list. The
    ''' counters are the only ByRef arguments changed in place; the arrays are written through, and
    ''' Razdel, el and el1 are only read.
    ''' </summary>
    Public Sub zapolnenie1(ByRef Razdel As String, ByRef el As Object, ByRef el1 As Object, ByRef ZHB As Object, ByRef ZHBKol As Integer, ByRef ARM As Object, ByRef ARMKol As Integer, ByRef STAL As Object, ByRef STALKol As Integer, ByRef ELECTROT As Object, ByRef ELECTROTKol As Integer, ByRef MATER As Object, ByRef MATERKol As Integer, ByRef STANDART As Object, ByRef STANDARTKol As Integer, ByRef INSTRUMENT As Object, ByRef INSTRUMENTKol As Integer, ByRef DEREVO As Object, ByRef DEREVOKol As Integer, ByRef SBORUZEL As Object, ByRef SBORUZELKol As Integer, ByRef MATPROKAT As Object, ByRef MATPROKATKol As Integer)
        ' This Try has an empty Catch, so a failed cast, a late-bound comparison error or an index
        ' past an array's upper bound ends the whole call with no message. Rows and counters
        ' already written in this call stay as they are, so a counter can be ahead of the row that
        ' failed.
        Try
            ' This is a linear scan from the first catalog row. On an empty table the loop body
            ' never runs and every array and counter is left unchanged. The scan ends at the first
            ' row whose key matches, through the Exit For at the bottom of the matched branch.
            For i = 0 To Form1.Database1DataSet1.Каталог.Rows.Count - 1


                ' The key is built with + on late-bound Objects, so two string columns are joined
                ' with one space between them. For example, Item(1) "A-12" and Item(10) "300" give
                ' "A-12 300", which must equal el exactly under the project's string comparison.
                ' Only a matching row enters this branch, and the branch always ends the scan.
                If Form1.Database1DataSet1.Каталог.Rows(i).Item(1) + " " + Form1.Database1DataSet1.Каталог.Rows(i).Item(10) = el Then

                    ' The ten category tests that follow are separate Ifs, not ElseIf, so every
                    ' test runs for the matched row. Column 6 holds a single value, so at most one
                    ' array is written per call. A category text that matches none of them leaves
                    ' all arrays unchanged, but the scan still stops.
                    If Form1.Database1DataSet1.Каталог.Rows(i).Item(6) = "Железобетонные элементы" Then
                        ' An empty array needs its own path because the merge loop below would run
                        ' from 0 to -1. It would then never reach its last-index append test, so
                        ' the first row of each array has to be written here.
                        If ZHBKol = 0 Then
                            ' The layout shared by all ten arrays is set here. Columns 0 to 3 take
                            ' catalog Items 2, 1, 10 and 13. Column 1 (Item 1) is the merge key
                            ' that later calls compare against.
                            ZHB(ZHBKol, 0) = Form1.Database1DataSet1.Каталог.Rows(i).Item(2)
                            ZHB(ZHBKol, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1)
                            ZHB(ZHBKol, 2) = Form1.Database1DataSet1.Каталог.Rows(i).Item(10)
                            ZHB(ZHBKol, 3) = Form1.Database1DataSet1.Каталог.Rows(i).Item(13)

                            ' The quantity is stored as passed. Later merges run it through CDbl
                            ' and store the sum back with CStr, so column 4 holds the caller's
                            ' original value type until the first merge and a string afterwards.
                            ZHB(ZHBKol, 4) = el1
                            ' This Try guards only the column 5 conversion, so a null or
                            ' non-numeric Item(4) does not cancel the rest of the row.
                            Try
                                ' Item(4) is divided by 1000 and shown with three decimals using
                                ' the current culture's separator. For example, 2500 becomes
                                ' "2.500" and 75 becomes "0.075". If CDbl fails, the empty Catch
                                ' leaves column 5 holding whatever that array slot already
                                ' contained, which is Nothing in a fresh array.
                                ZHB(ZHBKol, 5) = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(i).Item(4)) / 1000, "0.000")
                            Catch ex As Exception

                            End Try

                            ' Item(12) is copied without the DBNull test used for columns 8 and 9,
                            ' so a null catalog value lands in column 6 as DBNull.Value. Column 7
                            ' is not written by this method in any branch.
                            ZHB(ZHBKol, 6) = Form1.Database1DataSet1.Каталог.Rows(i).Item(12)
                            ' Column 8 is first set to an empty string so it holds text even when
                            ' Item(21) is null or empty and the block below is skipped.
                            ZHB(ZHBKol, 8) = ""
                            ' The DBNull test comes first so that the string comparison on the
                            ' next line only ever sees a real value.
                            If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) Is DBNull.Value = False Then
                                If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                    ' Only the text before the first "^" is kept. For example,
                                    ' "X^Y^Z" gives "X". A value with no "^" splits into one piece
                                    ' and is kept whole.
                                    Dim SSLO = Form1.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                    ZHB(ZHBKol, 8) = SSLO(0)
                                End If

                            End If
                            ' A null Item(20) becomes an empty string, so column 9 always holds
                            ' either the catalog value or "".
                            If Form1.Database1DataSet1.Каталог.Rows(i).Item(20) Is DBNull.Value = False Then
                                ZHB(ZHBKol, 9) = Form1.Database1DataSet1.Каталог.Rows(i).Item(20)
                            Else
                                ZHB(ZHBKol, 9) = ""
                            End If
                            ' The section is recorded on every new row. When SORT2 is not "0", a
                            ' later call with the same Item(1) merges only into a row with this
                            ' same section text.
                            ZHB(ZHBKol, 10) = Razdel

                            ' The counter moves only after every column of the row is filled. The
                            ' caller sees the new count through ByRef, and the next call writes or
                            ' compares from here.
                            ZHBKol = ZHBKol + 1

                        Else




                            ' VB evaluates the For upper bound once, on entry. When the append
                            ' below raises ZHBKol, the loop does not run further. The append
                            ' happens only when q1 is already at its last value, so the loop then
                            ' ends.
                            For q1 As Integer = 0 To ZHBKol - 1


                                ' With SORT2 "0", one row per Item(1) is kept across all sections,
                                ' and column 10 keeps the section of the first call that created
                                ' the row. With any other value, each pair of Item(1) and Razdel
                                ' gets its own row.
                                If SORT2 = "0" Then
                                    If ZHB(q1, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1) Then

                                        ' The sum is computed in Double and stored back as a
                                        ' culture-formatted string. For example, an existing "3"
                                        ' plus el1 of 2 gives "5", and "1.5" plus 0.25 gives
                                        ' "1.75" where the separator is a dot. A non-numeric value
                                        ' throws and ends the whole call through the outer Catch.
                                        ZHB(q1, 4) = CStr(CDbl(ZHB(q1, 4)) + CDbl(el1))

                                        ' Leaving at the first match means each call adds its
                                        ' quantity to exactly one row. It also keeps the
                                        ' last-index append test from running after a merge.
                                        Exit For
                                    End If
                                Else
                                    ' And does not short-circuit, so both comparisons are
                                    ' evaluated; both are plain reads. Here, rows with the same
                                    ' Item(1) but different sections stay separate. For example,
                                    ' "A" in "S1" and "A" in "S2" make two rows.
                                    If ZHB(q1, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1) And ZHB(q1, 10) = Razdel Then

                                        ZHB(q1, 4) = CStr(CDbl(ZHB(q1, 4)) + CDbl(el1))

                                        Exit For

                                    End If

                                End If
                                ' This test is reached at the last index only when no row matched,
                                ' because a match leaves the loop first. In that case the second
                                ' operand is always true. For example, with two rows "A"/"S1" and
                                ' "B"/"S1", SORT2 "1" and a new "A" in "S2", neither row matches.
                                ' The test at q1 = 1 appends at index 2, and ZHBKol becomes 3.
                                If q1 = ZHBKol - 1 And (ZHB(q1, 1) <> Form1.Database1DataSet1.Каталог.Rows(i).Item(1) Or ZHB(q1, 10) <> Razdel) Then

                                    ' The appended row is written at index ZHBKol with the same
                                    ' column layout as the first-row branch. This keeps rows
                                    ' created on either path interchangeable for the merge
                                    ' comparisons and for whatever reads the arrays afterwards.
                                    ZHB(ZHBKol, 0) = Form1.Database1DataSet1.Каталог.Rows(i).Item(2)
                                    ZHB(ZHBKol, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1)
                                    ZHB(ZHBKol, 2) = Form1.Database1DataSet1.Каталог.Rows(i).Item(10)
                                    ZHB(ZHBKol, 3) = Form1.Database1DataSet1.Каталог.Rows(i).Item(13)

                                    ZHB(ZHBKol, 4) = el1
                                    Try
                                        ' This uses the same guarded division as the first-row
                                        ' branch. A failed conversion leaves column 5 of the new
                                        ' row untouched, while the other columns are still filled.
                                        ZHB(ZHBKol, 5) = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(i).Item(4)) / 1000, "0.000")
                                    Catch ex As Exception

                                    End Try

                                    ZHB(ZHBKol, 6) = Form1.Database1DataSet1.Каталог.Rows(i).Item(12)
                                    ' Resetting column 8 matters here because index ZHBKol may
                                    ' already hold data. Without the reset, an entry with an empty
                                    ' Item(21) could keep an earlier value.
                                    ZHB(ZHBKol, 8) = ""
                                    If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) Is DBNull.Value = False Then
                                        If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                            Dim SSL1 = Form1.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                            ZHB(ZHBKol, 8) = SSL1(0)
                                        End If

                                    End If
                                    ' A null Item(20) becomes "" so that column 9 is filled
                                    ' consistently with rows created by the first-row branch.
                                    If Form1.Database1DataSet1.Каталог.Rows(i).Item(20) Is DBNull.Value = False Then
                                        ZHB(ZHBKol, 9) = Form1.Database1DataSet1.Каталог.Rows(i).Item(20)
                                    Else
                                        ZHB(ZHBKol, 9) = ""
                                    End If
                                    ZHB(ZHBKol, 10) = Razdel

                                    ' After this increment, the loop ends because q1 was already
                                    ' at the upper bound fixed on entry.
                                    ZHBKol = ZHBKol + 1

                                End If
                            Next q1

                        End If
                    End If

                    ' Rows whose column 6 is "Линейная арматура" go to ARM and its counter ARMKol.
                    ' They use the same columns and the same merge rules as the block above.
                    If Form1.Database1DataSet1.Каталог.Rows(i).Item(6) = "Линейная арматура" Then

                        ' The first ARM row is written directly because the merge loop cannot
                        ' append to an empty array.
                        If ARMKol = 0 Then
                            ARM(ARMKol, 0) = Form1.Database1DataSet1.Каталог.Rows(i).Item(2)
                            ARM(ARMKol, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1)
                            ARM(ARMKol, 2) = Form1.Database1DataSet1.Каталог.Rows(i).Item(10)
                            ARM(ARMKol, 3) = Form1.Database1DataSet1.Каталог.Rows(i).Item(13)
                            ARM(ARMKol, 4) = el1
                            Try
                                ' For example, an Item(4) of 1234 is stored in column 5 as "1.234"
                                ' (with the culture's separator). A null value leaves the slot
                                ' unchanged.
                                ARM(ARMKol, 5) = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(i).Item(4)) / 1000, "0.000")
                            Catch ex As Exception

                            End Try

                            ARM(ARMKol, 6) = Form1.Database1DataSet1.Каталог.Rows(i).Item(12)
                            ARM(ARMKol, 8) = ""
                            If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) Is DBNull.Value = False Then
                                If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                    ' Everything after the first "^" is dropped, so "P^Q" stores
                                    ' "P". Item(21) values without a caret are stored whole.
                                    Dim SSL2 = Form1.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                    ARM(ARMKol, 8) = SSL2(0)
                                End If

                            End If
                            If Form1.Database1DataSet1.Каталог.Rows(i).Item(20) Is DBNull.Value = False Then
                                ARM(ARMKol, 9) = Form1.Database1DataSet1.Каталог.Rows(i).Item(20)
                            Else
                                ARM(ARMKol, 9) = ""
                            End If
                            ARM(ARMKol, 10) = Razdel
                            ' ARMKol counts filled ARM rows only. The ten counters are
                            ' independent, so a call changes at most one of them, by at most one.
                            ARMKol = ARMKol + 1

                        Else


                            ' The scan covers every filled ARM row once. The bound is fixed on
                            ' entry, so appending inside the loop does not add iterations.
                            For q2 As Integer = 0 To ARMKol - 1
                                If SORT2 = "0" Then
                                    If ARM(q2, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1) Then
                                        ' For example, two calls with the same key and quantities
                                        ' 12 and 8 leave one ARM row whose column 4 is "20". The
                                        ' first call's 12 is stored raw and the second call's sum
                                        ' is stored as a string.
                                        ARM(q2, 4) = CStr(CDbl(ARM(q2, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                Else
                                    ' When sections are kept apart, a match needs both the same
                                    ' Item(1) and the same column 10. Equal keys in different
                                    ' sections fall through to the append test.
                                    If ARM(q2, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1) And ARM(q2, 10) = Razdel Then
                                        ARM(q2, 4) = CStr(CDbl(ARM(q2, 4)) + CDbl(el1))
                                        Exit For
                                    End If

                                End If

                                ' This line is reached at the last ARM index only when nothing
                                ' matched earlier. It then always appends a new ARM row at index
                                ' ARMKol.
                                If q2 = ARMKol - 1 And (ARM(q2, 1) <> Form1.Database1DataSet1.Каталог.Rows(i).Item(1) Or ARM(q2, 10) <> Razdel) Then
                                    ' The new ARM row uses the same eleven-column layout as every
                                    ' other array in this method, with column 7 left unset.
                                    ARM(ARMKol, 0) = Form1.Database1DataSet1.Каталог.Rows(i).Item(2)
                                    ARM(ARMKol, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1)
                                    ARM(ARMKol, 2) = Form1.Database1DataSet1.Каталог.Rows(i).Item(10)
                                    ARM(ARMKol, 3) = Form1.Database1DataSet1.Каталог.Rows(i).Item(13)
                                    ARM(ARMKol, 4) = el1
                                    Try
                                        ARM(ARMKol, 5) = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(i).Item(4)) / 1000, "0.000")
                                    Catch ex As Exception

                                    End Try

                                    ARM(ARMKol, 6) = Form1.Database1DataSet1.Каталог.Rows(i).Item(12)
                                    ARM(ARMKol, 8) = ""
                                    If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) Is DBNull.Value = False Then
                                        If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                            Dim SSL3 = Form1.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                            ARM(ARMKol, 8) = SSL3(0)
                                        End If

                                    End If
                                    If Form1.Database1DataSet1.Каталог.Rows(i).Item(20) Is DBNull.Value = False Then
                                        ARM(ARMKol, 9) = Form1.Database1DataSet1.Каталог.Rows(i).Item(20)
                                    Else
                                        ARM(ARMKol, 9) = ""
                                    End If
                                    ARM(ARMKol, 10) = Razdel
                                    ' The increment takes place on the last iteration, so the loop
                                    ' ends here and the new row is not compared against itself.
                                    ARMKol = ARMKol + 1

                                End If
                            Next q2

                        End If
                    End If

                    ' Rows categorised as "Металлические конструкции" go to STAL under the same
                    ' rules. At most one array is written per call.
                    If Form1.Database1DataSet1.Каталог.Rows(i).Item(6) = "Металлические конструкции" Then
                        If STALKol = 0 Then
                            STAL(STALKol, 0) = Form1.Database1DataSet1.Каталог.Rows(i).Item(2)
                            STAL(STALKol, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1)
                            STAL(STALKol, 2) = Form1.Database1DataSet1.Каталог.Rows(i).Item(10)
                            STAL(STALKol, 3) = Form1.Database1DataSet1.Каталог.Rows(i).Item(13)
                            ' The first STAL row takes el1 unchanged. If el1 is a string such as
                            ' "1.5", later merges parse it with CDbl under the current culture.
                            STAL(STALKol, 4) = el1
                            Try
                                ' For example, an Item(4) of 500 becomes "0.500". Because this is
                                ' inside its own Try, a bad Item(4) does not prevent columns 6 to
                                ' 10 from being written.
                                STAL(STALKol, 5) = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(i).Item(4)) / 1000, "0.000")
                            Catch ex As Exception

                            End Try

                            STAL(STALKol, 6) = Form1.Database1DataSet1.Каталог.Rows(i).Item(12)
                            STAL(STALKol, 8) = ""
                            If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) Is DBNull.Value = False Then
                                If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                    Dim SSL4 = Form1.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                    STAL(STALKol, 8) = SSL4(0)
                                End If

                            End If
                            If Form1.Database1DataSet1.Каталог.Rows(i).Item(20) Is DBNull.Value = False Then
                                STAL(STALKol, 9) = Form1.Database1DataSet1.Каталог.Rows(i).Item(20)
                            Else
                                STAL(STALKol, 9) = ""
                            End If
                            STAL(STALKol, 10) = Razdel
                            ' STALKol is only ever incremented here and in the append branch
                            ' below, each time by one, after the row is complete.
                            STALKol = STALKol + 1

                        Else


                            ' If STALKol is non-zero, this loop runs at least once, so either a
                            ' merge or an append happens on every call that reaches it.
                            For q3 As Integer = 0 To STALKol - 1
                                If SORT2 = "0" Then
                                    If STAL(q3, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1) Then
                                        ' For example, an existing "1.5" plus 0.5 gives "2" under
                                        ' CStr, not "2.0". Column 4 therefore holds no fixed
                                        ' number of decimals.
                                        STAL(q3, 4) = CStr(CDbl(STAL(q3, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                Else
                                    ' With sectioned merging, a key such as "K" already listed
                                    ' under "S1" is not merged when the call carries "S2", and a
                                    ' second STAL row is created.
                                    If STAL(q3, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1) And STAL(q3, 10) = Razdel Then
                                        STAL(q3, 4) = CStr(CDbl(STAL(q3, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                End If

                                ' This point is reached only after no STAL row matched, so the new
                                ' row is added at the next free index STALKol.
                                If q3 = STALKol - 1 And (STAL(q3, 1) <> Form1.Database1DataSet1.Каталог.Rows(i).Item(1) Or STAL(q3, 10) <> Razdel) Then
                                    STAL(STALKol, 0) = Form1.Database1DataSet1.Каталог.Rows(i).Item(2)
                                    STAL(STALKol, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1)
                                    STAL(STALKol, 2) = Form1.Database1DataSet1.Каталог.Rows(i).Item(10)
                                    STAL(STALKol, 3) = Form1.Database1DataSet1.Каталог.Rows(i).Item(13)
                                    STAL(STALKol, 4) = el1
                                    Try
                                        STAL(STALKol, 5) = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(i).Item(4)) / 1000, "0.000")
                                    Catch ex As Exception

                                    End Try

                                    STAL(STALKol, 6) = Form1.Database1DataSet1.Каталог.Rows(i).Item(12)
                                    STAL(STALKol, 8) = ""
                                    If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) Is DBNull.Value = False Then
                                        If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                            Dim SSL5 = Form1.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                            STAL(STALKol, 8) = SSL5(0)
                                        End If

                                    End If
                                    If Form1.Database1DataSet1.Каталог.Rows(i).Item(20) Is DBNull.Value = False Then
                                        STAL(STALKol, 9) = Form1.Database1DataSet1.Каталог.Rows(i).Item(20)
                                    Else
                                        STAL(STALKol, 9) = ""
                                    End If
                                    STAL(STALKol, 10) = Razdel
                                    ' After the increment, STALKol equals the new row count and
                                    ' points at the next free STAL row.
                                    STALKol = STALKol + 1
                                End If
                            Next q3

                        End If
                    End If

                    ' Two category texts, "Электротехнические изделия и прочее" and
                    ' "Кабельно-проводниковая продукция", share ELECTROT. Entries from both
                    ' categories with the same Item(1) therefore merge into a single row.
                    If Form1.Database1DataSet1.Каталог.Rows(i).Item(6) = "Электротехнические изделия и прочее" Or Form1.Database1DataSet1.Каталог.Rows(i).Item(6) = "Кабельно-проводниковая продукция" Then
                        ' The first ELECTROT row is written directly, whichever of the two
                        ' categories brought it here.
                        If ELECTROTKol = 0 Then
                            ELECTROT(ELECTROTKol, 0) = Form1.Database1DataSet1.Каталог.Rows(i).Item(2)
                            ELECTROT(ELECTROTKol, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1)
                            ELECTROT(ELECTROTKol, 2) = Form1.Database1DataSet1.Каталог.Rows(i).Item(10)
                            ELECTROT(ELECTROTKol, 3) = Form1.Database1DataSet1.Каталог.Rows(i).Item(13)
                            ELECTROT(ELECTROTKol, 4) = el1
                            Try
                                ' This uses the same division by 1000 as the other arrays. For
                                ' example, 3000 becomes "3.000".
                                ELECTROT(ELECTROTKol, 5) = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(i).Item(4)) / 1000, "0.000")
                            Catch ex As Exception

                            End Try

                            ELECTROT(ELECTROTKol, 6) = Form1.Database1DataSet1.Каталог.Rows(i).Item(12)
                            ELECTROT(ELECTROTKol, 8) = ""
                            If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) Is DBNull.Value = False Then
                                If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                    ' Only the first "^" piece is kept, for both categories in
                                    ' this array alike.
                                    Dim SSL6 = Form1.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                    ELECTROT(ELECTROTKol, 8) = SSL6(0)
                                End If

                            End If
                            If Form1.Database1DataSet1.Каталог.Rows(i).Item(20) Is DBNull.Value = False Then
                                ELECTROT(ELECTROTKol, 9) = Form1.Database1DataSet1.Каталог.Rows(i).Item(20)
                            Else
                                ELECTROT(ELECTROTKol, 9) = ""
                            End If
                            ELECTROT(ELECTROTKol, 10) = Razdel
                            ' ELECTROTKol counts rows from both categories together, because they
                            ' share one array.
                            ELECTROTKol = ELECTROTKol + 1

                        Else


                            ' The loop compares only column 1, and column 10 when sections are
                            ' kept apart. Column 6 is never compared, so the two categories here
                            ' are not told apart when merging.
                            For q4 As Integer = 0 To ELECTROTKol - 1
                                If SORT2 = "0" Then
                                    If ELECTROT(q4, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1) Then
                                        ' For example, an existing "10" plus el1 of 15 gives "25".
                                        ELECTROT(q4, 4) = CStr(CDbl(ELECTROT(q4, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                Else
                                    ' The same key under a different section becomes a separate
                                    ' ELECTROT row in sectioned mode.
                                    If ELECTROT(q4, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1) And ELECTROT(q4, 10) = Razdel Then
                                        ELECTROT(q4, 4) = CStr(CDbl(ELECTROT(q4, 4)) + CDbl(el1))
                                        Exit For
                                    End If

                                End If
                                ' As in the other arrays, this point is reached only after no
                                ' match, and then always appends.
                                If q4 = ELECTROTKol - 1 And (ELECTROT(q4, 1) <> Form1.Database1DataSet1.Каталог.Rows(i).Item(1) Or ELECTROT(q4, 10) <> Razdel) Then
                                    ELECTROT(ELECTROTKol, 0) = Form1.Database1DataSet1.Каталог.Rows(i).Item(2)
                                    ELECTROT(ELECTROTKol, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1)
                                    ELECTROT(ELECTROTKol, 2) = Form1.Database1DataSet1.Каталог.Rows(i).Item(10)
                                    ELECTROT(ELECTROTKol, 3) = Form1.Database1DataSet1.Каталог.Rows(i).Item(13)
                                    ELECTROT(ELECTROTKol, 4) = el1
                                    Try
                                        ELECTROT(ELECTROTKol, 5) = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(i).Item(4)) / 1000, "0.000")
                                    Catch ex As Exception

                                    End Try

                                    ELECTROT(ELECTROTKol, 6) = Form1.Database1DataSet1.Каталог.Rows(i).Item(12)
                                    ELECTROT(ELECTROTKol, 8) = ""
                                    If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) Is DBNull.Value = False Then
                                        If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                            Dim SSL7 = Form1.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                            ELECTROT(ELECTROTKol, 8) = SSL7(0)
                                        End If

                                    End If
                                    If Form1.Database1DataSet1.Каталог.Rows(i).Item(20) Is DBNull.Value = False Then
                                        ELECTROT(ELECTROTKol, 9) = Form1.Database1DataSet1.Каталог.Rows(i).Item(20)
                                    Else
                                        ELECTROT(ELECTROTKol, 9) = ""
                                    End If
                                    ELECTROT(ELECTROTKol, 10) = Razdel
                                    ' The increment comes at the final iteration, so the loop ends
                                    ' without comparing the new row.
                                    ELECTROTKol = ELECTROTKol + 1

                                End If
                            Next q4
                        End If
                    End If

                    ' Rows categorised as "Материалы" go to MATER. The text must match exactly, so
                    ' for example a trailing space in column 6 sends the row nowhere.
                    If Form1.Database1DataSet1.Каталог.Rows(i).Item(6) = "Материалы" Then
                        ' The first MATER row is written directly because the merge loop would run
                        ' zero times on an empty array.
                        If MATERKol = 0 Then
                            MATER(MATERKol, 0) = Form1.Database1DataSet1.Каталог.Rows(i).Item(2)
                            MATER(MATERKol, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1)
                            MATER(MATERKol, 2) = Form1.Database1DataSet1.Каталог.Rows(i).Item(10)
                            MATER(MATERKol, 3) = Form1.Database1DataSet1.Каталог.Rows(i).Item(13)
                            MATER(MATERKol, 4) = el1
                            Try
                                ' For example, an Item(4) of 0 becomes "0.000". A failed
                                ' conversion leaves the slot as it was.
                                MATER(MATERKol, 5) = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(i).Item(4)) / 1000, "0.000")
                            Catch ex As Exception

                            End Try

                            MATER(MATERKol, 6) = Form1.Database1DataSet1.Каталог.Rows(i).Item(12)
                            MATER(MATERKol, 8) = ""
                            If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) Is DBNull.Value = False Then
                                If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                    Dim SSL8 = Form1.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                    MATER(MATERKol, 8) = SSL8(0)
                                End If

                            End If
                            If Form1.Database1DataSet1.Каталог.Rows(i).Item(20) Is DBNull.Value = False Then
                                MATER(MATERKol, 9) = Form1.Database1DataSet1.Каталог.Rows(i).Item(20)
                            Else
                                MATER(MATERKol, 9) = ""
                            End If
                            MATER(MATERKol, 10) = Razdel
                            ' MATERKol moves only once all columns of the new row are set.
                            MATERKol = MATERKol + 1

                        Else

                            ' For example, with SORT2 "0", rows "M1" and "M2" and a new key "M3",
                            ' neither matches. At q5 = 1 the append test fires, the new row goes
                            ' to index 2, and MATERKol becomes 3.
                            For q5 As Integer = 0 To MATERKol - 1
                                If SORT2 = "0" Then
                                    If MATER(q5, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1) Then
                                        ' In mode "0" the section is ignored, so quantities from
                                        ' every section add up in the row that was created first.
                                        MATER(q5, 4) = CStr(CDbl(MATER(q5, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                Else
                                    ' In sectioned mode the match needs both key and section. The
                                    ' empty lines below change nothing.
                                    If MATER(q5, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1) And MATER(q5, 10) = Razdel Then
                                        MATER(q5, 4) = CStr(CDbl(MATER(q5, 4)) + CDbl(el1))
                                        Exit For
                                    End If


                                End If
                                ' Reaching this point at the last MATER index means no row
                                ' matched, so a new row is added.
                                If q5 = MATERKol - 1 And (MATER(q5, 1) <> Form1.Database1DataSet1.Каталог.Rows(i).Item(1) Or MATER(q5, 10) <> Razdel) Then
                                    MATER(MATERKol, 0) = Form1.Database1DataSet1.Каталог.Rows(i).Item(2)
                                    MATER(MATERKol, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1)
                                    MATER(MATERKol, 2) = Form1.Database1DataSet1.Каталог.Rows(i).Item(10)
                                    MATER(MATERKol, 3) = Form1.Database1DataSet1.Каталог.Rows(i).Item(13)
                                    MATER(MATERKol, 4) = el1
                                    Try
                                        MATER(MATERKol, 5) = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(i).Item(4)) / 1000, "0.000")
                                    Catch ex As Exception

                                    End Try

                                    MATER(MATERKol, 6) = Form1.Database1DataSet1.Каталог.Rows(i).Item(12)
                                    MATER(MATERKol, 8) = ""
                                    If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) Is DBNull.Value = False Then
                                        If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                            Dim SSL9 = Form1.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                            MATER(MATERKol, 8) = SSL9(0)
                                        End If

                                    End If
                                    If Form1.Database1DataSet1.Каталог.Rows(i).Item(20) Is DBNull.Value = False Then
                                        MATER(MATERKol, 9) = Form1.Database1DataSet1.Каталог.Rows(i).Item(20)
                                    Else
                                        MATER(MATERKol, 9) = ""
                                    End If
                                    MATER(MATERKol, 10) = Razdel

                                    ' The counter moves after column 10 is set, which keeps the
                                    ' row complete before it can be matched by a later call.
                                    MATERKol = MATERKol + 1
                                End If
                            Next q5

                        End If
                    End If

                    ' Rows categorised as "Стандартные изделия" go to STANDART with the same
                    ' layout and merge rules.
                    If Form1.Database1DataSet1.Каталог.Rows(i).Item(6) = "Стандартные изделия" Then
                        ' The first STANDART row is written directly because the loop below cannot
                        ' append to an empty array.
                        If STANDARTKol = 0 Then
                            STANDART(STANDARTKol, 0) = Form1.Database1DataSet1.Каталог.Rows(i).Item(2)
                            STANDART(STANDARTKol, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1)
                            STANDART(STANDARTKol, 2) = Form1.Database1DataSet1.Каталог.Rows(i).Item(10)
                            STANDART(STANDARTKol, 3) = Form1.Database1DataSet1.Каталог.Rows(i).Item(13)
                            STANDART(STANDARTKol, 4) = el1
                            Try
                                STANDART(STANDARTKol, 5) = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(i).Item(4)) / 1000, "0.000")
                            Catch ex As Exception

                            End Try

                            STANDART(STANDARTKol, 6) = Form1.Database1DataSet1.Каталог.Rows(i).Item(12)
                            STANDART(STANDARTKol, 8) = ""
                            If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) Is DBNull.Value = False Then
                                If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                    ' For example, an Item(21) of "G1^G2" stores "G1" in column 8.
                                    ' An empty Item(21) is skipped and column 8 stays "".
                                    Dim SSL10 = Form1.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                    STANDART(STANDARTKol, 8) = SSL10(0)
                                End If

                            End If
                            If Form1.Database1DataSet1.Каталог.Rows(i).Item(20) Is DBNull.Value = False Then
                                STANDART(STANDARTKol, 9) = Form1.Database1DataSet1.Каталог.Rows(i).Item(20)
                            Else
                                STANDART(STANDARTKol, 9) = ""
                            End If
                            STANDART(STANDARTKol, 10) = Razdel
                            ' STANDARTKol now points at the next free STANDART row.
                            STANDARTKol = STANDARTKol + 1

                        Else
                            ' The bound is fixed on entry, so the append inside the loop cannot
                            ' cause any extra iterations.
                            For q6 As Integer = 0 To STANDARTKol - 1
                                If SORT2 = "0" Then
                                    If STANDART(q6, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1) Then
                                        ' For example, an existing "4" plus 4 gives "8", stored as
                                        ' text.
                                        STANDART(q6, 4) = CStr(CDbl(STANDART(q6, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                Else
                                    ' A match in sectioned mode requires the same key and the same
                                    ' section text in column 10.
                                    If STANDART(q6, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1) And STANDART(q6, 10) = Razdel Then

                                        STANDART(q6, 4) = CStr(CDbl(STANDART(q6, 4)) + CDbl(el1))
                                        Exit For
                                    End If

                                End If
                                ' If no row matched before the last index, this test appends a new
                                ' STANDART row.
                                If q6 = STANDARTKol - 1 And (STANDART(q6, 1) <> Form1.Database1DataSet1.Каталог.Rows(i).Item(1) Or STANDART(q6, 10) <> Razdel) Then
                                    STANDART(STANDARTKol, 0) = Form1.Database1DataSet1.Каталог.Rows(i).Item(2)
                                    STANDART(STANDARTKol, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1)
                                    STANDART(STANDARTKol, 2) = Form1.Database1DataSet1.Каталог.Rows(i).Item(10)
                                    STANDART(STANDARTKol, 3) = Form1.Database1DataSet1.Каталог.Rows(i).Item(13)
                                    STANDART(STANDARTKol, 4) = el1
                                    Try
                                        STANDART(STANDARTKol, 5) = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(i).Item(4)) / 1000, "0.000")
                                    Catch ex As Exception

                                    End Try

                                    STANDART(STANDARTKol, 6) = Form1.Database1DataSet1.Каталог.Rows(i).Item(12)
                                    STANDART(STANDARTKol, 8) = ""
                                    If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) Is DBNull.Value = False Then
                                        If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                            Dim SSL11 = Form1.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                            STANDART(STANDARTKol, 8) = SSL11(0)
                                        End If

                                    End If
                                    If Form1.Database1DataSet1.Каталог.Rows(i).Item(20) Is DBNull.Value = False Then
                                        STANDART(STANDARTKol, 9) = Form1.Database1DataSet1.Каталог.Rows(i).Item(20)
                                    Else
                                        STANDART(STANDARTKol, 9) = ""
                                    End If
                                    STANDART(STANDARTKol, 10) = Razdel
                                    ' This is the last iteration, so the loop ends after the
                                    ' increment.
                                    STANDARTKol = STANDARTKol + 1

                                End If
                            Next q6

                        End If
                    End If

                    ' Rows categorised as "Инструмент" go to INSTRUMENT with the same layout and
                    ' merge rules.
                    If Form1.Database1DataSet1.Каталог.Rows(i).Item(6) = "Инструмент" Then
                        ' The first INSTRUMENT row is written directly because an empty array
                        ' gives the merge loop nothing to run over.
                        If INSTRUMENTKol = 0 Then
                            INSTRUMENT(INSTRUMENTKol, 0) = Form1.Database1DataSet1.Каталог.Rows(i).Item(2)
                            INSTRUMENT(INSTRUMENTKol, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1)
                            INSTRUMENT(INSTRUMENTKol, 2) = Form1.Database1DataSet1.Каталог.Rows(i).Item(10)
                            INSTRUMENT(INSTRUMENTKol, 3) = Form1.Database1DataSet1.Каталог.Rows(i).Item(13)
                            INSTRUMENT(INSTRUMENTKol, 4) = el1
                            Try
                                ' For example, an Item(4) of 12500 becomes "12.500". A null value
                                ' leaves the slot unchanged.
                                INSTRUMENT(INSTRUMENTKol, 5) = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(i).Item(4)) / 1000, "0.000")
                            Catch ex As Exception

                            End Try

                            INSTRUMENT(INSTRUMENTKol, 6) = Form1.Database1DataSet1.Каталог.Rows(i).Item(12)
                            INSTRUMENT(INSTRUMENTKol, 8) = ""
                            If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) Is DBNull.Value = False Then
                                If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                    Dim SSL12 = Form1.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                    INSTRUMENT(INSTRUMENTKol, 8) = SSL12(0)
                                End If

                            End If
                            If Form1.Database1DataSet1.Каталог.Rows(i).Item(20) Is DBNull.Value = False Then
                                INSTRUMENT(INSTRUMENTKol, 9) = Form1.Database1DataSet1.Каталог.Rows(i).Item(20)
                            Else
                                INSTRUMENT(INSTRUMENTKol, 9) = ""
                            End If
                            INSTRUMENT(INSTRUMENTKol, 10) = Razdel
                            ' INSTRUMENTKol is incremented only after the new row is fully
                            ' written.
                            INSTRUMENTKol = INSTRUMENTKol + 1

                        Else


                            ' A merge in this loop adds to exactly one INSTRUMENT row; otherwise
                            ' the last iteration appends.
                            For q7 As Integer = 0 To INSTRUMENTKol - 1
                                If SORT2 = "0" Then
                                    If INSTRUMENT(q7, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1) Then
                                        ' The existing text and el1 are both parsed with CDbl. For
                                        ' example, "2" plus "3" gives "5", not the concatenation
                                        ' "23".
                                        INSTRUMENT(q7, 4) = CStr(CDbl(INSTRUMENT(q7, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                Else
                                    ' In sectioned mode the same key in two sections is kept as
                                    ' two separate INSTRUMENT rows.
                                    If INSTRUMENT(q7, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1) And INSTRUMENT(q7, 10) = Razdel Then
                                        INSTRUMENT(q7, 4) = CStr(CDbl(INSTRUMENT(q7, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                End If

                                ' This point is reached at the last index only when nothing
                                ' matched, and the test then appends.
                                If q7 = INSTRUMENTKol - 1 And (INSTRUMENT(q7, 1) <> Form1.Database1DataSet1.Каталог.Rows(i).Item(1) Or INSTRUMENT(q7, 10) <> Razdel) Then
                                    INSTRUMENT(INSTRUMENTKol, 0) = Form1.Database1DataSet1.Каталог.Rows(i).Item(2)
                                    INSTRUMENT(INSTRUMENTKol, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1)
                                    INSTRUMENT(INSTRUMENTKol, 2) = Form1.Database1DataSet1.Каталог.Rows(i).Item(10)
                                    INSTRUMENT(INSTRUMENTKol, 3) = Form1.Database1DataSet1.Каталог.Rows(i).Item(13)
                                    INSTRUMENT(INSTRUMENTKol, 4) = el1
                                    Try
                                        INSTRUMENT(INSTRUMENTKol, 5) = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(i).Item(4)) / 1000, "0.000")
                                    Catch ex As Exception

                                    End Try

                                    INSTRUMENT(INSTRUMENTKol, 6) = Form1.Database1DataSet1.Каталог.Rows(i).Item(12)
                                    INSTRUMENT(INSTRUMENTKol, 8) = ""
                                    If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) Is DBNull.Value = False Then
                                        If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                            Dim SSL13 = Form1.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                            INSTRUMENT(INSTRUMENTKol, 8) = SSL13(0)
                                        End If

                                    End If
                                    If Form1.Database1DataSet1.Каталог.Rows(i).Item(20) Is DBNull.Value = False Then
                                        INSTRUMENT(INSTRUMENTKol, 9) = Form1.Database1DataSet1.Каталог.Rows(i).Item(20)
                                    Else
                                        INSTRUMENT(INSTRUMENTKol, 9) = ""
                                    End If
                                    INSTRUMENT(INSTRUMENTKol, 10) = Razdel
                                    ' The counter increment at the last index ends the loop.
                                    INSTRUMENTKol = INSTRUMENTKol + 1

                                End If
                            Next q7

                        End If
                    End If

                    ' Rows categorised as "Деревянные изделия" go to DEREVO with the same layout
                    ' and merge rules.
                    If Form1.Database1DataSet1.Каталог.Rows(i).Item(6) = "Деревянные изделия" Then
                        ' The first DEREVO row is written directly because the merge loop cannot
                        ' append to an empty array.
                        If DEREVOKol = 0 Then
                            DEREVO(DEREVOKol, 0) = Form1.Database1DataSet1.Каталог.Rows(i).Item(2)
                            DEREVO(DEREVOKol, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1)
                            DEREVO(DEREVOKol, 2) = Form1.Database1DataSet1.Каталог.Rows(i).Item(10)
                            DEREVO(DEREVOKol, 3) = Form1.Database1DataSet1.Каталог.Rows(i).Item(13)
                            DEREVO(DEREVOKol, 4) = el1
                            Try
                                ' For example, an Item(4) of 800 becomes "0.800".
                                DEREVO(DEREVOKol, 5) = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(i).Item(4)) / 1000, "0.000")
                            Catch ex As Exception

                            End Try

                            DEREVO(DEREVOKol, 6) = Form1.Database1DataSet1.Каталог.Rows(i).Item(12)
                            DEREVO(DEREVOKol, 8) = ""
                            If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) Is DBNull.Value = False Then
                                If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                    Dim SSL14 = Form1.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                    DEREVO(DEREVOKol, 8) = SSL14(0)
                                End If

                            End If
                            If Form1.Database1DataSet1.Каталог.Rows(i).Item(20) Is DBNull.Value = False Then
                                DEREVO(DEREVOKol, 9) = Form1.Database1DataSet1.Каталог.Rows(i).Item(20)
                            Else
                                DEREVO(DEREVOKol, 9) = ""
                            End If
                            DEREVO(DEREVOKol, 10) = Razdel
                            ' DEREVOKol now equals the count of filled DEREVO rows.
                            DEREVOKol = DEREVOKol + 1

                        Else
                            ' With one DEREVO row, the loop runs once at q8 = 0. That single
                            ' iteration either merges or appends.
                            For q8 As Integer = 0 To DEREVOKol - 1
                                If SORT2 = "0" Then
                                    If DEREVO(q8, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1) Then
                                        ' For example, an existing "0.5" plus 0.5 gives "1".
                                        DEREVO(q8, 4) = CStr(CDbl(DEREVO(q8, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                Else
                                    ' The section must also match when SORT2 is not "0". The blank
                                    ' line below changes nothing.
                                    If DEREVO(q8, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1) And DEREVO(q8, 10) = Razdel Then

                                        DEREVO(q8, 4) = CStr(CDbl(DEREVO(q8, 4)) + CDbl(el1))
                                        Exit For
                                    End If

                                End If
                                ' This test appends only after no match was found among the filled
                                ' DEREVO rows.
                                If q8 = DEREVOKol - 1 And (DEREVO(q8, 1) <> Form1.Database1DataSet1.Каталог.Rows(i).Item(1) Or DEREVO(q8, 10) <> Razdel) Then

                                    DEREVO(DEREVOKol, 0) = Form1.Database1DataSet1.Каталог.Rows(i).Item(2)
                                    DEREVO(DEREVOKol, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1)
                                    DEREVO(DEREVOKol, 2) = Form1.Database1DataSet1.Каталог.Rows(i).Item(10)
                                    DEREVO(DEREVOKol, 3) = Form1.Database1DataSet1.Каталог.Rows(i).Item(13)
                                    DEREVO(DEREVOKol, 4) = el1
                                    Try
                                        DEREVO(DEREVOKol, 5) = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(i).Item(4)) / 1000, "0.000")
                                    Catch ex As Exception

                                    End Try

                                    DEREVO(DEREVOKol, 6) = Form1.Database1DataSet1.Каталог.Rows(i).Item(12)
                                    DEREVO(DEREVOKol, 8) = ""
                                    If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) Is DBNull.Value = False Then
                                        If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                            Dim SSL15 = Form1.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                            DEREVO(DEREVOKol, 8) = SSL15(0)
                                        End If

                                    End If
                                    If Form1.Database1DataSet1.Каталог.Rows(i).Item(20) Is DBNull.Value = False Then
                                        DEREVO(DEREVOKol, 9) = Form1.Database1DataSet1.Каталог.Rows(i).Item(20)
                                    Else
                                        DEREVO(DEREVOKol, 9) = ""
                                    End If
                                    DEREVO(DEREVOKol, 10) = Razdel
                                    ' The increment at the last iteration ends the loop.
                                    DEREVOKol = DEREVOKol + 1

                                End If
                            Next q8
                        End If
                    End If

                    ' Rows categorised as "Сборочный узел" go to SBORUZEL with the same layout and
                    ' merge rules.
                    If Form1.Database1DataSet1.Каталог.Rows(i).Item(6) = "Сборочный узел" Then

                        ' The first SBORUZEL row is written directly because an empty array skips
                        ' the merge loop.
                        If SBORUZELKol = 0 Then
                            SBORUZEL(SBORUZELKol, 0) = Form1.Database1DataSet1.Каталог.Rows(i).Item(2)
                            SBORUZEL(SBORUZELKol, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1)
                            SBORUZEL(SBORUZELKol, 2) = Form1.Database1DataSet1.Каталог.Rows(i).Item(10)
                            SBORUZEL(SBORUZELKol, 3) = Form1.Database1DataSet1.Каталог.Rows(i).Item(13)
                            SBORUZEL(SBORUZELKol, 4) = el1
                            Try
                                ' For example, an Item(4) of 1500 becomes "1.500".
                                SBORUZEL(SBORUZELKol, 5) = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(i).Item(4)) / 1000, "0.000")
                            Catch ex As Exception

                            End Try

                            SBORUZEL(SBORUZELKol, 6) = Form1.Database1DataSet1.Каталог.Rows(i).Item(12)
                            SBORUZEL(SBORUZELKol, 8) = ""
                            If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) Is DBNull.Value = False Then
                                If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                    Dim SSL16 = Form1.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                    SBORUZEL(SBORUZELKol, 8) = SSL16(0)
                                End If

                            End If
                            If Form1.Database1DataSet1.Каталог.Rows(i).Item(20) Is DBNull.Value = False Then
                                SBORUZEL(SBORUZELKol, 9) = Form1.Database1DataSet1.Каталог.Rows(i).Item(20)
                            Else
                                SBORUZEL(SBORUZELKol, 9) = ""
                            End If
                            SBORUZEL(SBORUZELKol, 10) = Razdel
                            ' SBORUZELKol now points at the next free SBORUZEL row.
                            SBORUZELKol = SBORUZELKol + 1

                        Else


                            ' The bound is fixed on entry, so at most one append happens per call.
                            For q9 As Integer = 0 To SBORUZELKol - 1
                                If SORT2 = "0" Then
                                    If SBORUZEL(q9, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1) Then
                                        ' For example, an existing "7" plus 3 gives "10".
                                        SBORUZEL(q9, 4) = CStr(CDbl(SBORUZEL(q9, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                Else
                                    ' In sectioned mode, the key and the section text must both
                                    ' match.
                                    If SBORUZEL(q9, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1) And SBORUZEL(q9, 10) = Razdel Then
                                        SBORUZEL(q9, 4) = CStr(CDbl(SBORUZEL(q9, 4)) + CDbl(el1))
                                        Exit For
                                    End If

                                End If
                                ' Reaching the last index with no match leads to an append at
                                ' index SBORUZELKol.
                                If q9 = SBORUZELKol - 1 And (SBORUZEL(q9, 1) <> Form1.Database1DataSet1.Каталог.Rows(i).Item(1) Or SBORUZEL(q9, 10) <> Razdel) Then
                                    SBORUZEL(SBORUZELKol, 0) = Form1.Database1DataSet1.Каталог.Rows(i).Item(2)
                                    SBORUZEL(SBORUZELKol, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1)
                                    SBORUZEL(SBORUZELKol, 2) = Form1.Database1DataSet1.Каталог.Rows(i).Item(10)
                                    SBORUZEL(SBORUZELKol, 3) = Form1.Database1DataSet1.Каталог.Rows(i).Item(13)
                                    SBORUZEL(SBORUZELKol, 4) = el1
                                    Try
                                        SBORUZEL(SBORUZELKol, 5) = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(i).Item(4)) / 1000, "0.000")
                                    Catch ex As Exception

                                    End Try

                                    SBORUZEL(SBORUZELKol, 6) = Form1.Database1DataSet1.Каталог.Rows(i).Item(12)
                                    SBORUZEL(SBORUZELKol, 8) = ""
                                    If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) Is DBNull.Value = False Then
                                        If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                            Dim SSL17 = Form1.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                            SBORUZEL(SBORUZELKol, 8) = SSL17(0)
                                        End If

                                    End If
                                    If Form1.Database1DataSet1.Каталог.Rows(i).Item(20) Is DBNull.Value = False Then
                                        SBORUZEL(SBORUZELKol, 9) = Form1.Database1DataSet1.Каталог.Rows(i).Item(20)
                                    Else
                                        SBORUZEL(SBORUZELKol, 9) = ""
                                    End If
                                    SBORUZEL(SBORUZELKol, 10) = Razdel
                                    ' This increment is on the final iteration, so the loop ends.
                                    SBORUZELKol = SBORUZELKol + 1

                                End If
                            Next q9

                        End If
                    End If

                    ' Rows categorised as "Металлопрокат" go to MATPROKAT, the last of the ten
                    ' arrays. They use the same layout and merge rules.
                    If Form1.Database1DataSet1.Каталог.Rows(i).Item(6) = "Металлопрокат" Then

                        ' The first MATPROKAT row is written directly because the merge loop would
                        ' not run on an empty array.
                        If MATPROKATKol = 0 Then
                            MATPROKAT(MATPROKATKol, 0) = Form1.Database1DataSet1.Каталог.Rows(i).Item(2)
                            MATPROKAT(MATPROKATKol, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1)
                            MATPROKAT(MATPROKATKol, 2) = Form1.Database1DataSet1.Каталог.Rows(i).Item(10)
                            MATPROKAT(MATPROKATKol, 3) = Form1.Database1DataSet1.Каталог.Rows(i).Item(13)
                            MATPROKAT(MATPROKATKol, 4) = el1
                            Try
                                ' For example, an Item(4) of 6000 becomes "6.000". A failed
                                ' conversion leaves column 5 as it was.
                                MATPROKAT(MATPROKATKol, 5) = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(i).Item(4)) / 1000, "0.000")
                            Catch ex As Exception

                            End Try

                            MATPROKAT(MATPROKATKol, 6) = Form1.Database1DataSet1.Каталог.Rows(i).Item(12)
                            MATPROKAT(MATPROKATKol, 8) = ""
                            If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) Is DBNull.Value = False Then
                                If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                    Dim SSL18 = Form1.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                    MATPROKAT(MATPROKATKol, 8) = SSL18(0)
                                End If

                            End If
                            If Form1.Database1DataSet1.Каталог.Rows(i).Item(20) Is DBNull.Value = False Then
                                MATPROKAT(MATPROKATKol, 9) = Form1.Database1DataSet1.Каталог.Rows(i).Item(20)
                            Else
                                MATPROKAT(MATPROKATKol, 9) = ""
                            End If
                            MATPROKAT(MATPROKATKol, 10) = Razdel


                            ' MATPROKATKol moves only after every column of the row is set.
                            MATPROKATKol = MATPROKATKol + 1

                        Else


                            ' Every filled MATPROKAT row is compared once, and the first match
                            ' ends the loop.
                            For q10 As Integer = 0 To MATPROKATKol - 1
                                If SORT2 = "0" Then
                                    If MATPROKAT(q10, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1) Then
                                        ' For example, an existing "2.5" plus 1.5 gives "4".
                                        MATPROKAT(q10, 4) = CStr(CDbl(MATPROKAT(q10, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                Else
                                    ' Sectioned mode keeps equal keys in different sections as
                                    ' separate MATPROKAT rows.
                                    If MATPROKAT(q10, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1) And MATPROKAT(q10, 10) = Razdel Then
                                        MATPROKAT(q10, 4) = CStr(CDbl(MATPROKAT(q10, 4)) + CDbl(el1))
                                        Exit For
                                    End If

                                End If
                                ' This point is reached only without an earlier match, and the
                                ' test appends a new row.
                                If q10 = MATPROKATKol - 1 And (MATPROKAT(q10, 1) <> Form1.Database1DataSet1.Каталог.Rows(i).Item(1) Or MATPROKAT(q10, 10) <> Razdel) Then
                                    MATPROKAT(MATPROKATKol, 0) = Form1.Database1DataSet1.Каталог.Rows(i).Item(2)
                                    MATPROKAT(MATPROKATKol, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1)
                                    MATPROKAT(MATPROKATKol, 2) = Form1.Database1DataSet1.Каталог.Rows(i).Item(10)
                                    MATPROKAT(MATPROKATKol, 3) = Form1.Database1DataSet1.Каталог.Rows(i).Item(13)
                                    MATPROKAT(MATPROKATKol, 4) = el1
                                    Try
                                        MATPROKAT(MATPROKATKol, 5) = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(i).Item(4)) / 1000, "0.000")
                                    Catch ex As Exception

                                    End Try

                                    MATPROKAT(MATPROKATKol, 6) = Form1.Database1DataSet1.Каталог.Rows(i).Item(12)
                                    MATPROKAT(MATPROKATKol, 8) = ""
                                    If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) Is DBNull.Value = False Then
                                        If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                            Dim SSL19 = Form1.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                            MATPROKAT(MATPROKATKol, 8) = SSL19(0)
                                        End If

                                    End If
                                    If Form1.Database1DataSet1.Каталог.Rows(i).Item(20) Is DBNull.Value = False Then
                                        MATPROKAT(MATPROKATKol, 9) = Form1.Database1DataSet1.Каталог.Rows(i).Item(20)
                                    Else
                                        MATPROKAT(MATPROKATKol, 9) = ""
                                    End If
                                    MATPROKAT(MATPROKATKol, 10) = Razdel
                                    ' The increment at the last index ends the loop.
                                    MATPROKATKol = MATPROKATKol + 1

                                End If
                            Next q10

                        End If
                    End If

                    ' The scan stops at the first catalog row whose key equals el, whether or not
                    ' its category matched any array. Later catalog rows with the same key are
                    ' never looked at.
                    Exit For

                End If
            Next i
        Catch ex As Exception

        End Try
    End Sub
End Class
