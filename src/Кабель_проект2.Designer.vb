Partial Public Class Кабель_проект2
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents DataGridView2 As DataGridView
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents TextBox4 As TextBox
    Friend WithEvents TextBox5 As TextBox
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents CheckBox2 As CheckBox
    Friend WithEvents CheckBox3 As CheckBox
    Friend WithEvents CheckBox4 As CheckBox
    Friend WithEvents ContextMenuStrip2 As ContextMenuStrip
    Friend WithEvents ContextMenuStrip3 As ContextMenuStrip
    Friend WithEvents ContextMenuStrip4 As ContextMenuStrip
    Friend WithEvents ToolStripMenuItem13 As ToolStripMenuItem

    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        DataGridViewImageColumn1 = New DataGridViewImageColumn() : DataGridViewTextBoxColumn1 = New DataGridViewTextBoxColumn() With {.HeaderText = "Линия"} : Column1 = New DataGridViewImageColumn()
        DataGridViewImageColumn2 = New DataGridViewImageColumn() : DataGridViewTextBoxColumn2 = New DataGridViewTextBoxColumn() With {.HeaderText = "Вариант"} : Column4 = New DataGridViewImageColumn() : DataGridViewTextBoxColumn6 = New DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn3 = New DataGridViewImageColumn() : DataGridViewTextBoxColumn4 = New DataGridViewTextBoxColumn() With {.HeaderText = "Цепь"} : Column5 = New DataGridViewTextBoxColumn() With {.HeaderText = "Марка кабеля"} : Column3 = New DataGridViewCheckBoxColumn()
        DataGridViewImageColumn3 = New DataGridViewImageColumn() : DataGridViewTextBoxColumn51 = New DataGridViewComboBoxColumn() With {.HeaderText = "Спецификация", .Width = 250}
        DataGridViewTextBoxColumn5 = New DataGridViewTextBoxColumn() With {.HeaderText = "Цепь"} : DataGridViewTextBoxColumn7 = New DataGridViewTextBoxColumn() : Column7 = New DataGridViewTextBoxColumn()
        DataGridView1 = New DataGridView() With {.Dock = DockStyle.Left, .Width = 220, .AllowUserToAddRows = False, .RowHeadersVisible = False}
        DataGridView1.Columns.AddRange(DataGridViewImageColumn1, DataGridViewTextBoxColumn1, Column1)
        DataGridView2 = New DataGridView() With {.Dock = DockStyle.Top, .AllowUserToAddRows = False, .RowHeadersVisible = False}
        DataGridView2.Columns.AddRange(DataGridViewImageColumn2, DataGridViewTextBoxColumn2, Column4, DataGridViewTextBoxColumn6)
        DataGridView3 = New DataGridView() With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .RowHeadersVisible = False}
        DataGridView3.Columns.AddRange(DataGridViewTextBoxColumn3, DataGridViewTextBoxColumn4, Column5, Column3)
        DataGridView4 = New DataGridView() With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .RowHeadersWidth = 170}
        DataGridView4.Columns.AddRange(DataGridViewImageColumn3, DataGridViewTextBoxColumn51)
        DataGridView4.Columns.Add("Column8", "Очистить") : DataGridView4.Columns.Add("Column9", "Открыть")
        DataGridView5 = New DataGridView() With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .RowHeadersVisible = False}
        DataGridView5.Columns.Add("Column10", "")
        DataGridView5.Columns.AddRange(DataGridViewTextBoxColumn5, DataGridViewTextBoxColumn7, Column7)
        TabPage5 = New TabPage("Цепи") : TabPage6 = New TabPage("Спецификация")
        TabPage5.Controls.Add(DataGridView3) : TabPage6.Controls.Add(DataGridView4)
        TabControl3 = New TabControl() With {.Dock = DockStyle.Fill}
        TabControl3.TabPages.AddRange({TabPage5, TabPage6})
        GroupBox4 = New GroupBox() With {.Text = "Оборудование", .Dock = DockStyle.Bottom, .Height = 120}
        GroupBox4.Controls.Add(DataGridView5)
        TabPage2 = New TabPage("Состав") : TabPage4 = New TabPage("Параметры")
        TabPage2.Controls.AddRange({TabControl3, GroupBox4, DataGridView2, DataGridView1})
        Label4 = New Label() : Label5 = New Label() : Label6 = New Label() : Label7 = New Label() : Label8 = New Label() : Label9 = New Label() : Label10 = New Label() : Label11 = New Label() : Label12 = New Label()
        TextBox1 = New TextBox() With {.Location = New Point(10, 10)} : CheckBox1 = New CheckBox() With {.Location = New Point(10, 38)} : TextBox2 = New TextBox() With {.Location = New Point(40, 38)}
        ComboBox1 = New ComboBox() With {.Location = New Point(10, 66)} : TextBox3 = New TextBox() With {.Location = New Point(140, 66)}
        CheckBox2 = New CheckBox() With {.Location = New Point(10, 94)} : CheckBox3 = New CheckBox() With {.Location = New Point(10, 122)} : TextBox4 = New TextBox() With {.Location = New Point(40, 122)}
        CheckBox4 = New CheckBox() With {.Location = New Point(10, 150)} : TextBox5 = New TextBox() With {.Location = New Point(40, 150)}
        TextBox6 = New TextBox() With {.Location = New Point(10, 178)} : TextBox7 = New TextBox() With {.Location = New Point(120, 178)} : TextBox8 = New TextBox() With {.Location = New Point(230, 178)} : TextBox9 = New TextBox() With {.Location = New Point(340, 178)}
        TabPage4.Controls.AddRange({TextBox1, CheckBox1, TextBox2, ComboBox1, TextBox3, CheckBox2, CheckBox3, TextBox4, CheckBox4, TextBox5, TextBox6, TextBox7, TextBox8, TextBox9})
        TabControl2 = New TabControl() With {.Dock = DockStyle.Fill}
        TabControl2.TabPages.AddRange({TabPage2, TabPage4})
        TableLayoutPanel1 = New TableLayoutPanel() : TableLayoutPanel2 = New TableLayoutPanel() : TableLayoutPanel3 = New TableLayoutPanel() : TableLayoutPanel4 = New TableLayoutPanel() : TableLayoutPanel5 = New TableLayoutPanel()
        TableLayoutPanel6 = New TableLayoutPanel() : TableLayoutPanel7 = New TableLayoutPanel() : TableLayoutPanel8 = New TableLayoutPanel() : TableLayoutPanel9 = New TableLayoutPanel() : TableLayoutPanel10 = New TableLayoutPanel()
        TableLayoutPanel11 = New TableLayoutPanel() : TableLayoutPanel12 = New TableLayoutPanel() : TableLayoutPanel13 = New TableLayoutPanel() : TableLayoutPanel14 = New TableLayoutPanel() : TableLayoutPanel15 = New TableLayoutPanel()
        ToolStripComboBox1 = New ToolStripComboBox() : ToolStripComboBox2 = New ToolStripComboBox() : ToolStripComboBox3 = New ToolStripComboBox() : ToolStripComboBox4 = New ToolStripComboBox() With {.Width = 250}
        ToolStripMenuItem8 = New ToolStripMenuItem("Тип") : ToolStripMenuItem9 = New ToolStripMenuItem("Производитель") : ToolStripMenuItem10 = New ToolStripMenuItem("Свойство") : ToolStripMenuItem11 = New ToolStripMenuItem("Марка")
        ToolStripMenuItem12 = New ToolStripMenuItem("Применить") : ToolStripMenuItem13 = New ToolStripMenuItem("Очистить") : ToolStripMenuItem7 = New ToolStripMenuItem("Открыть спецификацию")
        ToolStripSeparator2 = New ToolStripSeparator() : ToolStripSeparator3 = New ToolStripSeparator()
        ContextMenuStrip2 = New ContextMenuStrip(components)
        ContextMenuStrip3 = New ContextMenuStrip(components)
        ContextMenuStrip3.Items.AddRange({ToolStripMenuItem8, ToolStripComboBox1, ToolStripMenuItem9, ToolStripComboBox2, ToolStripMenuItem10, ToolStripComboBox3, ToolStripSeparator2, ToolStripMenuItem11, ToolStripComboBox4, ToolStripMenuItem12, ToolStripMenuItem13})
        ContextMenuStrip4 = New ContextMenuStrip(components)
        ContextMenuStrip4.Items.Add(ToolStripMenuItem7)
        ContextMenuStrip5 = New ContextMenuStrip(components)
        ContextMenuStrip5.Items.Add(ToolStripSeparator3)
        Controls.Add(TabControl2)
        ClientSize = New Size(900, 560)
        Text = "Проект"
    End Sub
End Class
