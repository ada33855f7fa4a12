' Relabels the start and end menu items ToolStripMenuItem33 and ToolStripMenuItem34 to follow the
' choice in ToolStripComboBox6, and opens ToolStripMenuItem32's drop-down whenever an index above
' 0 is picked.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Imports System.Security.Cryptography
Partial Public Class Экспресс_панель
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripMenuItem32 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripComboBox6 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripMenuItem33 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem34 As System.Windows.Forms.ToolStripMenuItem

    Private Sub SelectedIndexChanged_Click(sender As Object, e As EventArgs) Handles ToolStripComboBox6.SelectedIndexChanged
        Try
            ' Only index 2 gets the coupling labels; every other index, including -1 when nothing
            ' is selected, gets the point labels.
            If ToolStripComboBox6.SelectedIndex = 2 Then
                ToolStripMenuItem33.Text = "Начальная муфта:"
                ToolStripMenuItem34.Text = "Конечная муфта:"

            Else
                ToolStripMenuItem33.Text = "Начальная точка:"
                ToolStripMenuItem34.Text = "Конечная точка:"
            End If
            ' Indexes 0 and -1 leave the drop-down closed; an exception here is swallowed by the
            ' empty Catch.
            If ToolStripComboBox6.SelectedIndex > 0 Then ToolStripMenuItem32.ShowDropDown()
        Catch ex As Exception
        End Try

    End Sub
End Class
