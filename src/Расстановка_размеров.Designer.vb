<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Расстановка_размеров
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStrip1 As ToolStrip
    Public VID As Integer = 0
    Public OSDOR As String = ""
    Dim KOFF As Integer = 0
    Dim rng As New Random()
    Const TopMostMsg As Integer = &H1000
    Private Declare Auto Function SendMessage Lib "user32.dll" (hWnd As IntPtr, msg As Integer, wParam As Integer, lParam As Integer) As Integer

    Private Sub InitializeComponent()
        ToolStrip1 = New ToolStrip()
        ToolStripButton1 = New ToolStripButton()
        ToolStripLabel1 = New ToolStripLabel()
        ToolStripButton2 = New ToolStripButton()
        ToolStripComboBox1 = New ToolStripComboBox()
        ToolStripSeparator1 = New ToolStripSeparator()
        ToolStripButton3 = New ToolStripButton()
        ToolStripButton4 = New ToolStripButton()
        ToolStripSeparator2 = New ToolStripSeparator()
        ToolStripButton5 = New ToolStripButton()
        ToolStripButton6 = New ToolStripButton()
        ToolStripButton7 = New ToolStripButton()
        ToolStripTextBox1 = New ToolStripTextBox()
        TableLayoutPanel3 = New TableLayoutPanel()
        Label3 = New Label()
        ComboBox1 = New ComboBox()
        ComboBox2 = New ComboBox()
        TextBox1 = New TextBox()
        TextBox2 = New TextBox()
        ProgressBar1 = New ProgressBar()
        DataGridView1 = New DataGridView()
        DataGridViewTextBoxColumn1 = New DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn2 = New DataGridViewTextBoxColumn()
        Column1 = New DataGridViewTextBoxColumn()
        Column2 = New DataGridViewTextBoxColumn()
        DataGridViewImageColumn1 = New DataGridViewImageColumn()
        ToolStripButton1.Text = "Заполнить таблицу"
        ToolStripButton2.Text = "Очистить"
        ToolStripButton3.Text = "Вверх"
        ToolStripButton4.Text = "Вниз"
        ToolStripButton5.Text = "Ось дороги"
        ToolStripButton6.Text = "Расставить"
        ToolStripButton7.Text = "Удалить строку"
        ToolStripComboBox1.Items.AddRange(New Object() {"По таблице", "По оси дороги"})
        ToolStripComboBox1.DropDownStyle = ComboBoxStyle.DropDownList
        ToolStrip1.Items.AddRange(New ToolStripItem() {ToolStripButton1, ToolStripLabel1, ToolStripButton2, ToolStripComboBox1, ToolStripSeparator1, ToolStripButton3, ToolStripButton4, ToolStripSeparator2, ToolStripButton5, ToolStripButton6, ToolStripButton7, ToolStripTextBox1})
        Label3.Text = "Слой / диапазон:"
        Label3.AutoSize = True
        ComboBox1.Items.AddRange(New Object() {"Все", "Чётные", "Нечётные"})
        ComboBox1.DropDownStyle = ComboBoxStyle.DropDownList
        TableLayoutPanel3.Dock = DockStyle.Top
        TableLayoutPanel3.AutoSize = True
        TableLayoutPanel3.ColumnCount = 5
        TableLayoutPanel3.Controls.Add(Label3, 0, 0)
        TableLayoutPanel3.Controls.Add(ComboBox2, 1, 0)
        TableLayoutPanel3.Controls.Add(ComboBox1, 2, 0)
        TableLayoutPanel3.Controls.Add(TextBox1, 3, 0)
        TableLayoutPanel3.Controls.Add(TextBox2, 4, 0)
        ProgressBar1.Dock = DockStyle.Bottom
        ProgressBar1.Visible = False
        DataGridViewTextBoxColumn1.HeaderText = "Номер"
        DataGridViewTextBoxColumn2.HeaderText = "Ключ"
        DataGridViewTextBoxColumn2.Visible = False
        Column1.HeaderText = "Слой"
        Column2.HeaderText = "Чёт"
        Column2.Visible = False
        DataGridView1.Columns.AddRange(New DataGridViewColumn() {DataGridViewTextBoxColumn1, DataGridViewTextBoxColumn2, Column1, Column2, DataGridViewImageColumn1})
        DataGridView1.AllowUserToAddRows = False
        DataGridView1.Dock = DockStyle.Fill
        ClientSize = New Size(520, 600)
        Controls.Add(DataGridView1)
        Controls.Add(ProgressBar1)
        Controls.Add(TableLayoutPanel3)
        Controls.Add(ToolStrip1)
        TopMost = True
        Text = "Пикетаж дороги"
    End Sub
End Class
