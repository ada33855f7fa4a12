Imports System.Data.SqlClient
Imports System.Management
Imports System.IO.Ports
Imports Newtonsoft.Json
Imports System.Data.SQLite
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    Private Sub DataGridView500_CellMouseLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView500.CellMouseLeave
        Try
            ' Index -1 means a header cell, which has no row to restore.
            If e.ColumnIndex <> -1 And e.RowIndex <> -1 Then
                ' Columns 0 to 12 return to white; the rest return to light green.
                For i = 0 To 12
                    ' Color equality also compares the known-colour name, so a marker is kept only
                    ' if it was set with these same Color values; an ARGB-equal colour from
                    ' another source is repainted.
                    If DataGridView500.Item(i, e.RowIndex).Style.BackColor <> Color.Yellow And DataGridView500.Item(i, e.RowIndex).Style.BackColor <> Color.Green And DataGridView500.Item(i, e.RowIndex).Style.BackColor <> Color.FromArgb(255, 192, 192) Then
                        DataGridView500.Item(i, e.RowIndex).Style.BackColor = Color.White
                        DataGridView500.Item(i, e.RowIndex).Style.ForeColor = Color.Black
                    End If
                Next
                For i = 13 To DataGridView500.ColumnCount - 1
                    If DataGridView500.Item(i, e.RowIndex).Style.BackColor <> Color.Yellow And DataGridView500.Item(i, e.RowIndex).Style.BackColor <> Color.Green And DataGridView500.Item(i, e.RowIndex).Style.BackColor <> Color.FromArgb(255, 192, 192) Then
                        DataGridView500.Item(i, e.RowIndex).Style.BackColor = Color.FromArgb(192, 255, 192)
                        DataGridView500.Item(i, e.RowIndex).Style.ForeColor = Color.Black
                    End If
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DataGridView500_CellMouseMove(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView500.CellMouseMove
        Try
            If e.ColumnIndex <> -1 And e.RowIndex <> -1 Then
                ' Every unmarked cell in the row turns dark green with white text; CellMouseLeave
                ' undoes this.
                For i = 0 To DataGridView500.ColumnCount - 1
                    If DataGridView500.Item(i, e.RowIndex).Style.BackColor <> Color.Yellow And DataGridView500.Item(i, e.RowIndex).Style.BackColor <> Color.Green And DataGridView500.Item(i, e.RowIndex).Style.BackColor <> Color.FromArgb(255, 192, 192) Then
                        DataGridView500.Item(i, e.RowIndex).Style.BackColor = Color.ForestGreen
                        DataGridView500.Item(i, e.RowIndex).Style.ForeColor = Color.White
                    End If
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
