<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Редактор_наименование
    Inherits System.Windows.Forms.Form
    Friend WithEvents Label1 As Label
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents TextBox4 As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents TextBox5 As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents TextBox6 As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents TextBox7 As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents TextBox8 As TextBox
    Friend WithEvents Button1 As Button

    Private Sub InitializeComponent()
        Label1 = New Label() With {.Text = "Заземление", .Location = New Point(10, 13), .AutoSize = True}
        TextBox1 = New TextBox() With {.Location = New Point(170, 10), .Width = 200}
        Controls.Add(Label1) : Controls.Add(TextBox1)
        Label2 = New Label() With {.Text = "Разрядник", .Location = New Point(10, 41), .AutoSize = True}
        TextBox2 = New TextBox() With {.Location = New Point(170, 38), .Width = 200}
        Controls.Add(Label2) : Controls.Add(TextBox2)
        Label3 = New Label() With {.Text = "ОПН", .Location = New Point(10, 69), .AutoSize = True}
        TextBox3 = New TextBox() With {.Location = New Point(170, 66), .Width = 200}
        Controls.Add(Label3) : Controls.Add(TextBox3)
        Label4 = New Label() With {.Text = "Светильник", .Location = New Point(10, 97), .AutoSize = True}
        TextBox4 = New TextBox() With {.Location = New Point(170, 94), .Width = 200}
        Controls.Add(Label4) : Controls.Add(TextBox4)
        Label5 = New Label() With {.Text = "Светильник LED", .Location = New Point(10, 125), .AutoSize = True}
        TextBox5 = New TextBox() With {.Location = New Point(170, 122), .Width = 200}
        Controls.Add(Label5) : Controls.Add(TextBox5)
        Label6 = New Label() With {.Text = "Разъединитель", .Location = New Point(10, 153), .AutoSize = True}
        TextBox6 = New TextBox() With {.Location = New Point(170, 150), .Width = 200}
        Controls.Add(Label6) : Controls.Add(TextBox6)
        Label7 = New Label() With {.Text = "Переносное заземление", .Location = New Point(10, 181), .AutoSize = True}
        TextBox7 = New TextBox() With {.Location = New Point(170, 178), .Width = 200}
        Controls.Add(Label7) : Controls.Add(TextBox7)
        Label8 = New Label() With {.Text = "Муфта", .Location = New Point(10, 209), .AutoSize = True}
        TextBox8 = New TextBox() With {.Location = New Point(170, 206), .Width = 200}
        Controls.Add(Label8) : Controls.Add(TextBox8)
        Button1 = New Button() With {.Text = "ПРИМЕНИТЬ", .Location = New Point(170, 240), .Width = 200}
        Controls.Add(Button1)
        AcceptButton = Button1
        ClientSize = New Size(380, 275)
        FormBorderStyle = FormBorderStyle.FixedDialog
        Text = "Наименование оборудования"
    End Sub
End Class
