' Adds one picked item to one of ten caller-owned arrays, one per catalogue category, with two
' category names sharing ELECTROT. The item is given by el, its Каталог name and code joined by a
' space, and el1 is the quantity. The first Каталог row whose Item(1) and Item(10) give el is
' found, and its Item(6) chooses the list. That list then either gets a new row built from the
' catalogue fields or has el1 added to the quantity of a row already holding the item, with the
' PSORT2 value deciding whether rows from different sections merge. Each call changes at most one
' row of one list, and the arrays and counters carry all state from one call to the next.
Partial Public Class Form200
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every array is written in place and must be two-dimensional with at least 11 columns and a
    ''' free row at index Kol. The matching Kol counts the rows in use and rises by one per new row.
    ''' Nothing here grows an array, so a write past the last row throws and the outer Catch ends
    ''' the call. Columns are: 0 Item(2), 1 Item(1) (the merge key; for Металлопрокат with column
    ''' 2), 2 Item(10), 3 Item(13), 4 quantity, 5 Item(4) / 1000, 6 Item(12), 8 first part of
    ''' Item(21), 9 Item(20), 10 Razdel.
    ''' Column 7 is not touched here, and Razdel and el1 are read but never changed.
    ''' </summary>
    Sub PZapolnenie1(ByRef Razdel As String, ByRef el As Object, ByRef el1 As Object, ByRef ZHB As Object, ByRef ZHBKol As Integer, ByRef ARM As Object, ByRef ARMKol As Integer, ByRef STAL As Object, ByRef STALKol As Integer, ByRef ELECTROT As Object, ByRef ELECTROTKol As Integer, ByRef MATER As Object, ByRef MATERKol As Integer, ByRef STANDART As Object, ByRef STANDARTKol As Integer, ByRef INSTRUMENT As Object, ByRef INSTRUMENTKol As Integer, ByRef DEREVO As Object, ByRef DEREVOKol As Integer, ByRef SBORUZEL As Object, ByRef SBORUZELKol As Integer, ByRef MATPROKAT As Object, ByRef MATPROKATKol As Integer)
        ' Any exception, such as a failed CDbl or a row index past the array bounds, ends the call
        ' with a message. A row may then be partly written while its counter is not yet
        ' raised, so the next new row in that list is written over the same index.
        Try

            ' The catalogue is scanned in row order and the scan stops at the first match.
            For i As Integer = 0 To Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows.Count - 1
                ' The lookup key is Item(1) and Item(10) joined by one space, e.g. "X" and "Y"
                ' give "X Y", so el has to be built the same way to match.
                If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1) + " " + Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(10) = el Then
                    'категория-------------------------------------------------------------------------------------------------------------------
                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(6) = "Железобетонные элементы" Then
                        ' The first row of an empty list is added without a search. The loop below
                        ' decides to append only while inspecting an existing row, so with a count
                        ' of 0 it would make no pass and add nothing.
                        If ZHBKol = 0 Then
                            '            'ЗАПОЛНЯЕМ______________________________________________________________________________________
                            ZHB(ZHBKol, 0) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(2)
                            ' Column 1 is what later calls compare to decide a merge, so it has to
                            ' hold Item(1) exactly as the catalogue gives it. Any reformatting
                            ' here would stop later picks of the same item from merging into this
                            ' row.
                            ZHB(ZHBKol, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1)
                            ' Item(10) is the second half of the lookup key in el, but in this
                            ' list it is only copied. Two catalogue rows with the same Item(1) and
                            ' different Item(10), say "A" and "B", therefore fall into one row
                            ' when PSORT2 is "0" or the section is the same, and that row keeps
                            ' "A" if "A" came first.
                            ZHB(ZHBKol, 2) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(10)
                            ' Item(13) goes into column 3 and is read nowhere else in this method,
                            ' so it has no part in merging.
                            ZHB(ZHBKol, 3) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(13)
                            ' el1 is stored without conversion, so a non-numeric quantity is
                            ' accepted here and only makes CDbl throw on a later call that merges
                            ' into this row. Later merges rewrite this column alone, and every
                            ' other column keeps what this first insertion wrote.
                            ZHB(ZHBKol, 4) = el1
                            ' A DBNull or non-numeric Item(4) makes CDbl throw. The empty Catch
                            ' skips only column 5 and the row is still added, with column 5
                            ' keeping whatever that slot held before.
                            Try
                                ' Item(4) is divided by 1000 and formatted to three decimals, e.g.
                                ' 2500 gives 2.500 with the current culture's decimal separator.
                                ZHB(ZHBKol, 5) = Format(CDbl(Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(4)) / 1000, "0.000")
                            Catch ex As Exception
                            End Try
                            ' Item(12) is written without the DBNull test that columns 8 and 9 get
                            ' below.
                            ZHB(ZHBKol, 6) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(12)
                            ' Column 8 is cleared first so that a row without Item(21) never keeps
                            ' text left in that slot.
                            ZHB(ZHBKol, 8) = ""
                            ' The DBNull test is nested outside the text test because VB's And
                            ' does not short-circuit. Only a non-empty Item(21) is split.
                            If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21) IsNot System.DBNull.Value Then
                                ' This inner test runs only for non-DBNull values, so the
                                ' comparison with "" sees real catalogue content.
                                If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                    ' The array is declared inside this block, so each pass gets a
                                    ' fresh one that lives only until column 8 is filled.
                                    Dim ParamArr() As String
                                    ' Only the text before the first "^" is kept, e.g. "A^B^C"
                                    ' gives "A". Text without "^" is kept whole.
                                    ParamArr = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                    ' Split always returns at least one element, so index 0 exists
                                    ' even when the text has no "^". A value that starts with the
                                    ' separator, such as "^B", leaves column 8 as "". The grid
                                    ' code in the click handler uses the same first-part rule for
                                    ' its notes column.
                                    ZHB(ZHBKol, 8) = ParamArr(0)
                                End If
                            End If
                            ' Column 9 always ends up as text, since DBNull in Item(20) becomes
                            ' "".
                            If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(20) IsNot System.DBNull.Value Then
                                ' Item(20) is stored whole. Unlike column 8, it is not split on
                                ' "^".
                                ZHB(ZHBKol, 9) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(20)
                            Else
                                ZHB(ZHBKol, 9) = ""
                            End If
                            ' The section is stored on every row, because merging with PSORT2
                            ' other than "0" compares against it.
                            ZHB(ZHBKol, 10) = Razdel
                            ' The count is raised last. Later searches scan only indices below it,
                            ' so the row counts as present only from here on.
                            ZHBKol = ZHBKol + 1
                        Else
                            ' ZHBKol - 1 is fixed when the loop starts, because VB evaluates a For
                            ' bound only once. The row appended at the last index therefore raises
                            ' ZHBKol without being revisited, and the loop ends right after the
                            ' append.
                            For k = 0 To ZHBKol - 1
                                ' When PSORT2 is "0", rows merge by Item(1) alone. The same item
                                ' picked in two sections then becomes one row, and column 10 keeps
                                ' the section of whichever was added first. Any other value merges
                                ' only when code and section both match.
                                If PSORT2 = "0" Then
                                    ' While PSORT2 stays "0" across calls, this path appends only
                                    ' codes not yet listed, so each code has at most one row and
                                    ' this test finds it. Rows made earlier under another PSORT2
                                    ' value may hold the same code twice, and then only the lowest
                                    ' index receives the quantity.
                                    If ZHB(k, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1) Then
                                        ' The quantity is summed as Double and stored back as
                                        ' text, e.g. "2" plus 3 gives "5". A new row holds el1
                                        ' exactly as passed until its first merge turns it into
                                        ' text. CDbl throws on non-numeric text, and the outer
                                        ' Catch ends the call.
                                        ZHB(k, 4) = CStr(CDbl(ZHB(k, 4)) + CDbl(el1))
                                        ' Leaving here keeps the append test below from running
                                        ' for this item. After a match at an earlier index, the
                                        ' loop would otherwise go on to the last row and could add
                                        ' a second row for the same code.
                                        Exit For
                                    End If
                                Else
                                    ' Both conditions are evaluated, and the row merges only when
                                    ' code and section both equal the new item's.
                                    If ZHB(k, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1) And ZHB(k, 10) = Razdel Then
                                        ' CDbl and CStr both follow the current culture, so under
                                        ' a comma decimal separator "1,5" plus 2 is stored as
                                        ' "3,5". The running total stays text, not a number.
                                        ZHB(k, 4) = CStr(CDbl(ZHB(k, 4)) + CDbl(el1))
                                        ' As in the other branch, the first row holding this code
                                        ' in this section takes the quantity and the scan stops
                                        ' there.
                                        Exit For
                                    End If
                                End If
                                ' This point is reached only after every earlier row failed to
                                ' match, since a match leaves through Exit For first. For example,
                                ' with one row holding code A in section 1 and PSORT2 not "0",
                                ' adding A to section 2 appends a second row. Adding A to section
                                ' 1 again merges at k = 0 and never gets here.
                                If k = ZHBKol - 1 And (ZHB(k, 1) <> Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1) Or ZHB(k, 10) <> Razdel) Then
                                    '            'ЗАПОЛНЯЕМ______________________________________________________________________________________
                                    ZHB(ZHBKol, 0) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(2)
                                    ' The new row goes at index ZHBKol, one past the last scanned
                                    ' row. With rows 0 to 2 in use, ZHBKol is 3, k is 2 when this
                                    ' runs, and the item is written at index 3.
                                    ZHB(ZHBKol, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1)
                                    ' These writes repeat the first-row path above line for line,
                                    ' so a column added or changed in one of the two paths needs
                                    ' the same change in the other, or rows would differ depending
                                    ' on whether they came first.
                                    ZHB(ZHBKol, 2) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(10)
                                    ZHB(ZHBKol, 3) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(13)
                                    ' This row's quantity starts at this call's el1 alone. With
                                    ' PSORT2 not "0", a total already built for the same code
                                    ' under another section is not carried over.
                                    ZHB(ZHBKol, 4) = el1
                                    Try
                                        ' The same rule as the first row applies: a DBNull or
                                        ' non-numeric Item(4) leaves column 5 unset, while the
                                        ' rest of the row is still filled.
                                        ZHB(ZHBKol, 5) = Format(CDbl(Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(4)) / 1000, "0.000")
                                    Catch ex As Exception
                                    End Try
                                    ' Columns 6 and 8 are written with nothing written to column 7
                                    ' between them, so index 7 of an appended row keeps whatever
                                    ' the array held there.
                                    ZHB(ZHBKol, 6) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(12)
                                    ' This is cleared before the optional Item(21) part for the
                                    ' same reason as for the first row.
                                    ZHB(ZHBKol, 8) = ""
                                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21) IsNot System.DBNull.Value Then
                                        If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                            Dim ParamArr() As String
                                            ParamArr = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                            ZHB(ZHBKol, 8) = ParamArr(0)
                                        End If
                                    End If
                                    ' Column 9 is written on both branches, so like column 8 an
                                    ' appended row never keeps an older value in this slot.
                                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(20) IsNot System.DBNull.Value Then
                                        ZHB(ZHBKol, 9) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(20)
                                    Else
                                        ZHB(ZHBKol, 9) = ""
                                    End If
                                    ZHB(ZHBKol, 10) = Razdel
                                    ' The counter rises after the row is complete, so the next
                                    ' call sees the new row.
                                    ZHBKol = ZHBKol + 1
                                End If
                            Next

                        End If
                    End If
                    'категория-------------------------------------------------------------------------------------------------------------------
                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(6) = "Линейная арматура" _
                    Then
                        ' An empty ARM list gets its first row directly, because the search loop
                        ' below makes no pass while ARMKol is 0.
                        If ARMKol = 0 Then
                            '            'ЗАПОЛНЯЕМ______________________________________________________________________________________
                            ARM(ARMKol, 0) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(2)
                            ' ARM rows take the same catalogue fields into the same columns as ZHB
                            ' rows, and only the array and its counter differ. Column 0, written
                            ' just above, takes Item(2) even when it is empty. There is no
                            ' fallback to Item(1) here, unlike the grid code in the click handler.
                            ARM(ARMKol, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1)
                            ARM(ARMKol, 2) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(10)
                            ARM(ARMKol, 3) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(13)
                            ARM(ARMKol, 4) = el1
                            ' A DBNull or non-numeric Item(4) skips only column 5, and the row is
                            ' still added.
                            Try
                                ' Worked values: an Item(4) of 750 becomes "0.750" and 0 becomes
                                ' "0.000". Trailing zeros stay, because nothing here trims them
                                ' the way the click handler trims its weight cell.
                                ARM(ARMKol, 5) = Format(CDbl(Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(4)) / 1000, "0.000")
                            Catch ex As Exception
                            End Try
                            ARM(ARMKol, 6) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(12)
                            ARM(ARMKol, 8) = ""
                            If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21) IsNot System.DBNull.Value Then
                                If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                    Dim ParamArr() As String
                                    ParamArr = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                    ARM(ARMKol, 8) = ParamArr(0)
                                End If
                            End If
                            If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(20) IsNot System.DBNull.Value Then
                                ARM(ARMKol, 9) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(20)
                            Else
                                ARM(ARMKol, 9) = ""
                            End If
                            ARM(ARMKol, 10) = Razdel
                            ARMKol = ARMKol + 1
                        Else
                            ' ARMKol - 1 is fixed at loop start, so a row appended at the last
                            ' index is not revisited.
                            For k = 0 To ARMKol - 1
                                ' When PSORT2 is "0", rows merge by code alone. Otherwise code and
                                ' section must both match.
                                If PSORT2 = "0" Then
                                    ' k covers only indices 0 to ARMKol - 1, so slots at or past
                                    ' ARMKol are never compared. This includes a slot partly
                                    ' written by a call that stopped on an error.
                                    If ARM(k, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1) Then
                                        ' Example: a row holding "4" and an el1 of 6 is stored as
                                        ' "10". A row that has never merged may still hold el1 as
                                        ' it was passed, and CDbl converts that the same way.
                                        ARM(k, 4) = CStr(CDbl(ARM(k, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                Else
                                    If ARM(k, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1) And ARM(k, 10) = Razdel Then
                                        ARM(k, 4) = CStr(CDbl(ARM(k, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                End If
                                ' This is reached only when no earlier row matched, and it appends
                                ' a new row at index ARMKol.
                                If k = ARMKol - 1 And (ARM(k, 1) <> Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1) Or ARM(k, 10) <> Razdel) Then
                                    '            'ЗАПОЛНЯЕМ______________________________________________________________________________________
                                    ARM(ARMKol, 0) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(2)
                                    ' With ARMKol at 1, the loop has a single pass with k = 0. A
                                    ' non-matching item is tested and appended in that same pass,
                                    ' at index 1.
                                    ARM(ARMKol, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1)
                                    ARM(ARMKol, 2) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(10)
                                    ARM(ARMKol, 3) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(13)
                                    ARM(ARMKol, 4) = el1
                                    Try
                                        ' Only the conversion sits in this Try, so a failure skips
                                        ' column 5 alone and execution goes on with column 6 of
                                        ' the same row.
                                        ARM(ARMKol, 5) = Format(CDbl(Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(4)) / 1000, "0.000")
                                    Catch ex As Exception
                                    End Try
                                    ARM(ARMKol, 6) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(12)
                                    ARM(ARMKol, 8) = ""
                                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21) IsNot System.DBNull.Value Then
                                        If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                            Dim ParamArr() As String
                                            ParamArr = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                            ARM(ARMKol, 8) = ParamArr(0)
                                        End If
                                    End If
                                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(20) IsNot System.DBNull.Value Then
                                        ARM(ARMKol, 9) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(20)
                                    Else
                                        ARM(ARMKol, 9) = ""
                                    End If
                                    ARM(ARMKol, 10) = Razdel
                                    ARMKol = ARMKol + 1
                                End If
                            Next
                        End If
                    End If
                    'категория-------------------------------------------------------------------------------------------------------------------
                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(6) = "Металлические конструкции" Then
                        ' An empty STAL list gets its first row directly, since the loop below
                        ' makes no pass at a count of 0.
                        If STALKol = 0 Then
                            '            'ЗАПОЛНЯЕМ______________________________________________________________________________________
                            STAL(STALKol, 0) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(2)
                            ' Металлические конструкции rows merge on column 1 alone, like every
                            ' list here except Металлопрокат, which also compares column 2.
                            STAL(STALKol, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1)
                            STAL(STALKol, 2) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(10)
                            STAL(STALKol, 3) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(13)
                            STAL(STALKol, 4) = el1
                            ' A failed conversion of Item(4) leaves only column 5 unset.
                            Try
                                ' CDbl accepts text as well as numbers, so an Item(4) stored as
                                ' the text "1200" gives "1.200". The "0.000" pattern always yields
                                ' three decimals.
                                STAL(STALKol, 5) = Format(CDbl(Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(4)) / 1000, "0.000")
                            Catch ex As Exception
                            End Try
                            STAL(STALKol, 6) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(12)
                            STAL(STALKol, 8) = ""
                            If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21) IsNot System.DBNull.Value Then
                                If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                    Dim ParamArr() As String
                                    ParamArr = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                    STAL(STALKol, 8) = ParamArr(0)
                                End If
                            End If
                            If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(20) IsNot System.DBNull.Value Then
                                STAL(STALKol, 9) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(20)
                            Else
                                STAL(STALKol, 9) = ""
                            End If
                            STAL(STALKol, 10) = Razdel
                            ' STALKol goes from 0 to 1 here, so the next call for this category
                            ' takes the search branch and finds this row at index 0.
                            STALKol = STALKol + 1
                        Else
                            ' The upper bound is fixed when the loop starts, so the appended row
                            ' ends the scan.
                            For k = 0 To STALKol - 1
                                ' A PSORT2 of "0" ignores sections when merging. Any other value
                                ' keeps sections apart.
                                If PSORT2 = "0" Then
                                    ' PSORT2 is not one of the parameters. It is read on every
                                    ' pass, so the merge rule follows whatever value it holds when
                                    ' this call runs.
                                    If STAL(k, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1) Then
                                        STAL(k, 4) = CStr(CDbl(STAL(k, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                Else
                                    ' Column 10 is compared with Razdel as a plain equality of the
                                    ' stored and passed values, so sections written differently,
                                    ' such as "1" and " 1", count as two sections and give two
                                    ' rows.
                                    If STAL(k, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1) And STAL(k, 10) = Razdel Then
                                        STAL(k, 4) = CStr(CDbl(STAL(k, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                End If
                                ' This appends only after every existing row failed to match the
                                ' code, or the code and section.
                                If k = STALKol - 1 And (STAL(k, 1) <> Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1) Or STAL(k, 10) <> Razdel) Then
                                    '            'ЗАПОЛНЯЕМ______________________________________________________________________________________
                                    STAL(STALKol, 0) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(2)
                                    ' As in the other lists, index STALKol is one past the last
                                    ' row the loop could visit, so the scanned rows are never
                                    ' overwritten.
                                    STAL(STALKol, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1)
                                    STAL(STALKol, 2) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(10)
                                    STAL(STALKol, 3) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(13)
                                    STAL(STALKol, 4) = el1
                                    Try
                                        STAL(STALKol, 5) = Format(CDbl(Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(4)) / 1000, "0.000")
                                    Catch ex As Exception
                                    End Try
                                    STAL(STALKol, 6) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(12)
                                    STAL(STALKol, 8) = ""
                                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21) IsNot System.DBNull.Value Then
                                        If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                            Dim ParamArr() As String
                                            ParamArr = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                            STAL(STALKol, 8) = ParamArr(0)
                                        End If
                                    End If
                                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(20) IsNot System.DBNull.Value Then
                                        STAL(STALKol, 9) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(20)
                                    Else
                                        STAL(STALKol, 9) = ""
                                    End If
                                    STAL(STALKol, 10) = Razdel
                                    ' STALKol rises only on this append path or the first-row
                                    ' path, and a merge leaves it unchanged. The count therefore
                                    ' equals the number of distinct rows, not the number of picks.
                                    STALKol = STALKol + 1
                                End If
                            Next
                        End If
                    End If
                    'категория-------------------------------------------------------------------------------------------------------------------
                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(6) = "Электротехнические изделия и прочее" Or Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(6) = "Кабельно-проводниковая продукция" Then
                        ' Both category names fill the same ELECTROT list. An item with the same
                        ' code merges into one row whichever of the two names its catalogue row
                        ' carries.
                        If ELECTROTKol = 0 Then
                            '            'ЗАПОЛНЯЕМ______________________________________________________________________________________
                            ELECTROT(ELECTROTKol, 0) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(2)
                            ' The category name is not stored in any column. Once rows from
                            ' "Электротехнические изделия и прочее" and "Кабельно-проводниковая
                            ' продукция" share ELECTROT, a row shows no sign of which name it came
                            ' from.
                            ELECTROT(ELECTROTKol, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1)
                            ELECTROT(ELECTROTKol, 2) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(10)
                            ELECTROT(ELECTROTKol, 3) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(13)
                            ELECTROT(ELECTROTKol, 4) = el1
                            Try
                                ' With the "0.000" pattern, an Item(4) of 5 becomes "0.005", so
                                ' small weights keep their digits instead of showing as zero.
                                ELECTROT(ELECTROTKol, 5) = Format(CDbl(Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(4)) / 1000, "0.000")
                            Catch ex As Exception
                            End Try
                            ELECTROT(ELECTROTKol, 6) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(12)
                            ELECTROT(ELECTROTKol, 8) = ""
                            If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21) IsNot System.DBNull.Value Then
                                If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                    Dim ParamArr() As String
                                    ParamArr = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                    ELECTROT(ELECTROTKol, 8) = ParamArr(0)
                                End If
                            End If
                            If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(20) IsNot System.DBNull.Value Then
                                ELECTROT(ELECTROTKol, 9) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(20)
                            Else
                                ELECTROT(ELECTROTKol, 9) = ""
                            End If
                            ELECTROT(ELECTROTKol, 10) = Razdel
                            ELECTROTKol = ELECTROTKol + 1
                        Else
                            ' ELECTROTKol - 1 is fixed at loop start, so the row appended at the
                            ' last index is never scanned again.
                            For k = 0 To ELECTROTKol - 1
                                ' With PSORT2 "0", one row per code. Otherwise one row per code
                                ' and section.
                                If PSORT2 = "0" Then
                                    ' Because two category names share this list, this code test
                                    ' is all that keeps their items apart. Two different items
                                    ' from the two categories with the same Item(1) end up in one
                                    ' row.
                                    If ELECTROT(k, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1) Then
                                        ELECTROT(k, 4) = CStr(CDbl(ELECTROT(k, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                Else
                                    If ELECTROT(k, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1) And ELECTROT(k, 10) = Razdel Then
                                        ELECTROT(k, 4) = CStr(CDbl(ELECTROT(k, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                End If
                                ' This is reached only when no earlier row matched, and it adds
                                ' the item as a new row.
                                If k = ELECTROTKol - 1 And (ELECTROT(k, 1) <> Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1) Or ELECTROT(k, 10) <> Razdel) Then
                                    '            'ЗАПОЛНЯЕМ______________________________________________________________________________________
                                    ELECTROT(ELECTROTKol, 0) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(2)
                                    ' An appended ELECTROT row copies the same fields whichever of
                                    ' the two category names matched, so both kinds are laid out
                                    ' alike.
                                    ELECTROT(ELECTROTKol, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1)
                                    ELECTROT(ELECTROTKol, 2) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(10)
                                    ELECTROT(ELECTROTKol, 3) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(13)
                                    ELECTROT(ELECTROTKol, 4) = el1
                                    Try
                                        ELECTROT(ELECTROTKol, 5) = Format(CDbl(Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(4)) / 1000, "0.000")
                                    Catch ex As Exception
                                    End Try
                                    ELECTROT(ELECTROTKol, 6) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(12)
                                    ELECTROT(ELECTROTKol, 8) = ""
                                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21) IsNot System.DBNull.Value Then
                                        If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                            Dim ParamArr() As String
                                            ParamArr = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                            ELECTROT(ELECTROTKol, 8) = ParamArr(0)
                                        End If
                                    End If
                                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(20) IsNot System.DBNull.Value Then
                                        ELECTROT(ELECTROTKol, 9) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(20)
                                    Else
                                        ELECTROT(ELECTROTKol, 9) = ""
                                    End If
                                    ELECTROT(ELECTROTKol, 10) = Razdel
                                    ELECTROTKol = ELECTROTKol + 1
                                End If
                            Next
                        End If

                    End If
                    'категория-------------------------------------------------------------------------------------------------------------------
                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(6) = "Материалы" Then
                        ' An empty MATER list gets its first row directly, because the loop below
                        ' makes no pass at a count of 0.
                        If MATERKol = 0 Then
                            '            'ЗАПОЛНЯЕМ______________________________________________________________________________________
                            MATER(MATERKol, 0) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(2)
                            MATER(MATERKol, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1)
                            MATER(MATERKol, 2) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(10)
                            MATER(MATERKol, 3) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(13)
                            MATER(MATERKol, 4) = el1
                            Try
                                ' Dividing by 1000 before formatting means an Item(4) of 1234.6
                                ' shows as "1.235", with the fourth decimal rounded away.
                                MATER(MATERKol, 5) = Format(CDbl(Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(4)) / 1000, "0.000")
                            Catch ex As Exception
                            End Try
                            MATER(MATERKol, 6) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(12)
                            MATER(MATERKol, 8) = ""
                            If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21) IsNot System.DBNull.Value Then
                                If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                    Dim ParamArr() As String
                                    ParamArr = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                    MATER(MATERKol, 8) = ParamArr(0)
                                End If
                            End If
                            If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(20) IsNot System.DBNull.Value Then
                                MATER(MATERKol, 9) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(20)
                            Else
                                MATER(MATERKol, 9) = ""
                            End If
                            MATER(MATERKol, 10) = Razdel
                            MATERKol = MATERKol + 1
                        Else
                            ' The bound is fixed at loop start, so appending at the last index
                            ' ends the scan.
                            For k = 0 To MATERKol - 1
                                ' PSORT2 "0" merges by code alone, while other values also require
                                ' the same section.
                                If PSORT2 = "0" Then
                                    ' Only column 1 is tested here, so whatever columns 0, 2 and 3
                                    ' hold has no effect on whether an item merges into this row.
                                    If MATER(k, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1) Then
                                        ' If CDbl fails here, for example on a stored quantity
                                        ' that is not numeric text, the assignment never happens.
                                        ' Column 4 keeps its old value and the outer Catch reports
                                        ' the error.
                                        MATER(k, 4) = CStr(CDbl(MATER(k, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                Else
                                    If MATER(k, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1) And MATER(k, 10) = Razdel Then
                                        MATER(k, 4) = CStr(CDbl(MATER(k, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                End If
                                ' This is reached only after every row failed to match, and it
                                ' appends a new row.
                                If k = MATERKol - 1 And (MATER(k, 1) <> Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1) Or MATER(k, 10) <> Razdel) Then
                                    '            'ЗАПОЛНЯЕМ______________________________________________________________________________________
                                    MATER(MATERKol, 0) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(2)
                                    MATER(MATERKol, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1)
                                    MATER(MATERKol, 2) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(10)
                                    MATER(MATERKol, 3) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(13)
                                    MATER(MATERKol, 4) = el1
                                    Try
                                        MATER(MATERKol, 5) = Format(CDbl(Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(4)) / 1000, "0.000")
                                    Catch ex As Exception
                                    End Try
                                    MATER(MATERKol, 6) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(12)
                                    MATER(MATERKol, 8) = ""
                                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21) IsNot System.DBNull.Value Then
                                        If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                            Dim ParamArr() As String
                                            ParamArr = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                            MATER(MATERKol, 8) = ParamArr(0)
                                        End If
                                    End If
                                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(20) IsNot System.DBNull.Value Then
                                        MATER(MATERKol, 9) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(20)
                                    Else
                                        MATER(MATERKol, 9) = ""
                                    End If
                                    MATER(MATERKol, 10) = Razdel
                                    MATERKol = MATERKol + 1
                                End If
                            Next
                        End If

                    End If
                    'категория-------------------------------------------------------------------------------------------------------------------
                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(6) = "Стандартные изделия" Then
                        ' An empty STANDART list gets its first row directly, since the loop below
                        ' makes no pass at a count of 0.
                        If STANDARTKol = 0 Then
                            '            'ЗАПОЛНЯЕМ______________________________________________________________________________________
                            STANDART(STANDARTKol, 0) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(2)
                            STANDART(STANDARTKol, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1)
                            STANDART(STANDARTKol, 2) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(10)
                            STANDART(STANDARTKol, 3) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(13)
                            STANDART(STANDARTKol, 4) = el1
                            Try
                                ' A failed conversion leaves column 5 as the array already held
                                ' it. For a freshly made array that is the element's default
                                ' value.
                                STANDART(STANDARTKol, 5) = Format(CDbl(Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(4)) / 1000, "0.000")
                            Catch ex As Exception
                            End Try
                            STANDART(STANDARTKol, 6) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(12)
                            STANDART(STANDARTKol, 8) = ""
                            If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21) IsNot System.DBNull.Value Then
                                If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                    Dim ParamArr() As String
                                    ParamArr = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                    STANDART(STANDARTKol, 8) = ParamArr(0)
                                End If
                            End If
                            If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(20) IsNot System.DBNull.Value Then
                                STANDART(STANDARTKol, 9) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(20)
                            Else
                                STANDART(STANDARTKol, 9) = ""
                            End If
                            STANDART(STANDARTKol, 10) = Razdel
                            STANDARTKol = STANDARTKol + 1
                        Else
                            ' The bound is fixed at loop start, so the appended row is not
                            ' revisited.
                            For k = 0 To STANDARTKol - 1
                                ' PSORT2 "0" merges by code alone, while other values also require
                                ' the same section.
                                If PSORT2 = "0" Then
                                    ' With PSORT2 "0", the first STANDART row carrying this
                                    ' Item(1) takes the quantity, whichever section it was added
                                    ' under.
                                    If STANDART(k, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1) Then
                                        STANDART(k, 4) = CStr(CDbl(STANDART(k, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                Else
                                    If STANDART(k, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1) And STANDART(k, 10) = Razdel Then
                                        STANDART(k, 4) = CStr(CDbl(STANDART(k, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                End If
                                ' This is reached only when no earlier row matched, and it appends
                                ' a new row.
                                If k = STANDARTKol - 1 And (STANDART(k, 1) <> Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1) Or STANDART(k, 10) <> Razdel) Then
                                    '            'ЗАПОЛНЯЕМ______________________________________________________________________________________
                                    STANDART(STANDARTKol, 0) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(2)
                                    STANDART(STANDARTKol, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1)
                                    STANDART(STANDARTKol, 2) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(10)
                                    STANDART(STANDARTKol, 3) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(13)
                                    STANDART(STANDARTKol, 4) = el1
                                    Try
                                        STANDART(STANDARTKol, 5) = Format(CDbl(Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(4)) / 1000, "0.000")
                                    Catch ex As Exception
                                    End Try
                                    STANDART(STANDARTKol, 6) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(12)
                                    STANDART(STANDARTKol, 8) = ""
                                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21) IsNot System.DBNull.Value Then
                                        If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                            Dim ParamArr() As String
                                            ParamArr = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                            STANDART(STANDARTKol, 8) = ParamArr(0)
                                        End If
                                    End If
                                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(20) IsNot System.DBNull.Value Then
                                        STANDART(STANDARTKol, 9) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(20)
                                    Else
                                        STANDART(STANDARTKol, 9) = ""
                                    End If
                                    STANDART(STANDARTKol, 10) = Razdel
                                    STANDARTKol = STANDARTKol + 1
                                End If
                            Next
                        End If
                    End If
                    'категория-------------------------------------------------------------------------------------------------------------------
                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(6) = "Инструмент" Then
                        ' An empty INSTRUMENT list gets its first row directly, because the loop
                        ' below makes no pass at a count of 0.
                        If INSTRUMENTKol = 0 Then
                            'ЗАПОЛНЯЕМ______________________________________________________________________________________
                            INSTRUMENT(INSTRUMENTKol, 0) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(2)
                            ' Worked sequence with PSORT2 not "0": picking code T with el1 2 in
                            ' section "1" makes row 0 holding 2. T with 3 in "1" merges that row
                            ' to "5", and T with 1 in "2" appends row 1. INSTRUMENTKol ends at 2.
                            INSTRUMENT(INSTRUMENTKol, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1)
                            INSTRUMENT(INSTRUMENTKol, 2) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(10)
                            INSTRUMENT(INSTRUMENTKol, 3) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(13)
                            INSTRUMENT(INSTRUMENTKol, 4) = el1
                            Try
                                ' Column 5 is the weight of a single unit copied from the
                                ' catalogue. It is not multiplied by the quantity in column 4, and
                                ' merges never change it.
                                INSTRUMENT(INSTRUMENTKol, 5) = Format(CDbl(Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(4)) / 1000, "0.000")
                            Catch ex As Exception
                            End Try
                            INSTRUMENT(INSTRUMENTKol, 6) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(12)
                            INSTRUMENT(INSTRUMENTKol, 8) = ""
                            If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21) IsNot System.DBNull.Value Then
                                If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                    Dim ParamArr() As String
                                    ParamArr = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                    INSTRUMENT(INSTRUMENTKol, 8) = ParamArr(0)
                                End If
                            End If
                            If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(20) IsNot System.DBNull.Value Then
                                ' Column 9 takes Item(20) as it is on every new row. The merge
                                ' paths never touch it, so later picks cannot clear or change it.
                                INSTRUMENT(INSTRUMENTKol, 9) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(20)
                            Else
                                INSTRUMENT(INSTRUMENTKol, 9) = ""
                            End If
                            INSTRUMENT(INSTRUMENTKol, 10) = Razdel
                            INSTRUMENTKol = INSTRUMENTKol + 1
                        Else
                            ' The bound is fixed at loop start, so the appended row is not
                            ' revisited.
                            For k = 0 To INSTRUMENTKol - 1
                                ' PSORT2 "0" merges by code alone, while other values also require
                                ' the same section.
                                If PSORT2 = "0" Then
                                    If INSTRUMENT(k, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1) Then
                                        ' The new total replaces column 4 only. The weight, notes
                                        ' and section already in this row stay as the first pick
                                        ' wrote them.
                                        INSTRUMENT(k, 4) = CStr(CDbl(INSTRUMENT(k, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                Else
                                    If INSTRUMENT(k, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1) And INSTRUMENT(k, 10) = Razdel Then
                                        INSTRUMENT(k, 4) = CStr(CDbl(INSTRUMENT(k, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                End If
                                ' This is reached only when no earlier row matched, and it appends
                                ' a new row.
                                If k = INSTRUMENTKol - 1 And (INSTRUMENT(k, 1) <> Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1) Or INSTRUMENT(k, 10) <> Razdel) Then
                                    'ЗАПОЛНЯЕМ______________________________________________________________________________________
                                    INSTRUMENT(INSTRUMENTKol, 0) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(2)
                                    ' The new row takes the same Item(1) that failed to match
                                    ' above, so the next pick of this code in this section merges
                                    ' here instead of appending again.
                                    INSTRUMENT(INSTRUMENTKol, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1)
                                    INSTRUMENT(INSTRUMENTKol, 2) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(10)
                                    INSTRUMENT(INSTRUMENTKol, 3) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(13)
                                    INSTRUMENT(INSTRUMENTKol, 4) = el1
                                    Try
                                        INSTRUMENT(INSTRUMENTKol, 5) = Format(CDbl(Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(4)) / 1000, "0.000")
                                    Catch ex As Exception
                                    End Try
                                    INSTRUMENT(INSTRUMENTKol, 6) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(12)
                                    INSTRUMENT(INSTRUMENTKol, 8) = ""
                                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21) IsNot System.DBNull.Value Then
                                        If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                            Dim ParamArr() As String
                                            ParamArr = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                            INSTRUMENT(INSTRUMENTKol, 8) = ParamArr(0)
                                        End If
                                    End If
                                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(20) IsNot System.DBNull.Value Then
                                        INSTRUMENT(INSTRUMENTKol, 9) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(20)
                                    Else
                                        INSTRUMENT(INSTRUMENTKol, 9) = ""
                                    End If
                                    INSTRUMENT(INSTRUMENTKol, 10) = Razdel
                                    ' INSTRUMENTKol changes only when a row is added, so after any
                                    ' completed call it gives the number of rows the next call
                                    ' will search.
                                    INSTRUMENTKol = INSTRUMENTKol + 1
                                End If
                            Next
                        End If

                    End If
                    'категория-------------------------------------------------------------------------------------------------------------------
                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(6) = "Деревянные изделия" Then
                        ' An empty DEREVO list gets its first row directly, since the loop below
                        ' makes no pass at a count of 0.
                        If DEREVOKol = 0 Then
                            '            'ЗАПОЛНЯЕМ______________________________________________________________________________________
                            DEREVO(DEREVOKol, 0) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(2)
                            ' Trace with PSORT2 "0": picking code D with el1 1 in section "1"
                            ' creates row 0. D with 4 in section "2" then merges into it, giving
                            ' "5", while column 10 still reads "1".
                            DEREVO(DEREVOKol, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1)
                            DEREVO(DEREVOKol, 2) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(10)
                            DEREVO(DEREVOKol, 3) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(13)
                            DEREVO(DEREVOKol, 4) = el1
                            Try
                                ' The weight is computed once, when the row is created. A later
                                ' merge does not read Item(4) again, so a catalogue change after
                                ' the first pick does not reach this row.
                                DEREVO(DEREVOKol, 5) = Format(CDbl(Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(4)) / 1000, "0.000")
                            Catch ex As Exception
                            End Try
                            DEREVO(DEREVOKol, 6) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(12)
                            DEREVO(DEREVOKol, 8) = ""
                            If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21) IsNot System.DBNull.Value Then
                                If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                    Dim ParamArr() As String
                                    ParamArr = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                    DEREVO(DEREVOKol, 8) = ParamArr(0)
                                End If
                            End If
                            If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(20) IsNot System.DBNull.Value Then
                                DEREVO(DEREVOKol, 9) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(20)
                            Else
                                DEREVO(DEREVOKol, 9) = ""
                            End If
                            DEREVO(DEREVOKol, 10) = Razdel
                            DEREVOKol = DEREVOKol + 1
                        Else
                            ' The bound is fixed at loop start, so the appended row is not
                            ' revisited.
                            For k = 0 To DEREVOKol - 1
                                ' PSORT2 "0" merges by code alone, while other values also require
                                ' the same section.
                                If PSORT2 = "0" Then
                                    If DEREVO(k, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1) Then
                                        ' A negative el1 lowers the stored total, e.g. "5" plus -2
                                        ' gives "3". The code sets no lower limit on column 4.
                                        DEREVO(k, 4) = CStr(CDbl(DEREVO(k, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                Else
                                    If DEREVO(k, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1) And DEREVO(k, 10) = Razdel Then
                                        DEREVO(k, 4) = CStr(CDbl(DEREVO(k, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                End If
                                ' This is reached only when no earlier row matched, and it appends
                                ' a new row.
                                If k = DEREVOKol - 1 And (DEREVO(k, 1) <> Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1) Or DEREVO(k, 10) <> Razdel) Then
                                    '            'ЗАПОЛНЯЕМ______________________________________________________________________________________
                                    DEREVO(DEREVOKol, 0) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(2)
                                    ' The appended DEREVO row is built from the same catalogue row
                                    ' the lookup found, so all its fields come from the first
                                    ' Каталог row whose joined name and code equal el.
                                    DEREVO(DEREVOKol, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1)
                                    DEREVO(DEREVOKol, 2) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(10)
                                    DEREVO(DEREVOKol, 3) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(13)
                                    DEREVO(DEREVOKol, 4) = el1
                                    Try
                                        DEREVO(DEREVOKol, 5) = Format(CDbl(Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(4)) / 1000, "0.000")
                                    Catch ex As Exception
                                    End Try
                                    DEREVO(DEREVOKol, 6) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(12)
                                    DEREVO(DEREVOKol, 8) = ""
                                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21) IsNot System.DBNull.Value Then
                                        If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                            Dim ParamArr() As String
                                            ParamArr = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                            DEREVO(DEREVOKol, 8) = ParamArr(0)
                                        End If
                                    End If
                                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(20) IsNot System.DBNull.Value Then
                                        DEREVO(DEREVOKol, 9) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(20)
                                    Else
                                        DEREVO(DEREVOKol, 9) = ""
                                    End If
                                    DEREVO(DEREVOKol, 10) = Razdel
                                    DEREVOKol = DEREVOKol + 1
                                End If
                            Next
                        End If

                    End If
                    'категория-------------------------------------------------------------------------------------------------------------------
                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(6) = "Сборочный узел" Then
                        ' An empty SBORUZEL list gets its first row directly, because the loop
                        ' below makes no pass at a count of 0.
                        If SBORUZELKol = 0 Then
                            '            'ЗАПОЛНЯЕМ______________________________________________________________________________________
                            SBORUZEL(SBORUZELKol, 0) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(2)
                            ' Trace of the count for this list: starting at 0, the first pick
                            ' writes row 0 and sets SBORUZELKol to 1. A second pick of another
                            ' code scans k = 0, appends at index 1 and sets it to 2.
                            SBORUZEL(SBORUZELKol, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1)
                            SBORUZEL(SBORUZELKol, 2) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(10)
                            SBORUZEL(SBORUZELKol, 3) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(13)
                            SBORUZEL(SBORUZELKol, 4) = el1
                            Try
                                SBORUZEL(SBORUZELKol, 5) = Format(CDbl(Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(4)) / 1000, "0.000")
                            Catch ex As Exception
                            End Try
                            SBORUZEL(SBORUZELKol, 6) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(12)
                            SBORUZEL(SBORUZELKol, 8) = ""
                            If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21) IsNot System.DBNull.Value Then
                                If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                    Dim ParamArr() As String
                                    ParamArr = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                    SBORUZEL(SBORUZELKol, 8) = ParamArr(0)
                                End If
                            End If

                            If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(20) IsNot System.DBNull.Value Then
                                SBORUZEL(SBORUZELKol, 9) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(20)
                            Else
                                SBORUZEL(SBORUZELKol, 9) = ""
                            End If

                            SBORUZEL(SBORUZELKol, 10) = Razdel
                            SBORUZELKol = SBORUZELKol + 1
                        Else
                            ' The bound is fixed at loop start, so the appended row is not
                            ' revisited.
                            For k = 0 To SBORUZELKol - 1
                                ' PSORT2 "0" merges by code alone, while other values also require
                                ' the same section.
                                If PSORT2 = "0" Then
                                    If SBORUZEL(k, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1) Then
                                        ' Example: column 4 holding "0.5" and an el1 of 0.25 give
                                        ' "0.75" under a dot decimal separator. Fractional
                                        ' quantities are kept, not rounded.
                                        SBORUZEL(k, 4) = CStr(CDbl(SBORUZEL(k, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                Else
                                    If SBORUZEL(k, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1) And SBORUZEL(k, 10) = Razdel Then
                                        SBORUZEL(k, 4) = CStr(CDbl(SBORUZEL(k, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                End If
                                ' This is reached only when no earlier row matched, and it appends
                                ' a new row.
                                If k = SBORUZELKol - 1 And (SBORUZEL(k, 1) <> Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1) Or SBORUZEL(k, 10) <> Razdel) Then
                                    '            'ЗАПОЛНЯЕМ______________________________________________________________________________________
                                    SBORUZEL(SBORUZELKol, 0) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(2)
                                    SBORUZEL(SBORUZELKol, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1)
                                    SBORUZEL(SBORUZELKol, 2) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(10)
                                    SBORUZEL(SBORUZELKol, 3) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(13)
                                    SBORUZEL(SBORUZELKol, 4) = el1
                                    Try
                                        SBORUZEL(SBORUZELKol, 5) = Format(CDbl(Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(4)) / 1000, "0.000")
                                    Catch ex As Exception
                                    End Try
                                    SBORUZEL(SBORUZELKol, 6) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(12)
                                    SBORUZEL(SBORUZELKol, 8) = ""
                                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21) IsNot System.DBNull.Value Then
                                        If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                            Dim ParamArr() As String
                                            ParamArr = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                            SBORUZEL(SBORUZELKol, 8) = ParamArr(0)
                                        End If
                                    End If
                                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(20) IsNot System.DBNull.Value Then
                                        SBORUZEL(SBORUZELKol, 9) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(20)
                                    Else
                                        SBORUZEL(SBORUZELKol, 9) = ""
                                    End If
                                    SBORUZEL(SBORUZELKol, 10) = Razdel
                                    SBORUZELKol = SBORUZELKol + 1
                                End If
                            Next

                        End If

                    End If
                    'категория-------------------------------------------------------------------------------------------------------------------
                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(6) = "Металлопрокат" Then
                        ' An empty MATPROKAT list gets its first row directly, since the loop
                        ' below makes no pass at a count of 0.
                        If MATPROKATKol = 0 Then
                            '            'ЗАПОЛНЯЕМ______________________________________________________________________________________
                            MATPROKAT(MATPROKATKol, 0) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(2)
                            ' Unlike the other lists, column 1 here is only half of the merge key.
                            ' Column 2, written next, is the other half.
                            MATPROKAT(MATPROKATKol, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1)
                            ' Column 2 is compared on every later merge in this list, so it must
                            ' hold Item(10) exactly as read. The pair of columns 1 and 2 then
                            ' matches the two parts joined into el.
                            MATPROKAT(MATPROKATKol, 2) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(10)
                            MATPROKAT(MATPROKATKol, 3) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(13)
                            MATPROKAT(MATPROKATKol, 4) = el1
                            Try
                                MATPROKAT(MATPROKATKol, 5) = Format(CDbl(Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(4)) / 1000, "0.000")
                            Catch ex As Exception
                            End Try
                            MATPROKAT(MATPROKATKol, 6) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(12)
                            MATPROKAT(MATPROKATKol, 8) = ""
                            If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21) IsNot System.DBNull.Value Then
                                If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                    Dim ParamArr() As String
                                    ParamArr = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                    MATPROKAT(MATPROKATKol, 8) = ParamArr(0)
                                End If
                            End If
                            If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(20) IsNot System.DBNull.Value Then
                                MATPROKAT(MATPROKATKol, 9) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(20)
                            Else
                                MATPROKAT(MATPROKATKol, 9) = ""
                            End If
                            MATPROKAT(MATPROKATKol, 10) = Razdel
                            MATPROKATKol = MATPROKATKol + 1
                        Else
                            ' The bound is fixed at loop start, so the appended row is not
                            ' revisited.
                            For k = 0 To MATPROKATKol - 1
                                ' PSORT2 "0" merges by name and mark alone, while other values also
                                ' require the same section.
                                If PSORT2 = "0" Then
                                    ' With PSORT2 "0", name "X" with Item(10) values "M1" and "M2"
                                    ' still becomes two rows, because column 2 must match as well.
                                    ' Every other list would put both into one row.
                                    If MATPROKAT(k, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1) And MATPROKAT(k, 2) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(10) Then
                                        MATPROKAT(k, 4) = CStr(CDbl(MATPROKAT(k, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                Else
                                    ' All three tests are evaluated, and the row merges only when
                                    ' Item(1), Item(10) and section all equal this row's.
                                    If MATPROKAT(k, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1) And MATPROKAT(k, 2) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(10) And MATPROKAT(k, 10) = Razdel Then
                                        MATPROKAT(k, 4) = CStr(CDbl(MATPROKAT(k, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                End If
                                ' This is reached only when no earlier row matched, and it appends
                                ' a new row.
                                If k = MATPROKATKol - 1 And (MATPROKAT(k, 1) <> Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1) Or MATPROKAT(k, 2) <> Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(10) Or MATPROKAT(k, 10) <> Razdel) Then
                                    '            'ЗАПОЛНЯЕМ______________________________________________________________________________________
                                    MATPROKAT(MATPROKATKol, 0) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(2)
                                    ' With column 2 part of the key, each distinct Item(10) under
                                    ' the same Item(1) gets its own row, so this list can hold
                                    ' several rows sharing column 1.
                                    MATPROKAT(MATPROKATKol, 1) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(1)
                                    MATPROKAT(MATPROKATKol, 2) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(10)
                                    MATPROKAT(MATPROKATKol, 3) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(13)
                                    MATPROKAT(MATPROKATKol, 4) = el1
                                    Try
                                        MATPROKAT(MATPROKATKol, 5) = Format(CDbl(Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(4)) / 1000, "0.000")
                                    Catch ex As Exception
                                    End Try
                                    MATPROKAT(MATPROKATKol, 6) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(12)
                                    MATPROKAT(MATPROKATKol, 8) = ""
                                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21) IsNot System.DBNull.Value Then
                                        If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21) <> "" Then
                                            Dim ParamArr() As String
                                            ParamArr = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(21).ToString.Split("^")
                                            MATPROKAT(MATPROKATKol, 8) = ParamArr(0)
                                        End If
                                    End If
                                    If Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(20) IsNot System.DBNull.Value Then
                                        MATPROKAT(MATPROKATKol, 9) = Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(i).Item(20)
                                    Else
                                        MATPROKAT(MATPROKATKol, 9) = ""
                                    End If
                                    MATPROKAT(MATPROKATKol, 10) = Razdel
                                    MATPROKATKol = MATPROKATKol + 1
                                End If
                            Next
                        End If

                    End If
                    ' Only the first catalogue row whose joined text equals el is used, and later
                    ' rows with the same text are never reached. A matching row whose Item(6) is
                    ' none of the names above adds nothing but still ends the scan. When nothing
                    ' matches, every array and counter is left as it was.
                    Exit For
                End If
            Next
        Catch ex As Exception
            ' The message is shown in a critical, system-modal box and the method then returns
            ' normally. The caller gets no exception and cannot tell from the call that it stopped
            ' early; only the arrays and counters show how far it got.
            MsgBox(ex.Message, vbCritical + vbSystemModal, "Ошибка")
        End Try
    End Sub
End Class
