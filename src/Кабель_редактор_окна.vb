'Окна редактора трассы (Кабель_редактор): поля, которые заполняет редактор

'Окно редактора: пока оно открыто, редактор закрыт (Enabled = False); закрытие окна снова открывает редактор.
'ПРИМЕНИТЬ окон 2 и 4 передаёт их поля применению Кабель_основная, окна 8 вставляет муфту (Кабель_редактор.PRIMENITOKNO).
Public Class Кабель_редактор_окно
    Inherits Form
    ''' <summary>
    ''' The base window creates the button, and each subclass places it in its own panel:
    ''' Кабель_редактор2, 4 and 8 add it, while Кабель_редактор3 does not.
    ''' </summary>
    Friend WithEvents ButtonПРИМЕНИТЬ As New Button With {.Name = "ButtonПРИМЕНИТЬ", .Text = "Применить"}
    ''' <summary>
    ''' FormClosing runs for every way the window ends, including Close called from code, so the
    ''' editor is re-enabled however the window goes away.
    ''' </summary>
    Private Sub Закрытие(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Кабель_редактор.Enabled = True
    End Sub
    ''' <summary>
    ''' Passes the window itself, so PRIMENITOKNO receives whichever subclass raised the click.
    ''' Every control in the subclasses has its Name set equal to its field name.
    ''' </summary>
    Private Sub ButtonПРИМЕНИТЬ_Click(sender As Object, e As EventArgs) Handles ButtonПРИМЕНИТЬ.Click
        Кабель_редактор.PRIMENITOKNO(Me)
    End Sub
End Class

''' <summary>
''' Every subclass builds its layout the same way: a FlowLayoutPanel docked to fill the client area,
''' flowing top-down.
''' </summary>
Public Class Кабель_редактор2
    Inherits Кабель_редактор_окно
    Friend WithEvents CheckBox8 As New CheckBox With {.Name = "CheckBox8"}
    Friend WithEvents CheckBox9 As New CheckBox With {.Name = "CheckBox9"}
    Friend WithEvents CheckBox10 As New CheckBox With {.Name = "CheckBox10"}
    Friend WithEvents CheckBox11 As New CheckBox With {.Name = "CheckBox11"}
    Friend WithEvents CheckBox12 As New CheckBox With {.Name = "CheckBox12"}
    Friend WithEvents TextBox17 As New TextBox With {.Name = "TextBox17"}
    Friend WithEvents TextBox18 As New TextBox With {.Name = "TextBox18"}
    Friend WithEvents TextBox19 As New TextBox With {.Name = "TextBox19"}
    Friend WithEvents TextBox20 As New TextBox With {.Name = "TextBox20"}
    Friend WithEvents TextBox21 As New TextBox With {.Name = "TextBox21"}
    Friend WithEvents Button4 As New Button With {.Name = "Button4"}
    Friend WithEvents Button5 As New Button With {.Name = "Button5"}
    Friend WithEvents Button6 As New Button With {.Name = "Button6"}
    Public Sub New()
        Text = "Параметры трассы"
        ClientSize = New Size(360, 300)
        Dim p As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown}
        ' AddRange order is the on-screen order, top to bottom, with ПРИМЕНИТЬ last.
        p.Controls.AddRange({CheckBox8, CheckBox9, CheckBox10, CheckBox11, CheckBox12, TextBox17, TextBox18, TextBox19, TextBox20, TextBox21, Button4, Button5, Button6, ButtonПРИМЕНИТЬ})
        Controls.Add(p)
    End Sub
End Class

Public Class Кабель_редактор3
    Inherits Кабель_редактор_окно
    Friend WithEvents CheckBox1GS As New CheckBox With {.Name = "CheckBox1GS"}
    Friend WithEvents CheckBox3GS As New CheckBox With {.Name = "CheckBox3GS"}
    Friend WithEvents TextBox4GS As New TextBox With {.Name = "TextBox4GS"}
    Friend WithEvents TextBox5GS As New TextBox With {.Name = "TextBox5GS"}
    Friend WithEvents TextBox6GS As New TextBox With {.Name = "TextBox6GS"}
    Friend WithEvents TextBox7GS As New TextBox With {.Name = "TextBox7GS"}
    Friend WithEvents TextBox8GS As New TextBox With {.Name = "TextBox8GS"}
    ''' <summary>
    ''' Public field that starts as "0"; nothing in this class changes it.
    ''' </summary>
    Public Kamera As String = "0"
    Public Sub New()
        Text = "Параметры трассы"
        ClientSize = New Size(360, 300)
        Dim p As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown}
        ' Only the five text boxes and two checkboxes are placed here, with no apply button in
        ' this window.
        p.Controls.AddRange({CheckBox1GS, CheckBox3GS, TextBox4GS, TextBox5GS, TextBox6GS, TextBox7GS, TextBox8GS})
        Controls.Add(p)
    End Sub
End Class

Public Class Кабель_редактор4
    Inherits Кабель_редактор_окно
    Friend WithEvents ComboBox1 As New ComboBox With {.Name = "ComboBox1"}
    Friend WithEvents CheckBox22 As New CheckBox With {.Name = "CheckBox22"}
    Friend WithEvents CheckBox23 As New CheckBox With {.Name = "CheckBox23"}
    Friend WithEvents TextBox40 As New TextBox With {.Name = "TextBox40"}
    Friend WithEvents TextBox41 As New TextBox With {.Name = "TextBox41"}
    Friend WithEvents TextBox42 As New TextBox With {.Name = "TextBox42"}
    Friend WithEvents TextBox43 As New TextBox With {.Name = "TextBox43"}
    Friend WithEvents TextBox45 As New TextBox With {.Name = "TextBox45"}
    Friend WithEvents TextBox46 As New TextBox With {.Name = "TextBox46"}
    Friend WithEvents TextBox47 As New TextBox With {.Name = "TextBox47"}
    Friend WithEvents TextBox48 As New TextBox With {.Name = "TextBox48"}
    ''' <summary>
    ''' Public field that starts empty; nothing in this class sets it.
    ''' </summary>
    Public vid As String = ""
    Public Sub New()
        Text = "Параметры трассы"
        ClientSize = New Size(360, 300)
        Dim p As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown}
        p.Controls.AddRange({ComboBox1, CheckBox22, CheckBox23, TextBox40, TextBox41, TextBox42, TextBox43, TextBox45, TextBox46, TextBox47, TextBox48, ButtonПРИМЕНИТЬ})
        Controls.Add(p)
        ' Items go in at indexes 0, 1 and 2 in this order, and nothing is selected initially.
        ComboBox1.Items.AddRange({"Трубный блок", "Труба под дорогой", "Труба с футляром"})
    End Sub
End Class

Public Class Кабель_редактор8
    Inherits Кабель_редактор_окно
    Friend WithEvents Label1 As New Label With {.Name = "Label1"}
    Friend WithEvents TextBox1 As New TextBox With {.Name = "TextBox1"}
    Friend WithEvents ComboBox1 As New ComboBox With {.Name = "ComboBox1"}
    Friend WithEvents CheckBox15 As New CheckBox With {.Name = "CheckBox15"}
    Friend WithEvents TextBox4 As New TextBox With {.Name = "TextBox4"}
    ''' <summary>
    ''' Both public fields start as Nothing; nothing in this class assigns them.
    ''' </summary>
    Public naim, varia As String
    Public Sub New()
        Text = "Вставить муфту в файл"
        ClientSize = New Size(360, 300)
        Dim p As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown}
        p.Controls.AddRange({Label1, TextBox1, ComboBox1, CheckBox15, TextBox4, ButtonПРИМЕНИТЬ})
        Controls.Add(p)
        ' AutoSize lets the label grow to fit whatever text is put into it, since no text is given
        ' here.
        Label1.AutoSize = True : CheckBox15.Text = "Муфта транспозиции"
    End Sub
End Class

''' <summary>
''' Кабель_редактор7 and Кабель_редактор9 inherit Form directly rather than the base window, so
''' closing them does not re-enable the editor and they have no ПРИМЕНИТЬ button.
''' </summary>
Public Class Кабель_редактор7
    Inherits Form
    Public Sub New()
        Text = "Расстановка муфт транспозиции"
        ClientSize = New Size(360, 300)
    End Sub
End Class

Public Class Кабель_редактор9
    Inherits Form
    Public Sub New()
        Text = "Расстановка соединительных муфт"
        ClientSize = New Size(360, 300)
    End Sub
End Class
