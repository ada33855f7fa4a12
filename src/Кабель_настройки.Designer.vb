Partial Public Class Кабель_настройки
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        ColorDialog1 = New ColorDialog()
        ToolStripButton1 = New ToolStripButton("Применить") : ToolStripButton2 = New ToolStripButton("По умолчанию") : ToolStripButton3 = New ToolStripButton("Закрыть")
        ToolStrip1 = New ToolStrip(ToolStripButton1, ToolStripButton2, ToolStripButton3)
        TabPage1 = New TabPage("Габариты") : TabPage2 = New TabPage("Цвета") : TabPage3 = New TabPage("Прочее")
        TabControl1 = New TabControl() With {.Dock = DockStyle.Fill}
        TabControl1.TabPages.AddRange({TabPage1, TabPage2, TabPage3})
        SplitContainer1 = New SplitContainer() : SplitContainer2 = New SplitContainer() : SplitContainer3 = New SplitContainer()
        GroupBox1 = New GroupBox() : GroupBox2 = New GroupBox() : GroupBox3 = New GroupBox() : GroupBox4 = New GroupBox() : GroupBox5 = New GroupBox() : GroupBox7 = New GroupBox()
        TableLayoutPanel1 = New TableLayoutPanel() : TableLayoutPanel2 = New TableLayoutPanel() : TableLayoutPanel3 = New TableLayoutPanel() : TableLayoutPanel4 = New TableLayoutPanel() : TableLayoutPanel5 = New TableLayoutPanel() : TableLayoutPanel6 = New TableLayoutPanel() : TableLayoutPanel7 = New TableLayoutPanel() : TableLayoutPanel8 = New TableLayoutPanel() : TableLayoutPanel9 = New TableLayoutPanel() : TableLayoutPanel10 = New TableLayoutPanel() : TableLayoutPanel11 = New TableLayoutPanel() : TableLayoutPanel12 = New TableLayoutPanel() : TableLayoutPanel13 = New TableLayoutPanel() : TableLayoutPanel14 = New TableLayoutPanel() : TableLayoutPanel15 = New TableLayoutPanel() : TableLayoutPanel16 = New TableLayoutPanel() : TableLayoutPanel17 = New TableLayoutPanel() : TableLayoutPanel18 = New TableLayoutPanel() : TableLayoutPanel19 = New TableLayoutPanel() : TableLayoutPanel20 = New TableLayoutPanel() : TableLayoutPanel21 = New TableLayoutPanel() : TableLayoutPanel22 = New TableLayoutPanel() : TableLayoutPanel23 = New TableLayoutPanel() : TableLayoutPanel24 = New TableLayoutPanel() : TableLayoutPanel25 = New TableLayoutPanel() : TableLayoutPanel26 = New TableLayoutPanel() : TableLayoutPanel27 = New TableLayoutPanel() : TableLayoutPanel28 = New TableLayoutPanel() : TableLayoutPanel29 = New TableLayoutPanel() : TableLayoutPanel30 = New TableLayoutPanel() : TableLayoutPanel31 = New TableLayoutPanel() : TableLayoutPanel32 = New TableLayoutPanel() : TableLayoutPanel33 = New TableLayoutPanel() : TableLayoutPanel34 = New TableLayoutPanel() : TableLayoutPanel35 = New TableLayoutPanel() : TableLayoutPanel36 = New TableLayoutPanel() : TableLayoutPanel37 = New TableLayoutPanel() : TableLayoutPanel38 = New TableLayoutPanel()
        Label1 = New Label() : Label2 = New Label() : Label3 = New Label() : Label4 = New Label() : Label5 = New Label() : Label6 = New Label() : Label7 = New Label() : Label8 = New Label() : Label9 = New Label() : Label10 = New Label() : Label11 = New Label() : Label12 = New Label() : Label13 = New Label() : Label14 = New Label() : Label15 = New Label() : Label16 = New Label() : Label17 = New Label() : Label20 = New Label() : Label23 = New Label() : Label24 = New Label() : Label25 = New Label() : Label26 = New Label() : Label37 = New Label() : Label38 = New Label()
        Text101 = New TextBox() With {.Location = New Point(10, 10)}
        Text102 = New TextBox() With {.Location = New Point(10, 38)}
        Text103 = New TextBox() With {.Location = New Point(10, 66)}
        Text104 = New TextBox() With {.Location = New Point(10, 94)}
        Text105 = New TextBox() With {.Location = New Point(10, 122)}
        Text106 = New TextBox() With {.Location = New Point(10, 150)}
        Text107 = New TextBox() With {.Location = New Point(10, 178)}
        Text108 = New TextBox() With {.Location = New Point(10, 206)}
        Text109 = New TextBox() With {.Location = New Point(210, 10)}
        Text110 = New TextBox() With {.Location = New Point(210, 38)}
        Text111 = New TextBox() With {.Location = New Point(210, 66)}
        Text112 = New TextBox() With {.Location = New Point(210, 94)}
        Text113 = New TextBox() With {.Location = New Point(210, 122)}
        Text114 = New TextBox() With {.Location = New Point(210, 150)}
        Text115 = New TextBox() With {.Location = New Point(210, 178)}
        Text116 = New TextBox() With {.Location = New Point(210, 206)}
        TabPage1.Controls.AddRange({Text101, Text102, Text103, Text104, Text105, Text106, Text107, Text108, Text109, Text110, Text111, Text112, Text113, Text114, Text115, Text116})
        Button4K = New Button() With {.Location = New Point(10, 10), .Text = "Цвет 1"}
        Button5K = New Button() With {.Location = New Point(10, 40), .Text = "Цвет 2"}
        Button6K = New Button() With {.Location = New Point(10, 70), .Text = "Цвет 3"}
        Button7K = New Button() With {.Location = New Point(10, 100), .Text = "Цвет 4"}
        Button8K = New Button() With {.Location = New Point(10, 130), .Text = "Цвет 5"}
        Button9K = New Button() With {.Location = New Point(10, 160), .Text = "Цвет 6"}
        Button10K = New Button() With {.Location = New Point(10, 190), .Text = "Цвет 7"}
        Button11K = New Button() With {.Location = New Point(130, 10), .Text = "Цвет 8"}
        Button12K = New Button() With {.Location = New Point(130, 40), .Text = "Цвет 9"}
        Button13K = New Button() With {.Location = New Point(130, 70), .Text = "Цвет 10"}
        Button14K = New Button() With {.Location = New Point(130, 100), .Text = "Цвет 11"}
        Button15K = New Button() With {.Location = New Point(130, 130), .Text = "Цвет 12"}
        Button16K = New Button() With {.Location = New Point(130, 160), .Text = "Цвет 13"}
        TabPage2.Controls.AddRange({Button4K, Button5K, Button6K, Button7K, Button8K, Button9K, Button10K, Button11K, Button12K, Button13K, Button14K, Button15K, Button16K})
        TextBox1 = New TextBox() With {.Location = New Point(10, 10)}
        Text1 = New TextBox() With {.Location = New Point(10, 38)}
        TextBox2 = New TextBox() With {.Location = New Point(10, 66)}
        Text2 = New TextBox() With {.Location = New Point(10, 94)}
        Text3 = New TextBox() With {.Location = New Point(10, 122)}
        Text4 = New TextBox() With {.Location = New Point(10, 150)}
        Text5 = New TextBox() With {.Location = New Point(10, 178)}
        Text6 = New TextBox() With {.Location = New Point(10, 206)}
        TextBox7 = New TextBox() With {.Location = New Point(10, 234)}
        Text7 = New TextBox() With {.Location = New Point(10, 262)}
        Text8 = New TextBox() With {.Location = New Point(10, 290)}
        TextBox9 = New TextBox() With {.Location = New Point(10, 318)}
        Text9 = New TextBox() With {.Location = New Point(180, 10)}
        TextBox10 = New TextBox() With {.Location = New Point(180, 38)}
        Text10 = New TextBox() With {.Location = New Point(180, 66)}
        TextBox11 = New TextBox() With {.Location = New Point(180, 94)}
        Text11 = New TextBox() With {.Location = New Point(180, 122)}
        Text12 = New TextBox() With {.Location = New Point(180, 150)}
        Text13 = New TextBox() With {.Location = New Point(180, 178)}
        Text14 = New TextBox() With {.Location = New Point(180, 206)}
        Text15 = New TextBox() With {.Location = New Point(180, 234)}
        Text16 = New TextBox() With {.Location = New Point(180, 262)}
        Text17 = New TextBox() With {.Location = New Point(180, 290)}
        Text18 = New TextBox() With {.Location = New Point(180, 318)}
        TextBox21 = New TextBox() With {.Location = New Point(350, 10)}
        TextBox24 = New TextBox() With {.Location = New Point(350, 38)}
        CheckBox1 = New CheckBox() With {.Location = New Point(350, 66)}
        CheckBox2 = New CheckBox() With {.Location = New Point(350, 94)}
        CheckBox3 = New CheckBox() With {.Location = New Point(350, 122)}
        CheckBox4 = New CheckBox() With {.Location = New Point(350, 150)}
        CheckBox5 = New CheckBox() With {.Location = New Point(350, 178)}
        ComboBox105 = New ComboBox() With {.Location = New Point(350, 206)}
        ComboBox106 = New ComboBox() With {.Location = New Point(350, 234)}
        TrackBar1 = New TrackBar() With {.Location = New Point(350, 262)}
        Button3 = New Button() With {.Location = New Point(350, 290)}
        Button5 = New Button() With {.Location = New Point(350, 318)}
        TabPage3.Controls.AddRange({TextBox1, Text1, TextBox2, Text2, Text3, Text4, Text5, Text6, TextBox7, Text7, Text8, TextBox9, Text9, TextBox10, Text10, TextBox11, Text11, Text12, Text13, Text14, Text15, Text16, Text17, Text18, TextBox21, TextBox24, CheckBox1, CheckBox2, CheckBox3, CheckBox4, CheckBox5, ComboBox105, ComboBox106, TrackBar1, Button3, Button5})
        Button1K = New Button() With {.Text = "Применить", .Dock = DockStyle.Bottom}
        Button2K = New Button() With {.Text = "По умолчанию", .Dock = DockStyle.Bottom}
        Button3K = New Button() With {.Text = "Закрыть", .Dock = DockStyle.Bottom}
        Controls.AddRange({TabControl1, Button1K, Button2K, Button3K, ToolStrip1})
        ClientSize = New Size(560, 480)
        Text = "Настройки"
    End Sub
End Class
