''' <summary>
''' The message window that a command shows when it has finished.
''' </summary>
Public Class Успешно
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button1 As Button

    Public Sub New()
        ' DialogResult.OK makes a click close the form when it is shown with ShowDialog.
        Button1 = New Button() With {.Text = "OK", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.OK}
        Me.Controls.Add(New Label() With {.Text = "Команда выполнена УСПЕШНО!!!", .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter})
        ' Docking runs from the last-added control back, so the button takes the bottom strip
        ' before the label fills the rest.
        Me.Controls.Add(Button1)
        ' Enter also presses Button1.
        Me.AcceptButton = Button1
        Me.ClientSize = New Size(300, 90)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.Text = "Сообщение"
    End Sub
End Class
