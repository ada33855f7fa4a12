' Three context-menu handlers rewrite the text of the grid's current cell in column 1 so that it
' ends with exactly one of the suffixes " (1ф.№1)", " (1ф.№2)" or " (1ф.№3)". Each handler first
' strips all four known suffixes, including " (3ф.)", and then appends its own. Running a handler
' twice therefore gives the same text, and choosing another item replaces the old suffix instead
' of stacking a second one.
Imports System.Data.OleDb
Imports System.Data.SqlServerCe

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripMenuItem4_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem4.Click
        ' Any exception, such as the one raised when the grid has no current cell, is caught and
        ' ignored, so the click then does nothing.
        Try
            If DataGridView1.CurrentCell.ColumnIndex = 1 Then
                If DataGridView1.CurrentCell.Value <> Nothing Then
                    ' Empty cells are skipped, so a suffix never stands alone.
                    If DataGridView1.CurrentCell.Value <> "" Then
                        ' For example, "Ввод (1ф.№2)" becomes "Ввод (1ф.№1)".
                        DataGridView1.CurrentCell.Value = DataGridView1.CurrentCell.Value.ToString.Replace(" (3ф.)", "").Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "") & " (1ф.№1)"
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem5_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem5.Click
        Try
            If DataGridView1.CurrentCell.ColumnIndex = 1 Then
                If DataGridView1.CurrentCell.Value <> Nothing Then
                    If DataGridView1.CurrentCell.Value <> "" Then
                        ' Same steps as above, appending " (1ф.№2)".
                        DataGridView1.CurrentCell.Value = DataGridView1.CurrentCell.Value.ToString.Replace(" (3ф.)", "").Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "") & " (1ф.№2)"
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem6_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem6.Click
        Try
            If DataGridView1.CurrentCell.ColumnIndex = 1 Then
                If DataGridView1.CurrentCell.Value <> Nothing Then
                    If DataGridView1.CurrentCell.Value <> "" Then
                        ' Same steps as above, appending " (1ф.№3)".
                        DataGridView1.CurrentCell.Value = DataGridView1.CurrentCell.Value.ToString.Replace(" (3ф.)", "").Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "") & " (1ф.№3)"
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
