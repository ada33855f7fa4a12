<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Кабель_нумерация
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents Button1 As Button
    Friend WithEvents Button5 As Button
    Dim rng As New Random

    Private Sub InitializeComponent()
        TextBox1 = New TextBox() With {.Text = "КЛ-", .Location = New Point(6, 6), .Width = 60}
        TextBox2 = New TextBox() With {.Text = "1", .Location = New Point(70, 6), .Width = 50}
        TextBox3 = New TextBox() With {.Location = New Point(124, 6), .Width = 60}
        Button5 = New Button() With {.Text = "Вручную", .Location = New Point(6, 32), .Size = New Size(88, 24)}
        Button1 = New Button() With {.Text = "По трассе", .Location = New Point(96, 32), .Size = New Size(88, 24)}
        Controls.AddRange(New Control() {TextBox1, TextBox2, TextBox3, Button5, Button1})
        ClientSize = New Size(190, 62)
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        TopMost = True
        Text = "Нумерация точек КЛ"
    End Sub
End Class
