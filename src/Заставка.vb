''' <summary>
''' The splash window that Первоначальная shows while it starts and closes after its checks.
''' </summary>
Public Class Заставка
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As Label

    Public Sub New()
        Label1 = New Label()
        Label1.Dock = DockStyle.Fill
        Label1.TextAlign = ContentAlignment.MiddleCenter
        Label1.Font = New Font(Label1.Font.FontFamily, 20.0!, FontStyle.Bold)
        Label1.ForeColor = Color.White
        Label1.Text = "ZENTATIX проект"
        Me.BackColor = Color.FromArgb(0, 64, 0)
        Me.ClientSize = New Size(420, 200)
        Me.Controls.Add(Label1)
        Me.FormBorderStyle = FormBorderStyle.None
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Text = "Заставка"
    End Sub
End Class
