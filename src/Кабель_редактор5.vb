' Settings of the automatic elevation (Z) search, kept in Кабель_редактор's shared fields.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Public Class Кабель_редактор5
    Inherits Form
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents CheckBox1, CheckBox2 As CheckBox
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents Button1 As Button

    Private Sub InitializeComponent()
        TextBox1 = New TextBox() With {.Multiline = True, .Location = New Point(10, 10), .Size = New Size(260, 80), .Text = Кабель_редактор.Sloy}
        CheckBox1 = New CheckBox() With {.Text = "Отметки во внешней ссылке", .Location = New Point(10, 100), .AutoSize = True, .Checked = Кабель_редактор.VNssilka = "1"}
        CheckBox2 = New CheckBox() With {.Text = "По трём точкам", .Location = New Point(10, 125), .AutoSize = True, .Checked = Кабель_редактор.TriTochki = "1"}
        ComboBox1 = New ComboBox() With {.DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(10, 150), .Width = 260}
        ComboBox1.Items.AddRange({"Текст", "Блок", "Любой объект"})
        ComboBox1.SelectedIndex = CInt(Кабель_редактор.Filtr)
        Button1 = New Button() With {.Text = "ПРИМЕНИТЬ", .Location = New Point(10, 180), .Width = 260}
        Controls.AddRange({TextBox1, CheckBox1, CheckBox2, ComboBox1, Button1})
        ClientSize = New Size(280, 215)
        Text = "Отметки Z: слои"
    End Sub

    ''' <summary>
    ''' Load always resets DA to "0", so closing the window without pressing ПРИМЕНИТЬ leaves DA at
    ''' "0"; only Button1_Click sets it to "1".
    ''' </summary>
    Private Sub Кабель_редактор5_Load(sender As Object, e As EventArgs) Handles Me.Load
        Кабель_редактор.DA = "0"
    End Sub

    ''' <summary>
    ''' Writes the controls back as strings: checkboxes become "1" or "0", and the combo index
    ''' becomes its decimal text ("Блок" gives "1").
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Кабель_редактор.Sloy = TextBox1.Text
        Кабель_редактор.VNssilka = If(CheckBox1.Checked, "1", "0")
        Кабель_редактор.TriTochki = If(CheckBox2.Checked, "1", "0")
        Кабель_редактор.Filtr = CStr(ComboBox1.SelectedIndex)
        Кабель_редактор.DA = "1"
        ' Setting DialogResult closes a modally shown form.
        DialogResult = DialogResult.OK
    End Sub
End Class
