''' <summary>
''' The licence window that every failed licence check opens. It takes the key the user was
''' given into My.Settings.Ссылка, which the next start checks; it makes no key. The program does
''' not go on past it: closing it ends the start (RAZR = 1).
''' </summary>
Public Class Form3
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As Label
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents Button1 As Button

    Public Sub New()
        Label1 = New Label() With {.Text = "Ключ:", .AutoSize = True, .Location = New Point(12, 12)}
        TextBox1 = New TextBox() With {.Location = New Point(12, 32), .Width = 396}
        Button1 = New Button() With {.Text = "OK", .Location = New Point(333, 62)}
        Me.AcceptButton = Button1
        Me.Controls.AddRange(New Control() {Label1, TextBox1, Button1})
        Me.ClientSize = New Size(420, 98)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Text = "Активация ZENTATIX проект"
    End Sub

    ' The key is only stored here; it is checked at the next start.
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        My.Settings.Ссылка = TextBox1.Text
        My.Settings.Save()
        Me.Close()
    End Sub

    Private Sub Form3_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        Первоначальная.RAZR = 1
    End Sub
End Class
