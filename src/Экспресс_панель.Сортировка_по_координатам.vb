' Reorders the rows of DataGridView3 into a connected chain, so that each row's start point
' (column 11, "x;y") matches the end point (column 12) of the row above, and then drops rows whose
' start point repeats an earlier one. Four phases share only the grid: find a head row, lift it to
' the top, pull each successor up under its predecessor, then prune duplicates. Rows are moved one
' slot at a time by selecting a column-3 cell and reinserting its row higher, so the selection
' changes as a side effect.
Imports System.Data.SQLite
Imports System.Linq
Partial Public Class Экспресс_панель
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cells in columns 11 and 12 must hold two numbers joined by ';' that convert to Double in the
    ''' current culture, because the assignments below convert the strings implicitly.
    ''' </summary>
    Friend WithEvents DataGridView3 As System.Windows.Forms.DataGridView

    ''' <summary>
    ''' Chain links are matched on points rounded to two decimals, while the final prune uses a
    ''' 0.001 tolerance.
    ''' </summary>
    Public Sub SORTIROVCAKOORD()
        Try
            Dim sock As Integer
            sock = 0
            ' A failed head search or chain ordering reports the error and ends the sort; other
            ' failed phases stop without notice. Causes include an empty cell or a value without a ';'.
            Try
                ' Picks the first row whose start point equals no other row's end point. If the
                ' grid is empty, or every start matches some end as in a closed loop, sock stays 0
                ' and nothing is lifted.
                For i As Integer = 0 To (DataGridView3.RowCount - 1)
                    Dim la As Integer
                    la = 0
                    Dim y As String() = DataGridView3.Item(11, i).Value.ToString().Split(";")
                    Dim x As Double = y(0)
                    Dim k As Double = y(1)
                    For l As Integer = 0 To (DataGridView3.RowCount - 1)
                        If i <> l Then
                            Dim y2 As String() = DataGridView3.Item(12, l).Value.ToString().Split(";") 'начало второй линии
                            Dim x2 As Double = y2(0)
                            Dim k2 As Double = y2(1)
                            ' Points compare as rounded text: 12.341 and 12.339 both give "12.34"
                            ' and match, yet 12.346 and 12.344 give "12.35" and "12.34" and do
                            ' not, though they are only 0.002 apart.
                            If Format(x, "0.00") = Format(x2, "0.00") And Format(k, "0.00") = Format(k2, "0.00") Then
                                la = 1
                                Exit For
                            End If
                        End If
                    Next
                    If la = 0 Then
                        sock = i
                        Exit For
                    End If
                Next
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                Exit Sub
            End Try

            Try
                ' Each pass moves row i up to i-1, so the head travels from sock to 0 while the
                ' rows above it keep their order. With sock=2, rows A,B,H become A,H,B, then
                ' H,A,B, and the pass at 0 is skipped.
                For i As Integer = sock To 0 Step -1
                    DataGridView3.ClearSelection()
                    ' Selecting the cell is what lets SelectedCells(0) below resolve to row i.
                    DataGridView3.CurrentCell = DataGridView3.Item(3, i)
                    DataGridView3.Item(3, i).Selected = True
                    Try
                        With Me.DataGridView3
                            Dim rowCount As Integer = .Rows.Count
                            Dim rowIndex As Integer = .SelectedCells(0).OwningRow.Index
                            Dim offset As Integer = 1
                            If rowIndex = 0 Then
                                Continue For
                            End If
                            Dim columnIndex As Integer = .SelectedCells(0).OwningColumn.Index
                            Dim _row As DataGridViewRow = .Rows(rowIndex)
                            ' Removing and reinserting the same row object one index higher swaps
                            ' it with its upper neighbour.
                            .Rows.Remove(_row)
                            .Rows.Insert(rowIndex - offset, _row)
                            .ClearSelection()
                            .Rows(rowIndex - offset).Cells(columnIndex).Selected = True
                        End With
                    Catch
                    End Try
                Next
            Catch ex As Exception

            End Try

            Try
                ' For each row s, the first later row whose start matches s's end is bubbled up to
                ' s+1, so the next pass continues the chain from it. A row with no successor is
                ' left in place.
                For s As Integer = 0 To (DataGridView3.RowCount - 1)
                    Dim y As String() = DataGridView3.Item(12, s).Value.ToString().Split(";")
                    Dim x As Double = 0
                    Dim k As Double = 0

                    x = y(0)
                    k = y(1)
                    For l As Integer = s To (DataGridView3.RowCount - 1)
                        If s <> l Then
                            Dim y2 As String() = DataGridView3.Item(11, l).Value.ToString().Split(";") 'начало второй линии
                            Dim x2 As Double = y2(0)
                            Dim k2 As Double = y2(1)
                            If Format(x2, "0.00") = Format(x, "0.00") And Format(k2, "0.00") = Format(k, "0.00") Then
                                Dim sockk As Integer
                                sockk = l
                                Try
                                    ' Index s+1 is skipped because the pass at s+2 has already
                                    ' brought the row there. With s=0 and a match at l=3, the
                                    ' passes at 3 and 2 move it to 1.
                                    For i As Integer = sockk To s + 1 Step -1
                                        If i <> s + 1 Then
                                            DataGridView3.ClearSelection()
                                            DataGridView3.CurrentCell = DataGridView3.Item(3, i)
                                            DataGridView3.Item(3, i).Selected = True
                                            Try
                                                With Me.DataGridView3
                                                    Dim rowCount As Integer = .Rows.Count
                                                    Dim rowIndex As Integer = .SelectedCells(0).OwningRow.Index
                                                    Dim offset As Integer = 1
                                                    If rowIndex = 0 Then
                                                        Continue For
                                                    End If
                                                    Dim columnIndex As Integer = .SelectedCells(0).OwningColumn.Index
                                                    Dim _row As DataGridViewRow = .Rows(rowIndex)
                                                    .Rows.Remove(_row)
                                                    .Rows.Insert(rowIndex - offset, _row)
                                                    .ClearSelection()
                                                    .Rows(rowIndex - offset).Cells(columnIndex).Selected = True
                                                End With
                                            Catch
                                            End Try
                                        End If
                                    Next
                                Catch ex As Exception
                                End Try
                                ' Only the first matching row is pulled up. Later rows with the
                                ' same start stay where they are and are left for the prune.
                                Exit For
                            End If
                        End If
                    Next
                Next
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                Exit Sub
            End Try

            Try
                ' Walking up from the bottom, a row is removed when a row above it has a start
                ' point within 0.001 on both axes, so the earliest row of each duplicate group is
                ' kept. Removing row i leaves the rows above it, which are still to be checked, at
                ' their indices.
                For i As Integer = (DataGridView3.RowCount - 1) To 1 Step -1
                    Dim y2 As String() = DataGridView3.Item(11, i).Value.ToString().Split(";") 'начало второй линии
                    Dim x2 As Double = y2(0)
                    Dim k2 As Double = y2(1)
                    For t As Integer = i - 1 To 0 Step -1
                        Dim y1 As String() = DataGridView3.Item(11, t).Value.ToString().Split(";") 'начало второй линии
                        Dim x1 As Double = y1(0) 'начало второй линии
                        Dim k1 As Double = y1(1)
                        If Math.Abs(x1 - x2) < 0.001 And Math.Abs(k1 - k2) < 0.001 Then
                            Me.DataGridView3.Rows.RemoveAt(i)
                            Exit For
                        End If
                    Next
                Next
            Catch ex As Exception
            End Try


        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Shows the default instance of Form30 and ignores any exception from doing so.
    ''' </summary>
    Private Sub ToolStripMenuItem23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem23.Click
        Try
            Form30.Show()
        Catch ex As Exception

        End Try
    End Sub

End Class
