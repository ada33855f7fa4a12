''' <summary>
''' The "please wait" window that a command shows modally on its own thread while a document is
''' written; the command aborts that thread when it is done.
''' </summary>
Public Class fStatus
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.Controls.Add(New Label() With {.Text = "Подождите, идёт выполнение...", .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter})
        Me.ClientSize = New Size(300, 60)
        Me.FormBorderStyle = FormBorderStyle.None
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.TopMost = True
    End Sub
End Class
