Partial Class Инфо
    Public ANALOG, MAGIS, OTVETV, STOICA As String
    Public put As String = Application.StartupPath & "\Картинки\"
    Dim rng As New Random
    Public kof As Integer
    Const TopMostMsg As Integer = &H1000

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        ToolStrip10 = New ToolStrip : ToolStripButton1 = New ToolStripButton("Редактировать") : ToolStripButton2 = New ToolStripButton("Сохранить") : ToolStripTextBox1 = New ToolStripTextBox
        ContextMenuStrip1 = New ContextMenuStrip : ToolStripMenuItem1 = New ToolStripMenuItem("Загрузить фото")
        ContextMenuStrip2 = New ContextMenuStrip : ToolStripMenuItem2 = New ToolStripMenuItem("Добавить провод") : ToolStripMenuItem3 = New ToolStripMenuItem("Удалить провод")
        ContextMenuStrip3 = New ContextMenuStrip : ToolStripMenuItem4 = New ToolStripMenuItem("шт.") : ToolStripMenuItem5 = New ToolStripMenuItem("кг") : ToolStripMenuItem6 = New ToolStripMenuItem("м") : ToolStripMenuItem7 = New ToolStripMenuItem("м²") : ToolStripMenuItem8 = New ToolStripMenuItem("м³")
        ContextMenuStrip4 = New ContextMenuStrip : ToolStripMenuItem9 = New ToolStripMenuItem("Добавить позицию") : ToolStripMenuItem10 = New ToolStripMenuItem("Удалить позицию")
        ToolTip1 = New ToolTip : ComboBox1 = New ComboBox : PictureBox1 = New PictureBox : Label1 = New Label
        GroupBox1 = New GroupBox : SplitContainer10 = New SplitContainer : TabControl1 = New TabControl : TabPage1 = New TabPage("Свойства") : TabPage2 = New TabPage("Провода")
        Button1 = New Button : Button2 = New Button : Button3 = New Button : Button4 = New Button
        DataGridView1 = New DataGridView : DataGridView2 = New DataGridView : DataGridView3 = New DataGridView
        DataGridViewTextBoxColumn5 = New DataGridViewTextBoxColumn : DataGridViewTextBoxColumn6 = New DataGridViewTextBoxColumn : Column1 = New DataGridViewTextBoxColumn
        DataGridViewTextBoxColumn1 = New DataGridViewTextBoxColumn : DataGridViewTextBoxColumn4 = New DataGridViewTextBoxColumn : DataGridViewImageColumn1 = New DataGridViewImageColumn
        DataGridViewTextBoxColumn2 = New DataGridViewTextBoxColumn : DataGridViewTextBoxColumn3 = New DataGridViewTextBoxColumn : Column2 = New DataGridViewTextBoxColumn : Column3 = New DataGridViewImageColumn
        ToolStrip10.Items.AddRange(New ToolStripItem() {ToolStripButton1, ToolStripButton2, ToolStripTextBox1})
        ToolStripTextBox1.Text = "Сохранение..." : ToolStripTextBox1.Visible = False
        ContextMenuStrip1.Items.Add(ToolStripMenuItem1)
        ContextMenuStrip2.Items.AddRange(New ToolStripItem() {ToolStripMenuItem2, ToolStripMenuItem3})
        ContextMenuStrip3.Items.AddRange(New ToolStripItem() {ToolStripMenuItem4, ToolStripMenuItem5, ToolStripMenuItem6, ToolStripMenuItem7, ToolStripMenuItem8})
        ContextMenuStrip4.Items.AddRange(New ToolStripItem() {ToolStripMenuItem9, ToolStripMenuItem10})
        DataGridViewTextBoxColumn5.HeaderText = "Свойство" : DataGridViewTextBoxColumn6.HeaderText = "Значение" : Column1.HeaderText = ""
        DataGridView2.Columns.AddRange(DataGridViewTextBoxColumn5, DataGridViewTextBoxColumn6, Column1)
        DataGridViewTextBoxColumn1.HeaderText = "Провод" : DataGridViewTextBoxColumn4.HeaderText = "Кол." : DataGridViewImageColumn1.HeaderText = ""
        DataGridView1.Columns.AddRange(DataGridViewTextBoxColumn1, DataGridViewTextBoxColumn4, DataGridViewImageColumn1)
        DataGridViewTextBoxColumn2.HeaderText = "Позиция" : DataGridViewTextBoxColumn3.HeaderText = "Кол." : Column2.HeaderText = "Ед." : Column3.HeaderText = ""
        DataGridView3.Columns.AddRange(DataGridViewTextBoxColumn2, DataGridViewTextBoxColumn3, Column2, Column3)
        DataGridView1.ContextMenuStrip = ContextMenuStrip2 : DataGridView2.ContextMenuStrip = ContextMenuStrip3 : DataGridView3.ContextMenuStrip = ContextMenuStrip4 : PictureBox1.ContextMenuStrip = ContextMenuStrip1
        For Each g In {DataGridView1, DataGridView2, DataGridView3} : g.Dock = DockStyle.Fill : g.AllowUserToAddRows = False : Next
        PictureBox1.SizeMode = PictureBoxSizeMode.Zoom : ComboBox1.Dock = DockStyle.Top : Label1.Dock = DockStyle.Top
        PictureBox1.Dock = DockStyle.Right : PictureBox1.Width = 250 : Label1.Text = "Состав"
        TabPage1.Controls.AddRange({DataGridView2, PictureBox1, ComboBox1}) : TabPage2.Controls.Add(DataGridView1) : TabControl1.TabPages.AddRange({TabPage1, TabPage2}) : TabControl1.Dock = DockStyle.Fill
        SplitContainer10.Dock = DockStyle.Fill : SplitContainer10.Orientation = Orientation.Horizontal : SplitContainer10.Panel1.Controls.Add(TabControl1) : SplitContainer10.Panel2.Controls.AddRange({DataGridView3, Label1})
        GroupBox1.Dock = DockStyle.Fill : GroupBox1.Controls.Add(SplitContainer10)
        Controls.AddRange({GroupBox1, ToolStrip10})
        Size = New Size(900, 600) : Text = "Информация о позиции"
    End Sub
End Class
