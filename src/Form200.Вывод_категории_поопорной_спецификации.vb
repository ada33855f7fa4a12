' Fills two grids from a rows-by-columns array of specification entries: a yellow, centred heading
' row goes into DataGridView500 and the entries themselves go into DataGridView23. The flags
' PSORT2, PSORT3 and SORT3 are held outside this method. They choose between listing one section
' (column 10 equal to razd) or every row, and whether DataGridView23 is cleared and the heading
' added first. Each copied entry is marked with "1" in column 7 of the array, and that mark keeps
' the prefix-grouping pass from listing an entry twice. Because the grid is cleared only when the
' flag is "1", repeated calls append after earlier rows. Any exception ends the method silently,
' keeping rows already added.
Imports System.Data.SqlServerCe
Imports System.Drawing.Printing
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Management
Imports System.Data.SQLite


Partial Public Class Form200
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' nomer and text become the heading row's number and caption, KOL is how many array rows to
    ''' scan, and razd is the section key matched against column 10 in the first branch. An entry
    ''' with "0" in column 4 is never listed. Column 7 is written back into MASSIV, so the caller's
    ''' array carries the listed marks after the call returns.
    ''' </summary>
    Public Sub PVIVKATEGORIA500(ByRef nomer As Integer, ByRef MASSIV As Object, ByRef KOL As Object, text As String, razd As String)
        Try
            ' PSORT2 equal to "1" selects the section-filtered listing. Any other value goes to
            ' the branch further down, which ignores razd and lists every row.
            If PSORT2 = "1" Then
                If PSORT3 = "1" Then
                    ' The clear happens before the KOL check, so a call with KOL zero still
                    ' empties the grid when PSORT3 is "1".
                    DataGridView23.Rows.Clear()
                End If
                ' The loops run from 0 to KOL - 1, so KOL must not exceed the array's first
                ' dimension. When KOL is zero, neither the heading nor any entry is added.
                If Not KOL = 0 Then
                    If PSORT3 = "1" Then
                        ' The heading is added only if the section has at least one entry that
                        ' will be listed. For example, if every row whose column 10 equals razd
                        ' has "0" in column 4, pv stays 0 and no yellow row appears.
                        Dim pv As Integer = 0
                        For i1 = 0 To KOL - 1
                            If MASSIV(i1, 10) = razd And MASSIV(i1, 4) <> "0" Then
                                pv = 1
                                Exit For
                            End If
                        Next
                        If pv = 1 Then
                            Try
                                ' Errors while adding the heading are swallowed here, so the entry
                                ' rows below are still filled.
                                DataGridView500.Rows.Add()
                                ' nomer goes in as text in column 0, and the caption sits in
                                ' column 1. Columns 8 and 11 of the heading row are set to DBNull
                                ' rather than left at their defaults.
                                DataGridView500.Item(0, DataGridView500.Rows.Count - 1).Value = CStr(nomer)
                                DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Value = text
                                DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Style.BackColor = Color.Yellow
                                DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                                DataGridView500.Item(8, DataGridView500.RowCount - 1).Value = System.DBNull.Value
                                DataGridView500.Item(11, DataGridView500.RowCount - 1).Value = System.DBNull.Value

                            Catch ex As Exception

                            End Try

                        End If
                    End If
                    ' Only rows whose column 10 equals razd are listed, and rows whose column 4 is
                    ' "0" are skipped.
                    For i1 = 0 To KOL - 1
                        If MASSIV(i1, 10) = razd Then
                            ' Rows at indexes 0 to 1000 are copied one by one. Only rows from 1001
                            ' onward go through the prefix grouping.
                            If i1 <= 1000 Then
                                ' Rows in this range are copied without checking the column 7
                                ' mark.
                                If Not MASSIV(i1, 4) = "0" Then
                                    DataGridView23.Rows.Add()

                                    ' An entry with no code in column 0 shows its column 1 text in
                                    ' the grid's code column and leaves grid column 2 blank.
                                    If Not MASSIV(i1, 0) = "" Then
                                        DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(i1, 0)
                                        DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = MASSIV(i1, 1)
                                    Else
                                        DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(i1, 1)
                                        DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = ""
                                    End If
                                    ' The section key is kept as the Tag of the code cell of each
                                    ' grid row.
                                    DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Tag = MASSIV(i1, 10)
                                    DataGridView23.Item(3, DataGridView23.Rows.Count - 1).Value = MASSIV(i1, 2)
                                    ' Unit text has its area and volume units turned into
                                    ' superscript forms, so "м3" becomes "м³".
                                    DataGridView23.Item(4, DataGridView23.Rows.Count - 1).Value = MASSIV(i1, 3).Replace("м2", "м²").Replace("м3", "м³")
                                    DataGridView23.Item(5, DataGridView23.Rows.Count - 1).Value = MASSIV(i1, 4)
                                    DataGridView23.Item(6, DataGridView23.Rows.Count - 1).Value = MASSIV(i1, 5)
                                    DataGridView23.Item(7, DataGridView23.Rows.Count - 1).Value = MASSIV(i1, 6)
                                    ' Marking the entry as listed lets the prefix pass below skip
                                    ' it. Grid column 8 is left unset, and grid columns 9 and 10
                                    ' take array columns 8 and 9.
                                    MASSIV(i1, 7) = "1"

                                    DataGridView23.Item(9, DataGridView23.Rows.Count - 1).Value = MASSIV(i1, 8)
                                    ' Both an empty string and Nothing in column 9 end up as an
                                    ' empty string in the grid.
                                    If MASSIV(i1, 9) = "" Or MASSIV(i1, 9) = Nothing Then
                                        DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = ""
                                    Else
                                        DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = MASSIV(i1, 9)
                                    End If
                                End If
                            Else                        'разделы
                                ' For a row past index 1000, the whole array is scanned for
                                ' unmarked entries of the same section that share the
                                ' five-character prefix of the previous row's code (i1 - 1), not
                                ' of row i1 itself. For example, if row 1000 has code "01-02-003",
                                ' the scan for row 1001 lists every remaining unmarked "01-02…"
                                ' entry in array order.
                                For j1 = 0 To KOL - 1
                                    If Not MASSIV(j1, 7) = "1" And MASSIV(j1, 10) = razd And MASSIV(j1, 4) <> "0" Then
                                        ' Both codes must be longer than five characters. A code
                                        ' of exactly five characters, such as "01-02", never
                                        ' groups and reaches the grid only through the direct copy
                                        ' or the fallback below.
                                        If MASSIV(i1 - 1, 0).Length > 5 And MASSIV(j1, 0).Length > 5 Then
                                            ' Rows group by their first five characters, so
                                            ' "01-02-003" and "01-02-117" both match the prefix
                                            ' "01-02". Any unmarked row of this section whose
                                            ' column 4 is not "0" qualifies.
                                            If MASSIV(i1 - 1, 0).Substring(0, 5) = MASSIV(j1, 0).Substring(0, 5) Then
                                                ' Grouped entries are added in scan order, before
                                                ' row i1's own fallback row.
                                                DataGridView23.Rows.Add()

                                                If Not MASSIV(j1, 0) = "" Then
                                                    DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(j1, 0)
                                                    DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = MASSIV(j1, 1)
                                                Else
                                                    DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(j1, 1)
                                                    DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = ""
                                                End If
                                                DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Tag = MASSIV(j1, 10)
                                                DataGridView23.Item(3, DataGridView23.Rows.Count - 1).Value = MASSIV(j1, 2)
                                                DataGridView23.Item(4, DataGridView23.Rows.Count - 1).Value = MASSIV(j1, 3).Replace("м2", "м²").Replace("м3", "м³")
                                                DataGridView23.Item(5, DataGridView23.Rows.Count - 1).Value = MASSIV(j1, 4)
                                                DataGridView23.Item(6, DataGridView23.Rows.Count - 1).Value = MASSIV(j1, 5)
                                                DataGridView23.Item(7, DataGridView23.Rows.Count - 1).Value = MASSIV(j1, 6)
                                                ' The mark set here stops a later i1 from listing
                                                ' the same entry again.
                                                MASSIV(j1, 7) = "1"

                                                DataGridView23.Item(9, DataGridView23.Rows.Count - 1).Value = MASSIV(j1, 8)
                                                If MASSIV(j1, 9) = "" Or MASSIV(j1, 9) = Nothing Then
                                                    DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = ""
                                                Else
                                                    DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = MASSIV(j1, 9)

                                                End If
                                            End If
                                        End If

                                    End If
                                    ' After the last j1, row i1 itself is added if the scan did
                                    ' not already list it. When row i1 shares the prefix of row i1
                                    ' - 1, the scan has already marked it, so it is not added
                                    ' twice.
                                    If j1 = KOL - 1 And MASSIV(i1, 7) <> "1" And MASSIV(i1, 4) <> "0" Then
                                        DataGridView23.Rows.Add()

                                        If Not MASSIV(i1, 0) = "" Then
                                            DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(i1, 0)
                                            DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = MASSIV(i1, 1)
                                        Else
                                            DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(i1, 1)
                                            DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = ""
                                        End If
                                        DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Tag = MASSIV(i1, 10)
                                        DataGridView23.Item(3, DataGridView23.Rows.Count - 1).Value = MASSIV(i1, 2)
                                        DataGridView23.Item(4, DataGridView23.Rows.Count - 1).Value = MASSIV(i1, 3).Replace("м2", "м²").Replace("м3", "м³")
                                        DataGridView23.Item(5, DataGridView23.Rows.Count - 1).Value = MASSIV(i1, 4)
                                        DataGridView23.Item(6, DataGridView23.Rows.Count - 1).Value = MASSIV(i1, 5)
                                        DataGridView23.Item(7, DataGridView23.Rows.Count - 1).Value = MASSIV(i1, 6)
                                        MASSIV(i1, 7) = "1"

                                        DataGridView23.Item(9, DataGridView23.Rows.Count - 1).Value = MASSIV(i1, 8)
                                        If MASSIV(i1, 9) = "" Or MASSIV(i1, 9) = Nothing Then
                                            DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = ""
                                        Else
                                            DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = MASSIV(i1, 9)

                                        End If
                                    End If
                                Next
                            End If
                        End If
                    Next
                End If
            Else
                ' Without PSORT2, SORT3 plays the role PSORT3 has above, deciding both the grid
                ' clear and the heading.
                If SORT3 = "1" Then
                    DataGridView23.Rows.Clear()
                End If
                If Not KOL = 0 Then
                    ' Here the heading is added whenever KOL is non-zero, without the check for a
                    ' listable entry made in the first branch, so it can sit above no entries.
                    If SORT3 = "1" Then
                        Try
                            DataGridView500.Rows.Add()
                            DataGridView500.Item(0, DataGridView500.Rows.Count - 1).Value = CStr(nomer)
                            DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Value = text
                            DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Style.BackColor = Color.Yellow
                            DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                            DataGridView500.Item(8, DataGridView500.RowCount - 1).Value = System.DBNull.Value
                            DataGridView500.Item(11, DataGridView500.RowCount - 1).Value = System.DBNull.Value
                        Catch ex As Exception

                        End Try
                    End If
                    ' The same direct-copy and prefix-grouping scheme as above runs here, but over
                    ' every array row regardless of column 10, so entries from different sections
                    ' can group together when their prefixes match.
                    For i1 = 0 To KOL - 1
                        ' With KOL of 1001 or less, only the direct copy runs and no grouping
                        ' takes place.
                        If i1 <= 1000 Then
                            If Not MASSIV(i1, 4) = "0" Then
                                DataGridView23.Rows.Add()

                                If Not MASSIV(i1, 0) = "" Then
                                    DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(i1, 0)
                                    DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = MASSIV(i1, 1)
                                Else
                                    DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(i1, 1)
                                    DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = ""
                                End If
                                DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Tag = MASSIV(i1, 10)
                                DataGridView23.Item(3, DataGridView23.Rows.Count - 1).Value = MASSIV(i1, 2)
                                DataGridView23.Item(4, DataGridView23.Rows.Count - 1).Value = MASSIV(i1, 3).Replace("м2", "м²").Replace("м3", "м³")
                                DataGridView23.Item(5, DataGridView23.Rows.Count - 1).Value = MASSIV(i1, 4)
                                DataGridView23.Item(6, DataGridView23.Rows.Count - 1).Value = MASSIV(i1, 5)
                                DataGridView23.Item(7, DataGridView23.Rows.Count - 1).Value = MASSIV(i1, 6)
                                MASSIV(i1, 7) = "1"

                                DataGridView23.Item(9, DataGridView23.Rows.Count - 1).Value = MASSIV(i1, 8)
                                If MASSIV(i1, 9) = "" Or MASSIV(i1, 9) = Nothing Then
                                    DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = ""
                                Else
                                    DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = MASSIV(i1, 9)
                                End If
                            End If
                        Else
                            For j1 = 0 To KOL - 1
                                ' Unlike the first branch, there is no section test here: any
                                ' unmarked entry with a column 4 value other than "0" qualifies.
                                If Not MASSIV(j1, 7) = "1" And MASSIV(j1, 4) <> "0" Then
                                    ' A code that is Nothing makes Length throw. The outer Catch
                                    ' then ends the whole method, leaving the rows added so far.
                                    If MASSIV(i1 - 1, 0).Length > 5 And MASSIV(j1, 0).Length > 5 Then
                                        If MASSIV(i1 - 1, 0).Substring(0, 5) = MASSIV(j1, 0).Substring(0, 5) Then
                                            DataGridView23.Rows.Add()

                                            If Not MASSIV(j1, 0) = "" Then
                                                DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(j1, 0)
                                                DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = MASSIV(j1, 1)
                                            Else
                                                DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(j1, 1)
                                                DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = ""
                                            End If
                                            DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Tag = MASSIV(j1, 10)
                                            DataGridView23.Item(3, DataGridView23.Rows.Count - 1).Value = MASSIV(j1, 2)
                                            DataGridView23.Item(4, DataGridView23.Rows.Count - 1).Value = MASSIV(j1, 3).Replace("м2", "м²").Replace("м3", "м³")
                                            DataGridView23.Item(5, DataGridView23.Rows.Count - 1).Value = MASSIV(j1, 4)
                                            DataGridView23.Item(6, DataGridView23.Rows.Count - 1).Value = MASSIV(j1, 5)
                                            DataGridView23.Item(7, DataGridView23.Rows.Count - 1).Value = MASSIV(j1, 6)
                                            MASSIV(j1, 7) = "1"

                                            DataGridView23.Item(9, DataGridView23.Rows.Count - 1).Value = MASSIV(j1, 8)
                                            If MASSIV(j1, 9) = "" Or MASSIV(j1, 9) = Nothing Then
                                                DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = ""
                                            Else
                                                DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = MASSIV(j1, 9)
                                            End If
                                        End If
                                    End If

                                End If
                                ' This is the fallback for row i1, checked once the scan reaches
                                ' the final index KOL - 1. An entry the scan already listed
                                ' carries the mark and is skipped.
                                If j1 = KOL - 1 And MASSIV(i1, 7) <> "1" And MASSIV(i1, 4) <> "0" Then
                                    DataGridView23.Rows.Add()

                                    If Not MASSIV(i1, 0) = "" Then
                                        DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(i1, 0)
                                        DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = MASSIV(i1, 1)
                                    Else
                                        DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(i1, 1)
                                        DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = ""
                                    End If
                                    DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Tag = MASSIV(i1, 10)
                                    DataGridView23.Item(3, DataGridView23.Rows.Count - 1).Value = MASSIV(i1, 2)
                                    DataGridView23.Item(4, DataGridView23.Rows.Count - 1).Value = MASSIV(i1, 3).Replace("м2", "м²").Replace("м3", "м³")
                                    DataGridView23.Item(5, DataGridView23.Rows.Count - 1).Value = MASSIV(i1, 4)
                                    DataGridView23.Item(6, DataGridView23.Rows.Count - 1).Value = MASSIV(i1, 5)
                                    DataGridView23.Item(7, DataGridView23.Rows.Count - 1).Value = MASSIV(i1, 6)

                                    MASSIV(i1, 7) = "1"

                                    DataGridView23.Item(9, DataGridView23.Rows.Count - 1).Value = MASSIV(i1, 8)
                                    If MASSIV(i1, 9) = "" Or MASSIV(i1, 9) = Nothing Then
                                        DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = ""
                                    Else
                                        DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = MASSIV(i1, 9)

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
