Partial Class Совместная_работа_ZENTATIX
    Sub SortTable(t As DataTable, col As String)
        t.DefaultView.Sort = col
    End Sub

    Private Sub InitializeComponent()
        components = New ComponentModel.Container
        ToolStrip1 = New ToolStrip : ToolStrip2 = New ToolStrip : ToolStripProgressBar1 = New ToolStripProgressBar With {.Visible = False}
        ToolStripButton21 = New ToolStripButton("Обновить файл") : ToolStripButton1 = New ToolStripButton("Параметры трассы") : ToolStripButton3 = New ToolStripButton("Пикетаж")
        ToolStripButton6 = New ToolStripButton("Предварительная спецификация") : ToolStripButton7 = New ToolStripButton("Кабельный журнал")
        ToolStripButton2 = New ToolStripButton : ToolStripButton4 = New ToolStripButton : ToolStripButton5 = New ToolStripButton : ToolStripButton8 = New ToolStripButton : ToolStripButton24 = New ToolStripButton
        ToolStripSeparator1 = New ToolStripSeparator : ToolStripSeparator2 = New ToolStripSeparator : ToolStripSeparator3 = New ToolStripSeparator : ToolStripSeparator4 = New ToolStripSeparator : ToolStripSeparator5 = New ToolStripSeparator : ToolStripSeparator6 = New ToolStripSeparator
        ToolStrip1.Items.AddRange(New ToolStripItem() {ToolStripButton21, ToolStripSeparator1, ToolStripProgressBar1})
        ToolStrip2.Items.AddRange(New ToolStripItem() {ToolStripButton1, ToolStripSeparator2, ToolStripButton3, ToolStripSeparator3, ToolStripButton7, ToolStripSeparator4, ToolStripButton6})
        GroupBox1 = New GroupBox With {.Dock = DockStyle.Fill}
        SplitContainer1 = New SplitContainer With {.Dock = DockStyle.Fill} : SplitContainer2 = New SplitContainer With {.Dock = DockStyle.Fill}
        TextBox1 = New TextBox With {.Text = "Кабельные линии ZENTATIX", .Dock = DockStyle.Top, .ReadOnly = True} : TextBox2 = New TextBox With {.Text = "Воздушные линии ZENTATIX", .Dock = DockStyle.Top, .ReadOnly = True}
        CheckedListBox1 = New CheckedListBox With {.Dock = DockStyle.Fill, .CheckOnClick = True} : CheckedListBox2 = New CheckedListBox With {.Dock = DockStyle.Fill, .CheckOnClick = True}
        RadioButton1 = New RadioButton With {.Text = "Вся линия", .Dock = DockStyle.Bottom, .Checked = True} : RadioButton2 = New RadioButton With {.Text = "Участок", .Dock = DockStyle.Bottom}
        RadioButton10 = New RadioButton With {.Text = "Вся линия", .Dock = DockStyle.Bottom, .Checked = True} : RadioButton20 = New RadioButton With {.Text = "Участок", .Dock = DockStyle.Bottom}
        Label3 = New Label With {.Text = "С точки"} : TextBox49 = New TextBox : Label5 = New Label With {.Text = "По точку"} : TextBox50 = New TextBox
        Label1 = New Label With {.Text = "С опоры"} : TextBox7 = New TextBox : Label2 = New Label With {.Text = "По опору"} : TextBox8 = New TextBox
        MainLayoutPanel1 = New TableLayoutPanel With {.Dock = DockStyle.Bottom, .ColumnCount = 4, .Height = 30, .Visible = False}
        MainLayoutPanel1.Controls.AddRange({Label3, TextBox49, Label5, TextBox50})
        TableLayoutPanel1 = New TableLayoutPanel With {.Dock = DockStyle.Bottom, .ColumnCount = 4, .Height = 30, .Visible = False}
        TableLayoutPanel1.Controls.AddRange({Label1, TextBox7, Label2, TextBox8})
        RichTextBox2 = New RichTextBox With {.Dock = DockStyle.Fill} : RichTextBox20 = New RichTextBox With {.Dock = DockStyle.Fill}
        SplitContainer1.Panel1.Controls.AddRange({CheckedListBox1, TextBox1, MainLayoutPanel1, RadioButton2, RadioButton1}) : SplitContainer1.Panel2.Controls.Add(RichTextBox2)
        SplitContainer2.Panel1.Controls.AddRange({CheckedListBox2, TextBox2, TableLayoutPanel1, RadioButton20, RadioButton10}) : SplitContainer2.Panel2.Controls.Add(RichTextBox20)
        Dim t As New TableLayoutPanel With {.Dock = DockStyle.Fill, .RowCount = 2}
        t.Controls.Add(SplitContainer1, 0, 0) : t.Controls.Add(SplitContainer2, 0, 1)
        GroupBox1.Controls.Add(t)
        DataGridView1 = New DataGridView With {.ColumnCount = 23, .Visible = False, .AllowUserToAddRows = False} : DataGridView2 = New DataGridView With {.ColumnCount = 30, .Visible = False, .AllowUserToAddRows = False}
        DataGridView22 = New DataGridView With {.ColumnCount = 28, .Visible = False, .AllowUserToAddRows = False} : DataGridView10 = New DataGridView With {.ColumnCount = 41, .Visible = False, .AllowUserToAddRows = False}
        BackgroundWorker1 = New ComponentModel.BackgroundWorker With {.WorkerSupportsCancellation = True} : Timer3 = New Timer(components) With {.Interval = 500}
        SaveFileDialog1 = New SaveFileDialog : OpenFileDialog1 = New OpenFileDialog
        Database1DataSet1 = New Database1DataSet1
        Провода_УнкомтехTableAdapter = New Database1DataSet1TableAdapters.Провода_УнкомтехTableAdapter : Стойка_ж_бTableAdapter1 = New Database1DataSet1TableAdapters.Стойка_ж_бTableAdapter
        ОпораTableAdapter1 = New Database1DataSet1TableAdapters.ОпораTableAdapter : ПроектTableAdapter1 = New Database1DataSet1TableAdapters.ПроектTableAdapter
        КаталогTableAdapter1 = New Database1DataSet1TableAdapters.КаталогTableAdapter : Каталог_для_КЛTableAdapter1 = New Database1DataSet1TableAdapters.Каталог_для_КЛTableAdapter
        ТраншеяTableAdapter1 = New Database1DataSet1TableAdapters.ТраншеяTableAdapter : КабельTableAdapter1 = New Database1DataSet1TableAdapters.КабельTableAdapter
        Controls.AddRange({GroupBox1, DataGridView1, DataGridView2, DataGridView22, DataGridView10, ToolStrip2, ToolStrip1})
        Size = New Size(900, 700) : Text = "Совместная работа ZENTATIX"
    End Sub
End Class
