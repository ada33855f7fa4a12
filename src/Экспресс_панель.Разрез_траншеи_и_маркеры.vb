' Two menu handlers hand work to other forms: one replays a menu click on Кабель_основная, the
' other shows Маркеры.
Imports System.Data.SqlServerCe

Imports System.IO.Compression
Partial Public Class Экспресс_панель
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripMenuItem38 As System.Windows.Forms.ToolStripMenuItem

    Private Sub ToolStripMenuItem40_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem40.Click
        Try
            Кабель_основная.ToolStripMenuItem38.PerformClick()
        Catch ex As Exception

        End Try

    End Sub
    Private Sub ToolStripMenuItem41_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem41.Click
        ' Errors from showing the form are caught and discarded without a message, as in the
        ' handler above.
        Try
            Маркеры.Show()
        Catch ex As Exception

        End Try

    End Sub
End Class
