Partial Public Class Form1
    ''' <summary>«.СО» (Спецификация): the calculations window of the open drawing.</summary>
    Private Sub ToolStripButton24_Click(sender As Object, e As EventArgs) Handles ToolStripButton24.Click
        Form2.Show()
    End Sub
End Class
