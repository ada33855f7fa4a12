' Clicking a toolbar button shows Form200 and then minimizes this form.
Partial Public Class Совместная_работа_ZENTATIX
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        Try
            Form200.Show()
            ' Runs only if Form200.Show returns without throwing.
            Me.WindowState = FormWindowState.Minimized
        Catch ex As Exception

        End Try
    End Sub
End Class
