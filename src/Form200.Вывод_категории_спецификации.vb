Imports System.Data.OleDb
Imports System.Data.SqlServerCe
Partial Public Class Form200
    Inherits Form

    ''' <summary>
    ''' Copies the line items of MASSIV (KOL rows) into DataGridView23. On request it first adds a
    ''' yellow, centred heading row with nomer and text to DataGridView5. PSORT2 = "1" restricts the
    ''' copy to items whose column 10 equals razd.
    ''' </summary>
    Sub PVIVKATEGORIA(ByRef nomer As Integer, ByRef MASSIV As Object, ByRef KOL As Object, ByVal text As String, ByVal razd As String)
        ' Any exception ends the copy silently. Rows added before the failure stay in the grid,
        ' and items already copied stay marked.
        Try
            ' ЗАГРУЖАЕМ РАЗДЕЛ В НОВУЮ СМЕТУ 
            If PSORT2 = "1" Then
                ' When PSORT3 is "1", the grid is cleared and a heading is added. Otherwise items
                ' are appended to whatever rows are already in DataGridView23.
                If PSORT3 = "1" Then DataGridView23.Rows.Clear()

                ' With KOL = 0, no heading or items are added, but any clear above has already
                ' run.
                If KOL <> 0 Then

                    'ВЫГРУЗКА РАЗДЕЛА В НОВУЮ СМЕТУ 
                    If PSORT3 = "1" Then
                        Dim ch As Integer = 0
                        For I2 = 0 To KOL - 1
                            ' The heading is added only if this section has at least one item
                            ' whose quantity is not "0". A section made only of zero items gets no
                            ' empty heading. Only a value equal to "0" counts as zero.
                            If MASSIV(I2, 10) = razd And MASSIV(I2, 4) <> "0" Then ch = 1 : Exit For
                        Next
                        If ch = 1 Then
                            ' A failure while writing the heading is swallowed here, so the items
                            ' below are still copied.
                            Try
                                DataGridView5.Rows.Add()
                                DataGridView5.Item(0, DataGridView5.Rows.Count - 1).Value = CStr(nomer)
                                DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Value = text
                                DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Style.BackColor = Color.Yellow
                                DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                                ' Heading rows clear cells 8 and 11 to DBNull, so those cells hold
                                ' no value on a heading row.
                                DataGridView5.Item(8, DataGridView5.RowCount - 1).Value = DBNull.Value
                                DataGridView5.Item(11, DataGridView5.RowCount - 1).Value = DBNull.Value
                            Catch ex As Exception

                            End Try
                        End If
                    End If

                    For I = 0 To KOL - 1
                        If MASSIV(I, 10) = razd Then
                            ' Items at indexes 0 to 1000 (1001 items) are copied directly in array
                            ' order. Only the later items go through the prefix sweep.
                            If I <= 1000 Then
                                If MASSIV(I, 4) <> "0" Then
                                    DataGridView23.Rows.Add()
                                    ' When an item has no code in column 0, its name moves into
                                    ' grid column 1 and grid column 2 is left blank.
                                    If MASSIV(I, 0) <> "" Then
                                        DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(I, 0)
                                        DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = MASSIV(I, 1)
                                    Else
                                        DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(I, 1)
                                        DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = ""
                                    End If
                                    ' Grid column 1's Tag carries array column 11 alongside the
                                    ' displayed value.
                                    DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Tag = MASSIV(I, 11)
                                    DataGridView23.Item(3, DataGridView23.Rows.Count - 1).Value = MASSIV(I, 2)
                                    ' Unit text gets superscripts: "м2" becomes "м²" and "м3"
                                    ' becomes "м³". The replace works anywhere in the string, not
                                    ' only at the end.
                                    DataGridView23.Item(4, DataGridView23.Rows.Count - 1).Value = MASSIV(I, 3).Replace("м2", "м²").Replace("м3", "м³")
                                    DataGridView23.Item(5, DataGridView23.Rows.Count - 1).Value = MASSIV(I, 4)
                                    DataGridView23.Item(6, DataGridView23.Rows.Count - 1).Value = MASSIV(I, 5)
                                    DataGridView23.Item(7, DataGridView23.Rows.Count - 1).Value = MASSIV(I, 6)
                                    ' Column 7 = "1" marks the item as copied in the caller's
                                    ' array. The sweeps skip any item marked this way, so this
                                    ' mark must be set for every row written.
                                    MASSIV(I, 7) = "1"
                                    DataGridView23.Item(9, DataGridView23.Rows.Count - 1).Value = MASSIV(I, 8)
                                    ' Both an empty and a Nothing column 9 give "" in grid column
                                    ' 10. Grid column 8 is not written for items.
                                    If MASSIV(I, 9) = "" Or MASSIV(I, 9) = Nothing Then
                                        DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = ""
                                    Else
                                        DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = MASSIV(I, 9)
                                    End If
                                End If
                            Else
                                ' Items past index 1000 are placed by a sweep over the whole
                                ' array. Every unmarked item whose first five characters of column
                                ' 0 match those of item I-1 is added. For example, "ABCDE-1" joins
                                ' the group of "ABCDE-7". Swept items must match razd and
                                ' must not have the "0" quantity.
                                For I3 = 0 To KOL - 1
                                    If MASSIV(I3, 7) <> "1" And MASSIV(I3, 10) = razd And MASSIV(I3, 4) <> "0" Then
                                        ' Both codes need at least six characters before their
                                        ' prefixes are compared. Shorter codes never match, so
                                        ' such an item can only come in through the check after
                                        ' the sweep. I-1 is at least 1000 here, so it is always a
                                        ' valid index.
                                        If MASSIV(I - 1, 0).Length > 5 And MASSIV(I3, 0).Length > 5 Then
                                            If MASSIV(I - 1, 0).Substring(0, 5) = MASSIV(I3, 0).Substring(0, 5) Then
                                                DataGridView23.Rows.Add()
                                                If MASSIV(I3, 0) <> "" Then
                                                    DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(I3, 0)
                                                    DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = MASSIV(I3, 1)
                                                Else
                                                    DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(I3, 1)
                                                    DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = ""
                                                End If
                                                DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Tag = MASSIV(I3, 11)
                                                DataGridView23.Item(3, DataGridView23.Rows.Count - 1).Value = MASSIV(I3, 2)
                                                DataGridView23.Item(4, DataGridView23.Rows.Count - 1).Value = MASSIV(I3, 3).Replace("м2", "м²").Replace("м3", "м³")
                                                DataGridView23.Item(5, DataGridView23.Rows.Count - 1).Value = MASSIV(I3, 4)
                                                DataGridView23.Item(6, DataGridView23.Rows.Count - 1).Value = MASSIV(I3, 5)
                                                DataGridView23.Item(7, DataGridView23.Rows.Count - 1).Value = MASSIV(I3, 6)
                                                MASSIV(I3, 7) = "1"
                                                DataGridView23.Item(9, DataGridView23.Rows.Count - 1).Value = MASSIV(I3, 8)
                                                If MASSIV(I3, 9) = "" Or MASSIV(I3, 9) = Nothing Then
                                                    DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = ""
                                                Else
                                                    DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = MASSIV(I3, 9)
                                                End If
                                            End If
                                        End If
                                    End If
                                    If I3 = KOL - 1 And MASSIV(I, 7) <> "1" And MASSIV(I, 4) <> "0" Then
                                        DataGridView23.Rows.Add()
                                        If MASSIV(I, 0) <> "" Then
                                            DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(I, 0)
                                            DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = MASSIV(I, 1)
                                        Else
                                            DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(I, 1)
                                            DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = ""
                                        End If
                                        DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Tag = MASSIV(I, 11)
                                        DataGridView23.Item(3, DataGridView23.Rows.Count - 1).Value = MASSIV(I, 2)
                                        DataGridView23.Item(4, DataGridView23.Rows.Count - 1).Value = MASSIV(I, 3).Replace("м2", "м²").Replace("м3", "м³")
                                        DataGridView23.Item(5, DataGridView23.Rows.Count - 1).Value = MASSIV(I, 4)
                                        DataGridView23.Item(6, DataGridView23.Rows.Count - 1).Value = MASSIV(I, 5)
                                        DataGridView23.Item(7, DataGridView23.Rows.Count - 1).Value = MASSIV(I, 6)
                                        MASSIV(I, 7) = "1"
                                        DataGridView23.Item(9, DataGridView23.Rows.Count - 1).Value = MASSIV(I, 8)
                                        If MASSIV(I, 9) = "" Or MASSIV(I, 9) = Nothing Then
                                            DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = ""
                                        Else
                                            DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = MASSIV(I, 9)
                                        End If
                                    End If
                                Next
                            End If
                        End If
                    Next
                End If
            Else

                ' Same layout as the PSORT2 branch, but controlled by SORT3 rather than PSORT3.
                If SORT3 = "1" Then DataGridView23.Rows.Clear()

                If KOL <> 0 Then

                    'ВЫГРУЗКА РАЗДЕЛА В НОВУЮ СМЕТУ
                    If SORT3 = "1" Then
                        ' Unlike the PSORT2 path, the heading is added here without checking the
                        ' section's quantities.
                        Try
                            DataGridView5.Rows.Add()
                            DataGridView5.Item(0, DataGridView5.Rows.Count - 1).Value = CStr(nomer)
                            DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Value = text
                            DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Style.BackColor = Color.Yellow
                            DataGridView5.Item(1, DataGridView5.Rows.Count - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                            DataGridView5.Item(8, DataGridView5.RowCount - 1).Value = DBNull.Value
                            DataGridView5.Item(11, DataGridView5.RowCount - 1).Value = DBNull.Value
                        Catch ex As Exception

                        End Try
                    End If

                    ' This path does not filter by razd, so every item from 0 to KOL-1 is
                    ' considered.
                    For I = 0 To KOL - 1
                        If I <= 1000 Then
                            If MASSIV(I, 4) <> "0" Then
                                DataGridView23.Rows.Add()
                                If MASSIV(I, 0) <> "" Then
                                    DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(I, 0)
                                    DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = MASSIV(I, 1)
                                Else
                                    DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(I, 1)
                                    DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = ""
                                End If
                                DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Tag = MASSIV(I, 11)
                                DataGridView23.Item(3, DataGridView23.Rows.Count - 1).Value = MASSIV(I, 2)
                                DataGridView23.Item(4, DataGridView23.Rows.Count - 1).Value = MASSIV(I, 3).Replace("м2", "м²").Replace("м3", "м³")
                                DataGridView23.Item(5, DataGridView23.Rows.Count - 1).Value = MASSIV(I, 4)
                                DataGridView23.Item(6, DataGridView23.Rows.Count - 1).Value = MASSIV(I, 5)
                                DataGridView23.Item(7, DataGridView23.Rows.Count - 1).Value = MASSIV(I, 6)
                                MASSIV(I, 7) = "1"
                                DataGridView23.Item(9, DataGridView23.Rows.Count - 1).Value = MASSIV(I, 8)
                                If MASSIV(I, 9) = "" Or MASSIV(I, 9) = Nothing Then
                                    DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = ""
                                Else
                                    DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = MASSIV(I, 9)
                                End If
                            End If
                        Else
                            For I3 = 0 To KOL - 1
                                If MASSIV(I3, 7) <> "1" And MASSIV(I3, 4) <> "0" Then
                                    If MASSIV(I - 1, 0).Length > 5 And MASSIV(I3, 0).Length > 5 Then
                                        If MASSIV(I - 1, 0).Substring(0, 5) = MASSIV(I3, 0).Substring(0, 5) Then
                                            DataGridView23.Rows.Add()
                                            If MASSIV(I3, 0) <> "" Then
                                                DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(I3, 0)
                                                DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = MASSIV(I3, 1)
                                            Else
                                                DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(I3, 1)
                                                DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = ""
                                            End If
                                            DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Tag = MASSIV(I3, 11)
                                            DataGridView23.Item(3, DataGridView23.Rows.Count - 1).Value = MASSIV(I3, 2)
                                            DataGridView23.Item(4, DataGridView23.Rows.Count - 1).Value = MASSIV(I3, 3).Replace("м2", "м²").Replace("м3", "м³")
                                            DataGridView23.Item(5, DataGridView23.Rows.Count - 1).Value = MASSIV(I3, 4)
                                            DataGridView23.Item(6, DataGridView23.Rows.Count - 1).Value = MASSIV(I3, 5)
                                            DataGridView23.Item(7, DataGridView23.Rows.Count - 1).Value = MASSIV(I3, 6)
                                            MASSIV(I3, 7) = "1"
                                            DataGridView23.Item(9, DataGridView23.Rows.Count - 1).Value = MASSIV(I3, 8)
                                            If MASSIV(I3, 9) = "" Or MASSIV(I3, 9) = Nothing Then
                                                DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = ""
                                            Else
                                                DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = MASSIV(I3, 9)
                                            End If
                                        End If
                                    End If
                                End If
                                If I3 = KOL - 1 And MASSIV(I, 7) <> "1" And MASSIV(I, 4) <> "0" Then
                                    DataGridView23.Rows.Add()
                                    If MASSIV(I, 0) <> "" Then
                                        DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(I, 0)
                                        DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = MASSIV(I, 1)
                                    Else
                                        DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Value = MASSIV(I, 1)
                                        DataGridView23.Item(2, DataGridView23.Rows.Count - 1).Value = ""
                                    End If
                                    DataGridView23.Item(1, DataGridView23.Rows.Count - 1).Tag = MASSIV(I, 11)
                                    DataGridView23.Item(3, DataGridView23.Rows.Count - 1).Value = MASSIV(I, 2)
                                    DataGridView23.Item(4, DataGridView23.Rows.Count - 1).Value = MASSIV(I, 3).Replace("м2", "м²").Replace("м3", "м³")
                                    DataGridView23.Item(5, DataGridView23.Rows.Count - 1).Value = MASSIV(I, 4)
                                    DataGridView23.Item(6, DataGridView23.Rows.Count - 1).Value = MASSIV(I, 5)
                                    DataGridView23.Item(7, DataGridView23.Rows.Count - 1).Value = MASSIV(I, 6)
                                    MASSIV(I, 7) = "1"
                                    DataGridView23.Item(9, DataGridView23.Rows.Count - 1).Value = MASSIV(I, 8)
                                    If MASSIV(I, 9) = "" Or MASSIV(I, 9) = Nothing Then
                                        DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = ""
                                    Else
                                        DataGridView23.Item(10, DataGridView23.Rows.Count - 1).Value = MASSIV(I, 9)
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
