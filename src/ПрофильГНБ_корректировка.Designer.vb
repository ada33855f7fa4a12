Partial Public Class ПрофильГНБ_корректировка
    Friend WithEvents ComboBox1, ComboBox2, ComboBox4, ComboBox9 As ComboBox
    Friend WithEvents TextBox1, TextBox5, TextBox6 As TextBox
    Friend WithEvents CheckBox1, CheckBox2, CheckBox3 As CheckBox
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents Button1, Button9 As Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        TextBox2 = New TextBox() With {.Location = New Point(10, 10)}
        TextBox3 = New TextBox() With {.Location = New Point(120, 10)}
        TextBox4 = New TextBox() With {.Location = New Point(10, 40)}
        TextBox7 = New TextBox() With {.Location = New Point(120, 40)}
        TextBox8 = New TextBox() With {.Location = New Point(230, 40)}
        ComboBox3 = New ComboBox() With {.Location = New Point(230, 10)}
        Button3 = New Button() With {.Text = "ПРИВЯЗАТЬ", .Location = New Point(340, 10), .Size = New Size(120, 25)}
        Button2 = New Button() With {.Text = "ПРИВЯЗАТЬ", .Location = New Point(340, 40), .Size = New Size(120, 25)}
        TextBox6 = New TextBox() With {.Location = New Point(10, 70)}
        ComboBox1 = New ComboBox() With {.Location = New Point(120, 70)}
        ComboBox2 = New ComboBox() With {.Location = New Point(230, 70)}
        ComboBox9 = New ComboBox() With {.Location = New Point(340, 70)}
        TextBox5 = New TextBox() With {.Location = New Point(10, 100)}
        ComboBox4 = New ComboBox() With {.Location = New Point(120, 100)}
        CheckBox1 = New CheckBox() With {.Text = "Диаметр скважины", .Location = New Point(10, 130)}
        TextBox1 = New TextBox() With {.Location = New Point(120, 130)}
        CheckBox2 = New CheckBox() With {.Location = New Point(230, 130)}
        CheckBox3 = New CheckBox() With {.Location = New Point(340, 130)}
        Button1 = New Button() With {.Text = "СОЗДАТЬ профиль закрытого перехода", .Location = New Point(10, 160), .Size = New Size(220, 25)}
        Button9 = New Button() With {.Text = "ОТКОРРЕКТИРОВАТЬ профиль", .Location = New Point(240, 160), .Size = New Size(220, 25)}
        ProgressBar1 = New ProgressBar() With {.Location = New Point(10, 190), .Size = New Size(450, 15), .Visible = False}
        SaveFileDialog1 = New SaveFileDialog()
        ComboBox1.Items.AddRange({"1:100", "1:200"})
        ComboBox2.Items.AddRange({"1:100", "1:200", "1:500", "1:1000"})
        ComboBox4.Items.AddRange({"Верх", "Ось", "Низ"})
        Controls.AddRange({TextBox2, TextBox3, TextBox4, TextBox7, TextBox8, ComboBox3, Button3, Button2, TextBox6, ComboBox1, ComboBox2, ComboBox9, TextBox5, ComboBox4, CheckBox1, TextBox1, CheckBox2, CheckBox3, Button1, Button9, ProgressBar1})
        ClientSize = New Size(470, 215)
    End Sub
End Class
