<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Кабель_меню
    Friend WithEvents Button7 As Button
    Friend WithEvents Button8 As Button

    Private Sub InitializeComponent()
        DataGridView1 = New DataGridView() With {.Visible = False}
        Button1 = New Button() With {.Text = "Кабель", .Location = New Point(0, 0), .Size = New Size(110, 26)}
        Button2 = New Button() With {.Text = "Муфта", .Location = New Point(0, 26), .Size = New Size(110, 26)}
        Button3 = New Button() With {.Text = "ГНБ", .Location = New Point(0, 52), .Size = New Size(110, 26)}
        Button7 = New Button() With {.Text = "Полилиния", .Location = New Point(0, 78), .Size = New Size(110, 26)}
        Button8 = New Button() With {.Text = "Мультилиния", .Location = New Point(0, 104), .Size = New Size(110, 26)}
        Controls.AddRange(New Control() {DataGridView1, Button1, Button2, Button3, Button7, Button8})
        ClientSize = New Size(110, 130)
        FormBorderStyle = FormBorderStyle.None
        ShowInTaskbar = False
        StartPosition = FormStartPosition.Manual
        TopMost = True
        Text = "Продолжить"
    End Sub
End Class
