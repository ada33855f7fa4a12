' Small windows only Кабель_основная calls.

' The list of lines to choose from; while it is shown the commands wait for its OK.
Public Class Линии
    Inherits Form
    Friend WithEvents Button1 As New Button() With {.Text = "ОК", .Dock = DockStyle.Bottom}
    Public Sub New()
        Controls.Add(Button1) : Text = "Линии" : TopMost = True : ClientSize = New Size(240, 60)
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Hide()
    End Sub
End Class

' Collects the handles (joined by "^") of the cable blocks laid while it is open.
Public Class Корректировка_новая
    Inherits Form
    Public HandleBl As String = ""
    Public Sub New()
        Text = "Корректировка" : TopMost = True
    End Sub
End Class

' Confirms the coordinates statement before it is built.
Public Class Form6
    Inherits Form
    Friend WithEvents Button1 As New Button() With {.Text = "ОК", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.OK}
    Public Sub New()
        Controls.Add(Button1) : AcceptButton = Button1 : Text = "Ведомость координат" : ClientSize = New Size(240, 60)
    End Sub
End Class
