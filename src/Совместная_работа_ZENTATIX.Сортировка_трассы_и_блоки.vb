' Reorders the rows of DataGridView1 so that cable route segments form a connected chain, using
' column 11 as each row's start point and column 12 as its end point, both stored as "x;y" text.
' It then drops rows whose start point repeats an earlier row's. Every pass moves rows by removing
' a row and reinserting it one position higher. Other helpers load a block definition from a
' template drawing and show modal forms.
Imports System.Data.SqlServerCe
Imports System.Xml.Serialization
Imports System.IO
Partial Public Class Совместная_работа_ZENTATIX
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs four passes in a fixed order: find the chain head, lift it to row 0, pull each
    ''' successor under its predecessor, then remove duplicates. Each pass swallows its own
    ''' exceptions, so a failing pass leaves the grid as it stood and the later passes still run.
    ''' </summary>
    Public Sub SORTIROVCAKOORD()
        Try
            Dim dd = 0
            Dim h As Integer
            Try
                ' Looks for the first row whose start point matches no other row's end point when
                ' both are rounded to two decimals. For example, with rows B(1;1 to 2;2) then
                ' A(0;0 to 1;1), B's start matches A's end, A's start matches nothing, and dd
                ' becomes 1.
                For h = 0 To DataGridView1.RowCount - 1
                    Dim mar = 0
                    Dim x1 As Double, y1 As Double
                    If Not TryReadPoint(DataGridView1.Item(11, h).Value, x1, y1) Then Continue For
                    Dim j As Integer
                    For j = 0 To DataGridView1.RowCount - 1
                        If h <> j Then
                            Dim x2 As Double, y2 As Double
                            If Not TryReadPoint(DataGridView1.Item(12, j).Value, x2, y2) Then Continue For
                            If Format(x1, "0.00") = Format(x2, "0.00") And Format(y1, "0.00") = Format(y2, "0.00") Then
                                mar = 1
                                Exit For
                            End If
                        End If
                    Next j
                    ' If no head is found, dd stays 0 and the next pass leaves the grid unchanged.
                    If mar = 0 Then
                        dd = h
                        Exit For
                    End If
                Next h
            Catch ex As Exception

            End Try
            Try
                ' The moved row lands at index h-1, which is the next value of h, so the same row
                ' keeps rising until it reaches index 0.
                For h = dd To 0 Step -1
                    DataGridView1.ClearSelection()
                    DataGridView1.CurrentCell = DataGridView1.Item(3, h)
                    DataGridView1.Item(3, h).Selected = True
                    Try
                        Dim c As DataGridView = DataGridView1
                        Dim count As Integer = c.Rows.Count
                        Dim row As Integer = c.SelectedCells(0).OwningRow.Index
                        Dim direction As Integer = 1
                        ' Row 0 cannot move higher, so it is skipped.
                        If (row = 0) Then Continue For
                        Dim column As Integer = c.SelectedCells(0).OwningColumn.Index
                        Dim currRow As DataGridViewRow = c.Rows(row)
                        c.Rows.Remove(currRow)
                        c.Rows.Insert(row - direction, currRow)
                        c.ClearSelection()
                        c.Rows(row - direction).Cells(column).Selected = True
                    Catch ez As Exception

                    End Try
                Next h
            Catch ex As Exception

            End Try
            Try
                Dim x3 = 0.0
                Dim y3 = 0.0
                ' For each row i, looks for a later row j whose start point equals row i's end
                ' point and lifts row j until it sits at i+1. Because i advances after each link,
                ' the chain grows from the head downward.
                For i = 0 To DataGridView1.RowCount - 1
                    If Not TryReadPoint(DataGridView1.Item(12, i).Value, x3, y3) Then Continue For
                    For j = i To DataGridView1.RowCount - 1
                        If i <> j Then
                            Dim x4 As Double, y4 As Double
                            If Not TryReadPoint(DataGridView1.Item(11, j).Value, x4, y4) Then Continue For
                            If Format(x4, "0.00") = Format(x3, "0.00") And Format(y4, "0.00") = Format(y3, "0.00") Then
                                Try
                                    ' Moving from h to h-1 for h = j down to i+2 carries the row
                                    ' from index j to index i+1. h = i+1 is skipped because that
                                    ' row would otherwise move above i.
                                    For h = j To i + 1 Step -1
                                        If h <> i + 1 Then
                                            DataGridView1.ClearSelection()
                                            DataGridView1.CurrentCell = DataGridView1.Item(3, h)
                                            DataGridView1.Item(3, h).Selected = True
                                            Try
                                                Dim c As DataGridView = DataGridView1
                                                Dim count As Integer = c.Rows.Count
                                                Dim row As Integer = c.SelectedCells(0).OwningRow.Index
                                                Dim direction As Integer = 1
                                                If (row = 0) Then Continue For
                                                Dim column As Integer = c.SelectedCells(0).OwningColumn.Index
                                                Dim currRow As DataGridViewRow = c.Rows(row)
                                                c.Rows.Remove(currRow)
                                                c.Rows.Insert(row - direction, currRow)
                                                c.ClearSelection()
                                                c.Rows(row - direction).Cells(column).Selected = True
                                            Catch ez As Exception

                                            End Try
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try
                                ' Only the first matching successor is linked for each i.
                                Exit For
                            End If
                        End If
                    Next j
                Next i
            Catch ex As Exception

            End Try

            Try
                ' Walks upward from the last row so that RemoveAt(i) never shifts a row that is
                ' still to be checked. A row is removed when an earlier row has the same start
                ' point within 0.001, so the first occurrence is kept.
                For i = DataGridView1.RowCount - 1 To 1 Step -1
                    Dim x5 As Double, y5 As Double
                    If Not TryReadPoint(DataGridView1.Item(11, i).Value, x5, y5) Then Continue For
                    For j = i - 1 To 0 Step -1
                        Dim x6 As Double, y6 As Double
                        If Not TryReadPoint(DataGridView1.Item(11, j).Value, x6, y6) Then Continue For
                        If Math.Abs(x6 - x5) < 0.001 And Math.Abs(y6 - y5) < 0.001 Then
                            DataGridView1.Rows.RemoveAt(i)
                            Exit For
                        End If
                    Next j
                Next i
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Returns False for a null value, a string without a semicolon, or a part CDbl cannot convert
    ''' using the current culture. In the last case x may already have been overwritten.
    ''' </summary>
    Private Function TryReadPoint(ByVal value As Object, ByRef x As Double, ByRef y As Double) As Boolean
        Try
            Dim q = Split(value.ToString, ";")
            x = CDbl(q(0))
            y = CDbl(q(1))
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' put1 is joined directly to the file name, so it must already end with a path separator.
    ''' Otherwise the copy in the "Файлы" folder under the startup path is used.
    ''' </summary>
    Public Sub InsertBlock1()
        Try
            If IO.File.Exists(put1 + "Шаблон_кабель.dwg") = True Then
                InsertBlock(put1 + "Шаблон_кабель.dwg", 0.0)
            Else
                InsertBlock(Application.StartupPath + "\Файлы\Шаблон_кабель.dwg", 0.0)
            End If
        Catch ex As Exception

        End Try
    End Sub
    Public Sub InsertBlock(ByVal blockpath As String, rotation As Double)
        Try
            Dim pt(2) As Double
            Dim blockObj As Object
            Dim angle As Object = rotation

            angle = rotation * 3.141592 / 180
            pt(0) = 0
            pt(1) = 0
            pt(2) = 0

            ' Inserts the drawing at the origin with unit scale and zero rotation, then deletes
            ' the reference straight away. The net effect is that the file's block definition is
            ' brought into the active document without leaving an instance in model space.
            blockObj = Activdoc.ModelSpace.InsertBlock(pt, blockpath, 1.0, 1.0, 1.0, 0.0)
            blockObj.delete()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub startForm()
        Try
            ' Shows the form modally and disposes it once the dialog closes.
            Dim f As New Успешно
            f.ShowDialog()
            f.Dispose()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub startForm1()
        Try
            Dim f As New fStatus
            f.ShowDialog()
            f.Dispose()
        Catch ex As Exception

        End Try
    End Sub

End Class
