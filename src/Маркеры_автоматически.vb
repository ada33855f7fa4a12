''' <summary>Параметры автоматической расстановки маркеров: поля marcer* Экспресс_панель, Кабель_основная.MOZHNO ("1" OK, "0" отмена).</summary>
Public Class Маркеры_автоматически
    Inherits Form
    Friend WithEvents TextBox1 As New TextBox With {.Location = New Point(220, 10)}
    Friend WithEvents TextBox2 As New TextBox With {.Location = New Point(220, 36)}
    Friend WithEvents TextBox3 As New TextBox With {.Location = New Point(220, 62)}
    Friend WithEvents TextBox4 As New TextBox With {.Location = New Point(220, 88)}
    Friend WithEvents TextBox5 As New TextBox With {.Location = New Point(220, 114)}
    ''' <summary>
    ''' DropDownList allows only the listed entries, so SelectedIndex (0 "Маркер", 1 "Репер") is the
    ''' value saved to marcerV.
    ''' </summary>
    Friend WithEvents ComboBox1 As New ComboBox With {.Location = New Point(220, 140), .DropDownStyle = ComboBoxStyle.DropDownList}
    Friend WithEvents CheckBox1 As New CheckBox With {.Text = "Объединять траншеи", .Location = New Point(12, 168), .AutoSize = True}
    Friend WithEvents CheckBox2 As New CheckBox With {.Text = "Маркер на входе/выходе ГНБ", .Location = New Point(12, 192), .AutoSize = True}
    Friend WithEvents CheckBox3 As New CheckBox With {.Text = "Маркер у каждой муфты", .Location = New Point(12, 216), .AutoSize = True}
    Friend WithEvents CheckBox4 As New CheckBox With {.Text = "Вид ""Маркер у муфты""", .Location = New Point(12, 240), .AutoSize = True}
    ''' <summary>
    ''' When the form is opened with ShowDialog, clicking this button sets the form's DialogResult
    ''' to OK and closes the form. FormClosed treats that result as confirmation.
    ''' </summary>
    Friend WithEvents Button1 As New Button With {.Text = "OK", .Location = New Point(245, 266), .DialogResult = DialogResult.OK}

    Public Sub New()
        ComboBox1.Items.AddRange(New Object() {"Маркер", "Репер"})
        Controls.AddRange(New Control() {New Label With {.Text = "Шаг маркеров, м", .Location = New Point(12, 13), .AutoSize = True},
            New Label With {.Text = "Угол поворота трассы, град", .Location = New Point(12, 39), .AutoSize = True},
            New Label With {.Text = "Начальный номер", .Location = New Point(12, 65), .AutoSize = True},
            New Label With {.Text = "Префикс номера", .Location = New Point(12, 91), .AutoSize = True},
            New Label With {.Text = "Суффикс номера", .Location = New Point(12, 117), .AutoSize = True},
            New Label With {.Text = "Блок", .Location = New Point(12, 143), .AutoSize = True},
            TextBox1, TextBox2, TextBox3, TextBox4, TextBox5, ComboBox1, CheckBox1, CheckBox2, CheckBox3, CheckBox4, Button1})
        AcceptButton = Button1
        ClientSize = New Size(332, 300)
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        TopMost = True
        Text = "Маркеры автоматически"
        With Экспресс_панель
            TextBox1.Text = .marcerL : TextBox2.Text = .marcerU : TextBox3.Text = .marcerN
            ' A marcerV of 0 selects "Маркер", and any other value selects "Репер". A stored 2 is
            ' therefore saved back as 1.
            TextBox4.Text = .marcerN1 : TextBox5.Text = .marcerN2 : ComboBox1.SelectedIndex = If(.marcerV = 0, 0, 1)
            ' Each flag is stored as 1 or 0, and a box is ticked only when its field is exactly 1.
            CheckBox1.Checked = .marcerT = 1 : CheckBox2.Checked = .marcerG = 1 : CheckBox3.Checked = .marcerM1 = 1 : CheckBox4.Checked = .marcerM2 = 1
        End With
    End Sub

    Private Sub Маркеры_автоматически_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Кабель_основная.MOZHNO = "0"
        ' The step must be positive by Val, so empty, "0" or text that starts with no digit
        ' rejects the whole dialog. Angle and start number must be numeric, but prefix and suffix
        ' are not checked. On rejection, no marcer field changes.
        If DialogResult <> DialogResult.OK OrElse Val(TextBox1.Text) <= 0 OrElse Not IsNumeric(TextBox2.Text) OrElse Not IsNumeric(TextBox3.Text) Then Exit Sub
        With Экспресс_панель
            ' CInt rounds a fractional start number to an integer rather than rejecting it.
            .marcerL = CDbl(TextBox1.Text) : .marcerU = CDbl(TextBox2.Text) : .marcerN = CInt(TextBox3.Text)
            .marcerN1 = TextBox4.Text : .marcerN2 = TextBox5.Text : .marcerV = ComboBox1.SelectedIndex
            ' Each ticked box is written as 1 and each cleared box as 0, the same encoding the
            ' constructor reads back.
            .marcerT = If(CheckBox1.Checked, 1, 0) : .marcerG = If(CheckBox2.Checked, 1, 0) : .marcerM1 = If(CheckBox3.Checked, 1, 0) : .marcerM2 = If(CheckBox4.Checked, 1, 0)
        End With
        Кабель_основная.MOZHNO = "1"
    End Sub
End Class
