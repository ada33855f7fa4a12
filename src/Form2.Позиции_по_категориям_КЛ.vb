' Adds one catalog position, given by a key string and a quantity, to one of ten per-category
' resource arrays that the caller owns. KZapolnenie1 scans the catalog table of Form1's dataset
' for the first row whose column 1 and column 9, joined by a space, equal el. It then uses that
' row's column 4 text to pick the target array. In that array, a row with the same column-1 code
' either has el1 added to its quantity, or a new row is appended at the index held by the array's
' counter, which is then raised. The form-level PSORT2 value decides whether rows from different
' sections (Razdel) are merged. The arrays and counters act as running state across repeated
' calls, so the caller must keep passing the same pairs and size each array for every distinct
' entry.
Imports System.Runtime.InteropServices.Marshal
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Strings
Imports Microsoft.VisualBasic.DateAndTime
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlServerCe
Imports System.Math
Imports System.Linq
Imports Newtonsoft


Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each Object parameter must be a two-dimensional array whose second dimension reaches at
    ''' least index 11, paired with the ByRef counter that follows it. Row layout written here: 0 =
    ''' catalog column 2, 1 = code (column 1), 2 = column 9, 3 = column 8, 4 = quantity, 5 = column
    ''' 5 divided by 1000, 6 = column 11, 8 and 9 = empty strings, 10 = Razdel, 11 = "1". Column 7
    ''' is never written. The counters are ByRef so that appended rows stay counted for the caller's
    ''' next call.
    ''' </summary>
    Sub KZapolnenie1(ByRef Razdel As String, ByRef el As Object, ByRef el1 As Object, ByRef ZHB As Object, ByRef ZHBKol As Integer, ByRef ARM As Object, ByRef ARMKol As Integer, ByRef STAL As Object, ByRef STALKol As Integer, ByRef ELECTROT As Object, ByRef ELECTROTKol As Integer, ByRef MATER As Object, ByRef MATERKol As Integer, ByRef STANDART As Object, ByRef STANDARTKol As Integer, ByRef INSTRUMENT As Object, ByRef INSTRUMENTKol As Integer, ByRef DEREVO As Object, ByRef DEREVOKol As Integer, ByRef SBORUZEL As Object, ByRef SBORUZELKol As Integer, ByRef MATPROKAT As Object, ByRef MATPROKATKol As Integer) ' Запонение основных массивов для ввода данных в ведомость ресурсов

        ' Any exception, for example el1 not convertible to Double or an array row beyond its
        ' upper bound, ends the method with a message from the Catch. Entries and counts written
        ' before the exception stay as they are.
        Try
            ' An empty catalog table skips the loop entirely, so nothing is added and no message
            ' appears. Rows.Count is read once when the loop starts.
            For i = 0 To Form1.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                ' The lookup key is column 1, one space, then column 9. For example, "A" and "B"
                ' give "A B", so el must match that text exactly, including the single space. Only
                ' rows that match go on to the category checks below.
                If Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) + " " + Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9) = el Then
                    ' ----- ЖБИ
                    If Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(4) = "Железобетонные элементы" Then
                        ' An empty array needs no search, so the first entry goes straight into
                        ' row 0.
                        If ZHBKol = 0 Then
                            ' Fills the display columns of the new row from the matched catalog
                            ' row. The same column mapping is used in every category block below.
                            ZHB(ZHBKol, 0) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(2) ' Введение в массив именование ресурса
                            ZHB(ZHBKol, 1) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1)
                            ZHB(ZHBKol, 2) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9)
                            ZHB(ZHBKol, 3) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(8)
                            ' The quantity is stored as passed, without conversion. A non-numeric
                            ' el1 therefore fails only later, when another entry with the same
                            ' code is merged into this row.
                            ZHB(ZHBKol, 4) = el1
                            Try
                                ' Column 5 is the catalog value scaled down by 1000 and shown with
                                ' three decimals. For example, 2500 becomes 2.500, using the
                                ' current culture's decimal separator. The inner Try leaves column
                                ' 5 untouched when column 5 of the catalog is DBNull or not
                                ' numeric, so the cell keeps whatever the caller's array already
                                ' held there.
                                ZHB(ZHBKol, 5) = Format((CDbl(Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(5)) / 1000), "0.000")
                            Catch ex As Exception
                            End Try
                            ' Column 6 is copied without conversion, so a DBNull in the catalog is
                            ' stored as DBNull.
                            ZHB(ZHBKol, 6) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(11)
                            ' Columns 8 and 9 are reset to empty strings because the array may
                            ' carry values from an earlier use of the same slot.
                            ZHB(ZHBKol, 8) = ""
                            ZHB(ZHBKol, 9) = ""
                            ' The section tag is what the PSORT2-dependent search below compares
                            ' against.
                            ZHB(ZHBKol, 10) = Razdel
                            ZHB(ZHBKol, 11) = "1"
                            ' Raising the counter moves the next append to the following row
                            ' index. The counter equals the number of filled rows.
                            ZHBKol = ZHBKol + 1
                        Else
                            ' Linear search over the filled rows only. VB evaluates the upper
                            ' bound once, so an append inside the loop does not extend it.
                            For j = 0 To ZHBKol - 1
                                ' When PSORT2 is "0", entries with the same code are merged
                                ' regardless of section. Any other value keeps each section's
                                ' entries apart.
                                If PSORT2 = "0" Then
                                    ' The first row with the same code wins. Further rows with
                                    ' that code, which can exist from calls made with a different
                                    ' PSORT2 setting, are not touched.
                                    If ZHB(j, 1) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) Then
                                        ' Quantities are summed as Double and stored back as text.
                                        ' For example, "2" plus el1 = 3 stores "5", formatted by
                                        ' CStr in the current culture.
                                        ZHB(j, 4) = CStr(CDbl(ZHB(j, 4)) + CDbl(el1))
                                        ' Leaving the loop here is what keeps the append check
                                        ' below from running for a row that was already merged.
                                        Exit For
                                    End If
                                Else
                                    ' Both code and section must match, so the same code under two
                                    ' sections gives two separate rows. VB's And evaluates both
                                    ' comparisons.
                                    If ZHB(j, 1) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) And ZHB(j, 10) = Razdel Then
                                        ZHB(j, 4) = CStr(CDbl(ZHB(j, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                End If
                                ' This is reached at the last filled row only if no earlier row
                                ' matched. Example: with rows for codes A and B, adding code C
                                ' finds no match at j = 1 and appends C at index 2.
                                If j = ZHBKol - 1 And (ZHB(j, 1) <> Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) Or ZHB(j, 10) <> Razdel) Then
                                    ' The appended row uses the same layout as the first-entry
                                    ' branch above, written at the current counter position.
                                    ZHB(ZHBKol, 0) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(2) ' Введение в массив именование ресурса
                                    ZHB(ZHBKol, 1) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1)
                                    ZHB(ZHBKol, 2) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9)
                                    ZHB(ZHBKol, 3) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(8)
                                    ' The quantity is again stored as passed, without conversion.
                                    ZHB(ZHBKol, 4) = el1
                                    Try
                                        ' The same swallowed conversion as in the first-entry
                                        ' branch. A failing catalog column 5 leaves this cell
                                        ' unchanged.
                                        ZHB(ZHBKol, 5) = Format((CDbl(Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(5)) / 1000), "0.000")
                                    Catch ex As Exception
                                    End Try
                                    ZHB(ZHBKol, 6) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(11)
                                    ' Columns 8 and 9 are cleared again, so stale values in this
                                    ' slot do not show.
                                    ZHB(ZHBKol, 8) = ""
                                    ZHB(ZHBKol, 9) = ""
                                    ' The new row takes the current section, even when PSORT2 is
                                    ' "0" and merging later ignores it.
                                    ZHB(ZHBKol, 10) = Razdel
                                    ZHB(ZHBKol, 11) = "1"
                                    ' Raised only after the row is fully written. If the row index
                                    ' lies beyond the array's bound, the outer Catch fires before
                                    ' this line, and the counter stays as it was.
                                    ZHBKol = ZHBKol + 1
                                End If
                            Next
                        End If
                    End If
                    ' ----- Арматура
                    If Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(4) = "Линейная арматура" Then
                        ' Same first-entry logic for the category "Линейная арматура", writing
                        ' into ARM and ARMKol.
                        If ARMKol = 0 Then
                            ' Same column mapping as the ZHB rows, so later code can read every
                            ' category array the same way.
                            ARM(ARMKol, 0) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(2) ' Введение в массив именование ресурса
                            ARM(ARMKol, 1) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1)
                            ARM(ARMKol, 2) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9)
                            ARM(ARMKol, 3) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(8)
                            ARM(ARMKol, 4) = el1
                            Try
                                ' Column 5 holds catalog column 5 divided by 1000 with three
                                ' decimals, and stays unchanged on a failed conversion.
                                ARM(ARMKol, 5) = Format((CDbl(Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(5)) / 1000), "0.000")
                            Catch ex As Exception
                            End Try
                            ARM(ARMKol, 6) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(11)
                            ARM(ARMKol, 8) = ""
                            ARM(ARMKol, 9) = ""
                            ARM(ARMKol, 10) = Razdel
                            ARM(ARMKol, 11) = "1"
                            ' The counter now points at the next free ARM row.
                            ARMKol = ARMKol + 1
                        Else
                            ' Searches the filled ARM rows for an entry to merge into before any
                            ' row is appended.
                            For j = 0 To ARMKol - 1
                                ' PSORT2 "0" merges by code alone, and any other value merges by
                                ' code and section.
                                If PSORT2 = "0" Then
                                    If ARM(j, 1) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) Then
                                        ' Adds el1 to the stored quantity. A non-numeric stored
                                        ' quantity or el1 raises an exception here.
                                        ARM(j, 4) = CStr(CDbl(ARM(j, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                Else
                                    ' A match in another section is not merged in this mode and
                                    ' leads to an append.
                                    If ARM(j, 1) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) And ARM(j, 10) = Razdel Then
                                        ARM(j, 4) = CStr(CDbl(ARM(j, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                End If
                                ' Appends only after the last filled row has been checked without
                                ' any match.
                                If j = ARMKol - 1 And (ARM(j, 1) <> Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) Or ARM(j, 10) <> Razdel) Then
                                    ARM(ARMKol, 0) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(2) ' Введение в массив именование ресурса
                                    ARM(ARMKol, 1) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1)
                                    ARM(ARMKol, 2) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9)
                                    ARM(ARMKol, 3) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(8)
                                    ARM(ARMKol, 4) = el1
                                    Try
                                        ' Same three-decimal scaled value, with the conversion
                                        ' failure swallowed.
                                        ARM(ARMKol, 5) = Format((CDbl(Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(5)) / 1000), "0.000")
                                    Catch ex As Exception
                                    End Try
                                    ARM(ARMKol, 6) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(11)
                                    ARM(ARMKol, 8) = ""
                                    ARM(ARMKol, 9) = ""
                                    ARM(ARMKol, 10) = Razdel
                                    ARM(ARMKol, 11) = "1"
                                    ' The ARM count grows by one for each distinct code, or each
                                    ' distinct code and section pair, seen so far.
                                    ARMKol = ARMKol + 1
                                End If
                            Next
                        End If
                    End If
                    ' ----- Сталь
                    If Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(4) = "Металлические конструкции" Then
                        ' Category "Металлические конструкции" goes to STAL. The first entry goes
                        ' to row 0 without a search.
                        If STALKol = 0 Then
                            STAL(STALKol, 0) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(2) ' Введение в массив именование ресурса
                            STAL(STALKol, 1) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1)
                            STAL(STALKol, 2) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9)
                            STAL(STALKol, 3) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(8)
                            STAL(STALKol, 4) = el1
                            Try
                                ' Scaled column 5, left unchanged on a conversion failure.
                                STAL(STALKol, 5) = Format((CDbl(Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(5)) / 1000), "0.000")
                            Catch ex As Exception
                            End Try
                            STAL(STALKol, 6) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(11)
                            STAL(STALKol, 8) = ""
                            STAL(STALKol, 9) = ""
                            STAL(STALKol, 10) = Razdel
                            STAL(STALKol, 11) = "1"
                            ' The counter is raised so the next STAL entry lands in the next row.
                            STALKol = STALKol + 1
                        Else
                            ' Looks for an existing STAL row to merge into before appending.
                            For j = 0 To STALKol - 1
                                ' The merge rule depends on PSORT2 the same way as in the other
                                ' categories.
                                If PSORT2 = "0" Then
                                    If STAL(j, 1) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) Then
                                        ' Summation as Double, stored back as a string.
                                        STAL(j, 4) = CStr(CDbl(STAL(j, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                Else
                                    If STAL(j, 1) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) And STAL(j, 10) = Razdel Then
                                        ' Merges only when the section matches too.
                                        STAL(j, 4) = CStr(CDbl(STAL(j, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                End If
                                ' Reached at the last row only when nothing matched, and then
                                ' appends a new STAL row.
                                If j = STALKol - 1 And (STAL(j, 1) <> Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) Or STAL(j, 10) <> Razdel) Then
                                    STAL(STALKol, 0) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(2) ' Введение в массив именование ресурса
                                    STAL(STALKol, 1) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1)
                                    STAL(STALKol, 2) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9)
                                    STAL(STALKol, 3) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(8)
                                    STAL(STALKol, 4) = el1
                                    Try
                                        ' Scaled column 5, left unchanged on a conversion failure.
                                        STAL(STALKol, 5) = Format((CDbl(Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(5)) / 1000), "0.000")
                                    Catch ex As Exception
                                    End Try
                                    STAL(STALKol, 6) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(11)
                                    STAL(STALKol, 8) = ""
                                    STAL(STALKol, 9) = ""
                                    STAL(STALKol, 10) = Razdel
                                    STAL(STALKol, 11) = "1"
                                    ' The STAL count is updated through ByRef for the caller.
                                    STALKol = STALKol + 1
                                End If
                            Next
                        End If
                    End If
                    ' ----- Электротехническая продукция
                    If Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(4) = "Электротехнические изделия и прочее" Or Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(4) = "Кабельно-проводниковая продукция" Or Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(4) = "Арматура для ВОЛС" Then
                        ' ELECTROT collects three catalog categories: "Электротехнические изделия
                        ' и прочее", "Кабельно-проводниковая продукция" and "Арматура для ВОЛС".
                        ' Entries from all three therefore merge with each other when their codes
                        ' match.
                        If ELECTROTKol = 0 Then
                            ELECTROT(ELECTROTKol, 0) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(2) ' Введение в массив именование ресурса
                            ELECTROT(ELECTROTKol, 1) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1)
                            ELECTROT(ELECTROTKol, 2) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9)
                            ELECTROT(ELECTROTKol, 3) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(8)
                            ELECTROT(ELECTROTKol, 4) = el1
                            Try
                                ' Scaled column 5, left unchanged on a conversion failure.
                                ELECTROT(ELECTROTKol, 5) = Format((CDbl(Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(5)) / 1000), "0.000")
                            Catch ex As Exception
                            End Try
                            ELECTROT(ELECTROTKol, 6) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(11)
                            ELECTROT(ELECTROTKol, 8) = ""
                            ELECTROT(ELECTROTKol, 9) = ""
                            ELECTROT(ELECTROTKol, 10) = Razdel
                            ELECTROT(ELECTROTKol, 11) = "1"
                            ' The counter now points at the next free ELECTROT row.
                            ELECTROTKol = ELECTROTKol + 1
                        Else
                            ' Searches across all three grouped categories, because they share one
                            ' array.
                            For j = 0 To ELECTROTKol - 1
                                ' PSORT2 "0" ignores the section when merging.
                                If PSORT2 = "0" Then
                                    If ELECTROT(j, 1) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) Then
                                        ' Adds el1 to the matched row's quantity.
                                        ELECTROT(j, 4) = CStr(CDbl(ELECTROT(j, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                Else
                                    If ELECTROT(j, 1) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) And ELECTROT(j, 10) = Razdel Then
                                        ' Merges only when code and section both match.
                                        ELECTROT(j, 4) = CStr(CDbl(ELECTROT(j, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                End If
                                ' Appends a new ELECTROT row once every filled row has been
                                ' checked without a match.
                                If j = ELECTROTKol - 1 And (ELECTROT(j, 1) <> Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) Or ELECTROT(j, 10) <> Razdel) Then
                                    ELECTROT(ELECTROTKol, 0) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(2) ' Введение в массив именование ресурса
                                    ELECTROT(ELECTROTKol, 1) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1)
                                    ELECTROT(ELECTROTKol, 2) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9)
                                    ELECTROT(ELECTROTKol, 3) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(8)
                                    ELECTROT(ELECTROTKol, 4) = el1
                                    Try
                                        ' Scaled column 5, left unchanged on a conversion failure.
                                        ELECTROT(ELECTROTKol, 5) = Format((CDbl(Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(5)) / 1000), "0.000")
                                    Catch ex As Exception
                                    End Try
                                    ELECTROT(ELECTROTKol, 6) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(11)
                                    ELECTROT(ELECTROTKol, 8) = ""
                                    ELECTROT(ELECTROTKol, 9) = ""
                                    ELECTROT(ELECTROTKol, 10) = Razdel
                                    ELECTROT(ELECTROTKol, 11) = "1"
                                    ' The count is raised after the appended row is written.
                                    ELECTROTKol = ELECTROTKol + 1
                                End If
                            Next
                        End If
                    End If
                    ' ----- Материалы
                    If Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(4) = "Материалы" Then
                        ' Category "Материалы" goes to MATER. An empty array takes the entry at
                        ' row 0.
                        If MATERKol = 0 Then
                            MATER(MATERKol, 0) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(2) ' Введение в массив именование ресурса
                            MATER(MATERKol, 1) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1)
                            MATER(MATERKol, 2) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9)
                            MATER(MATERKol, 3) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(8)
                            MATER(MATERKol, 4) = el1
                            Try
                                ' Scaled column 5, left unchanged on a conversion failure.
                                MATER(MATERKol, 5) = Format((CDbl(Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(5)) / 1000), "0.000")
                            Catch ex As Exception
                            End Try
                            MATER(MATERKol, 6) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(11)
                            MATER(MATERKol, 8) = ""
                            MATER(MATERKol, 9) = ""
                            MATER(MATERKol, 10) = Razdel
                            MATER(MATERKol, 11) = "1"
                            ' Raises the MATER counter to the next free row.
                            MATERKol = MATERKol + 1
                        Else
                            ' Looks for a MATER row with the same code, and the same section when
                            ' required.
                            For j = 0 To MATERKol - 1
                                ' The merge mode depends on PSORT2.
                                If PSORT2 = "0" Then
                                    If MATER(j, 1) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) Then
                                        ' Quantity summation, stored back as text.
                                        MATER(j, 4) = CStr(CDbl(MATER(j, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                Else
                                    If MATER(j, 1) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) And MATER(j, 10) = Razdel Then
                                        ' Same code in another section is not merged in this mode.
                                        MATER(j, 4) = CStr(CDbl(MATER(j, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                End If
                                ' No match up to the last row, so a new MATER row is appended.
                                If j = MATERKol - 1 And (MATER(j, 1) <> Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) Or MATER(j, 10) <> Razdel) Then
                                    MATER(MATERKol, 0) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(2) ' Введение в массив именование ресурса
                                    MATER(MATERKol, 1) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1)
                                    MATER(MATERKol, 2) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9)
                                    MATER(MATERKol, 3) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(8)
                                    MATER(MATERKol, 4) = el1
                                    Try
                                        ' Scaled column 5, left unchanged on a conversion failure.
                                        MATER(MATERKol, 5) = Format((CDbl(Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(5)) / 1000), "0.000")
                                    Catch ex As Exception
                                    End Try
                                    MATER(MATERKol, 6) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(11)
                                    MATER(MATERKol, 8) = ""
                                    MATER(MATERKol, 9) = ""
                                    MATER(MATERKol, 10) = Razdel
                                    MATER(MATERKol, 11) = "1"
                                    ' The MATER count is updated through ByRef.
                                    MATERKol = MATERKol + 1
                                End If
                            Next
                        End If
                    End If
                    ' ----- Cтандартное изделие
                    If Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(4) = "Стандартные изделия" Then
                        ' Category "Стандартные изделия" goes to STANDART, with the direct
                        ' first-row entry when the array is empty.
                        If STANDARTKol = 0 Then
                            STANDART(STANDARTKol, 0) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(2) ' Введение в массив именование ресурса
                            STANDART(STANDARTKol, 1) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1)
                            STANDART(STANDARTKol, 2) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9)
                            STANDART(STANDARTKol, 3) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(8)
                            STANDART(STANDARTKol, 4) = el1
                            Try
                                ' Scaled column 5, left unchanged on a conversion failure.
                                STANDART(STANDARTKol, 5) = Format((CDbl(Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(5)) / 1000), "0.000")
                            Catch ex As Exception
                            End Try
                            STANDART(STANDARTKol, 6) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(11)
                            STANDART(STANDARTKol, 8) = ""
                            STANDART(STANDARTKol, 9) = ""
                            STANDART(STANDARTKol, 10) = Razdel
                            STANDART(STANDARTKol, 11) = "1"
                            ' Raises the STANDART counter to the next free row.
                            STANDARTKol = STANDARTKol + 1
                        Else
                            ' Looks for a STANDART row to merge into.
                            For j = 0 To STANDARTKol - 1
                                ' PSORT2 decides whether the section takes part in matching.
                                If PSORT2 = "0" Then
                                    If STANDART(j, 1) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) Then
                                        ' Adds el1 to the stored quantity.
                                        STANDART(j, 4) = CStr(CDbl(STANDART(j, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                Else
                                    ' Merges only within the same section.
                                    If STANDART(j, 1) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) And STANDART(j, 10) = Razdel Then
                                        STANDART(j, 4) = CStr(CDbl(STANDART(j, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                End If
                                ' Appends only when the last filled row was reached without a
                                ' match.
                                If j = STANDARTKol - 1 And (STANDART(j, 1) <> Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) Or STANDART(j, 10) <> Razdel) Then
                                    STANDART(STANDARTKol, 0) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(2) ' Введение в массив именование ресурса
                                    STANDART(STANDARTKol, 1) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1)
                                    STANDART(STANDARTKol, 2) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9)
                                    STANDART(STANDARTKol, 3) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(8)
                                    STANDART(STANDARTKol, 4) = el1
                                    Try
                                        ' Scaled column 5, left unchanged on a conversion failure.
                                        STANDART(STANDARTKol, 5) = Format((CDbl(Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(5)) / 1000), "0.000")
                                    Catch ex As Exception
                                    End Try
                                    STANDART(STANDARTKol, 6) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(11)
                                    STANDART(STANDARTKol, 8) = ""
                                    STANDART(STANDARTKol, 9) = ""
                                    STANDART(STANDARTKol, 10) = Razdel
                                    STANDART(STANDARTKol, 11) = "1"
                                    ' The STANDART count is updated through ByRef.
                                    STANDARTKol = STANDARTKol + 1
                                End If
                            Next
                        End If
                    End If
                    ' ----- Инструмент
                    If Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(4) = "Инструмент" Then
                        ' Category "Инструмент" goes to INSTRUMENT, with the direct first-row
                        ' entry when the array is empty.
                        If INSTRUMENTKol = 0 Then
                            INSTRUMENT(INSTRUMENTKol, 0) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(2) ' Введение в массив именование ресурса
                            INSTRUMENT(INSTRUMENTKol, 1) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1)
                            INSTRUMENT(INSTRUMENTKol, 2) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9)
                            INSTRUMENT(INSTRUMENTKol, 3) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(8)
                            INSTRUMENT(INSTRUMENTKol, 4) = el1
                            Try
                                ' Scaled column 5, left unchanged on a conversion failure.
                                INSTRUMENT(INSTRUMENTKol, 5) = Format((CDbl(Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(5)) / 1000), "0.000")
                            Catch ex As Exception
                            End Try
                            INSTRUMENT(INSTRUMENTKol, 6) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(11)
                            INSTRUMENT(INSTRUMENTKol, 8) = ""
                            INSTRUMENT(INSTRUMENTKol, 9) = ""
                            INSTRUMENT(INSTRUMENTKol, 10) = Razdel
                            INSTRUMENT(INSTRUMENTKol, 11) = "1"
                            ' Raises the INSTRUMENT counter to the next free row.
                            INSTRUMENTKol = INSTRUMENTKol + 1
                        Else
                            ' Looks for an INSTRUMENT row to merge into.
                            For j = 0 To INSTRUMENTKol - 1
                                ' PSORT2 "0" ignores the section when merging.
                                If PSORT2 = "0" Then
                                    If INSTRUMENT(j, 1) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) Then
                                        ' Quantity summation, stored as text.
                                        INSTRUMENT(j, 4) = CStr(CDbl(INSTRUMENT(j, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                Else
                                    ' Requires a matching section as well as a matching code.
                                    If INSTRUMENT(j, 1) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) And INSTRUMENT(j, 10) = Razdel Then
                                        INSTRUMENT(j, 4) = CStr(CDbl(INSTRUMENT(j, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                End If
                                ' Appends a new INSTRUMENT row when nothing matched.
                                If j = INSTRUMENTKol - 1 And (INSTRUMENT(j, 1) <> Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) Or INSTRUMENT(j, 10) <> Razdel) Then
                                    INSTRUMENT(INSTRUMENTKol, 0) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(2) ' Введение в массив именование ресурса
                                    INSTRUMENT(INSTRUMENTKol, 1) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1)
                                    INSTRUMENT(INSTRUMENTKol, 2) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9)
                                    INSTRUMENT(INSTRUMENTKol, 3) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(8)
                                    INSTRUMENT(INSTRUMENTKol, 4) = el1
                                    Try
                                        ' Scaled column 5, left unchanged on a conversion failure.
                                        INSTRUMENT(INSTRUMENTKol, 5) = Format((CDbl(Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(5)) / 1000), "0.000")
                                    Catch ex As Exception
                                    End Try
                                    INSTRUMENT(INSTRUMENTKol, 6) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(11)
                                    INSTRUMENT(INSTRUMENTKol, 8) = ""
                                    INSTRUMENT(INSTRUMENTKol, 9) = ""
                                    INSTRUMENT(INSTRUMENTKol, 10) = Razdel
                                    INSTRUMENT(INSTRUMENTKol, 11) = "1"
                                    ' The INSTRUMENT count is updated through ByRef.
                                    INSTRUMENTKol = INSTRUMENTKol + 1
                                End If
                            Next
                        End If
                    End If
                    ' ----- Деревянные изделия
                    If Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(4) = "Деревянные изделия" Then
                        ' Category "Деревянные изделия" goes to DEREVO, with the direct first-row
                        ' entry when the array is empty.
                        If DEREVOKol = 0 Then
                            DEREVO(DEREVOKol, 0) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(2) ' Введение в массив именование ресурса
                            DEREVO(DEREVOKol, 1) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1)
                            DEREVO(DEREVOKol, 2) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9)
                            DEREVO(DEREVOKol, 3) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(8)
                            DEREVO(DEREVOKol, 4) = el1
                            Try
                                ' Scaled column 5, left unchanged on a conversion failure.
                                DEREVO(DEREVOKol, 5) = Format((CDbl(Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(5)) / 1000), "0.000")
                            Catch ex As Exception
                            End Try
                            DEREVO(DEREVOKol, 6) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(11)
                            DEREVO(DEREVOKol, 8) = ""
                            DEREVO(DEREVOKol, 9) = ""
                            DEREVO(DEREVOKol, 10) = Razdel
                            DEREVO(DEREVOKol, 11) = "1"
                            ' Raises the DEREVO counter to the next free row.
                            DEREVOKol = DEREVOKol + 1
                        Else
                            ' Looks for a DEREVO row to merge into.
                            For j = 0 To DEREVOKol - 1
                                ' The merge mode depends on PSORT2.
                                If PSORT2 = "0" Then
                                    If DEREVO(j, 1) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) Then
                                        ' Adds el1 to the stored quantity.
                                        DEREVO(j, 4) = CStr(CDbl(DEREVO(j, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                Else
                                    If DEREVO(j, 1) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) And DEREVO(j, 10) = Razdel Then
                                        ' Merges only when code and section both match.
                                        DEREVO(j, 4) = CStr(CDbl(DEREVO(j, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                End If
                                ' Appends once every filled DEREVO row has been checked without a
                                ' match.
                                If j = DEREVOKol - 1 And (DEREVO(j, 1) <> Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) Or DEREVO(j, 10) <> Razdel) Then
                                    DEREVO(DEREVOKol, 0) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(2) ' Введение в массив именование ресурса
                                    DEREVO(DEREVOKol, 1) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1)
                                    DEREVO(DEREVOKol, 2) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9)
                                    DEREVO(DEREVOKol, 3) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(8)
                                    DEREVO(DEREVOKol, 4) = el1
                                    Try
                                        ' Scaled column 5, left unchanged on a conversion failure.
                                        DEREVO(DEREVOKol, 5) = Format((CDbl(Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(5)) / 1000), "0.000")
                                    Catch ex As Exception
                                    End Try
                                    DEREVO(DEREVOKol, 6) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(11)
                                    DEREVO(DEREVOKol, 8) = ""
                                    DEREVO(DEREVOKol, 9) = ""
                                    DEREVO(DEREVOKol, 10) = Razdel
                                    DEREVO(DEREVOKol, 11) = "1"
                                    ' The DEREVO count is updated through ByRef.
                                    DEREVOKol = DEREVOKol + 1
                                End If
                            Next
                        End If
                    End If
                    ' ----- Металлопрокат
                    If Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(4) = "Металлопрокат" Then
                        ' Category "Металлопрокат" goes to MATPROKAT, with the direct first-row
                        ' entry when the array is empty.
                        If MATPROKATKol = 0 Then
                            MATPROKAT(MATPROKATKol, 0) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(2) ' Введение в массив именование ресурса
                            MATPROKAT(MATPROKATKol, 1) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1)
                            MATPROKAT(MATPROKATKol, 2) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9)
                            MATPROKAT(MATPROKATKol, 3) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(8)
                            MATPROKAT(MATPROKATKol, 4) = el1
                            Try
                                ' Scaled column 5, left unchanged on a conversion failure.
                                MATPROKAT(MATPROKATKol, 5) = Format((CDbl(Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(5)) / 1000), "0.000")
                            Catch ex As Exception
                            End Try
                            MATPROKAT(MATPROKATKol, 6) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(11)
                            MATPROKAT(MATPROKATKol, 8) = ""
                            MATPROKAT(MATPROKATKol, 9) = ""
                            MATPROKAT(MATPROKATKol, 10) = Razdel
                            MATPROKAT(MATPROKATKol, 11) = "1"
                            ' Raises the MATPROKAT counter to the next free row.
                            MATPROKATKol = MATPROKATKol + 1
                        Else
                            ' Looks for a MATPROKAT row to merge into.
                            For j = 0 To MATPROKATKol - 1
                                ' PSORT2 "0" merges across sections.
                                If PSORT2 = "0" Then
                                    If MATPROKAT(j, 1) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) Then
                                        ' Quantity summation, stored as text.
                                        MATPROKAT(j, 4) = CStr(CDbl(MATPROKAT(j, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                Else
                                    If MATPROKAT(j, 1) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) And MATPROKAT(j, 10) = Razdel Then
                                        ' Merges only within the same section.
                                        MATPROKAT(j, 4) = CStr(CDbl(MATPROKAT(j, 4)) + CDbl(el1))
                                        Exit For
                                    End If
                                End If
                                ' Appends a new MATPROKAT row when no filled row matched.
                                If j = MATPROKATKol - 1 And (MATPROKAT(j, 1) <> Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1) Or MATPROKAT(j, 10) <> Razdel) Then
                                    MATPROKAT(MATPROKATKol, 0) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(2) ' Введение в массив именование ресурса
                                    MATPROKAT(MATPROKATKol, 1) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(1)
                                    MATPROKAT(MATPROKATKol, 2) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(9)
                                    MATPROKAT(MATPROKATKol, 3) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(8)
                                    MATPROKAT(MATPROKATKol, 4) = el1
                                    Try
                                        ' Scaled column 5, left unchanged on a conversion failure.
                                        MATPROKAT(MATPROKATKol, 5) = Format((CDbl(Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(5)) / 1000), "0.000")
                                    Catch ex As Exception
                                    End Try
                                    MATPROKAT(MATPROKATKol, 6) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(11)
                                    MATPROKAT(MATPROKATKol, 8) = ""
                                    MATPROKAT(MATPROKATKol, 9) = ""
                                    MATPROKAT(MATPROKATKol, 10) = Razdel
                                    MATPROKAT(MATPROKATKol, 11) = "1"
                                    ' The MATPROKAT count is updated through ByRef.
                                    MATPROKATKol = MATPROKATKol + 1
                                End If
                            Next
                        End If
                    End If
                    ' Stops at the first catalog row whose key matches, so later rows with the
                    ' same key are ignored. A matched row whose column 4 fits none of the
                    ' categories still ends the search, and nothing is added.
                    Exit For
                End If
            Next

        Catch ex As Exception
            ' The system-modal message shows the exception text, and the method then returns
            ' normally, so the caller gets no other sign that the entry was not fully added.
            MsgBox(ex.Message, vbCritical + vbSystemModal, "Ошибка")
        End Try

    End Sub


End Class
