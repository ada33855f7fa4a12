' Two toolbar buttons that only show other windows: Чужая_трасса and Длина_пролёта.
Partial Class Form1
    Private Sub ToolStripButton10_Click(sender As Object, e As EventArgs) Handles ToolStripButton10.Click
        Чужая_трасса.Show()
    End Sub

    ''' <summary>
    ''' Button10 shows the same Длина_пролёта window.
    ''' </summary>
    Private Sub ToolStripButton13_Click(sender As Object, e As EventArgs) Handles ToolStripButton13.Click
        Длина_пролёта.Show()
    End Sub
End Class
