<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Изменение_тома
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStripButton1 As ToolStripButton
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents TextBox4 As TextBox
    Const TopMostMsg As Integer = &H1000

    Private Sub InitializeComponent()
        ToolStrip1 = New ToolStrip()
        ToolStripButton1 = New ToolStripButton()
        TableLayoutPanel1 = New TableLayoutPanel()
        TextBox1 = New TextBox()
        TextBox2 = New TextBox()
        TextBox3 = New TextBox()
        TextBox4 = New TextBox()
        ComboBox1 = New ComboBox()
        ComboBox2 = New ComboBox()
        ToolStripButton1.Text = "Добавить изменение"
        ToolStrip1.Items.Add(ToolStripButton1)
        TableLayoutPanel1.Dock = DockStyle.Fill
        TableLayoutPanel1.ColumnCount = 6
        TableLayoutPanel1.Controls.Add(New Label() With {.Text = "Изм."}, 0, 0)
        TableLayoutPanel1.Controls.Add(New Label() With {.Text = "Кол.уч."}, 1, 0)
        TableLayoutPanel1.Controls.Add(New Label() With {.Text = "Лист"}, 2, 0)
        TableLayoutPanel1.Controls.Add(New Label() With {.Text = "№ док."}, 3, 0)
        TableLayoutPanel1.Controls.Add(New Label() With {.Text = "Подп."}, 4, 0)
        TableLayoutPanel1.Controls.Add(New Label() With {.Text = "Дата"}, 5, 0)
        TableLayoutPanel1.Controls.Add(TextBox2, 0, 1)
        TableLayoutPanel1.Controls.Add(TextBox1, 1, 1)
        TableLayoutPanel1.Controls.Add(ComboBox1, 2, 1)
        TableLayoutPanel1.Controls.Add(TextBox4, 3, 1)
        TableLayoutPanel1.Controls.Add(ComboBox2, 4, 1)
        TableLayoutPanel1.Controls.Add(TextBox3, 5, 1)
        ComboBox1.Items.AddRange(New Object() {"Зам.", "Нов.", "Изм.", "Аннул."})
        ComboBox2.Items.Add("Без подписи")
        ClientSize = New Size(640, 90)
        Controls.Add(TableLayoutPanel1)
        Controls.Add(ToolStrip1)
        Text = "Изменение тома"
    End Sub
End Class
