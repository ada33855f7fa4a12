' Copies rows of a two-dimensional specification array into the DataGridView23 grid. Depending on
' the form's mode flags, it first adds a yellow heading row to DataGridView5. With PSORT2 set to
' "1", only array rows whose column 10 equals the given section are taken; otherwise every row is
' taken. Rows up to index 1000 are shown in array order; for each row past that, a scan first
' pulls in rows not yet shown whose column 0 shares a five-character prefix with the preceding
' array row. Column 7 of the array is set to "1" on each row shown, and that flag keeps the later
' scan from adding a row twice.
Imports Newtonsoft
Imports Newtonsoft.Json
Imports System.Data.SqlServerCe
Imports iTextSharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports iTextSharp.text.xml
Imports System.Data.OleDb
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Spreadsheet
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Threading.Thread
Imports System.Diagnostics.Debug
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.TrackBar
Imports System.Security.Cryptography
Imports System.Data.SqlClient


Partial Public Class Form2
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' nomer goes into the heading's number cell, text is the heading caption, and razd is compared
    ''' with column 10 of each array row. MASSIV is indexed as (row, column); columns 0 to 11 are
    ''' read and column 7 is written. KOL is the number of rows to scan, so it must not exceed the
    ''' array's first dimension. Nothing is returned: the results are the grid rows added and the
    ''' column 7 flags left in MASSIV.
    ''' </summary>
    Public Sub PVIVKATEGORIA(ByRef nomer As Integer, ByRef MASSIV As Object, ByRef KOL As Object, ByVal text As String, ByVal razd As String)

        ' Any exception ends the fill silently and keeps the rows already added to both grids, for
        ' example a Nothing in column 0 or column 3 reaching .Length or .Replace.
        Try


            ' This is the section-filtered mode. The Else branch repeats the same steps without
            ' the column 10 test and is keyed on SORT3 instead of PSORT3.
            If PSORT2 = "1" Then

                If PSORT3 = "1" Then
                    ' With the flag set, each call starts DataGridView23 empty; without it, rows
                    ' are appended after those from earlier calls.
                    DataGridView23.Rows.Clear()
                End If

                ' A KOL of 0 skips both the heading and the row loop, so an empty array adds
                ' nothing, though the grid may already have been cleared above.
                If KOL <> 0 Then


                    If PSORT3 = "1" Then
                        'проверка наличия разделов с материалами(игнорируется итоговая строка)
                        'и только затем вставляется заголовок раздела
                        Dim proverka As Integer = 0


                        For y = 0 To KOL - 1 Step 1

                            ' Example: for razd "2" with three section rows whose quantities are
                            ' "0", "0" and "5", the third row sets proverka and the heading is
                            ' written; if all three were "0", no heading appears.
                            If MASSIV(y, 10) = razd And MASSIV(y, 4) <> "0" Then
                                proverka = 1
                                Exit For

                            End If

                        Next


                        If proverka = 1 Then
                            Try
                                ' The heading goes in DataGridView5 with the number in column 0
                                ' and the caption in column 1, coloured and centred. A failure
                                ' while filling it is ignored, so the row loop below still runs.
                                DataGridView5.Rows.Add()
                                DataGridView5(0, DataGridView5.Rows.Count - 1).Value = CStr(nomer)
                                DataGridView5(1, DataGridView5.Rows.Count - 1).Value = text
                                DataGridView5(1, DataGridView5.Rows.Count - 1).Style.BackColor = System.Drawing.Color.Yellow
                                DataGridView5(1, DataGridView5.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                                DataGridView5(8, DataGridView5.RowCount - 1).Value = DBNull.Value
                                DataGridView5(11, DataGridView5.RowCount - 1).Value = DBNull.Value
                            Catch ex3 As Exception
                            End Try

                        End If

                    End If


                    For r = 0 To KOL - 1 Step 1

                        ' Rows of other sections are passed over here, and the scan below also
                        ' skips them as candidates.
                        If MASSIV(r, 10) = razd Then


                            ' Indices 0 through 1000 (1001 rows) are copied one by one in array
                            ' order. Only rows past index 1000 go through the prefix scan in the
                            ' Else part.
                            If r <= 1000 Then

                                ' Rows whose column 4 is the string "0" are never shown, in either
                                ' pass.
                                If MASSIV(r, 4) <> "0" Then



                                    DataGridView23.Rows.Add()

                                    ' When column 0 is empty, column 1's text moves into grid
                                    ' column 1 and grid column 2 is left blank, so grid column 1
                                    ' holds the first non-empty value of the two.
                                    If MASSIV(r, 0) <> "" Then


                                        DataGridView23(1, DataGridView23.Rows.Count - 1).Value = MASSIV(r, 0)
                                        DataGridView23(2, DataGridView23.Rows.Count - 1).Value = MASSIV(r, 1)

                                    Else
                                        DataGridView23(1, DataGridView23.Rows.Count - 1).Value = MASSIV(r, 1)
                                        DataGridView23(2, DataGridView23.Rows.Count - 1).Value = ""

                                    End If

                                    ' The Tag of grid column 1 carries array column 11 with the
                                    ' row. Grid column 8 is never written by this method.
                                    DataGridView23(1, DataGridView23.Rows.Count - 1).Tag = MASSIV(r, 11)
                                    DataGridView23(3, DataGridView23.Rows.Count - 1).Value = MASSIV(r, 2)
                                    ' Units are rewritten with superscripts, so "м2" displays as
                                    ' "м²" and "м3" as "м³".
                                    DataGridView23(4, DataGridView23.Rows.Count - 1).Value = MASSIV(r, 3).Replace("м2", "м²").Replace("м3", "м³")
                                    DataGridView23(5, DataGridView23.Rows.Count - 1).Value = MASSIV(r, 4)
                                    DataGridView23(6, DataGridView23.Rows.Count - 1).Value = MASSIV(r, 5)
                                    DataGridView23(7, DataGridView23.Rows.Count - 1).Value = MASSIV(r, 6)
                                    ' Flags the row as shown. The prefix scan tests this flag, so
                                    ' a row shown here is never pulled in again later.
                                    MASSIV(r, 7) = "1"

                                    DataGridView23(9, DataGridView23.Rows.Count - 1).Value = MASSIV(r, 8)

                                    ' A Nothing and an empty string in column 9 both end up as an
                                    ' empty cell.
                                    If MASSIV(r, 9) = "" Or MASSIV(r, 9) = Nothing Then
                                        DataGridView23(10, DataGridView23.Rows.Count - 1).Value = ""
                                    Else
                                        DataGridView23(10, DataGridView23.Rows.Count - 1).Value = MASSIV(r, 9)
                                    End If
                                End If

                            Else
                                'проверка на одинаковые наименования в смежных строках
                                For w = 0 To KOL - 1 Step 1


                                    ' For a row r past index 1000, every array row is scanned.
                                    ' Rows that are unflagged, in the same section and have a
                                    ' nonzero quantity are candidates to be placed ahead of r.
                                    If MASSIV(w, 7) <> "1" And MASSIV(w, 10) = razd And MASSIV(w, 4) <> "0" Then

                                        ' Both codes need at least six characters. Shorter codes
                                        ' never match, so those rows are only shown when the outer
                                        ' loop reaches them as r.
                                        If MASSIV(r - 1, 0).Length > 5 And MASSIV(w, 0).Length > 5 Then

                                            ' The comparison is made against the previous array
                                            ' row r-1, not r itself, and that row need not be in
                                            ' the section. Example: if row r-1 has code "ABCDE-1",
                                            ' an unflagged row coded "ABCDEF" matches on "ABCDE"
                                            ' and is added and flagged now, ahead of r. If r
                                            ' itself matches, it is added here, and the check at
                                            ' the end of the scan then skips it.
                                            If MASSIV(r - 1, 0).Substring(0, 5) = MASSIV(w, 0).Substring(0, 5) Then
                                                DataGridView23.Rows.Add()
                                                If MASSIV(w, 0) <> "" Then

                                                    DataGridView23(1, DataGridView23.Rows.Count - 1).Value = MASSIV(w, 0)
                                                    DataGridView23(2, DataGridView23.Rows.Count - 1).Value = MASSIV(w, 1)
                                                Else
                                                    DataGridView23(1, DataGridView23.Rows.Count - 1).Value = MASSIV(w, 1)
                                                    DataGridView23(2, DataGridView23.Rows.Count - 1).Value = ""
                                                End If
                                                DataGridView23(1, DataGridView23.Rows.Count - 1).Tag = MASSIV(w, 11)
                                                DataGridView23(3, DataGridView23.Rows.Count - 1).Value = MASSIV(w, 2)
                                                DataGridView23(4, DataGridView23.Rows.Count - 1).Value = MASSIV(w, 3).Replace("м2", "м²").Replace("м3", "м³")
                                                DataGridView23(5, DataGridView23.Rows.Count - 1).Value = MASSIV(w, 4)
                                                DataGridView23(6, DataGridView23.Rows.Count - 1).Value = MASSIV(w, 5)
                                                DataGridView23(7, DataGridView23.Rows.Count - 1).Value = MASSIV(w, 6)
                                                MASSIV(w, 7) = "1"
                                                DataGridView23(9, DataGridView23.Rows.Count - 1).Value = MASSIV(w, 8)
                                                If MASSIV(w, 9) = "" Or MASSIV(w, 9) = Nothing Then
                                                    DataGridView23(10, DataGridView23.Rows.Count - 1).Value = ""
                                                Else
                                                    DataGridView23(10, DataGridView23.Rows.Count - 1).Value = MASSIV(w, 9)
                                                End If
                                            End If
                                        End If
                                    End If

                                    ' This runs once, on the last scan step. If r was neither
                                    ' shown before nor pulled in by the scan, it is added now,
                                    ' after any rows the scan pulled in.
                                    If w = KOL - 1 And MASSIV(r, 7) <> "1" And MASSIV(r, 4) <> "0" Then

                                        DataGridView23.Rows.Add()
                                        If MASSIV(r, 0) <> "" Then

                                            DataGridView23(1, DataGridView23.Rows.Count - 1).Value = MASSIV(r, 0)
                                            DataGridView23(2, DataGridView23.Rows.Count - 1).Value = MASSIV(r, 1)
                                        Else
                                            DataGridView23(1, DataGridView23.Rows.Count - 1).Value = MASSIV(r, 1)
                                            DataGridView23(2, DataGridView23.Rows.Count - 1).Value = ""
                                        End If
                                        DataGridView23(1, DataGridView23.Rows.Count - 1).Tag = MASSIV(r, 11)
                                        DataGridView23(3, DataGridView23.Rows.Count - 1).Value = MASSIV(r, 2)
                                        DataGridView23(4, DataGridView23.Rows.Count - 1).Value = MASSIV(r, 3).Replace("м2", "м²").Replace("м3", "м³")
                                        DataGridView23(5, DataGridView23.Rows.Count - 1).Value = MASSIV(r, 4)
                                        DataGridView23(6, DataGridView23.Rows.Count - 1).Value = MASSIV(r, 5)
                                        DataGridView23(7, DataGridView23.Rows.Count - 1).Value = MASSIV(r, 6)
                                        MASSIV(r, 7) = "1"
                                        DataGridView23(9, DataGridView23.Rows.Count - 1).Value = MASSIV(r, 8)
                                        If MASSIV(r, 9) = "" Or MASSIV(r, 9) = Nothing Then
                                            DataGridView23(10, DataGridView23.Rows.Count - 1).Value = ""
                                        Else
                                            DataGridView23(10, DataGridView23.Rows.Count - 1).Value = MASSIV(r, 9)
                                        End If

                                    End If
                                Next
                            End If
                        End If
                    Next
                End If

            Else

                ' This is the unfiltered mode, with the clear and heading keyed on SORT3 instead
                ' of PSORT3.
                If SORT3 = "1" Then
                    DataGridView23.Rows.Clear()
                End If

                If KOL <> 0 Then


                    ' Unlike the filtered branch, the heading is added without first checking for
                    ' nonzero quantities, so it appears whenever KOL is nonzero and SORT3 is "1".
                    If SORT3 = "1" Then
                        Try
                            DataGridView5.Rows.Add()
                            DataGridView5(0, DataGridView5.Rows.Count - 1).Value = CStr(nomer)
                            DataGridView5(1, DataGridView5.Rows.Count - 1).Value = text
                            DataGridView5(1, DataGridView5.Rows.Count - 1).Style.BackColor = System.Drawing.Color.Yellow
                            DataGridView5(1, DataGridView5.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                            DataGridView5(8, DataGridView5.RowCount - 1).Value = DBNull.Value
                            DataGridView5(11, DataGridView5.RowCount - 1).Value = DBNull.Value
                        Catch ex3 As Exception
                        End Try
                    End If

                    For r = 0 To KOL - 1 Step 1

                        ' This uses the same cut at index 1000 as the filtered branch, but every
                        ' row is considered because there is no column 10 test.
                        If r <= 1000 Then



                            If MASSIV(r, 4) <> "0" Then
                                DataGridView23.Rows.Add()
                                If MASSIV(r, 0) <> "" Then

                                    DataGridView23(1, DataGridView23.Rows.Count - 1).Value = MASSIV(r, 0)
                                    DataGridView23(2, DataGridView23.Rows.Count - 1).Value = MASSIV(r, 1)
                                Else
                                    DataGridView23(1, DataGridView23.Rows.Count - 1).Value = MASSIV(r, 1)
                                    DataGridView23(2, DataGridView23.Rows.Count - 1).Value = ""
                                End If
                                DataGridView23(1, DataGridView23.Rows.Count - 1).Tag = MASSIV(r, 11)
                                DataGridView23(3, DataGridView23.Rows.Count - 1).Value = MASSIV(r, 2)
                                DataGridView23(4, DataGridView23.Rows.Count - 1).Value = MASSIV(r, 3).Replace("м2", "м²").Replace("м3", "м³")
                                DataGridView23(5, DataGridView23.Rows.Count - 1).Value = MASSIV(r, 4)
                                DataGridView23(6, DataGridView23.Rows.Count - 1).Value = MASSIV(r, 5)
                                DataGridView23(7, DataGridView23.Rows.Count - 1).Value = MASSIV(r, 6)
                                ' The flag is set exactly as in the filtered pass, so rows up to
                                ' index 1000 with a nonzero quantity are all marked before the
                                ' scan starts.
                                MASSIV(r, 7) = "1"
                                DataGridView23(9, DataGridView23.Rows.Count - 1).Value = MASSIV(r, 8)
                                If MASSIV(r, 9) = "" Or MASSIV(r, 9) = Nothing Then
                                    DataGridView23(10, DataGridView23.Rows.Count - 1).Value = ""
                                Else
                                    DataGridView23(10, DataGridView23.Rows.Count - 1).Value = MASSIV(r, 9)
                                End If
                            End If

                        Else
                            For w = 0 To KOL - 1 Step 1


                                ' Candidates here are any unflagged rows with a nonzero quantity
                                ' from any section, including rows after r that would otherwise
                                ' wait for their own turn.
                                If MASSIV(w, 7) <> "1" And MASSIV(w, 4) <> "0" Then

                                    ' This keeps the same six-character minimum and the same
                                    ' comparison against row r-1 as the filtered pass. Example:
                                    ' codes "XY123-a" and "XY1234" share the prefix "XY123" and
                                    ' match.
                                    If MASSIV(r - 1, 0).Length > 5 And MASSIV(w, 0).Length > 5 Then


                                        If MASSIV(r - 1, 0).Substring(0, 5) = MASSIV(w, 0).Substring(0, 5) Then
                                            DataGridView23.Rows.Add()
                                            If MASSIV(w, 0) <> "" Then

                                                DataGridView23(1, DataGridView23.Rows.Count - 1).Value = MASSIV(w, 0)
                                                DataGridView23(2, DataGridView23.Rows.Count - 1).Value = MASSIV(w, 1)
                                            Else
                                                DataGridView23(1, DataGridView23.Rows.Count - 1).Value = MASSIV(w, 1)
                                                DataGridView23(2, DataGridView23.Rows.Count - 1).Value = ""
                                            End If
                                            DataGridView23(1, DataGridView23.Rows.Count - 1).Tag = MASSIV(w, 11)
                                            DataGridView23(3, DataGridView23.Rows.Count - 1).Value = MASSIV(w, 2)
                                            DataGridView23(4, DataGridView23.Rows.Count - 1).Value = MASSIV(w, 3).Replace("м2", "м²").Replace("м3", "м³")
                                            DataGridView23(5, DataGridView23.Rows.Count - 1).Value = MASSIV(w, 4)
                                            DataGridView23(6, DataGridView23.Rows.Count - 1).Value = MASSIV(w, 5)
                                            DataGridView23(7, DataGridView23.Rows.Count - 1).Value = MASSIV(w, 6)
                                            MASSIV(w, 7) = "1"
                                            DataGridView23(9, DataGridView23.Rows.Count - 1).Value = MASSIV(w, 8)
                                            If MASSIV(w, 9) = "" Or MASSIV(w, 9) = Nothing Then
                                                DataGridView23(10, DataGridView23.Rows.Count - 1).Value = ""
                                            Else
                                                DataGridView23(10, DataGridView23.Rows.Count - 1).Value = MASSIV(w, 9)
                                            End If
                                        End If
                                    End If
                                End If

                                ' As in the filtered pass, r itself is appended at the end of the
                                ' scan only if nothing has flagged it yet.
                                If w = KOL - 1 And MASSIV(r, 7) <> "1" And MASSIV(r, 4) <> "0" Then

                                    DataGridView23.Rows.Add()
                                    If MASSIV(r, 0) <> "" Then

                                        DataGridView23(1, DataGridView23.Rows.Count - 1).Value = MASSIV(r, 0)
                                        DataGridView23(2, DataGridView23.Rows.Count - 1).Value = MASSIV(r, 1)
                                    Else
                                        DataGridView23(1, DataGridView23.Rows.Count - 1).Value = MASSIV(r, 1)
                                        DataGridView23(2, DataGridView23.Rows.Count - 1).Value = ""
                                    End If
                                    DataGridView23(1, DataGridView23.Rows.Count - 1).Tag = MASSIV(r, 11)
                                    DataGridView23(3, DataGridView23.Rows.Count - 1).Value = MASSIV(r, 2)
                                    DataGridView23(4, DataGridView23.Rows.Count - 1).Value = MASSIV(r, 3).Replace("м2", "м²").Replace("м3", "м³")
                                    DataGridView23(5, DataGridView23.Rows.Count - 1).Value = MASSIV(r, 4)
                                    DataGridView23(6, DataGridView23.Rows.Count - 1).Value = MASSIV(r, 5)
                                    DataGridView23(7, DataGridView23.Rows.Count - 1).Value = MASSIV(r, 6)
                                    MASSIV(r, 7) = "1"
                                    DataGridView23(9, DataGridView23.Rows.Count - 1).Value = MASSIV(r, 8)
                                    ' A Nothing and an empty string in column 9 both give an empty
                                    ' cell, matching the other three copy blocks.
                                    If MASSIV(r, 9) = "" Or MASSIV(r, 9) = Nothing Then
                                        DataGridView23(10, DataGridView23.Rows.Count - 1).Value = ""
                                    Else
                                        DataGridView23(10, DataGridView23.Rows.Count - 1).Value = MASSIV(r, 9)
                                    End If

                                End If
                            Next
                        End If


                    Next
                End If

            End If

        Catch ex As Exception
        End Try

    End Sub


End Class
