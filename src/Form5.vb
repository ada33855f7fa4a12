''' <summary>
''' The cancel window (F2) that ShowCancelWindow runs on its own thread during a long CAD run; closing it
''' (Button1 or the close box) makes F2.Visible False, which the run reads as "cancel".
''' </summary>
Public Class Form5
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button1 As Button

    Public Sub New()
        Button1 = New Button() With {.Text = "ОТМЕНА", .Dock = DockStyle.Fill}
        Me.Controls.Add(Button1)
        Me.ClientSize = New Size(200, 40)
        Me.FormBorderStyle = FormBorderStyle.FixedToolWindow
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.Text = "Прервать выполнение"
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
