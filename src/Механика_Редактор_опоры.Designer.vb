Partial Public Class Механика_Редактор_опоры
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        ToolTip1 = New ToolTip(components) : ToolStrip3 = New ToolStrip() : ToolStrip8 = New ToolStrip()
        ToolStripLabel2 = New ToolStripLabel("Опора:") : ToolStripComboBox1 = New ToolStripComboBox() With {.DropDownStyle = ComboBoxStyle.DropDownList}
        ToolStripButton3 = New ToolStripButton("<") : ToolStripButton4 = New ToolStripButton(">") : ToolStripButton8 = New ToolStripButton("Записать")
        ToolStrip3.Items.AddRange(New ToolStripItem() {ToolStripLabel2, ToolStripComboBox1, ToolStripButton3, ToolStripButton4, ToolStripButton8})
        ToolStripLabel1 = New ToolStripLabel("Провода:") : ToolStripButton1 = New ToolStripButton("Удалить провод") : ToolStripButton2 = New ToolStripButton("Добавить провод")
        ToolStrip8.Items.AddRange(New ToolStripItem() {ToolStripLabel1, ToolStripButton2, ToolStripButton1})
        Label1 = New Label() With {.Text = "Тип опоры:", .Location = New Point(8, 30)} : ComboBox1 = New ComboBox() With {.Location = New Point(110, 30), .Width = 200}
        Label2 = New Label() With {.Text = "Опора:", .Location = New Point(8, 56)} : ComboBox2 = New ComboBox() With {.Location = New Point(110, 56), .Width = 200}
        Label3 = New Label() With {.Text = "Закрепление:", .Location = New Point(8, 82)} : ComboBox3 = New ComboBox() With {.Location = New Point(110, 82), .Width = 200}
        Label4 = New Label() With {.Text = "Исполнение:", .Location = New Point(8, 108)} : ComboBox4 = New ComboBox() With {.Location = New Point(110, 108), .Width = 200}
        Label5 = New Label() With {.Text = "Отметка, м:", .Location = New Point(8, 134)} : TextBox1 = New TextBox() With {.Location = New Point(110, 134)}
        Label6 = New Label() With {.Text = "Пикет:", .Location = New Point(8, 160)} : TextBox2 = New TextBox() With {.Location = New Point(110, 160)}
        Label7 = New Label() With {.Location = New Point(320, 30)} : TextBox1P = New TextBox() With {.Location = New Point(320, 56)} : TextBox2P = New TextBox() With {.Location = New Point(320, 82)}
        ComboBox6 = New ComboBox() With {.Location = New Point(320, 108), .Width = 200} : TextBox45 = New TextBox() With {.Location = New Point(320, 134), .Width = 200}
        Button1 = New Button() With {.Text = "?", .Location = New Point(530, 30)} : Button2 = New Button() With {.Text = "Удалить", .Location = New Point(530, 56)} : Button12 = New Button() With {.Text = "Добавить", .Location = New Point(530, 108)}
        Label192 = New Label() With {.Location = New Point(530, 134)}
        GroupBox1 = New GroupBox() : GroupBox2 = New GroupBox() : GroupBox3 = New GroupBox() : GroupBox4 = New GroupBox() : GroupBox5 = New GroupBox()
        PictureBox1 = New PictureBox() : PictureBox10 = New PictureBox() : RichTextBox1 = New RichTextBox() : RichTextBox2 = New RichTextBox()
        DataGridView50 = New DataGridView() With {.Location = New Point(8, 190), .Size = New Size(400, 140), .AllowUserToAddRows = False}
        DataGridViewComboBoxColumn6 = New DataGridViewTextBoxColumn() With {.HeaderText = "Тип провода"} : DataGridViewTextBoxColumn62 = New DataGridViewTextBoxColumn() With {.HeaderText = "H , мм"}
        DataGridViewTextBoxColumn63 = New DataGridViewTextBoxColumn() With {.HeaderText = "S, мм"} : Column42 = New DataGridViewComboBoxColumn() With {.HeaderText = "Провод"}
        DataGridView50.Columns.AddRange(New DataGridViewColumn() {DataGridViewComboBoxColumn6, DataGridViewTextBoxColumn62, DataGridViewTextBoxColumn63, Column42})
        DataGridView51 = New DataGridView() With {.Location = New Point(420, 190), .Size = New Size(400, 140), .AllowUserToAddRows = False}
        DataGridView51.Columns.AddRange(New DataGridViewColumn() {New DataGridViewComboBoxColumn() With {.HeaderText = "Провод"}, New DataGridViewTextBoxColumn() With {.HeaderText = "Тип провода"}, New DataGridViewTextBoxColumn() With {.HeaderText = "H , мм"}, New DataGridViewTextBoxColumn() With {.HeaderText = "S, мм"}})
        DataGridView51R = New DataGridView() With {.Location = New Point(8, 340), .Size = New Size(812, 150), .AllowUserToAddRows = False}
        DataGridViewTextBoxColumn21 = New DataGridViewTextBoxColumn() With {.HeaderText = "Наименование"} : DataGridViewTextBoxColumn22 = New DataGridViewTextBoxColumn() With {.HeaderText = "Владелец"}
        DataGridViewComboBoxColumn1 = New DataGridViewComboBoxColumn() With {.HeaderText = "Тип объекта"} : DataGridViewTextBoxColumn23 = New DataGridViewTextBoxColumn() With {.HeaderText = "H, м"}
        DataGridViewTextBoxColumn24 = New DataGridViewTextBoxColumn() With {.HeaderText = "Х, м"} : DataGridViewTextBoxColumn25 = New DataGridViewTextBoxColumn() With {.HeaderText = "L, м"}
        DataGridViewTextBoxColumn26 = New DataGridViewTextBoxColumn() With {.HeaderText = "Г, м"} : Column25 = New DataGridViewTextBoxColumn() With {.HeaderText = "Гр, м"}
        Column27 = New DataGridViewTextBoxColumn() With {.HeaderText = "Вид"} : Column26 = New DataGridViewTextBoxColumn() With {.HeaderText = "fр, м"} : DataGridViewImageColumn2 = New DataGridViewImageColumn()
        DataGridView51R.Columns.AddRange(New DataGridViewColumn() {DataGridViewTextBoxColumn21, DataGridViewTextBoxColumn22, DataGridViewComboBoxColumn1, DataGridViewTextBoxColumn23, DataGridViewTextBoxColumn24, DataGridViewTextBoxColumn25, DataGridViewTextBoxColumn26, Column25, Column27, Column26, DataGridViewImageColumn2})
        Controls.AddRange(New Control() {DataGridView50, DataGridView51, DataGridView51R, Label1, ComboBox1, Label2, ComboBox2, Label3, ComboBox3, Label4, ComboBox4, Label5, TextBox1, Label6, TextBox2, Label7, TextBox1P, TextBox2P, ComboBox6, TextBox45, Button1, Button2, Button12, Label192, ToolStrip8, ToolStrip3})
        ToolStrip8.Dock = DockStyle.Bottom
        ClientSize = New Size(830, 530)
        Name = "Механика_Редактор_опоры"
        Text = "Редактор опоры"
    End Sub
End Class
