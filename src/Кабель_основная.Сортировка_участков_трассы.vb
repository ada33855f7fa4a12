' Reorders the visible rows of DataGridView2 into a chain in which each row's column 13 point
' equals the next row's column 12 point. SORTIROVCA runs three passes. The first finds a row whose
' column 11 point is not the column 13 point of any other visible row. The second lifts that row
' to the top. The third walks down the grid, pulling each matching successor up to sit directly
' after the current row. Every pass swallows its own exceptions, so a failure leaves the grid
' partly sorted and the later passes still run.
Imports System.Data.SqlServerCe
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Math

Imports Microsoft.VisualBasic

Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    Public Sub SORTIROVCA()
        Try
            ' I_org stays 0 when every visible row has a predecessor or the first pass fails, and
            ' then the second pass moves nothing.
            Dim I_org As Integer = 0

            Try
                For i = 0 To DataGridView2.RowCount - 1

                    If (DataGridView2.Rows(i).Visible = True) Then
                        Dim vvod As Integer = 0
                        ' Cells 11, 12 and 13 must hold Double arrays with X at index 0 and Y at
                        ' index 1; any other value throws and ends this pass with I_org as it
                        ' stands.
                        Dim XY As Double() = DataGridView2.Item(11, i).Value
                        Dim X As Double = XY(0)
                        Dim Y As Double = XY(1)
                        For j = 0 To DataGridView2.RowCount - 1
                            If (i <> j) And (DataGridView2.Rows(j).Visible = True) Then

                                Dim XY1 As Double() = DataGridView2.Item(13, j).Value
                                Dim X1 As Double = XY1(0)
                                Dim Y1 As Double = XY1(1)
                                ' Two-decimal match, the same as the one used when chaining
                                ' below.
                                If Format(X1, "0.00") = Format(X, "0.00") And Format(Y1, "0.00") = Format(Y, "0.00") Then
                                    vvod = 1
                                    Exit For
                                End If


                            End If
                        Next

                        ' The first visible row with no other row ending at its column 11 point is
                        ' taken as the start of the chain.
                        If vvod = 0 Then
                            I_org = i
                            Exit For
                        End If

                    End If

                Next
            Catch ex As Exception

            End Try
            Try
                ' Each step moves the row at index i up one place, and that row is the chain start
                ' every time, so it bubbles to index 0 while the rows above it shift down one.
                ' Example: A B C D with I_org 3 becomes D A B C.
                For i = I_org To 0 Step -1
                    DataGridView2.ClearSelection()

                    ' The move code reads the row index back from the selected cell, so column 3
                    ' of row i is made current and selected first; a hidden row cannot become
                    ' current, and its step is dropped by the catch.
                    DataGridView2.CurrentCell = DataGridView2.Item(3, i)
                    DataGridView2.Item(3, i).Selected = True
                    Try
                        With DataGridView2
                            Dim selectedRowCount As Integer = .Rows.Count
                            Dim sIndex As Integer = .SelectedCells(0).OwningRow.Index ' Row Index
                            Dim I1 As Integer = 1
                            ' Row 0 cannot move up, so the step for i = 0 does nothing.
                            If sIndex = 0 Then Exit Try
                            Dim Colimn As Integer = .SelectedCells(0).OwningColumn.Index
                            Dim selectedRow As DataGridViewRow = .Rows(sIndex)

                            ' Removing the row and inserting it at sIndex - 1 swaps it with the
                            ' row above; the same row object is reinserted, so its cell values
                            ' move with it.
                            .Rows.Remove(selectedRow)
                            .Rows.Insert(sIndex - I1, selectedRow)

                            .ClearSelection()

                            .Rows((sIndex - I1)).Cells(Colimn).Selected = True

                        End With
                    Catch


                    End Try
                Next
            Catch ex As Exception

            End Try

            Try
                Dim XY As Double()
                Dim X As Double = 0
                Dim Y As Double = 0
                For i = 0 To DataGridView2.RowCount - 1
                    ' Row i is used as the current chain end whether or not it is visible; only
                    ' later rows are searched, so rows already placed stay put.
                    XY = DataGridView2.Item(13, i).Value
                    X = XY(0)
                    Y = XY(1)

                    For J = i To DataGridView2.RowCount - 1
                        If (i <> J) And (DataGridView2.Rows(J).Visible = True) Then


                            Dim XY1 As Double() = DataGridView2.Item(12, J).Value
                            Dim X1 As Double = XY1(0)
                            Dim Y1 As Double = XY1(1)
                            If Format(X1, "0.00") = Format(X, "0.00") And Format(Y1, "0.00") = Format(Y, "0.00") Then

                                Dim II = J

                                Try

                                    ' The found row moves up one place per step, so jj keeps
                                    ' pointing at it; skipping jj = i + 1 leaves it at i + 1,
                                    ' right after row i. Example: i = 1, J = 5 moves it 5→4→3→2,
                                    ' and rows 2 to 4 each shift down one.
                                    For jj = II To i + 1 Step -1
                                        If (DataGridView2.Rows(jj).Visible = True) And (jj <> i + 1) Then

                                            DataGridView2.ClearSelection()

                                            DataGridView2.CurrentCell = DataGridView2.Item(3, jj)
                                            DataGridView2.Item(3, jj).Selected = True
                                            Try
                                                With DataGridView2
                                                    Dim selectedRowCount As Integer = .Rows.Count
                                                    Dim sIndex As Integer = .SelectedCells(0).OwningRow.Index ' Row Index
                                                    Dim I1 As Integer = 1
                                                    If sIndex = 0 Then Exit Try
                                                    Dim Colimn As Integer = .SelectedCells(0).OwningColumn.Index
                                                    Dim selectedRow As DataGridViewRow = .Rows(sIndex)

                                                    .Rows.Remove(selectedRow)
                                                    .Rows.Insert(sIndex - I1, selectedRow)

                                                    .ClearSelection()

                                                    .Rows((sIndex - I1)).Cells(Colimn).Selected = True

                                                End With

                                            Catch


                                            End Try
                                        End If
                                    Next
                                Catch

                                End Try


                                ' Only the first matching successor is taken; the next i continues
                                ' the chain from the row just placed.
                                Exit For
                            End If


                        End If
                    Next

                Next

            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
    End Sub
End Class
