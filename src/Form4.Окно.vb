''' <summary>
''' The progress window of the long commands: they show it, drive ProgressBar1 and close it.
''' </summary>
Public Class Form4
    Inherits System.Windows.Forms.Form

    Friend WithEvents ProgressBar1 As ProgressBar

    Public Sub New()
        ProgressBar1 = New ProgressBar() With {.Dock = DockStyle.Fill}
        Me.Controls.Add(ProgressBar1)
        Me.ClientSize = New Size(400, 30)
        Me.FormBorderStyle = FormBorderStyle.FixedToolWindow
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.Text = "Выполнение..."
    End Sub
End Class
