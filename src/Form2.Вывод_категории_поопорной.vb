' Fills two grids from a two-dimensional table of entries: DataGridView500 receives one yellow,
' centred heading row holding a number and a caption, and DataGridView23 receives one row per
' entry whose column 4 is not "0". When PSORT2 is "1", only entries whose column 10 equals the
' given section key are taken, and PSORT3 decides clearing and the heading; otherwise every entry
' is taken and SORT3 decides. Entries up to index 1000 are copied in table order, while later ones
' are grouped by the five-character code prefix of the preceding entry. Each copied entry gets "1"
' in its column 7, which the grouping reads to avoid listing an entry twice.
Imports Newtonsoft.Json
Imports System.Management
Imports System.Data.SqlServerCe
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Data.SQLite
Imports DocumentFormat.OpenXml.Packaging
Imports System.Linq
Imports DocumentFormat.OpenXml
Imports System.Media

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' MASSIV is read as MASSIV(row, column) for rows 0 to KOL - 1. Columns 0 to 6, 8 and 9 feed
    ''' the grid, column 7 is the shown mark and column 10 is the section key compared with razd.
    ''' MASSIV and KOL are late-bound Objects, so tests such as KOL &lt;&gt; 0 and MASSIV(i, 4)
    ''' &lt;&gt; "0" depend on the runtime types the caller stores. nomer and text only go into the
    ''' heading row.
    ''' </summary>
    Sub PVIVKATEGORIA500(ByRef nomer As Integer, ByRef MASSIV As Object, ByRef KOL As Object, text As String, razd As String)
        ' Any exception, for example a Nothing in column 3 reaching Replace or an array smaller
        ' than KOL rows, ends the whole method silently. Rows already added to either grid stay in
        ' place.
        Try

            ' "1" selects the section-filtered mode; any other value lists entries from the whole
            ' table with no section test.
            If PSORT2 = "1" Then

                ' Only "1" clears DataGridView23 first; any other value appends to the rows
                ' earlier calls left, which lets several sections accumulate in one grid.
                If PSORT3 = "1" Then
                    DataGridView23.Rows.Clear()
                End If


                ' With an empty table nothing is added, though DataGridView23 may already have
                ' been cleared above.
                If KOL <> 0 Then

                    If PSORT3 = "1" Then
                        ' FLAGR becomes 1 at the first entry in this section with a non-"0" column
                        ' 4, that is, an entry the loop below would show. The heading is written
                        ' only then, so a section with nothing to show gets no heading.
                        Dim FLAGR As Integer = 0

                        For i = 0 To KOL - 1

                            If MASSIV(i, 10) = razd And MASSIV(i, 4) <> "0" Then
                                FLAGR = 1
                                Exit For
                            End If

                        Next
                        If FLAGR = 1 Then
                            Try

                                ' The new last row index, Rows.Count - 1, is reused for every
                                ' cell; column 0 gets the number as text and column 1 gets the
                                ' caption.
                                DataGridView500.Rows.Add()
                                DataGridView500.Item(0, DataGridView500.Rows.Count - 1).Value = CStr(nomer)
                                DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Value = text
                                DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Style.BackColor = Color.Yellow
                                DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                                ' Columns 8 and 11 of the heading row are set to DBNull. Any
                                ' failure while building the heading is swallowed by the inner
                                ' Try, so the entry listing below still runs.
                                DataGridView500.Item(8, DataGridView500.RowCount - 1).Value = DBNull.Value
                                DataGridView500.Item(11, DataGridView500.RowCount - 1).Value = DBNull.Value

                            Catch ex As Exception

                            End Try
                        End If
                    End If

                    ' Second pass over the same entries; by now the heading row, if any, is
                    ' already in DataGridView500.
                    For i = 0 To KOL - 1

                        If MASSIV(i, 10) = razd Then

                            ' Indices 0 to 1000 (1001 entries) are copied directly in table order.
                            ' From index 1001 on, each entry goes through the prefix grouping in
                            ' the Else branch.
                            If i <= 1000 Then

                                If MASSIV(i, 4) <> "0" Then

                                    DataGridView23.Rows.Add()

                                    ' When the code in column 0 is empty, the name from column 1
                                    ' moves into grid column 1 and grid column 2 is blanked, so
                                    ' grid column 1 is never left empty beside a name.
                                    If MASSIV(i, 0) <> "" Then
                                        DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 0)
                                        DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 1)
                                    Else
                                        DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 1)
                                        DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = ""
                                    End If



                                    ' The section key is kept on the first cell's Tag rather than
                                    ' in a visible column.
                                    DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Tag = MASSIV(i, 10)
                                    DataGridView23.Item(3, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 2)
                                    ' Unit text is shown with superscripts, so "м2" becomes "м²"
                                    ' and "м3" becomes "м³".
                                    DataGridView23.Item(4, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                                    DataGridView23.Item(5, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 4)
                                    DataGridView23.Item(6, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 5)
                                    DataGridView23.Item(7, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 6)

                                    ' The mark is written into the caller's array and is what the
                                    ' grouping branch tests to skip entries already listed. Grid
                                    ' column 8 is never filled for entry rows.
                                    MASSIV(i, 7) = "1"
                                    DataGridView23.Item(9, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 8)

                                    ' An empty column 9 and a Nothing column 9 both end up as an
                                    ' empty string in grid column 10.
                                    If MASSIV(i, 9) = "" Or MASSIV(i, 9) = Nothing Then
                                        DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = ""
                                    Else
                                        DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 9)
                                    End If

                                End If
                            Else
                                ' For each entry at i > 1000 the whole table is scanned again, so
                                ' the work grows with KOL per such entry. First, every unshown
                                ' entry of this section with a non-"0" column 4, whose code shares
                                ' its first five characters with the code at i - 1, is listed.
                                ' Then, on the last pass, entry i itself is listed if still
                                ' unshown.
                                For ii = 0 To KOL - 1
                                    If MASSIV(ii, 7) <> "1" And MASSIV(ii, 10) = razd And MASSIV(ii, 4) <> "0" Then
                                        ' Both codes must be longer than five characters, so a
                                        ' code of exactly five characters never matches. Example:
                                        ' a previous code "12-03-045" and a candidate "12-03-110"
                                        ' share the prefix "12-03", so the candidate is listed
                                        ' here.
                                        If MASSIV(i - 1, 0).Length > 5 And MASSIV(ii, 0).Length > 5 Then
                                            If MASSIV(i - 1, 0).Substring(0, 5) = MASSIV(ii, 0).Substring(0, 5) Then


                                                DataGridView23.Rows.Add()

                                                If MASSIV(ii, 0) <> "" Then
                                                    DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(ii, 0)
                                                    DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = MASSIV(ii, 1)
                                                Else
                                                    DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(ii, 1)
                                                    DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = ""
                                                End If

                                                DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Tag = MASSIV(ii, 10)
                                                DataGridView23.Item(3, DataGridView23.Rows.Count - 1).Value = MASSIV(ii, 2)
                                                DataGridView23.Item(4, DataGridView23.Rows.Count - 1).Value = MASSIV(ii, 3).Replace("м2", "м²").Replace("м3", "м³")
                                                DataGridView23.Item(5, DataGridView23.Rows.Count - 1).Value = MASSIV(ii, 4)
                                                DataGridView23.Item(6, DataGridView23.Rows.Count - 1).Value = MASSIV(ii, 5)
                                                DataGridView23.Item(7, DataGridView23.Rows.Count - 1).Value = MASSIV(ii, 6)

                                                ' Setting the mark here stops the same candidate
                                                ' from being listed again by a later i whose
                                                ' predecessor has the same prefix.
                                                MASSIV(ii, 7) = "1"
                                                DataGridView23.Item(9, DataGridView23.Rows.Count - 1).Value = MASSIV(ii, 8)

                                                If MASSIV(ii, 9) = "" Or MASSIV(ii, 9) = Nothing Then
                                                    DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = ""
                                                Else
                                                    DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = MASSIV(ii, 9)
                                                End If

                                            End If
                                        End If
                                    End If

                                    ' This runs once, on the final ii, after all prefix matches.
                                    ' Entry i may already have been listed during the scan, if its
                                    ' own code matched the prefix at i - 1; in that case its mark
                                    ' prevents a second copy.
                                    If ii = KOL - 1 And MASSIV(i, 7) <> "1" And MASSIV(i, 4) <> "0" Then

                                        DataGridView23.Rows.Add()

                                        If MASSIV(i, 0) <> "" Then
                                            DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 0)
                                            DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 1)
                                        Else
                                            DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 1)
                                            DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = ""
                                        End If


                                        DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Tag = MASSIV(i, 10)

                                        DataGridView23.Item(3, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 2)
                                        DataGridView23.Item(4, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                                        DataGridView23.Item(5, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 4)
                                        DataGridView23.Item(6, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 5)
                                        DataGridView23.Item(7, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 6)

                                        MASSIV(i, 7) = "1"
                                        DataGridView23.Item(9, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 8)

                                        If MASSIV(i, 9) = "" Or MASSIV(i, 9) = Nothing Then
                                            DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = ""
                                        Else
                                            DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 9)
                                        End If

                                    End If

                                Next

                            End If
                        End If

                    Next

                End If

            Else

                ' Same clearing rule as above, but driven by SORT3 instead of PSORT3.
                If SORT3 = "1" Then
                    DataGridView23.Rows.Clear()
                End If


                If KOL <> 0 Then

                    ' Here the heading needs no matching entry: any non-empty table gets it, even
                    ' if every column 4 is "0".
                    If SORT3 = "1" Then
                        Try

                            DataGridView500.Rows.Add()
                            DataGridView500.Item(0, DataGridView500.Rows.Count - 1).Value = CStr(nomer)
                            DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Value = text
                            DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Style.BackColor = Color.Yellow
                            DataGridView500.Item(1, DataGridView500.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                            DataGridView500.Item(8, DataGridView500.RowCount - 1).Value = DBNull.Value
                            DataGridView500.Item(11, DataGridView500.RowCount - 1).Value = DBNull.Value
                        Catch ex As Exception

                        End Try
                    End If

                    ' Without a section key every entry is a candidate; apart from the missing
                    ' column 10 tests, the rules below match the filtered branch.
                    For i = 0 To KOL - 1

                        ' Same boundary: indices up to 1000 are copied in order, and later ones
                        ' are grouped by prefix.
                        If i <= 1000 Then

                            If MASSIV(i, 4) <> "0" Then

                                DataGridView23.Rows.Add()

                                If MASSIV(i, 0) <> "" Then
                                    DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 0)
                                    DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 1)
                                Else
                                    DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 1)
                                    DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = ""
                                End If



                                DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Tag = MASSIV(i, 10)
                                DataGridView23.Item(3, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 2)
                                DataGridView23.Item(4, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                                DataGridView23.Item(5, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 4)
                                DataGridView23.Item(6, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 5)
                                DataGridView23.Item(7, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 6)

                                MASSIV(i, 7) = "1"
                                DataGridView23.Item(9, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 8)

                                If MASSIV(i, 9) = "" Or MASSIV(i, 9) = Nothing Then
                                    DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = ""
                                Else
                                    DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 9)
                                End If

                            End If
                        Else
                            For ii = 0 To KOL - 1
                                ' Unlike the filtered branch, prefix candidates can come from any
                                ' section, since column 10 is not compared.
                                If MASSIV(ii, 7) <> "1" And MASSIV(ii, 4) <> "0" Then
                                    If MASSIV(i - 1, 0).Length > 5 And MASSIV(ii, 0).Length > 5 Then
                                        If MASSIV(i - 1, 0).Substring(0, 5) = MASSIV(ii, 0).Substring(0, 5) Then


                                            DataGridView23.Rows.Add()

                                            If MASSIV(ii, 0) <> "" Then
                                                DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(ii, 0)
                                                DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = MASSIV(ii, 1)
                                            Else
                                                DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(ii, 1)
                                                DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = ""
                                            End If

                                            DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Tag = MASSIV(ii, 10)
                                            DataGridView23.Item(3, DataGridView23.Rows.Count - 1).Value = MASSIV(ii, 2)
                                            DataGridView23.Item(4, DataGridView23.Rows.Count - 1).Value = MASSIV(ii, 3).Replace("м2", "м²").Replace("м3", "м³")
                                            DataGridView23.Item(5, DataGridView23.Rows.Count - 1).Value = MASSIV(ii, 4)
                                            DataGridView23.Item(6, DataGridView23.Rows.Count - 1).Value = MASSIV(ii, 5)
                                            DataGridView23.Item(7, DataGridView23.Rows.Count - 1).Value = MASSIV(ii, 6)

                                            MASSIV(ii, 7) = "1"
                                            DataGridView23.Item(9, DataGridView23.Rows.Count - 1).Value = MASSIV(ii, 8)

                                            If MASSIV(ii, 9) = "" Or MASSIV(ii, 9) = Nothing Then
                                                DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = ""
                                            Else
                                                DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = MASSIV(ii, 9)
                                            End If

                                        End If
                                    End If
                                End If

                                ' Entry i itself is appended after the scan unless a prefix match
                                ' has already listed and marked it.
                                If ii = KOL - 1 And MASSIV(i, 7) <> "1" And MASSIV(i, 4) <> "0" Then

                                    DataGridView23.Rows.Add()

                                    If MASSIV(i, 0) <> "" Then
                                        DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 0)
                                        DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 1)
                                    Else
                                        DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 1)
                                        DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = ""
                                    End If


                                    DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Tag = MASSIV(i, 10)

                                    DataGridView23.Item(3, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 2)
                                    DataGridView23.Item(4, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                                    DataGridView23.Item(5, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 4)
                                    DataGridView23.Item(6, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 5)
                                    DataGridView23.Item(7, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 6)

                                    MASSIV(i, 7) = "1"
                                    DataGridView23.Item(9, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 8)

                                    If MASSIV(i, 9) = "" Or MASSIV(i, 9) = Nothing Then
                                        DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = ""
                                    Else
                                        DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 9)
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
