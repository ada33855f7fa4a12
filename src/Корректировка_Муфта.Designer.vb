Partial Class Корректировка_Муфта
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Корректировка_Муфта))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox26 = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox27 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CheckBox15 = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.CheckedListBox1 = New System.Windows.Forms.CheckedListBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox28L22 = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox28P111 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox28P11 = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox28L111 = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.TextBox28L11 = New System.Windows.Forms.TextBox()
        Me.TextBox28L1 = New System.Windows.Forms.TextBox()
        Me.TextBox28P1 = New System.Windows.Forms.TextBox()
        Me.TextBox28L12 = New System.Windows.Forms.TextBox()
        Me.TextBox28P12 = New System.Windows.Forms.TextBox()
        Me.TextBox28L2 = New System.Windows.Forms.TextBox()
        Me.TextBox28P2 = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox28L21 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox28L211 = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox28P21 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBox28P211 = New System.Windows.Forms.TextBox()
        Me.TextBox28P22 = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonH = New System.Windows.Forms.Button()
        Me.TextBox31 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.Button28 = New System.Windows.Forms.Button()
        Me.ComboBox10 = New System.Windows.Forms.ComboBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTextBox1 = New System.Windows.Forms.ToolStripTextBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TextBox26, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label18, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(278, 30)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'TextBox26
        '
        Me.TextBox26.BackColor = System.Drawing.Color.White
        Me.TextBox26.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox26.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox26.ForeColor = System.Drawing.Color.Black
        Me.TextBox26.Location = New System.Drawing.Point(195, 1)
        Me.TextBox26.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox26.Name = "TextBox26"
        Me.TextBox26.Size = New System.Drawing.Size(82, 25)
        Me.TextBox26.TabIndex = 6
        Me.TextBox26.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label18.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(1, 1)
        Me.Label18.Margin = New System.Windows.Forms.Padding(1)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(179, 28)
        Me.Label18.TabIndex = 4
        Me.Label18.Text = "Длина муфты/котлована, м:"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.TextBox27, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 33)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(278, 30)
        Me.TableLayoutPanel2.TabIndex = 1
        '
        'TextBox27
        '
        Me.TextBox27.BackColor = System.Drawing.Color.White
        Me.TextBox27.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox27.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox27.ForeColor = System.Drawing.Color.Black
        Me.TextBox27.Location = New System.Drawing.Point(195, 1)
        Me.TextBox27.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox27.Name = "TextBox27"
        Me.TextBox27.Size = New System.Drawing.Size(82, 25)
        Me.TextBox27.TabIndex = 6
        Me.TextBox27.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label1.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(1, 1)
        Me.Label1.Margin = New System.Windows.Forms.Padding(1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(191, 28)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Ширина муфты/котлована, м:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CheckBox15
        '
        Me.CheckBox15.AutoSize = True
        Me.CheckBox15.Dock = System.Windows.Forms.DockStyle.Top
        Me.CheckBox15.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.CheckBox15.ForeColor = System.Drawing.Color.Black
        Me.CheckBox15.Location = New System.Drawing.Point(3, 63)
        Me.CheckBox15.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox15.Padding = New System.Windows.Forms.Padding(5)
        Me.CheckBox15.Size = New System.Drawing.Size(278, 31)
        Me.CheckBox15.TabIndex = 89
        Me.CheckBox15.Text = "Наличие колодца транспозиции"
        Me.CheckBox15.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Panel2)
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel3)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(3, 94)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(278, 255)
        Me.GroupBox1.TabIndex = 90
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Выноска муфты:"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.CheckedListBox1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 51)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(272, 201)
        Me.Panel2.TabIndex = 5
        Me.Panel2.Visible = False
        '
        'CheckedListBox1
        '
        Me.CheckedListBox1.CheckOnClick = True
        Me.CheckedListBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckedListBox1.FormattingEnabled = True
        Me.CheckedListBox1.Location = New System.Drawing.Point(0, 0)
        Me.CheckedListBox1.Name = "CheckedListBox1"
        Me.CheckedListBox1.Size = New System.Drawing.Size(272, 201)
        Me.CheckedListBox1.TabIndex = 3
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TableLayoutPanel4)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 51)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(272, 201)
        Me.Panel1.TabIndex = 4
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.OutsetDouble
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.TextBox28L22, 0, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel6, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel5, 0, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.TextBox28L1, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.TextBox28P1, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.TextBox28L12, 0, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.TextBox28P12, 1, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.TextBox28L2, 0, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.TextBox28P2, 1, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel7, 0, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.TableLayoutPanel8, 1, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.TextBox28P22, 1, 5)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 6
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(272, 201)
        Me.TableLayoutPanel4.TabIndex = 2
        '
        'TextBox28L22
        '
        Me.TextBox28L22.BackColor = System.Drawing.Color.White
        Me.TextBox28L22.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox28L22.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox28L22.ForeColor = System.Drawing.Color.Black
        Me.TextBox28L22.Location = New System.Drawing.Point(18, 165)
        Me.TextBox28L22.Margin = New System.Windows.Forms.Padding(15, 2, 15, 2)
        Me.TextBox28L22.Name = "TextBox28L22"
        Me.TextBox28L22.Size = New System.Drawing.Size(101, 26)
        Me.TextBox28L22.TabIndex = 100
        Me.TextBox28L22.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 3
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.TextBox28P111, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.Label3, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.TextBox28P11, 0, 0)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(137, 35)
        Me.TableLayoutPanel6.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 1
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(132, 29)
        Me.TableLayoutPanel6.TabIndex = 92
        '
        'TextBox28P111
        '
        Me.TextBox28P111.BackColor = System.Drawing.Color.White
        Me.TextBox28P111.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox28P111.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox28P111.ForeColor = System.Drawing.Color.Black
        Me.TextBox28P111.Location = New System.Drawing.Point(100, 1)
        Me.TextBox28P111.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox28P111.Name = "TextBox28P111"
        Me.TextBox28P111.Size = New System.Drawing.Size(31, 26)
        Me.TextBox28P111.TabIndex = 102
        Me.TextBox28P111.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label3.Location = New System.Drawing.Point(67, 1)
        Me.Label3.Margin = New System.Windows.Forms.Padding(1)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(31, 27)
        Me.Label3.TabIndex = 101
        Me.Label3.Text = "x"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox28P11
        '
        Me.TextBox28P11.BackColor = System.Drawing.Color.White
        Me.TextBox28P11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox28P11.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox28P11.ForeColor = System.Drawing.Color.Black
        Me.TextBox28P11.Location = New System.Drawing.Point(1, 1)
        Me.TextBox28P11.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox28P11.Name = "TextBox28P11"
        Me.TextBox28P11.Size = New System.Drawing.Size(64, 26)
        Me.TextBox28P11.TabIndex = 93
        Me.TextBox28P11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 3
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox28L111, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Label45, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox28L11, 0, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(3, 35)
        Me.TableLayoutPanel5.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(131, 29)
        Me.TableLayoutPanel5.TabIndex = 91
        '
        'TextBox28L111
        '
        Me.TextBox28L111.BackColor = System.Drawing.Color.White
        Me.TextBox28L111.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox28L111.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox28L111.ForeColor = System.Drawing.Color.Black
        Me.TextBox28L111.Location = New System.Drawing.Point(98, 1)
        Me.TextBox28L111.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox28L111.Name = "TextBox28L111"
        Me.TextBox28L111.Size = New System.Drawing.Size(32, 26)
        Me.TextBox28L111.TabIndex = 101
        Me.TextBox28L111.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.BackColor = System.Drawing.SystemColors.Control
        Me.Label45.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label45.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label45.Location = New System.Drawing.Point(66, 1)
        Me.Label45.Margin = New System.Windows.Forms.Padding(1)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(30, 27)
        Me.Label45.TabIndex = 100
        Me.Label45.Text = "x"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox28L11
        '
        Me.TextBox28L11.BackColor = System.Drawing.Color.White
        Me.TextBox28L11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox28L11.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox28L11.ForeColor = System.Drawing.Color.Black
        Me.TextBox28L11.Location = New System.Drawing.Point(1, 1)
        Me.TextBox28L11.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox28L11.Name = "TextBox28L11"
        Me.TextBox28L11.Size = New System.Drawing.Size(63, 26)
        Me.TextBox28L11.TabIndex = 92
        Me.TextBox28L11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox28L1
        '
        Me.TextBox28L1.BackColor = System.Drawing.Color.White
        Me.TextBox28L1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox28L1.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox28L1.ForeColor = System.Drawing.Color.Black
        Me.TextBox28L1.Location = New System.Drawing.Point(18, 5)
        Me.TextBox28L1.Margin = New System.Windows.Forms.Padding(15, 2, 15, 2)
        Me.TextBox28L1.Name = "TextBox28L1"
        Me.TextBox28L1.Size = New System.Drawing.Size(101, 26)
        Me.TextBox28L1.TabIndex = 88
        Me.TextBox28L1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox28P1
        '
        Me.TextBox28P1.BackColor = System.Drawing.Color.White
        Me.TextBox28P1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox28P1.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox28P1.ForeColor = System.Drawing.Color.Black
        Me.TextBox28P1.Location = New System.Drawing.Point(152, 5)
        Me.TextBox28P1.Margin = New System.Windows.Forms.Padding(15, 2, 15, 2)
        Me.TextBox28P1.Name = "TextBox28P1"
        Me.TextBox28P1.Size = New System.Drawing.Size(102, 26)
        Me.TextBox28P1.TabIndex = 89
        Me.TextBox28P1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox28L12
        '
        Me.TextBox28L12.BackColor = System.Drawing.Color.White
        Me.TextBox28L12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox28L12.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox28L12.ForeColor = System.Drawing.Color.Black
        Me.TextBox28L12.Location = New System.Drawing.Point(18, 69)
        Me.TextBox28L12.Margin = New System.Windows.Forms.Padding(15, 2, 15, 2)
        Me.TextBox28L12.Name = "TextBox28L12"
        Me.TextBox28L12.Size = New System.Drawing.Size(101, 26)
        Me.TextBox28L12.TabIndex = 94
        Me.TextBox28L12.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox28P12
        '
        Me.TextBox28P12.BackColor = System.Drawing.Color.White
        Me.TextBox28P12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox28P12.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox28P12.ForeColor = System.Drawing.Color.Black
        Me.TextBox28P12.Location = New System.Drawing.Point(152, 69)
        Me.TextBox28P12.Margin = New System.Windows.Forms.Padding(15, 2, 15, 2)
        Me.TextBox28P12.Name = "TextBox28P12"
        Me.TextBox28P12.Size = New System.Drawing.Size(102, 26)
        Me.TextBox28P12.TabIndex = 95
        Me.TextBox28P12.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox28L2
        '
        Me.TextBox28L2.BackColor = System.Drawing.Color.White
        Me.TextBox28L2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox28L2.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox28L2.ForeColor = System.Drawing.Color.Black
        Me.TextBox28L2.Location = New System.Drawing.Point(18, 101)
        Me.TextBox28L2.Margin = New System.Windows.Forms.Padding(15, 2, 15, 2)
        Me.TextBox28L2.Name = "TextBox28L2"
        Me.TextBox28L2.Size = New System.Drawing.Size(101, 26)
        Me.TextBox28L2.TabIndex = 96
        Me.TextBox28L2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox28P2
        '
        Me.TextBox28P2.BackColor = System.Drawing.Color.White
        Me.TextBox28P2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox28P2.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox28P2.ForeColor = System.Drawing.Color.Black
        Me.TextBox28P2.Location = New System.Drawing.Point(152, 101)
        Me.TextBox28P2.Margin = New System.Windows.Forms.Padding(15, 2, 15, 2)
        Me.TextBox28P2.Name = "TextBox28P2"
        Me.TextBox28P2.Size = New System.Drawing.Size(102, 26)
        Me.TextBox28P2.TabIndex = 97
        Me.TextBox28P2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.ColumnCount = 3
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.TextBox28L21, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.Label4, 1, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.TextBox28L211, 2, 0)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(3, 131)
        Me.TableLayoutPanel7.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 1
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(131, 29)
        Me.TableLayoutPanel7.TabIndex = 98
        '
        'TextBox28L21
        '
        Me.TextBox28L21.BackColor = System.Drawing.Color.White
        Me.TextBox28L21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox28L21.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox28L21.ForeColor = System.Drawing.Color.Black
        Me.TextBox28L21.Location = New System.Drawing.Point(1, 1)
        Me.TextBox28L21.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox28L21.Name = "TextBox28L21"
        Me.TextBox28L21.Size = New System.Drawing.Size(63, 26)
        Me.TextBox28L21.TabIndex = 101
        Me.TextBox28L21.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label4.Location = New System.Drawing.Point(66, 1)
        Me.Label4.Margin = New System.Windows.Forms.Padding(1)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(30, 27)
        Me.Label4.TabIndex = 100
        Me.Label4.Text = "x"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox28L211
        '
        Me.TextBox28L211.BackColor = System.Drawing.Color.White
        Me.TextBox28L211.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox28L211.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox28L211.ForeColor = System.Drawing.Color.Black
        Me.TextBox28L211.Location = New System.Drawing.Point(98, 1)
        Me.TextBox28L211.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox28L211.Name = "TextBox28L211"
        Me.TextBox28L211.Size = New System.Drawing.Size(32, 26)
        Me.TextBox28L211.TabIndex = 104
        Me.TextBox28L211.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.ColumnCount = 3
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel8.Controls.Add(Me.TextBox28P21, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.Label5, 1, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.TextBox28P211, 2, 0)
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(137, 131)
        Me.TableLayoutPanel8.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 1
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(132, 29)
        Me.TableLayoutPanel8.TabIndex = 99
        '
        'TextBox28P21
        '
        Me.TextBox28P21.BackColor = System.Drawing.Color.White
        Me.TextBox28P21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox28P21.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox28P21.ForeColor = System.Drawing.Color.Black
        Me.TextBox28P21.Location = New System.Drawing.Point(1, 1)
        Me.TextBox28P21.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox28P21.Name = "TextBox28P21"
        Me.TextBox28P21.Size = New System.Drawing.Size(64, 26)
        Me.TextBox28P21.TabIndex = 101
        Me.TextBox28P21.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label5.Location = New System.Drawing.Point(67, 1)
        Me.Label5.Margin = New System.Windows.Forms.Padding(1)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(31, 27)
        Me.Label5.TabIndex = 100
        Me.Label5.Text = "x"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox28P211
        '
        Me.TextBox28P211.BackColor = System.Drawing.Color.White
        Me.TextBox28P211.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox28P211.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox28P211.ForeColor = System.Drawing.Color.Black
        Me.TextBox28P211.Location = New System.Drawing.Point(100, 1)
        Me.TextBox28P211.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox28P211.Name = "TextBox28P211"
        Me.TextBox28P211.Size = New System.Drawing.Size(31, 26)
        Me.TextBox28P211.TabIndex = 106
        Me.TextBox28P211.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox28P22
        '
        Me.TextBox28P22.BackColor = System.Drawing.Color.White
        Me.TextBox28P22.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox28P22.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox28P22.ForeColor = System.Drawing.Color.Black
        Me.TextBox28P22.Location = New System.Drawing.Point(152, 165)
        Me.TextBox28P22.Margin = New System.Windows.Forms.Padding(15, 2, 15, 2)
        Me.TextBox28P22.Name = "TextBox28P22"
        Me.TextBox28P22.Size = New System.Drawing.Size(102, 26)
        Me.TextBox28P22.TabIndex = 101
        Me.TextBox28P22.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 43.38075!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.61939!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.99985!))
        Me.TableLayoutPanel3.Controls.Add(Me.ButtonH, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.TextBox31, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 21)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(272, 30)
        Me.TableLayoutPanel3.TabIndex = 1
        '
        'ButtonH
        '
        Me.ButtonH.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ButtonH.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonH.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ButtonH.Location = New System.Drawing.Point(242, 1)
        Me.ButtonH.Margin = New System.Windows.Forms.Padding(1)
        Me.ButtonH.Name = "ButtonH"
        Me.ButtonH.Size = New System.Drawing.Size(29, 28)
        Me.ButtonH.TabIndex = 38
        Me.ButtonH.Text = "H"
        Me.ToolTip1.SetToolTip(Me.ButtonH, "Размер шрифта!")
        Me.ButtonH.UseVisualStyleBackColor = True
        '
        'TextBox31
        '
        Me.TextBox31.BackColor = System.Drawing.Color.White
        Me.TextBox31.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox31.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox31.ForeColor = System.Drawing.Color.Black
        Me.TextBox31.Location = New System.Drawing.Point(118, 1)
        Me.TextBox31.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox31.Name = "TextBox31"
        Me.TextBox31.Size = New System.Drawing.Size(122, 25)
        Me.TextBox31.TabIndex = 6
        Me.TextBox31.Text = "М-1"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label2.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(1, 1)
        Me.Label2.Margin = New System.Windows.Forms.Padding(1)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 28)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Номер муфты:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.ColumnCount = 2
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 90.0!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel9.Controls.Add(Me.Button28, 0, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.ComboBox10, 0, 0)
        Me.TableLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(1, 19)
        Me.TableLayoutPanel9.Margin = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 1
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(276, 31)
        Me.TableLayoutPanel9.TabIndex = 91
        '
        'Button28
        '
        Me.Button28.BackColor = System.Drawing.Color.White
        Me.Button28.BackgroundImage = CType(resources.GetObject("Button28.BackgroundImage"), System.Drawing.Image)
        Me.Button28.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button28.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button28.Location = New System.Drawing.Point(250, 2)
        Me.Button28.Margin = New System.Windows.Forms.Padding(2)
        Me.Button28.MaximumSize = New System.Drawing.Size(24, 24)
        Me.Button28.Name = "Button28"
        Me.Button28.Size = New System.Drawing.Size(24, 24)
        Me.Button28.TabIndex = 68
        Me.Button28.Tag = "1"
        Me.Button28.UseVisualStyleBackColor = False
        '
        'ComboBox10
        '
        Me.ComboBox10.BackColor = System.Drawing.Color.White
        Me.ComboBox10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox10.DropDownWidth = 500
        Me.ComboBox10.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox10.ForeColor = System.Drawing.Color.Black
        Me.ComboBox10.FormattingEnabled = True
        Me.ComboBox10.Location = New System.Drawing.Point(1, 1)
        Me.ComboBox10.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox10.MaximumSize = New System.Drawing.Size(500, 0)
        Me.ComboBox10.Name = "ComboBox10"
        Me.ComboBox10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox10.Size = New System.Drawing.Size(246, 25)
        Me.ComboBox10.TabIndex = 66
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TableLayoutPanel9)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(3, 349)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(1)
        Me.GroupBox2.Size = New System.Drawing.Size(278, 51)
        Me.GroupBox2.TabIndex = 92
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Вариант исполнения муфты:"
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip1.ToolTipTitle = "Подсказка"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripTextBox1})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.ShowImageMargin = False
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(141, 51)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(140, 22)
        Me.ToolStripMenuItem1.Text = "Размер шрифта:"
        '
        'ToolStripTextBox1
        '
        Me.ToolStripTextBox1.Name = "ToolStripTextBox1"
        Me.ToolStripTextBox1.Size = New System.Drawing.Size(100, 23)
        Me.ToolStripTextBox1.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Корректировка_Муфта
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 403)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.CheckBox15)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Корректировка_Муфта"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Параметры муфты..."
        Me.TopMost = True
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel8.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ContextMenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
