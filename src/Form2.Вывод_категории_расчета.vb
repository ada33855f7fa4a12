' Copies rows of a caller-supplied two-dimensional array into DataGridView23, and can first add a
' highlighted caption row to DataGridView13. The form fields SORT2 and SORT3 choose the mode. With
' SORT2 set to "1", only rows whose column 10 equals razd are considered; otherwise all rows below
' KOL are. With SORT3 set to "1", the grid is cleared and a caption row may be added; with any
' other value, rows are appended after those from earlier calls. Rows at index 0 to 1000 are
' listed in array order, and rows beyond that are grouped by the first five characters of column
' 0, using the column 7 mark that persists in the array between calls.
Imports System.Data.SqlServerCe
Imports System.Data.SQLite
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml
Partial Public Class Form2
    Inherits Form

    ''' <summary>
    ''' Lists the rows of MASSIV in DataGridView23 and optionally adds a yellow section header row
    ''' to DataGridView13. MASSIV is read as a two-dimensional array with columns 0 to 10, and KOL
    ''' is the number of rows used. Column 7 is set to "1" for every row shown. Any exception ends
    ''' the listing and is shown in a message box, and the rows added before it stay in the grid.
    ''' </summary>
    Sub VIVKATEGORIA(ByRef nomer As Integer, ByRef MASSIV As Object, ByRef KOL As Object, ByVal text As String, ByVal razd As String)
        ' Cells that are read with .Replace or .Length (columns 3 and 0) must hold strings. A
        ' Nothing there raises an exception that reaches the handler at the end of the method.
        Try
            ' SORT2 = "1" selects the section-filtered mode, in which every listing step also
            ' requires column 10 to equal razd. The Else branch repeats the same steps without
            ' that test.
            If SORT2 = "1" Then
                ' Clearing happens before the KOL check, so with SORT3 = "1" and KOL = 0 the grid
                ' ends up empty and no caption row is added.
                If SORT3 = "1" Then DataGridView23.Rows.Clear()
                If KOL <> 0 Then
                    If SORT3 = "1" Then
                        ' The caption row is added only if the section has at least one row whose
                        ' column 4 is not "0", that is, a row that will actually be listed. The
                        ' scan stops at the first such row.
                        Dim estPozicii As Integer = 0
                        For k = 0 To KOL - 1
                            If MASSIV(k, 10) = razd And MASSIV(k, 4) <> "0" Then estPozicii = 1 : Exit For
                        Next
                        If estPozicii = 1 Then
                            ' Failures while building the caption row are swallowed here, so the
                            ' listing below still runs and no message is shown for them.
                            Try
                                DataGridView13.Rows.Add()
                                ' Each cell is addressed through Rows.Count - 1, the row that
                                ' Rows.Add just created. Column 1 carries the caption text and the
                                ' yellow, centred style that sets it apart from ordinary rows.
                                DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer)
                                DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = text
                                DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.BackColor = Color.Yellow
                                DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                                DataGridView13.Item(8, DataGridView13.RowCount - 1).Value = DBNull.Value
                                DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                    ' The main pass walks the array in index order. Rows outside section razd are
                    ' skipped entirely, and the grid follows array order only up to index 1000.
                    For i = 0 To KOL - 1
                        If MASSIV(i, 10) = razd Then
                            ' Index 1000 is the last row listed directly. By the time i reaches
                            ' 1001, every row of the section at index 0 to 1000 with column 4 not
                            ' "0" already carries the mark in column 7, so the prefix pass below
                            ' can only pick rows at index 1001 or higher.
                            If i <= 1000 Then
                                ' Items whose column 4 is "0" are neither listed nor marked. The
                                ' prefix pass below skips them as well.
                                If MASSIV(i, 4) <> "0" Then
                                    DataGridView23.Rows.Add()
                                    ' A row with an empty column 0 shows its column 1 in grid
                                    ' column 1 and leaves grid column 2 blank. Otherwise grid
                                    ' columns 1 and 2 hold array columns 0 and 1 in that order.
                                    If MASSIV(i, 0) <> "" Then
                                        DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 0)
                                        DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 1)
                                    Else
                                        DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 1)
                                        DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = ""
                                    End If
                                    DataGridView23.Item(3, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 2)
                                    ' Unit text is rewritten for display only, with "м2" becoming
                                    ' "м²" and "м3" becoming "м³"; the array value is left as it
                                    ' is. Grid columns 0 and 8 are never written by this method.
                                    DataGridView23.Item(4, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                                    DataGridView23.Item(5, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 4)
                                    DataGridView23.Item(6, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 5)
                                    DataGridView23.Item(7, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 6)
                                    ' The mark goes into the caller's array, passed ByRef, so it
                                    ' outlives the call. The prefix pass in this and later calls
                                    ' skips marked rows, but the direct branch for index 0 to 1000
                                    ' does not check the mark.
                                    MASSIV(i, 7) = "1"
                                    DataGridView23.Item(9, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 8)
                                    ' An empty or missing column 9 is shown as an empty string in
                                    ' grid column 10.
                                    If MASSIV(i, 9) = "" Or MASSIV(i, 9) = Nothing Then
                                        DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = ""
                                    Else
                                        DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 9)
                                    End If
                                End If
                            Else
                                ' Past index 1000, rows are grouped by code prefix. Every unmarked
                                ' item of this section whose code shares its first five characters with the code
                                ' of item i-1 is listed here. So for i = 1001 the group key is
                                ' taken from item 1000's code, not from item i's own code.
                                For sd = 0 To KOL - 1
                                    ' A candidate must be unmarked, belong to section razd and
                                    ' have column 4 other than "0". The mark test keeps a row that
                                    ' is already listed from appearing twice.
                                    If MASSIV(sd, 7) <> "1" And MASSIV(sd, 10) = razd And MASSIV(sd, 4) <> "0" Then
                                        ' Both codes must be longer than five characters. A row
                                        ' with a shorter code never joins a group and can only be
                                        ' listed by the final check below, when it is row i
                                        ' itself.
                                        If MASSIV(i - 1, 0).Length > 5 And MASSIV(sd, 0).Length > 5 Then
                                            ' Worked example: row 1000 has code "01-02-003" and i
                                            ' = 1001, so the key is "01-02". An unmarked row 1005
                                            ' with code "01-02-117" is listed here, and when the
                                            ' main loop later reaches i = 1005, its mark prevents
                                            ' a second listing. Row i - 1 is not tested for
                                            ' section, so the key may come from a row of another
                                            ' section.
                                            If MASSIV(i - 1, 0).Substring(0, 5) = MASSIV(sd, 0).Substring(0, 5) Then
                                                DataGridView23.Rows.Add()
                                                If MASSIV(sd, 0) <> "" Then
                                                    DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(sd, 0)
                                                    DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = MASSIV(sd, 1)
                                                Else
                                                    DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(sd, 1)
                                                    DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = ""
                                                End If
                                                DataGridView23.Item(3, DataGridView23.Rows.Count - 1).Value = MASSIV(sd, 2)
                                                DataGridView23.Item(4, DataGridView23.Rows.Count - 1).Value = MASSIV(sd, 3).Replace("м2", "м²").Replace("м3", "м³")
                                                DataGridView23.Item(5, DataGridView23.Rows.Count - 1).Value = MASSIV(sd, 4)
                                                DataGridView23.Item(6, DataGridView23.Rows.Count - 1).Value = MASSIV(sd, 5)
                                                DataGridView23.Item(7, DataGridView23.Rows.Count - 1).Value = MASSIV(sd, 6)
                                                ' Marking here stops both the final check and later
                                                ' values of i from listing this row again.
                                                MASSIV(sd, 7) = "1"
                                                DataGridView23.Item(9, DataGridView23.Rows.Count - 1).Value = MASSIV(sd, 8)
                                                If MASSIV(sd, 9) = "" Or MASSIV(sd, 9) = Nothing Then
                                                    DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = ""
                                                Else
                                                    DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = MASSIV(sd, 9)
                                                End If
                                            End If
                                        End If
                                    End If
                                    ' This check runs once per i, on the last sd step. If row i
                                    ' was not picked up by the group search, for example because
                                    ' its code is five characters or shorter or its prefix differs
                                    ' from that of row i - 1, it is appended now, after any group
                                    ' rows from this pass.
                                    If sd = KOL - 1 And MASSIV(i, 7) <> "1" And MASSIV(i, 4) <> "0" Then
                                        DataGridView23.Rows.Add()
                                        If MASSIV(i, 0) <> "" Then
                                            DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 0)
                                            DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 1)
                                        Else
                                            DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 1)
                                            DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = ""
                                        End If
                                        DataGridView23.Item(3, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 2)
                                        DataGridView23.Item(4, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 3).Replace("м2", "м²").Replace("м3", "м³")
                                        DataGridView23.Item(5, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 4)
                                        DataGridView23.Item(6, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 5)
                                        DataGridView23.Item(7, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 6)
                                        ' Marking row i here makes later group searches that share
                                        ' its prefix skip it.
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
                ' Unfiltered mode performs the same steps as above with no test on column 10, so
                ' razd is not used in this branch.
                If SORT3 = "1" Then DataGridView23.Rows.Clear()
                If KOL <> 0 Then
                    ' Here the caption row is added whenever SORT3 is "1" and KOL is not 0, even
                    ' if every row has column 4 equal to "0" and nothing is listed under it.
                    If SORT3 = "1" Then
                        Try
                            DataGridView13.Rows.Add()
                            DataGridView13.Item(0, DataGridView13.Rows.Count - 1).Value = CStr(nomer)
                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Value = text
                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.BackColor = Color.Yellow
                            DataGridView13.Item(1, DataGridView13.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                            DataGridView13.Item(8, DataGridView13.RowCount - 1).Value = DBNull.Value
                            DataGridView13.Item(11, DataGridView13.RowCount - 1).Value = DBNull.Value
                        Catch ex As Exception
                        End Try
                    End If
                    ' These are the same direct and prefix passes as in the filtered branch,
                    ' applied to all KOL rows.
                    For i = 0 To KOL - 1
                        ' By index 1001, every row at index 0 to 1000 with column 4 not "0" has
                        ' been marked, so the group search below can only pick rows at index 1001
                        ' or higher.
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
                            ' For each i above 1000, the whole array is scanned again. Candidates
                            ' only need to be unmarked with column 4 other than "0".
                            For sd = 0 To KOL - 1
                                If MASSIV(sd, 7) <> "1" And MASSIV(sd, 4) <> "0" Then
                                    ' The key is the first five characters of the code in row i -
                                    ' 1, and both codes must be longer than five characters for a
                                    ' match.
                                    If MASSIV(i - 1, 0).Length > 5 And MASSIV(sd, 0).Length > 5 Then
                                        If MASSIV(i - 1, 0).Substring(0, 5) = MASSIV(sd, 0).Substring(0, 5) Then
                                            DataGridView23.Rows.Add()
                                            If MASSIV(sd, 0) <> "" Then
                                                DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(sd, 0)
                                                DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = MASSIV(sd, 1)
                                            Else
                                                DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(sd, 1)
                                                DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = ""
                                            End If
                                            DataGridView23.Item(3, DataGridView23.Rows.Count - 1).Value = MASSIV(sd, 2)
                                            DataGridView23.Item(4, DataGridView23.Rows.Count - 1).Value = MASSIV(sd, 3).Replace("м2", "м²").Replace("м3", "м³")
                                            DataGridView23.Item(5, DataGridView23.Rows.Count - 1).Value = MASSIV(sd, 4)
                                            DataGridView23.Item(6, DataGridView23.Rows.Count - 1).Value = MASSIV(sd, 5)
                                            DataGridView23.Item(7, DataGridView23.Rows.Count - 1).Value = MASSIV(sd, 6)
                                            MASSIV(sd, 7) = "1"
                                            DataGridView23.Item(9, DataGridView23.Rows.Count - 1).Value = MASSIV(sd, 8)
                                            If MASSIV(sd, 9) = "" Or MASSIV(sd, 9) = Nothing Then
                                                DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = ""
                                            Else
                                                DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = MASSIV(sd, 9)
                                            End If
                                        End If
                                    End If
                                End If
                                ' As in the filtered branch, row i is appended after its group
                                ' when no candidate match has marked it.
                                If sd = KOL - 1 And MASSIV(i, 7) <> "1" And MASSIV(i, 4) <> "0" Then
                                    DataGridView23.Rows.Add()
                                    If MASSIV(i, 0) <> "" Then
                                        DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 0)
                                        DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 1)
                                    Else
                                        DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(i, 1)
                                        DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = ""
                                    End If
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
        Catch eer As Exception
            ' Marks already written to column 7 of the array are not undone, so rows listed before
            ' the failure count as listed in the prefix passes of later calls.
            MessageBox.Show(eer.Message)
        End Try
    End Sub
End Class
