' Fills the grid DataGridView23 from a two-dimensional object array, optionally keeping only the
' items whose column 10 equals a given section value, and can add a yellow heading row for the
' section to DataGridView130. The fields SORT2 and SORT3 choose the mode: SORT2 = "1" turns on the
' section filter, and SORT3 = "1" clears DataGridView23 first and adds the heading. Column 7 of
' the array is set to "1" for each listed item. The array belongs to the caller, so these marks
' remain after the call, and they are what stops the grouping pass from listing an item twice. The
' first 1001 items are listed in array order, and later ones are grouped by the first five
' characters of their code. Any exception quietly stops the listing and leaves the rows already
' added.
Imports System.Data.SqlServerCe
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Partial Public Class Form2
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' MASSIV is read as MASSIV(item, column) for items 0 to KOL-1 and columns 0 to 10. KOL and
    ''' MASSIV are late-bound Objects, so KOL must not exceed the array's first dimension, or the
    ''' out-of-range access ends the listing through the outer Catch. nomer and text are used only
    ''' in the heading row, and razd is compared only when SORT2 is "1".
    ''' </summary>
    Sub VIVKATEGORIA2(ByRef nomer As Integer, ByRef MASSIV As Object, ByRef KOL As Object, ByVal text As String, ByVal razd As String)
        ' This Catch swallows every error with no message, so a bad item ends the listing partway
        ' and leaves DataGridView23 holding the rows added up to that point.
        Try
            ' The two branches differ only in the section test on column 10 and in the scan that
            ' decides whether a heading is added. The row-filling code is the same in both.
            If SORT2 = "1" Then
                Dim j As Integer
                If SORT3 = "1" Then
                    ' When SORT3 is not "1" the grid is kept, and this call's rows are appended
                    ' after those of earlier calls.
                    DataGridView23.Rows.Clear()
                End If
                ' With KOL = 0 nothing is added. The grid may still have been cleared just above.
                If KOL <> 0 Then
                    If SORT3 = "1" Then
                        ' j becomes 1 only if some item of this section has column 4 other than
                        ' "0". A section whose three items all hold "0" gets no heading, and the
                        ' loop below adds no rows for it either, because every path there skips
                        ' "0" items.
                        j = 0
                        For i = 0 To KOL - 1
                            If MASSIV(i, 10) = razd And MASSIV(i, 4) <> "0" Then
                                j = 1
                                Exit For
                            End If
                        Next
                        If j = 1 Then
                            ' A failure while building the heading, for example a grid with fewer
                            ' than 12 columns, is swallowed here so that the item rows are still
                            ' listed.
                            Try
                                DataGridView130.Rows.Add()
                                DataGridView130.Item(0, DataGridView130.Rows.Count - 1).Value = CStr(nomer)
                                DataGridView130.Item(1, DataGridView130.Rows.Count - 1).Value = text
                                DataGridView130.Item(1, DataGridView130.Rows.Count - 1).Style.BackColor = Color.Yellow
                                DataGridView130.Item(1, DataGridView130.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                                ' Columns 8 and 11 of the heading row are set to DBNull, so those
                                ' cells are empty rather than unset.
                                DataGridView130.Item(8, DataGridView130.RowCount - 1).Value = DBNull.Value
                                DataGridView130.Item(11, DataGridView130.RowCount - 1).Value = DBNull.Value
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                    ' Rows appear in the order of this loop, so the array order decides the grid
                    ' order. The only exception is the grouping below, which can pull later items
                    ' forward.
                    For k = 0 To KOL - 1
                        If MASSIV(k, 10) = razd Then
                            ' The test k <= 1000 covers indices 0 to 1000, the first 1001 items.
                            ' These are listed whatever their column 7 mark, so a mark left by an
                            ' earlier call does not hide them.
                            If k <= 1000 Then
                                ' An item whose column 4 is "0" is left out here and stays
                                ' unmarked; the grouping scan skips it as well.
                                If MASSIV(k, 4) <> "0" Then
                                    DataGridView23.Rows.Add()
                                    ' When the code in column 0 is empty, the value from column 1
                                    ' moves into grid column 1 and grid column 2 stays "". For
                                    ' example, code "" and text "X" give "X" and "".
                                    If MASSIV(k, 0) <> "" Then
                                        DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 0)
                                        DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 1)
                                    Else
                                        DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 1)
                                        DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = ""
                                    End If
                                    ' The cell Tag keeps the item's column 10 value with the row.
                                    ' Grid columns 0 and 8 are not written by this method.
                                    DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Tag = MASSIV(k, 10)
                                    DataGridView23.Item(3, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 2)
                                    ' Unit text such as "м2" becomes "м²" and "м3" becomes "м³". A
                                    ' Nothing value here raises an error through the late-bound
                                    ' call, which ends the listing.
                                    DataGridView23.Item(4, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 3).Replace("м2", "м²").Replace("м3", "м³")
                                    DataGridView23.Item(5, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 4)
                                    DataGridView23.Item(6, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 5)
                                    DataGridView23.Item(7, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 6)
                                    ' The mark in column 7 is what the grouping pass at indices
                                    ' above 1000 checks. Without it, an item could be added once
                                    ' by that pass and again as item k.
                                    MASSIV(k, 7) = "1"
                                    DataGridView23.Item(9, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 8)
                                    ' Or evaluates both comparisons. Either way, an empty or
                                    ' Nothing value in column 9 shows as "".
                                    If MASSIV(k, 9) = "" Or MASSIV(k, 9) = Nothing Then
                                        DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = ""
                                    Else
                                        DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 9)
                                    End If
                                End If
                            Else
                                ' Items from index 1001 on are grouped. Every item of this section
                                ' not yet marked used whose code shares its first five characters with the code
                                ' of item k-1 is added here. For example, "01-01-005" follows
                                ' "01-01-001" because both start with "01-01". Codes of five
                                ' characters or fewer never match. A Nothing code raises an error,
                                ' which ends the listing.
                                For i = 0 To KOL - 1
                                    ' Only items that are unmarked, belong to this section and
                                    ' have column 4 other than "0" can be pulled in. Items from 0
                                    ' to 1000 of this section were marked above in this call, so
                                    ' the scan in effect picks from items above 1000 and from
                                    ' items already marked in an earlier call.
                                    If MASSIV(i, 7) <> "1" And MASSIV(i, 10) = razd And MASSIV(i, 4) <> "0" Then
                                        If MASSIV(k - 1, 0).Length > 5 And MASSIV(i, 0).Length > 5 Then
                                            If MASSIV(k - 1, 0).Substring(0, 5) = MASSIV(i, 0).Substring(0, 5) Then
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
                                        End If
                                    End If
                                    ' Once the scan reaches its last index, item k is added unless
                                    ' the scan already added it because its own code shares the
                                    ' prefix of item k-1, or unless its column 4 is "0". For
                                    ' example, with item 1000 "01-01-001", item 1001 "02-03-007"
                                    ' and item 1005 "01-01-009", the call at k = 1001 lists item
                                    ' 1005 first and then item 1001.
                                    If i = KOL - 1 And MASSIV(k, 7) <> "1" And MASSIV(k, 4) <> "0" Then
                                        DataGridView23.Rows.Add()
                                        If MASSIV(k, 0) <> "" Then
                                            DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 0)
                                            DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 1)
                                        Else
                                            DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 1)
                                            DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = ""
                                        End If
                                        DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Tag = MASSIV(k, 10)
                                        DataGridView23.Item(3, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 2)
                                        DataGridView23.Item(4, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 3).Replace("м2", "м²").Replace("м3", "м³")
                                        DataGridView23.Item(5, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 4)
                                        DataGridView23.Item(6, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 5)
                                        DataGridView23.Item(7, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 6)
                                        ' This mark keeps item k from being added again when a
                                        ' later k's scan reaches it.
                                        MASSIV(k, 7) = "1"
                                        DataGridView23.Item(9, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 8)
                                        If MASSIV(k, 9) = "" Or MASSIV(k, 9) = Nothing Then
                                            DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = ""
                                        Else
                                            DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 9)
                                        End If
                                    End If
                                Next
                            End If
                        End If
                    Next
                End If
            Else
                ' This branch lists every item regardless of column 10, in the same way as above.
                If SORT3 = "1" Then
                    DataGridView23.Rows.Clear()
                End If
                If KOL <> 0 Then
                    ' No scan comes first here, so when SORT3 is "1" and KOL is nonzero the
                    ' heading is added even if every item has column 4 equal to "0".
                    If SORT3 = "1" Then
                        Try
                            DataGridView130.Rows.Add()
                            DataGridView130.Item(0, DataGridView130.Rows.Count - 1).Value = CStr(nomer)
                            DataGridView130.Item(1, DataGridView130.Rows.Count - 1).Value = text
                            DataGridView130.Item(1, DataGridView130.Rows.Count - 1).Style.BackColor = Color.Yellow
                            DataGridView130.Item(1, DataGridView130.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                            DataGridView130.Item(8, DataGridView130.RowCount - 1).Value = DBNull.Value
                            DataGridView130.Item(11, DataGridView130.RowCount - 1).Value = DBNull.Value
                        Catch ex As Exception

                        End Try
                    End If
                    For k = 0 To KOL - 1
                        ' The same threshold applies: indices 0 to 1000 are listed in order and
                        ' whatever their marks, and those above 1000 are grouped.
                        If k <= 1000 Then
                            If MASSIV(k, 4) <> "0" Then
                                DataGridView23.Rows.Add()
                                If MASSIV(k, 0) <> "" Then
                                    DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 0)
                                    DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 1)
                                Else
                                    DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 1)
                                    DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = ""
                                End If
                                DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Tag = MASSIV(k, 10)
                                DataGridView23.Item(3, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 2)
                                DataGridView23.Item(4, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 3).Replace("м2", "м²").Replace("м3", "м³")
                                DataGridView23.Item(5, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 4)
                                DataGridView23.Item(6, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 5)
                                DataGridView23.Item(7, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 6)
                                MASSIV(k, 7) = "1"
                                DataGridView23.Item(9, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 8)
                                If MASSIV(k, 9) = "" Or MASSIV(k, 9) = Nothing Then
                                    DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = ""
                                Else
                                    DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 9)
                                End If
                            End If
                        Else
                            For i = 0 To KOL - 1
                                ' Without the section test, an unmarked item with a matching code
                                ' prefix is pulled in from any section.
                                If MASSIV(i, 7) <> "1" And MASSIV(i, 4) <> "0" Then
                                    ' This uses the same five-character rule as the section
                                    ' branch. Here k-1 is at least 1000, so the prefix always
                                    ' comes from the item just before k, whether that item was
                                    ' listed directly or through grouping.
                                    If MASSIV(k - 1, 0).Length > 5 And MASSIV(i, 0).Length > 5 Then
                                        If MASSIV(k - 1, 0).Substring(0, 5) = MASSIV(i, 0).Substring(0, 5) Then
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
                                    End If
                                End If
                                ' As in the section branch, item k closes its own scan unless the
                                ' scan has already placed it or its column 4 is "0".
                                If i = KOL - 1 And MASSIV(k, 7) <> "1" And MASSIV(k, 4) <> "0" Then
                                    DataGridView23.Rows.Add()
                                    If MASSIV(k, 0) <> "" Then
                                        DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 0)
                                        DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 1)
                                    Else
                                        DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 1)
                                        DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = ""
                                    End If
                                    DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Tag = MASSIV(k, 10)
                                    DataGridView23.Item(3, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 2)
                                    DataGridView23.Item(4, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 3).Replace("м2", "м²").Replace("м3", "м³")
                                    DataGridView23.Item(5, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 4)
                                    DataGridView23.Item(6, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 5)
                                    DataGridView23.Item(7, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 6)
                                    MASSIV(k, 7) = "1"
                                    DataGridView23.Item(9, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 8)
                                    If MASSIV(k, 9) = "" Or MASSIV(k, 9) = Nothing Then
                                        DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = ""
                                    Else
                                        DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = MASSIV(k, 9)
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
