' Adds one catalogue item to one of several caller-owned lists, chosen by the item's category, and
' sums the quantity when the item is already listed. Zapolnenie scans Form1's catalogue table for
' the first row whose column 1 and column 10, joined by a space, equal el. Column 6 of that row
' picks a target array, and each array comes with a ByRef counter. The counter is both the number
' of filled rows and the index of the next free row. The caller keeps the same arrays and counters
' across calls, with counters starting at zero and arrays sized for every row that will be
' appended, so repeated calls build up the lists. Any exception inside the scan ends the call
' quietly, and whatever was written before it stays in place.
Partial Public Class Form2
    Inherits Form

    ''' <summary>
    ''' Each array parameter is read as a table whose second index picks a column. Column 0 is
    ''' catalogue column 2, column 1 is catalogue column 1, column 2 is catalogue column 10, column
    ''' 3 is catalogue column 13, and column 4 is the quantity el1. Column 5 is catalogue column 4
    ''' divided by 1000, column 6 is catalogue column 12, column 8 is the first "^" part of column
    ''' 21, and column 9 is column 20. Column 7 is not written by this method. Each Kol argument is
    ''' raised in place when a row is appended.
    ''' </summary>
    Public Sub Zapolnenie(ByRef el As Object, ByRef el1 As Object, ByRef ZHB As Object, ByRef ZHBKol As Integer, ByRef ARM As Object, ByRef ARMKol As Integer, ByRef STAL As Object, ByRef STALKol As Integer, _
                          ByRef ELECTROT As Object, ByRef ELECTROTKol As Integer, ByRef MATER As Object, ByRef MATERKol As Integer, ByRef STANDART As Object, ByRef STANDARTKol As Integer, ByRef INSTRUMENT As Object, ByRef INSTRUMENTKol As Integer, _
                          ByRef DEREVO As Object, ByRef DEREVOKol As Integer, ByRef SBORUZEL As Object, ByRef SBORUZELKol As Integer, ByRef MATPROKAT As Object, ByRef MATPROKATKol As Integer)
        ' The whole scan sits in one Try with an empty Catch. A failed conversion, a missing
        ' column or a row index past an array's bound ends the call without any message. Rows and
        ' counter increments made before the failure remain visible to the caller, because the
        ' counters are ByRef and the arrays are shared objects.
        Try
            ' Catalogue rows are visited in table order, and Rows.Count is read once when the loop
            ' starts. An empty catalogue leaves every array and counter as it was, and so does a
            ' catalogue with no row matching el.
            For i As Integer = 0 To Form1.Database1DataSet1.Каталог.Rows.Count - 1
                ' Match rule: catalogue column 1, one space, then catalogue column 10 must equal
                ' el as a whole. For example, a row holding "A" in column 1 and "B" in column 10
                ' matches el = "A B". Because el and the items are Object, the concatenation and
                ' the comparison are resolved at run time.
                If Form1.Database1DataSet1.Каталог.Rows(i).Item(1) + " " + Form1.Database1DataSet1.Каталог.Rows(i).Item(10) = el Then
                    ' The category text in column 6 selects the target array. The category blocks
                    ' below are separate If statements, but each tests a different string, so one
                    ' catalogue row lands in at most one list. A category that none of them names
                    ' adds nothing, and the scan still stops at the Exit For at the end of the
                    ' match.
                    If Form1.Database1DataSet1.Каталог.Rows(i).Item(6) = "Металлопрокат" Then
                        ' An empty list is filled directly at row 0. The merge loop in the Else
                        ' branch runs j from 0 to MATPROKATKol - 1, so with a count of 0 it has no
                        ' passes and could never add the first row. Every category block below
                        ' repeats this two-branch shape.
                        If MATPROKATKol = 0 Then
                            ' Columns 1 and 2 receive the same two catalogue fields that form the
                            ' match key. Later calls compare against these stored values when
                            ' deciding whether to merge or append.
                            MATPROKAT(MATPROKATKol, 0) = Form1.Database1DataSet1.Каталог.Rows(i).Item(2)
                            MATPROKAT(MATPROKATKol, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1)
                            MATPROKAT(MATPROKATKol, 2) = Form1.Database1DataSet1.Каталог.Rows(i).Item(10)
                            MATPROKAT(MATPROKATKol, 3) = Form1.Database1DataSet1.Каталог.Rows(i).Item(13)
                            ' The quantity is stored exactly as passed, without conversion. A
                            ' later merge turns it into a Double and writes back a string produced
                            ' by CStr, so a row that was merged holds text even if el1 was
                            ' numeric.
                            MATPROKAT(MATPROKATKol, 4) = el1
                            Try
                                ' Mass-style scaling: catalogue column 4 is divided by 1000 and
                                ' shown with three decimals, so 2500 gives "2.500", with the
                                ' decimal mark taken from the current culture. If column 4 is
                                ' DBNull or not numeric, CDbl throws and the inner Catch swallows
                                ' the error. Column 5 then keeps whatever the array already held
                                ' at that position.
                                MATPROKAT(MATPROKATKol, 5) = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(i).Item(4)) / 1000, "0.000")
                            Catch ex As Exception

                            End Try

                            ' Catalogue column 12 is copied as is, with no DBNull check. A DBNull
                            ' there is stored in column 6 unchanged.
                            MATPROKAT(MATPROKATKol, 6) = Form1.Database1DataSet1.Каталог.Rows(i).Item(12)
                            ' Column 8 is set to an empty string first, so it stays empty when
                            ' column 21 is DBNull or an empty string and the two checks below skip
                            ' the split.
                            MATPROKAT(MATPROKATKol, 8) = ""
                            ' The DBNull test runs before the empty-string comparison on the next
                            ' line. The string comparison is therefore made only on a non-null
                            ' value.
                            If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) Is System.DBNull.Value = False Then
                                If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                    ' Only the text before the first "^" is kept: "X^Y^Z" gives
                                    ' "X". A value with no "^" splits into a single element, so
                                    ' st(0) is then the whole text.
                                    Dim st() As String = Form1.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                    MATPROKAT(MATPROKATKol, 8) = st(0)
                                End If
                            End If
                            ' Column 9 copies catalogue column 20, and DBNull is replaced by an
                            ' empty string so that column 9 always holds something assigned in
                            ' this call.
                            If Form1.Database1DataSet1.Каталог.Rows(i).Item(20) Is System.DBNull.Value = False Then
                                MATPROKAT(MATPROKATKol, 9) = Form1.Database1DataSet1.Каталог.Rows(i).Item(20)
                            Else
                                MATPROKAT(MATPROKATKol, 9) = ""
                            End If
                            ' The counter now points at the next free row. Because it is passed
                            ' ByRef, the caller sees the new count, and the next call with the
                            ' same arrays appends after this row.
                            MATPROKATKol = MATPROKATKol + 1
                        Else
                            'NEWADD
                            For j As Integer = 0 To MATPROKATKol - 1
                                ' Listed rows are matched on name plus mark: column 1 (catalogue
                                ' Item(1)) and column 2 (Item(10)). An item whose name and mark are
                                ' already listed adds its quantity to that row. The row keeps the
                                ' mass and attributes it was first written with. The first matching
                                ' row wins because of the Exit For below.
                                If MATPROKAT(j, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1) And MATPROKAT(j, 2) = Form1.Database1DataSet1.Каталог.Rows(i).Item(10) Then
                                    ' Quantities are summed as Doubles and written back as a
                                    ' string. For example, a stored "2" plus el1 = "3" gives "5".
                                    ' If either value does not convert, CDbl throws and the outer
                                    ' Catch ends the whole call with this row unchanged.
                                    MATPROKAT(j, 4) = CStr(CDbl(MATPROKAT(j, 4)) + CDbl(el1))
                                    ' Exit For leaves only this j loop. The category tests after
                                    ' this block still run, but none of them can match, because
                                    ' column 6 already equalled "Металлопрокат".
                                    Exit For
                                Else
                                    ' When the last listed row has been checked with no name and mark
                                    ' match, the item is appended at row MATPROKATKol and the
                                    ' counter grows. The upper bound of this For was fixed when
                                    ' the loop began, so the loop does not go on to visit the new
                                    ' row; it simply ends. Example: with 3 rows listed, j runs 0
                                    ' to 2, the new item goes into row 3 and the counter becomes
                                    ' 4.
                                    If j = MATPROKATKol - 1 And (MATPROKAT(j, 1) <> Form1.Database1DataSet1.Каталог.Rows(i).Item(1) Or MATPROKAT(j, 2) <> Form1.Database1DataSet1.Каталог.Rows(i).Item(10)) Then
                                        ' The append needs a free row at index MATPROKATKol. If
                                        ' the array has no such row, the first assignment throws,
                                        ' the outer Catch ends the call and the counter is not
                                        ' raised.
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
                                        If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) Is System.DBNull.Value = False Then
                                            If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                                Dim st() As String = Form1.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                                MATPROKAT(MATPROKATKol, 8) = st(0)
                                            End If
                                        End If
                                        If Form1.Database1DataSet1.Каталог.Rows(i).Item(20) Is System.DBNull.Value = False Then
                                            MATPROKAT(MATPROKATKol, 9) = Form1.Database1DataSet1.Каталог.Rows(i).Item(20)
                                        Else
                                            MATPROKAT(MATPROKATKol, 9) = ""
                                        End If
                                        MATPROKATKol = MATPROKATKol + 1
                                    End If
                                End If
                            Next
                            'NEWADDEND
                        End If
                    End If
                    ' Rows of this category go to ZHB with ZHBKol. The row layout and mass format
                    ' are the same as in the Металлопрокат block; merging is on column 1 only.
                    If Form1.Database1DataSet1.Каталог.Rows(i).Item(6) = "Железобетонные элементы" Then
                        ' The same empty-list rule applies to ZHB. With ZHBKol at 0 the For j loop
                        ' below has no passes, so the first row of this category has to be written
                        ' here.
                        If ZHBKol = 0 Then
                            ZHB(ZHBKol, 0) = Form1.Database1DataSet1.Каталог.Rows(i).Item(2)
                            ZHB(ZHBKol, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1)
                            ZHB(ZHBKol, 2) = Form1.Database1DataSet1.Каталог.Rows(i).Item(10)
                            ZHB(ZHBKol, 3) = Form1.Database1DataSet1.Каталог.Rows(i).Item(13)
                            ZHB(ZHBKol, 4) = el1
                            Try
                                ' Example for this list: a catalogue column 4 value of 1234 gives
                                ' "1.234" in column 5. A value that does not convert leaves the
                                ' cell as it was, and the row is still added.
                                ZHB(ZHBKol, 5) = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(i).Item(4)) / 1000, "0.000")
                            Catch ex As Exception

                            End Try

                            ZHB(ZHBKol, 6) = Form1.Database1DataSet1.Каталог.Rows(i).Item(12)
                            ZHB(ZHBKol, 8) = ""
                            If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) Is System.DBNull.Value = False Then
                                If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                    Dim st() As String = Form1.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                    ZHB(ZHBKol, 8) = st(0)
                                End If
                            End If
                            If Form1.Database1DataSet1.Каталог.Rows(i).Item(20) Is System.DBNull.Value = False Then
                                ZHB(ZHBKol, 9) = Form1.Database1DataSet1.Каталог.Rows(i).Item(20)
                            Else
                                ZHB(ZHBKol, 9) = ""
                            End If
                            ' Raising ZHBKol only after every column is filled means that, when no
                            ' exception occurs, the counter never covers a half-filled row.
                            ZHBKol = ZHBKol + 1
                        Else
                            'NEWADD
                            For j As Integer = 0 To ZHBKol - 1
                                ' Only column 1 is compared here. Two catalogue rows with the same
                                ' column 1 but different column 10 therefore fold into one ZHB
                                ' row. That row keeps column 2 and the other attributes from
                                ' whichever of them was listed first.
                                If ZHB(j, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1) Then
                                    ' Example: ZHB(j, 4) = "4" and el1 = "1.5" give "5.5" under a
                                    ' culture whose decimal mark is a period. The sum is stored as
                                    ' text, not as a number.
                                    ZHB(j, 4) = CStr(CDbl(ZHB(j, 4)) + CDbl(el1))
                                    Exit For
                                Else
                                    ' This is reached only on the last listed row after every
                                    ' earlier row failed to match. The second half of the And
                                    ' repeats the comparison that already failed in the If above.
                                    If j = ZHBKol - 1 And ZHB(j, 1) <> Form1.Database1DataSet1.Каталог.Rows(i).Item(1) Then
                                        ' New ZHB rows go at index ZHBKol, so the array needs at
                                        ' least one spare row beyond the current count or the
                                        ' outer Catch ends the call.
                                        ZHB(ZHBKol, 0) = Form1.Database1DataSet1.Каталог.Rows(i).Item(2)
                                        ZHB(ZHBKol, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1)
                                        ZHB(ZHBKol, 2) = Form1.Database1DataSet1.Каталог.Rows(i).Item(10)
                                        ZHB(ZHBKol, 3) = Form1.Database1DataSet1.Каталог.Rows(i).Item(13)
                                        ZHB(ZHBKol, 4) = el1
                                        Try
                                            ZHB(ZHBKol, 5) = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(i).Item(4)) / 1000, "0.000")
                                        Catch ex As Exception

                                        End Try
                                        ZHB(ZHBKol, 6) = Form1.Database1DataSet1.Каталог.Rows(i).Item(12)
                                        ZHB(ZHBKol, 8) = ""
                                        If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) Is System.DBNull.Value = False Then
                                            If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                                Dim st() As String = Form1.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                                ZHB(ZHBKol, 8) = st(0)
                                            End If
                                        End If
                                        If Form1.Database1DataSet1.Каталог.Rows(i).Item(20) Is System.DBNull.Value = False Then
                                            ZHB(ZHBKol, 9) = Form1.Database1DataSet1.Каталог.Rows(i).Item(20)
                                        Else
                                            ZHB(ZHBKol, 9) = ""
                                        End If
                                        ZHBKol = ZHBKol + 1
                                    End If
                                End If
                            Next
                            'NEWADDEND
                        End If
                    End If
                    ' Rows of this category go to ARM with ARMKol, with the same row layout as the
                    ' Металлопрокат block; merging is on column 1 only.
                    If Form1.Database1DataSet1.Каталог.Rows(i).Item(6) = "Линейная арматура" Then
                        ' ARM starts the same way: a zero ARMKol means the list is empty, and the
                        ' row is written straight into index 0.
                        If ARMKol = 0 Then
                            ARM(ARMKol, 0) = Form1.Database1DataSet1.Каталог.Rows(i).Item(2)
                            ARM(ARMKol, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1)
                            ARM(ARMKol, 2) = Form1.Database1DataSet1.Каталог.Rows(i).Item(10)
                            ARM(ARMKol, 3) = Form1.Database1DataSet1.Каталог.Rows(i).Item(13)
                            ARM(ARMKol, 4) = el1
                            Try
                                ' Catalogue column 4 goes through CDbl before the division. A text
                                ' value that does not convert is skipped silently, and ARM column
                                ' 5 keeps its earlier content.
                                ARM(ARMKol, 5) = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(i).Item(4)) / 1000, "0.000")
                            Catch ex As Exception

                            End Try
                            ARM(ARMKol, 6) = Form1.Database1DataSet1.Каталог.Rows(i).Item(12)
                            ARM(ARMKol, 8) = ""
                            If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) Is System.DBNull.Value = False Then
                                If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                    Dim st() As String = Form1.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                    ARM(ARMKol, 8) = st(0)
                                End If
                            End If
                            If Form1.Database1DataSet1.Каталог.Rows(i).Item(20) Is System.DBNull.Value = False Then
                                ARM(ARMKol, 9) = Form1.Database1DataSet1.Каталог.Rows(i).Item(20)
                            Else
                                ARM(ARMKol, 9) = ""
                            End If
                            ARMKol = ARMKol + 1
                        Else
                            'NEWADD
                            For j As Integer = 0 To ARMKol - 1
                                ' Matching on column 1 alone means the first ARM row with that
                                ' column 1 absorbs the quantity, even if its column 2 differs from
                                ' this catalogue row's column 10.
                                If ARM(j, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1) Then
                                    ARM(j, 4) = CStr(CDbl(ARM(j, 4)) + CDbl(el1))
                                    Exit For
                                Else
                                    ' The append fires only once j reaches the last filled index.
                                    ' An earlier non-matching row just lets the loop move on to
                                    ' the next j.
                                    If j = ARMKol - 1 And ARM(j, 1) <> Form1.Database1DataSet1.Каталог.Rows(i).Item(1) Then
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
                                        If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) Is System.DBNull.Value = False Then
                                            If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                                Dim st() As String = Form1.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                                ARM(ARMKol, 8) = st(0)
                                            End If
                                        End If
                                        If Form1.Database1DataSet1.Каталог.Rows(i).Item(20) Is System.DBNull.Value = False Then
                                            ARM(ARMKol, 9) = Form1.Database1DataSet1.Каталог.Rows(i).Item(20)
                                        Else
                                            ARM(ARMKol, 9) = ""
                                        End If
                                        ' The For bound was fixed at ARMKol - 1 when the loop
                                        ' began, so raising ARMKol here adds no extra pass.
                                        ARMKol = ARMKol + 1
                                    End If
                                End If
                            Next
                            'NEWADDEND
                        End If

                    End If
                    ' Rows of this category go to STAL with STALKol, with the same row layout as the
                    ' Металлопрокат block; merging is on column 1 only.
                    If Form1.Database1DataSet1.Каталог.Rows(i).Item(6) = "Металлические конструкции" Then
                        ' STAL follows the same first-row rule. Its first entry is written here
                        ' because the merge loop has no passes while STALKol is 0.
                        If STALKol = 0 Then
                            STAL(STALKol, 0) = Form1.Database1DataSet1.Каталог.Rows(i).Item(2)
                            STAL(STALKol, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1)
                            STAL(STALKol, 2) = Form1.Database1DataSet1.Каталог.Rows(i).Item(10)
                            STAL(STALKol, 3) = Form1.Database1DataSet1.Каталог.Rows(i).Item(13)
                            STAL(STALKol, 4) = el1
                            Try
                                ' As in the other lists, STAL column 5 is catalogue column 4 over
                                ' 1000 with three decimals. For example, 750 gives "0.750".
                                STAL(STALKol, 5) = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(i).Item(4)) / 1000, "0.000")
                            Catch ex As Exception

                            End Try

                            STAL(STALKol, 6) = Form1.Database1DataSet1.Каталог.Rows(i).Item(12)
                            STAL(STALKol, 8) = ""
                            If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) Is System.DBNull.Value = False Then
                                If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                    Dim st() As String = Form1.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                    STAL(STALKol, 8) = st(0)
                                End If
                            End If
                            If Form1.Database1DataSet1.Каталог.Rows(i).Item(20) Is System.DBNull.Value = False Then
                                STAL(STALKol, 9) = Form1.Database1DataSet1.Каталог.Rows(i).Item(20)
                            Else
                                STAL(STALKol, 9) = ""
                            End If
                            STALKol = STALKol + 1
                        Else
                            'NEWADD
                            For j As Integer = 0 To STALKol - 1
                                ' Equal column 1 values merge into one STAL row, so differing
                                ' column 10 values after the first are not recorded.
                                If STAL(j, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1) Then
                                    STAL(j, 4) = CStr(CDbl(STAL(j, 4)) + CDbl(el1))
                                    Exit For
                                Else
                                    ' Appending happens at most once per call, because it is tied
                                    ' to the single pass where j equals STALKol - 1.
                                    If j = STALKol - 1 And STAL(j, 1) <> Form1.Database1DataSet1.Каталог.Rows(i).Item(1) Then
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
                                        If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) Is System.DBNull.Value = False Then
                                            If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                                Dim st() As String = Form1.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                                STAL(STALKol, 8) = st(0)
                                            End If
                                        End If
                                        If Form1.Database1DataSet1.Каталог.Rows(i).Item(20) Is System.DBNull.Value = False Then
                                            STAL(STALKol, 9) = Form1.Database1DataSet1.Каталог.Rows(i).Item(20)
                                        Else
                                            STAL(STALKol, 9) = ""
                                        End If
                                        ' STALKol grows by one, and the loop ends on its own
                                        ' because its bound was set from the old count.
                                        STALKol = STALKol + 1
                                    End If
                                End If
                            Next
                            'NEWADDEND
                        End If

                    End If
                    ' Two category strings feed this one list, so ELECTROT holds items of both
                    ' categories, in the order they were first seen across calls.
                    If Form1.Database1DataSet1.Каталог.Rows(i).Item(6) = "Электротехнические изделия и прочее" Or Form1.Database1DataSet1.Каталог.Rows(i).Item(6) = "Кабельно-проводниковая продукция" Then
                        ' ELECTROTKol is shared by both categories. Its first row comes from
                        ' whichever of them is matched first.
                        If ELECTROTKol = 0 Then
                            ELECTROT(ELECTROTKol, 0) = Form1.Database1DataSet1.Каталог.Rows(i).Item(2)
                            ELECTROT(ELECTROTKol, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1)
                            ELECTROT(ELECTROTKol, 2) = Form1.Database1DataSet1.Каталог.Rows(i).Item(10)
                            ELECTROT(ELECTROTKol, 3) = Form1.Database1DataSet1.Каталог.Rows(i).Item(13)
                            ELECTROT(ELECTROTKol, 4) = el1
                            Try
                                ' Catalogue column 4 is scaled to thousandths. For example, 12
                                ' gives "0.012". A value that does not convert leaves the cell
                                ' untouched.
                                ELECTROT(ELECTROTKol, 5) = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(i).Item(4)) / 1000, "0.000")
                            Catch ex As Exception

                            End Try

                            ELECTROT(ELECTROTKol, 6) = Form1.Database1DataSet1.Каталог.Rows(i).Item(12)
                            ELECTROT(ELECTROTKol, 8) = ""
                            If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) Is System.DBNull.Value = False Then
                                If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                    Dim st() As String = Form1.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                    ELECTROT(ELECTROTKol, 8) = st(0)
                                End If
                            End If
                            If Form1.Database1DataSet1.Каталог.Rows(i).Item(20) Is System.DBNull.Value = False Then
                                ELECTROT(ELECTROTKol, 9) = Form1.Database1DataSet1.Каталог.Rows(i).Item(20)
                            Else
                                ELECTROT(ELECTROTKol, 9) = ""
                            End If
                            ELECTROTKol = ELECTROTKol + 1
                        Else
                            'NEWADD
                            For j As Integer = 0 To ELECTROTKol - 1
                                ' Merging is on column 1 only, unlike the Металлопрокат loop. Here it
                                ' also joins items across the two categories that feed this list.
                                If ELECTROT(j, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1) Then
                                    ELECTROT(j, 4) = CStr(CDbl(ELECTROT(j, 4)) + CDbl(el1))
                                    Exit For
                                Else
                                    ' The same last-row test guards the append, so a new ELECTROT
                                    ' row is added only after the whole filled range has been
                                    ' checked.
                                    If j = ELECTROTKol - 1 And ELECTROT(j, 1) <> Form1.Database1DataSet1.Каталог.Rows(i).Item(1) Then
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
                                        If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) Is System.DBNull.Value = False Then
                                            If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                                Dim st() As String = Form1.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                                ELECTROT(ELECTROTKol, 8) = st(0)
                                            End If
                                        End If
                                        If Form1.Database1DataSet1.Каталог.Rows(i).Item(20) Is System.DBNull.Value = False Then
                                            ELECTROT(ELECTROTKol, 9) = Form1.Database1DataSet1.Каталог.Rows(i).Item(20)
                                        Else
                                            ELECTROT(ELECTROTKol, 9) = ""
                                        End If
                                        ' The counter rises once per appended row and never on a
                                        ' merge, so it always equals the number of distinct column
                                        ' 1 values in this list.
                                        ELECTROTKol = ELECTROTKol + 1
                                    End If
                                End If
                            Next
                            'NEWADDEND
                        End If
                    End If
                    ' Rows of this category go to MATER with MATERKol, with the same row layout
                    ' as the Металлопрокат block; merging is on column 1 only.
                    If Form1.Database1DataSet1.Каталог.Rows(i).Item(6) = "Материалы" Then
                        ' MATER's first row is written directly for the same reason as the other
                        ' lists: the merge loop cannot run when MATERKol is 0.
                        If MATERKol = 0 Then
                            MATER(MATERKol, 0) = Form1.Database1DataSet1.Каталог.Rows(i).Item(2)
                            MATER(MATERKol, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1)
                            MATER(MATERKol, 2) = Form1.Database1DataSet1.Каталог.Rows(i).Item(10)
                            MATER(MATERKol, 3) = Form1.Database1DataSet1.Каталог.Rows(i).Item(13)
                            MATER(MATERKol, 4) = el1
                            Try
                                ' A catalogue column 4 value of 1000 gives "1.000" here. If the
                                ' value fails to convert, the catch keeps the row and skips only
                                ' column 5.
                                MATER(MATERKol, 5) = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(i).Item(4)) / 1000, "0.000")
                            Catch ex As Exception

                            End Try

                            MATER(MATERKol, 6) = Form1.Database1DataSet1.Каталог.Rows(i).Item(12)
                            MATER(MATERKol, 8) = ""
                            If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) Is System.DBNull.Value = False Then
                                If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                    Dim st() As String = Form1.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                    MATER(MATERKol, 8) = st(0)
                                End If
                            End If
                            If Form1.Database1DataSet1.Каталог.Rows(i).Item(20) Is System.DBNull.Value = False Then
                                MATER(MATERKol, 9) = Form1.Database1DataSet1.Каталог.Rows(i).Item(20)
                            Else
                                MATER(MATERKol, 9) = ""
                            End If
                            MATERKol = MATERKol + 1
                        Else
                            'NEWADD
                            For j As Integer = 0 To MATERKol - 1
                                ' The merge test is on column 1 alone. The first listed MATER row
                                ' with the same column 1 takes the quantity, and the others are
                                ' never reached because of Exit For.
                                If MATER(j, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1) Then
                                    MATER(j, 4) = CStr(CDbl(MATER(j, 4)) + CDbl(el1))
                                    Exit For
                                Else
                                    ' The append branch can run only on the final index of the
                                    ' filled range, after every earlier row failed the column 1
                                    ' test.
                                    If j = MATERKol - 1 And MATER(j, 1) <> Form1.Database1DataSet1.Каталог.Rows(i).Item(1) Then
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
                                        If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) Is System.DBNull.Value = False Then
                                            If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                                Dim st() As String = Form1.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                                MATER(MATERKol, 8) = st(0)
                                            End If
                                        End If
                                        If Form1.Database1DataSet1.Каталог.Rows(i).Item(20) Is System.DBNull.Value = False Then
                                            MATER(MATERKol, 9) = Form1.Database1DataSet1.Каталог.Rows(i).Item(20)
                                        Else
                                            MATER(MATERKol, 9) = ""
                                        End If
                                        ' After this increment the caller's MATERKol counts the
                                        ' new row, and the next call will scan it when looking for
                                        ' a merge.
                                        MATERKol = MATERKol + 1
                                    End If
                                End If
                            Next
                            'NEWADDEND
                        End If
                    End If
                    ' Rows of this category go to STANDART with STANDARTKol, with the same row
                    ' layout as the Металлопрокат block; merging is on column 1 only.
                    If Form1.Database1DataSet1.Каталог.Rows(i).Item(6) = "Стандартные изделия" Then
                        ' STANDART uses the same empty-list branch. Index 0 is filled here because
                        ' the loop bound would be -1.
                        If STANDARTKol = 0 Then
                            STANDART(STANDARTKol, 0) = Form1.Database1DataSet1.Каталог.Rows(i).Item(2)
                            STANDART(STANDARTKol, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1)
                            STANDART(STANDARTKol, 2) = Form1.Database1DataSet1.Каталог.Rows(i).Item(10)
                            STANDART(STANDARTKol, 3) = Form1.Database1DataSet1.Каталог.Rows(i).Item(13)
                            STANDART(STANDARTKol, 4) = el1
                            Try
                                ' For example, 3500 in catalogue column 4 gives "3.500". When the
                                ' value does not convert, the inner Catch keeps the rest of the
                                ' row-building going.
                                STANDART(STANDARTKol, 5) = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(i).Item(4)) / 1000, "0.000")
                            Catch ex As Exception

                            End Try

                            STANDART(STANDARTKol, 6) = Form1.Database1DataSet1.Каталог.Rows(i).Item(12)
                            STANDART(STANDARTKol, 8) = ""
                            If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) Is System.DBNull.Value = False Then
                                If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                    Dim st() As String = Form1.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                    STANDART(STANDARTKol, 8) = st(0)
                                End If
                            End If
                            If Form1.Database1DataSet1.Каталог.Rows(i).Item(20) Is System.DBNull.Value = False Then
                                STANDART(STANDARTKol, 9) = Form1.Database1DataSet1.Каталог.Rows(i).Item(20)
                            Else
                                STANDART(STANDARTKol, 9) = ""
                            End If
                            STANDARTKol = STANDARTKol + 1
                        Else
                            'NEWADD
                            For j As Integer = 0 To STANDARTKol - 1
                                ' Column 1 alone decides a merge, so a row whose column 10 differs
                                ' from the listed one still adds its quantity to that listed row.
                                If STANDART(j, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1) Then
                                    STANDART(j, 4) = CStr(CDbl(STANDART(j, 4)) + CDbl(el1))
                                    Exit For
                                Else
                                    ' Reached only on the last pass, after no listed STANDART row
                                    ' matched. This is the single place a new row joins the list
                                    ' once it has at least one row.
                                    If j = STANDARTKol - 1 And STANDART(j, 1) <> Form1.Database1DataSet1.Каталог.Rows(i).Item(1) Then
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
                                        If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) Is System.DBNull.Value = False Then
                                            If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                                Dim st() As String = Form1.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                                STANDART(STANDARTKol, 8) = st(0)
                                            End If
                                        End If
                                        If Form1.Database1DataSet1.Каталог.Rows(i).Item(20) Is System.DBNull.Value = False Then
                                            STANDART(STANDARTKol, 9) = Form1.Database1DataSet1.Каталог.Rows(i).Item(20)
                                        Else
                                            STANDART(STANDARTKol, 9) = ""
                                        End If
                                        ' STANDARTKol now points past the new row. The caller must
                                        ' keep the array large enough for the next append.
                                        STANDARTKol = STANDARTKol + 1
                                    End If
                                End If
                            Next
                            'NEWADDEND
                        End If
                    End If
                    ' Rows of this category go to INSTRUMENT with INSTRUMENTKol, with the same row
                    ' layout as the Металлопрокат block; merging is on column 1 only.
                    If Form1.Database1DataSet1.Каталог.Rows(i).Item(6) = "Инструмент" Then
                        ' INSTRUMENT follows the same first-row rule. With INSTRUMENTKol at 0 the
                        ' loop below has no passes.
                        If INSTRUMENTKol = 0 Then
                            INSTRUMENT(INSTRUMENTKol, 0) = Form1.Database1DataSet1.Каталог.Rows(i).Item(2)
                            INSTRUMENT(INSTRUMENTKol, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1)
                            INSTRUMENT(INSTRUMENTKol, 2) = Form1.Database1DataSet1.Каталог.Rows(i).Item(10)
                            INSTRUMENT(INSTRUMENTKol, 3) = Form1.Database1DataSet1.Каталог.Rows(i).Item(13)
                            INSTRUMENT(INSTRUMENTKol, 4) = el1
                            Try
                                ' Column 5 is catalogue column 4 over 1000 with three decimals.
                                ' For example, 50 gives "0.050". A failed conversion is swallowed
                                ' and the cell is left as it was.
                                INSTRUMENT(INSTRUMENTKol, 5) = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(i).Item(4)) / 1000, "0.000")

                            Catch ex As Exception

                            End Try

                            INSTRUMENT(INSTRUMENTKol, 6) = Form1.Database1DataSet1.Каталог.Rows(i).Item(12)
                            INSTRUMENT(INSTRUMENTKol, 8) = ""
                            If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) Is System.DBNull.Value = False Then
                                If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                    Dim st() As String = Form1.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                    INSTRUMENT(INSTRUMENTKol, 8) = st(0)
                                End If
                            End If
                            If Form1.Database1DataSet1.Каталог.Rows(i).Item(20) Is System.DBNull.Value = False Then
                                INSTRUMENT(INSTRUMENTKol, 9) = Form1.Database1DataSet1.Каталог.Rows(i).Item(20)
                            Else
                                INSTRUMENT(INSTRUMENTKol, 9) = ""
                            End If
                            INSTRUMENTKol = INSTRUMENTKol + 1
                        Else
                            'NEWADD
                            For j As Integer = 0 To INSTRUMENTKol - 1
                                ' A merge needs only equal column 1 values. The listed row keeps
                                ' its own attributes, and only column 4 changes.
                                If INSTRUMENT(j, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1) Then
                                    INSTRUMENT(j, 4) = CStr(CDbl(INSTRUMENT(j, 4)) + CDbl(el1))
                                    Exit For
                                Else
                                    ' The new INSTRUMENT row is appended after the last listed row
                                    ' has failed the column 1 test.
                                    If j = INSTRUMENTKol - 1 And INSTRUMENT(j, 1) <> Form1.Database1DataSet1.Каталог.Rows(i).Item(1) Then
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
                                        If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) Is System.DBNull.Value = False Then
                                            If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                                Dim st() As String = Form1.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                                INSTRUMENT(INSTRUMENTKol, 8) = st(0)
                                            End If
                                        End If
                                        If Form1.Database1DataSet1.Каталог.Rows(i).Item(20) Is System.DBNull.Value = False Then
                                            INSTRUMENT(INSTRUMENTKol, 9) = Form1.Database1DataSet1.Каталог.Rows(i).Item(20)
                                        Else
                                            INSTRUMENT(INSTRUMENTKol, 9) = ""
                                        End If
                                        ' Counting happens only here and in the first-row branch.
                                        ' A merge leaves INSTRUMENTKol unchanged.
                                        INSTRUMENTKol = INSTRUMENTKol + 1
                                    End If
                                End If
                            Next
                            'NEWADDEND
                        End If
                    End If
                    ' Rows of this category go to DEREVO with DEREVOKol, with the same row layout
                    ' as the Металлопрокат block; merging is on column 1 only.
                    If Form1.Database1DataSet1.Каталог.Rows(i).Item(6) = "Деревянные изделия" Then
                        ' DEREVO's first entry goes straight to index 0, because the merge loop
                        ' would not run while DEREVOKol is 0.
                        If DEREVOKol = 0 Then
                            DEREVO(DEREVOKol, 0) = Form1.Database1DataSet1.Каталог.Rows(i).Item(2)
                            DEREVO(DEREVOKol, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1)
                            DEREVO(DEREVOKol, 2) = Form1.Database1DataSet1.Каталог.Rows(i).Item(10)
                            DEREVO(DEREVOKol, 3) = Form1.Database1DataSet1.Каталог.Rows(i).Item(13)
                            DEREVO(DEREVOKol, 4) = el1
                            Try
                                ' Same scaling as the other lists: 1500 gives "1.500". The row is
                                ' still added when column 4 does not convert.
                                DEREVO(DEREVOKol, 5) = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(i).Item(4)) / 1000, "0.000")

                            Catch ex As Exception

                            End Try
                            DEREVO(DEREVOKol, 6) = Form1.Database1DataSet1.Каталог.Rows(i).Item(12)
                            DEREVO(DEREVOKol, 8) = ""
                            If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) Is System.DBNull.Value = False Then
                                If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                    Dim st() As String = Form1.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                    DEREVO(DEREVOKol, 8) = st(0)
                                End If
                            End If
                            If Form1.Database1DataSet1.Каталог.Rows(i).Item(20) Is System.DBNull.Value = False Then
                                DEREVO(DEREVOKol, 9) = Form1.Database1DataSet1.Каталог.Rows(i).Item(20)
                            Else
                                DEREVO(DEREVOKol, 9) = ""
                            End If
                            DEREVOKol = DEREVOKol + 1
                        Else
                            'NEWADD
                            For j As Integer = 0 To DEREVOKol - 1
                                ' Only column 1 is compared, so DEREVO rows merge across differing
                                ' column 10 values. The first listed row wins.
                                If DEREVO(j, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1) Then
                                    DEREVO(j, 4) = CStr(CDbl(DEREVO(j, 4)) + CDbl(el1))
                                    Exit For
                                Else
                                    ' This guards the only DEREVO append once the list is not
                                    ' empty. It runs when j is the last filled index and no
                                    ' earlier row matched.
                                    If j = DEREVOKol - 1 And DEREVO(j, 1) <> Form1.Database1DataSet1.Каталог.Rows(i).Item(1) Then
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
                                        If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) Is System.DBNull.Value = False Then
                                            If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                                Dim st() As String = Form1.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                                DEREVO(DEREVOKol, 8) = st(0)
                                            End If
                                        End If
                                        If Form1.Database1DataSet1.Каталог.Rows(i).Item(20) Is System.DBNull.Value = False Then
                                            DEREVO(DEREVOKol, 9) = Form1.Database1DataSet1.Каталог.Rows(i).Item(20)
                                        Else
                                            DEREVO(DEREVOKol, 9) = ""
                                        End If
                                        ' DEREVOKol rises by one. Since the caller owns it, later
                                        ' calls continue from this count.
                                        DEREVOKol = DEREVOKol + 1
                                    End If
                                End If
                            Next
                            'NEWADDEND
                        End If
                    End If
                    ' Rows of this category go to SBORUZEL with SBORUZELKol, with the same row
                    ' layout as the Металлопрокат block; merging is on column 1 only.
                    If Form1.Database1DataSet1.Каталог.Rows(i).Item(6) = "Сборочный узел" Then
                        ' SBORUZEL is the last category tested. Its first row is written here
                        ' because the merge loop has no passes at a zero count.
                        If SBORUZELKol = 0 Then
                            SBORUZEL(SBORUZELKol, 0) = Form1.Database1DataSet1.Каталог.Rows(i).Item(2)
                            SBORUZEL(SBORUZELKol, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1)
                            SBORUZEL(SBORUZELKol, 2) = Form1.Database1DataSet1.Каталог.Rows(i).Item(10)
                            SBORUZEL(SBORUZELKol, 3) = Form1.Database1DataSet1.Каталог.Rows(i).Item(13)
                            SBORUZEL(SBORUZELKol, 4) = el1
                            Try
                                ' Column 5 again holds catalogue column 4 divided by 1000. For
                                ' example, 20000 gives "20.000", and a value that does not convert
                                ' leaves the cell untouched.
                                SBORUZEL(SBORUZELKol, 5) = Format(CDbl(Form1.Database1DataSet1.Каталог.Rows(i).Item(4)) / 1000, "0.000")

                            Catch ex As Exception

                            End Try
                            SBORUZEL(SBORUZELKol, 6) = Form1.Database1DataSet1.Каталог.Rows(i).Item(12)
                            SBORUZEL(SBORUZELKol, 8) = ""
                            If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) Is System.DBNull.Value = False Then
                                If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                    Dim st() As String = Form1.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                    SBORUZEL(SBORUZELKol, 8) = st(0)
                                End If
                            End If
                            If Form1.Database1DataSet1.Каталог.Rows(i).Item(20) Is System.DBNull.Value = False Then
                                SBORUZEL(SBORUZELKol, 9) = Form1.Database1DataSet1.Каталог.Rows(i).Item(20)
                            Else
                                SBORUZEL(SBORUZELKol, 9) = ""
                            End If
                            SBORUZELKol = SBORUZELKol + 1
                        Else
                            'NEWADD
                            For j As Integer = 0 To SBORUZELKol - 1
                                ' Equal column 1 values merge into the first listed SBORUZEL row,
                                ' and its column 4 becomes the Double sum written as text.
                                If SBORUZEL(j, 1) = Form1.Database1DataSet1.Каталог.Rows(i).Item(1) Then
                                    SBORUZEL(j, 4) = CStr(CDbl(SBORUZEL(j, 4)) + CDbl(el1))
                                    Exit For
                                Else
                                    ' Only the pass with j = SBORUZELKol - 1 can append, so one
                                    ' call adds at most one SBORUZEL row.
                                    If j = SBORUZELKol - 1 And SBORUZEL(j, 1) <> Form1.Database1DataSet1.Каталог.Rows(i).Item(1) Then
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
                                        If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) Is System.DBNull.Value = False Then
                                            If Form1.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                                Dim st() As String = Form1.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                                SBORUZEL(SBORUZELKol, 8) = st(0)
                                            End If
                                        End If
                                        If Form1.Database1DataSet1.Каталог.Rows(i).Item(20) Is System.DBNull.Value = False Then
                                            SBORUZEL(SBORUZELKol, 9) = Form1.Database1DataSet1.Каталог.Rows(i).Item(20)
                                        Else
                                            SBORUZEL(SBORUZELKol, 9) = ""
                                        End If
                                        ' Here the counter grows after the last possible append of
                                        ' this call.
                                        SBORUZELKol = SBORUZELKol + 1
                                    End If
                                End If
                            Next
                            'NEWADDEND
                        End If
                    End If
                    ' The catalogue scan stops at the first row matching el, whether or not its
                    ' category chose a list. Later catalogue rows with the same key are never
                    ' read. Together with the single category match, this means one call raises at
                    ' most one counter, and only by one.
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try

    End Sub


End Class
