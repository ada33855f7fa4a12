Partial Public Class Кабель_каталог
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ComboBox4 As ComboBox
    Friend WithEvents Button2 As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents ContextMenuStrip2 As ContextMenuStrip
    Friend WithEvents ToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As ToolStripMenuItem

    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        ToolStripButton15 = New ToolStripButton("К списку")
        ToolStrip1 = New ToolStrip(ToolStripButton15)
        SplitContainer1 = New SplitContainer() With {.Dock = DockStyle.Fill}
        SplitContainer2 = New SplitContainer() With {.Dock = DockStyle.Fill, .Panel1Collapsed = True}
        ComboBox1 = New ComboBox() With {.Location = New Point(3, 3), .Width = 150}
        ComboBox2 = New ComboBox() With {.Location = New Point(156, 3), .Width = 150}
        ComboBox3 = New ComboBox() With {.Location = New Point(309, 3), .Width = 150}
        ComboBox4 = New ComboBox() With {.Location = New Point(462, 3), .Width = 150}
        TextBox1 = New TextBox() With {.Location = New Point(3, 30), .Width = 300}
        Button1 = New Button() With {.Text = "X", .Location = New Point(306, 29), .Size = New Size(24, 22), .Visible = False}
        Label20 = New Label() With {.Location = New Point(340, 33), .AutoSize = True}
        DataGridView1 = New DataGridView() With {.Location = New Point(3, 56), .Size = New Size(700, 440), .AllowUserToAddRows = False, .ReadOnly = True, .RowHeadersVisible = False}
        DataGridView1.Columns.Add("Column1", "Позиция")
        DataGridView1.Columns.Add("Column2", "Наименование")
        DataGridView1.Columns.Add("Column3", "Завод-изготовитель")
        DataGridView1.Columns.Add("Column4", "Тип/подкатегория")
        DataGridView1.Columns.Add("Column5", "Удалить")
        DataGridView10 = New DataGridView() With {.Dock = DockStyle.Fill}
        DataGridView2 = New DataGridView() With {.Location = New Point(3, 3), .Size = New Size(500, 250), .AllowUserToAddRows = False, .RowHeadersVisible = False}
        DataGridView2.Columns.Add("Column6", "Параметр")
        DataGridView2.Columns.Add("Column7", "Значение")
        ContextMenuStrip1 = New ContextMenuStrip(components)
        ToolStripMenuItem2 = New ToolStripMenuItem("Добавить строку")
        ToolStripMenuItem3 = New ToolStripMenuItem("Удалить строку")
        ContextMenuStrip2 = New ContextMenuStrip(components)
        ContextMenuStrip2.Items.AddRange(New ToolStripItem() {ToolStripMenuItem2, ToolStripMenuItem3})
        DataGridView3 = New DataGridView() With {.Location = New Point(3, 290), .Size = New Size(500, 150), .AllowUserToAddRows = False, .RowHeadersVisible = False, .ContextMenuStrip = ContextMenuStrip2}
        DataGridView3.Columns.Add("Column8", "Вариант")
        DataGridView3.Columns.Add("Column9", "Значение")
        ComboBox5 = New ComboBox() With {.Location = New Point(3, 260), .Width = 250}
        Button2 = New Button() With {.Text = "+", .Location = New Point(256, 259), .Size = New Size(24, 22)}
        Button3 = New Button() With {.Text = "-", .Location = New Point(282, 259), .Size = New Size(24, 22)}
        Button4 = New Button() With {.Text = "Сохранить", .Location = New Point(308, 259), .Size = New Size(80, 22)}
        Label10 = New Label() With {.Text = "L1/D", .Location = New Point(510, 3), .AutoSize = True}
        TextBox2 = New TextBox() With {.Location = New Point(560, 3)}
        Label11 = New Label() With {.Text = "L2/S", .Location = New Point(510, 29), .AutoSize = True}
        TextBox3 = New TextBox() With {.Location = New Point(560, 29)}
        Label12 = New Label() With {.Text = "L3/SN", .Location = New Point(510, 55), .AutoSize = True}
        TextBox4 = New TextBox() With {.Location = New Point(560, 55)}
        TextBox5 = New TextBox() With {.Location = New Point(560, 81)}
        TextBox6 = New TextBox() With {.Location = New Point(560, 107)}
        TextBox100 = New TextBox()
        Button1K = New Button()
        SplitContainer1.Panel1.Controls.AddRange(New Control() {ComboBox1, ComboBox2, ComboBox3, ComboBox4, TextBox1, Button1, Label20, DataGridView1})
        SplitContainer2.Panel1.Controls.Add(DataGridView10)
        SplitContainer2.Panel2.Controls.AddRange(New Control() {DataGridView2, ComboBox5, Button2, Button3, Button4, DataGridView3, Label10, TextBox2, Label11, TextBox3, Label12, TextBox4, TextBox5, TextBox6})
        SplitContainer1.Panel2.Controls.Add(SplitContainer2)
        SplitContainer1.Panel2Collapsed = True
        Controls.AddRange(New Control() {SplitContainer1, ToolStrip1})
        ClientSize = New Size(720, 540)
        Text = "Каталог"
    End Sub
End Class
