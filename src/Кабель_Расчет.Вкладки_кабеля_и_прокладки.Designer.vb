Partial Class Кабель_Расчет
    Inherits System.Windows.Forms.Form

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Кабель_Расчет))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox3.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox3.ForeColor = System.Drawing.Color.Black
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Items.AddRange(New Object() {"Глухо и эффективно заземленная нейтраль", "Изолированная нейтраль", "Компенсированная нейтраль"})
        Me.ComboBox3.Location = New System.Drawing.Point(592, 2)
        Me.ComboBox3.Margin = New System.Windows.Forms.Padding(2)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(348, 27)
        Me.ComboBox3.TabIndex = 10
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 102.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.PictureBox7, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBox2, 2, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(5, 32)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(942, 30)
        Me.TableLayoutPanel2.TabIndex = 32
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label2.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label2.Location = New System.Drawing.Point(1, 1)
        Me.Label2.Margin = New System.Windows.Forms.Padding(1)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(213, 28)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "2. Частота сети (f), Гц:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox7
        '
        Me.PictureBox7.BackgroundImage = CType(resources.GetObject("PictureBox7.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox7.Location = New System.Drawing.Point(505, 1)
        Me.PictureBox7.Margin = New System.Windows.Forms.Padding(1)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(334, 28)
        Me.PictureBox7.TabIndex = 28
        Me.PictureBox7.TabStop = False
        '
        'TextBox2
        '
        Me.TextBox2.BackColor = System.Drawing.Color.White
        Me.TextBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox2.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox2.ForeColor = System.Drawing.Color.Black
        Me.TextBox2.Location = New System.Drawing.Point(842, 2)
        Me.TextBox2.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.ReadOnly = True
        Me.TextBox2.Size = New System.Drawing.Size(98, 26)
        Me.TextBox2.TabIndex = 8
        Me.TextBox2.Text = "50"
        Me.TextBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 102.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBox1, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PictureBox8, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(5, 2)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(942, 30)
        Me.TableLayoutPanel1.TabIndex = 31
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label1.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.Location = New System.Drawing.Point(1, 1)
        Me.Label1.Margin = New System.Windows.Forms.Padding(1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(398, 28)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "1. Номинальное напряжение сети (Uном.с), кВ:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.White
        Me.TextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox1.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox1.ForeColor = System.Drawing.Color.Black
        Me.TextBox1.Location = New System.Drawing.Point(842, 2)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(98, 26)
        Me.TextBox1.TabIndex = 6
        Me.TextBox1.Text = "0"
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox8
        '
        Me.PictureBox8.BackgroundImage = CType(resources.GetObject("PictureBox8.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox8.Location = New System.Drawing.Point(505, 1)
        Me.PictureBox8.Margin = New System.Windows.Forms.Padding(1)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(334, 28)
        Me.PictureBox8.TabIndex = 29
        Me.PictureBox8.TabStop = False
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TabPage4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage4.Controls.Add(Me.DataGridView1)
        Me.TabPage4.Controls.Add(Me.ToolStrip2)
        Me.TabPage4.Location = New System.Drawing.Point(4, 28)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(956, 601)
        Me.TabPage4.TabIndex = 1
        Me.TabPage4.Text = "Параметры кабеля"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DataGridView1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView1.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.DataGridView1.ColumnHeadersHeight = 25
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn13, Me.DataGridViewTextBoxColumn14, Me.Column2, Me.Column1})
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle12
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.EnableHeadersVisualStyles = False
        Me.DataGridView1.GridColor = System.Drawing.Color.Black
        Me.DataGridView1.Location = New System.Drawing.Point(3, 33)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowHeadersWidth = 10
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(946, 561)
        Me.DataGridView1.TabIndex = 15
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn13.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewTextBoxColumn13.HeaderText = "Параметры кабеля"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.ReadOnly = True
        Me.DataGridViewTextBoxColumn13.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn13.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn14
        '
        Me.DataGridViewTextBoxColumn14.ContextMenuStrip = Me.ContextMenuStrip1
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn14.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewTextBoxColumn14.HeaderText = "Значение"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn14.Width = 300
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.ShowImageMargin = False
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(36, 4)
        '
        'Column2
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle4
        Me.Column2.DividerWidth = 3
        Me.Column2.HeaderText = "Ед.изм."
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column2.ToolTipText = "Единица измерения"
        Me.Column2.Width = 80
        '
        'Column1
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.Green
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.White
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle5
        Me.Column1.HeaderText = "Обозначение"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column1.ToolTipText = "Условное обозначение"
        Me.Column1.Width = 110
        '
        'ToolStrip2
        '
        Me.ToolStrip2.AutoSize = False
        Me.ToolStrip2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.ToolStripComboBox1, Me.ToolStripButton3, Me.ToolStripSplitButton1})
        Me.ToolStrip2.Location = New System.Drawing.Point(3, 3)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Padding = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.ToolStrip2.Size = New System.Drawing.Size(946, 30)
        Me.ToolStrip2.TabIndex = 11
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripLabel1.ForeColor = System.Drawing.Color.White
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(91, 27)
        Me.ToolStripLabel1.Text = "Марка кабеля:"
        '
        'ToolStripComboBox1
        '
        Me.ToolStripComboBox1.BackColor = System.Drawing.Color.White
        Me.ToolStripComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripComboBox1.DropDownWidth = 450
        Me.ToolStripComboBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ToolStripComboBox1.ForeColor = System.Drawing.Color.Black
        Me.ToolStripComboBox1.Name = "ToolStripComboBox1"
        Me.ToolStripComboBox1.Size = New System.Drawing.Size(350, 30)
        Me.ToolStripComboBox1.Sorted = True
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(23, 27)
        Me.ToolStripButton3.Text = "ToolStripButton3"
        Me.ToolStripButton3.ToolTipText = "Очистить таблицу!"
        '
        'ToolStripSplitButton1
        '
        Me.ToolStripSplitButton1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSplitButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripTextBox1, Me.ToolStripComboBox2, Me.ToolStripTextBox2, Me.ToolStripComboBox3, Me.ToolStripTextBox3, Me.ToolStripComboBox4, Me.ToolStripMenuItem2})
        Me.ToolStripSplitButton1.ForeColor = System.Drawing.Color.White
        Me.ToolStripSplitButton1.Image = CType(resources.GetObject("ToolStripSplitButton1.Image"), System.Drawing.Image)
        Me.ToolStripSplitButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSplitButton1.Name = "ToolStripSplitButton1"
        Me.ToolStripSplitButton1.Size = New System.Drawing.Size(94, 27)
        Me.ToolStripSplitButton1.Text = "ФИЛЬТРЫ"
        '
        'ToolStripTextBox1
        '
        Me.ToolStripTextBox1.BackColor = System.Drawing.Color.White
        Me.ToolStripTextBox1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStripTextBox1.ForeColor = System.Drawing.Color.Black
        Me.ToolStripTextBox1.Name = "ToolStripTextBox1"
        Me.ToolStripTextBox1.ReadOnly = True
        Me.ToolStripTextBox1.Size = New System.Drawing.Size(100, 23)
        Me.ToolStripTextBox1.Text = "Напряжение, кВ:"
        '
        'ToolStripComboBox2
        '
        Me.ToolStripComboBox2.BackColor = System.Drawing.Color.White
        Me.ToolStripComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripComboBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ToolStripComboBox2.ForeColor = System.Drawing.Color.Black
        Me.ToolStripComboBox2.Items.AddRange(New Object() {"!Все", "0,4", "1", "10", "20", "35", "110", "220", "500"})
        Me.ToolStripComboBox2.Name = "ToolStripComboBox2"
        Me.ToolStripComboBox2.Size = New System.Drawing.Size(200, 23)
        '
        'ToolStripTextBox2
        '
        Me.ToolStripTextBox2.BackColor = System.Drawing.Color.White
        Me.ToolStripTextBox2.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStripTextBox2.ForeColor = System.Drawing.Color.Black
        Me.ToolStripTextBox2.Name = "ToolStripTextBox2"
        Me.ToolStripTextBox2.ReadOnly = True
        Me.ToolStripTextBox2.Size = New System.Drawing.Size(150, 23)
        Me.ToolStripTextBox2.Text = "Завод-изготовитель:"
        '
        'ToolStripComboBox3
        '
        Me.ToolStripComboBox3.BackColor = System.Drawing.Color.White
        Me.ToolStripComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripComboBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ToolStripComboBox3.ForeColor = System.Drawing.Color.Black
        Me.ToolStripComboBox3.Items.AddRange(New Object() {"!Все", "!Производитель отсутствует"})
        Me.ToolStripComboBox3.Name = "ToolStripComboBox3"
        Me.ToolStripComboBox3.Size = New System.Drawing.Size(200, 23)
        '
        'ToolStripTextBox3
        '
        Me.ToolStripTextBox3.BackColor = System.Drawing.Color.White
        Me.ToolStripTextBox3.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStripTextBox3.ForeColor = System.Drawing.Color.Black
        Me.ToolStripTextBox3.Name = "ToolStripTextBox3"
        Me.ToolStripTextBox3.ReadOnly = True
        Me.ToolStripTextBox3.Size = New System.Drawing.Size(100, 23)
        Me.ToolStripTextBox3.Text = "Материл жилы:"
        '
        'ToolStripComboBox4
        '
        Me.ToolStripComboBox4.BackColor = System.Drawing.Color.White
        Me.ToolStripComboBox4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripComboBox4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ToolStripComboBox4.ForeColor = System.Drawing.Color.Black
        Me.ToolStripComboBox4.Items.AddRange(New Object() {"!Все", "Медь", "Алюминий"})
        Me.ToolStripComboBox4.Name = "ToolStripComboBox4"
        Me.ToolStripComboBox4.Size = New System.Drawing.Size(200, 23)
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ToolStripMenuItem2.ForeColor = System.Drawing.Color.White
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem2.Text = "                    ПРИМЕНИТЬ"
        Me.ToolStripMenuItem2.Visible = False
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.Color.Green
        Me.TabPage5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage5.Controls.Add(Me.GroupBox1)
        Me.TabPage5.Controls.Add(Me.GroupBox5)
        Me.TabPage5.Controls.Add(Me.GroupBox4)
        Me.TabPage5.Controls.Add(Me.GroupBox3)
        Me.TabPage5.Location = New System.Drawing.Point(4, 28)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(10, 5, 10, 10)
        Me.TabPage5.Size = New System.Drawing.Size(956, 601)
        Me.TabPage5.TabIndex = 2
        Me.TabPage5.Text = "Параметры прокладки"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel11)
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel10)
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel9)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) _
                    Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.White
        Me.GroupBox1.Location = New System.Drawing.Point(10, 468)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(10, 5, 10, 10)
        Me.GroupBox1.Size = New System.Drawing.Size(932, 119)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Дополнительные параметры:"
        '
        'TableLayoutPanel11
        '
        Me.TableLayoutPanel11.ColumnCount = 2
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel11.Controls.Add(Me.Label67, 0, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.TextBox221, 1, 0)
        Me.TableLayoutPanel11.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel11.Location = New System.Drawing.Point(10, 84)
        Me.TableLayoutPanel11.Name = "TableLayoutPanel11"
        Me.TableLayoutPanel11.RowCount = 1
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel11.Size = New System.Drawing.Size(912, 30)
        Me.TableLayoutPanel11.TabIndex = 30
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label67.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label67.Location = New System.Drawing.Point(2, 2)
        Me.Label67.Margin = New System.Windows.Forms.Padding(2)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(545, 26)
        Me.Label67.TabIndex = 27
        Me.Label67.Text = "Средняя глубина на участке (10 метров) до оси кабельной линии (Lглуб, м):" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label67.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox221
        '
        Me.TextBox221.BackColor = System.Drawing.Color.White
        Me.TextBox221.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox221.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox221.ForeColor = System.Drawing.Color.Black
        Me.TextBox221.Location = New System.Drawing.Point(814, 2)
        Me.TextBox221.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBox221.Name = "TextBox221"
        Me.TextBox221.Size = New System.Drawing.Size(96, 26)
        Me.TextBox221.TabIndex = 26
        Me.TextBox221.Text = "0"
        Me.TextBox221.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.ColumnCount = 2
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel10.Controls.Add(Me.Label60, 0, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.TextBox220, 1, 0)
        Me.TableLayoutPanel10.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(10, 54)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 1
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(912, 30)
        Me.TableLayoutPanel10.TabIndex = 29
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label60.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label60.Location = New System.Drawing.Point(2, 2)
        Me.Label60.Margin = New System.Windows.Forms.Padding(2)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(652, 26)
        Me.Label60.TabIndex = 24
        Me.Label60.Text = "Расстояние между соседними одинаково нагруженными цепями данной линии (Sцепь, м):" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label60.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox220
        '
        Me.TextBox220.BackColor = System.Drawing.Color.White
        Me.TextBox220.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox220.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox220.ForeColor = System.Drawing.Color.Black
        Me.TextBox220.Location = New System.Drawing.Point(814, 2)
        Me.TextBox220.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBox220.Name = "TextBox220"
        Me.TextBox220.Size = New System.Drawing.Size(96, 26)
        Me.TextBox220.TabIndex = 25
        Me.TextBox220.Text = "0"
        Me.TextBox220.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.ColumnCount = 2
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel9.Controls.Add(Me.Label66, 0, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.TextBox219, 1, 0)
        Me.TableLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(10, 24)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 1
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(912, 30)
        Me.TableLayoutPanel9.TabIndex = 28
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label66.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label66.Location = New System.Drawing.Point(2, 2)
        Me.Label66.Margin = New System.Windows.Forms.Padding(2)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(527, 26)
        Me.Label66.TabIndex = 22
        Me.Label66.Text = "Количество одинаково нагруженных цепей данной линии (Nцепей=1...3):" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label66.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox219
        '
        Me.TextBox219.BackColor = System.Drawing.Color.White
        Me.TextBox219.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox219.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox219.ForeColor = System.Drawing.Color.Black
        Me.TextBox219.Location = New System.Drawing.Point(814, 2)
        Me.TextBox219.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBox219.Name = "TextBox219"
        Me.TextBox219.Size = New System.Drawing.Size(96, 26)
        Me.TextBox219.TabIndex = 23
        Me.TextBox219.Text = "1"
        Me.TextBox219.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox5
        '
        Me.GroupBox5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.GroupBox5.Controls.Add(Me.TableLayoutPanel20)
        Me.GroupBox5.Controls.Add(Me.TableLayoutPanel19)
        Me.GroupBox5.Controls.Add(Me.TableLayoutPanel18)
        Me.GroupBox5.Controls.Add(Me.TableLayoutPanel17)
        Me.GroupBox5.Controls.Add(Me.TableLayoutPanel16)
        Me.GroupBox5.Controls.Add(Me.TableLayoutPanel15)
        Me.GroupBox5.Controls.Add(Me.TableLayoutPanel14)
        Me.GroupBox5.Controls.Add(Me.TableLayoutPanel13)
        Me.GroupBox5.Controls.Add(Me.TableLayoutPanel12)
        Me.GroupBox5.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox5.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) _
                    Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox5.ForeColor = System.Drawing.Color.White
        Me.GroupBox5.Location = New System.Drawing.Point(10, 171)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Padding = New System.Windows.Forms.Padding(5, 3, 5, 5)
        Me.GroupBox5.Size = New System.Drawing.Size(932, 297)
        Me.GroupBox5.TabIndex = 10
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Параметры прокладки:"
        '
        'TableLayoutPanel20
        '
        Me.TableLayoutPanel20.ColumnCount = 4
        Me.TableLayoutPanel20.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel20.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel20.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel20.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel20.Controls.Add(Me.Label17, 2, 0)
        Me.TableLayoutPanel20.Controls.Add(Me.TextBox217, 1, 0)
        Me.TableLayoutPanel20.Controls.Add(Me.TextBox218, 3, 0)
        Me.TableLayoutPanel20.Controls.Add(Me.Label19, 0, 0)
        Me.TableLayoutPanel20.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel20.Location = New System.Drawing.Point(5, 262)
        Me.TableLayoutPanel20.Name = "TableLayoutPanel20"
        Me.TableLayoutPanel20.RowCount = 1
        Me.TableLayoutPanel20.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel20.Size = New System.Drawing.Size(922, 30)
        Me.TableLayoutPanel20.TabIndex = 37
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label17.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.White
        Me.Label17.Location = New System.Drawing.Point(814, 2)
        Me.Label17.Margin = New System.Windows.Forms.Padding(2)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(26, 26)
        Me.Label17.TabIndex = 11
        Me.Label17.Text = "/"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox217
        '
        Me.TextBox217.BackColor = System.Drawing.Color.White
        Me.TextBox217.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox217.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox217.ForeColor = System.Drawing.Color.Black
        Me.TextBox217.Location = New System.Drawing.Point(734, 2)
        Me.TextBox217.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBox217.Name = "TextBox217"
        Me.TextBox217.Size = New System.Drawing.Size(76, 26)
        Me.TextBox217.TabIndex = 17
        Me.TextBox217.Text = "0"
        Me.TextBox217.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox218
        '
        Me.TextBox218.BackColor = System.Drawing.Color.White
        Me.TextBox218.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox218.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox218.ForeColor = System.Drawing.Color.Black
        Me.TextBox218.Location = New System.Drawing.Point(844, 2)
        Me.TextBox218.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBox218.Name = "TextBox218"
        Me.TextBox218.Size = New System.Drawing.Size(76, 26)
        Me.TextBox218.TabIndex = 18
        Me.TextBox218.Text = "0"
        Me.TextBox218.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label19.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.White
        Me.Label19.Location = New System.Drawing.Point(2, 2)
        Me.Label19.Margin = New System.Windows.Forms.Padding(2)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(391, 26)
        Me.Label19.TabIndex = 21
        Me.Label19.Text = "Глубина лотка (lлот, мм) / ширина лотка (sлот, мм):"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel19
        '
        Me.TableLayoutPanel19.ColumnCount = 2
        Me.TableLayoutPanel19.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel19.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel19.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel19.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel19.Controls.Add(Me.ComboBox216, 1, 0)
        Me.TableLayoutPanel19.Controls.Add(Me.Label18, 0, 0)
        Me.TableLayoutPanel19.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel19.Location = New System.Drawing.Point(5, 232)
        Me.TableLayoutPanel19.Name = "TableLayoutPanel19"
        Me.TableLayoutPanel19.RowCount = 1
        Me.TableLayoutPanel19.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel19.Size = New System.Drawing.Size(922, 30)
        Me.TableLayoutPanel19.TabIndex = 36
        '
        'ComboBox216
        '
        Me.ComboBox216.BackColor = System.Drawing.Color.White
        Me.ComboBox216.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox216.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox216.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox216.ForeColor = System.Drawing.Color.Black
        Me.ComboBox216.FormattingEnabled = True
        Me.ComboBox216.Items.AddRange(New Object() {"Да", "Нет"})
        Me.ComboBox216.Location = New System.Drawing.Point(843, 1)
        Me.ComboBox216.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox216.Name = "ComboBox216"
        Me.ComboBox216.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox216.Size = New System.Drawing.Size(78, 27)
        Me.ComboBox216.TabIndex = 16
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label18.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.White
        Me.Label18.Location = New System.Drawing.Point(2, 2)
        Me.Label18.Margin = New System.Windows.Forms.Padding(2)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(453, 26)
        Me.Label18.TabIndex = 20
        Me.Label18.Text = "Кабели проложены на воздухе в лотке (для конфигурации 1-6):"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel18
        '
        Me.TableLayoutPanel18.ColumnCount = 6
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel18.Controls.Add(Me.Label64, 2, 0)
        Me.TableLayoutPanel18.Controls.Add(Me.Label74, 4, 0)
        Me.TableLayoutPanel18.Controls.Add(Me.ComboBox213, 1, 0)
        Me.TableLayoutPanel18.Controls.Add(Me.Label15, 0, 0)
        Me.TableLayoutPanel18.Controls.Add(Me.TextBox214, 3, 0)
        Me.TableLayoutPanel18.Controls.Add(Me.TextBox215, 5, 0)
        Me.TableLayoutPanel18.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel18.Location = New System.Drawing.Point(5, 202)
        Me.TableLayoutPanel18.Name = "TableLayoutPanel18"
        Me.TableLayoutPanel18.RowCount = 1
        Me.TableLayoutPanel18.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel18.Size = New System.Drawing.Size(922, 30)
        Me.TableLayoutPanel18.TabIndex = 35
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label64.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label64.ForeColor = System.Drawing.Color.White
        Me.Label64.Location = New System.Drawing.Point(704, 2)
        Me.Label64.Margin = New System.Windows.Forms.Padding(2)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(26, 26)
        Me.Label64.TabIndex = 14
        Me.Label64.Text = "/"
        Me.Label64.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label74.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label74.ForeColor = System.Drawing.Color.White
        Me.Label74.Location = New System.Drawing.Point(814, 2)
        Me.Label74.Margin = New System.Windows.Forms.Padding(2)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(26, 26)
        Me.Label74.TabIndex = 13
        Me.Label74.Text = "/"
        Me.Label74.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ComboBox213
        '
        Me.ComboBox213.BackColor = System.Drawing.Color.White
        Me.ComboBox213.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox213.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox213.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox213.ForeColor = System.Drawing.Color.Black
        Me.ComboBox213.FormattingEnabled = True
        Me.ComboBox213.Items.AddRange(New Object() {"Да", "Нет"})
        Me.ComboBox213.Location = New System.Drawing.Point(623, 1)
        Me.ComboBox213.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox213.Name = "ComboBox213"
        Me.ComboBox213.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox213.Size = New System.Drawing.Size(78, 27)
        Me.ComboBox213.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.ComboBox213, "<Блок> общий для всех цепей")
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label15.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.White
        Me.Label15.Location = New System.Drawing.Point(2, 2)
        Me.Label15.Margin = New System.Windows.Forms.Padding(2)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(610, 26)
        Me.Label15.TabIndex = 17
        Me.Label15.Text = "Блок общий для цепей / размер по горизонтали (xблока) / по вертикали (yблока, мм):"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox214
        '
        Me.TextBox214.BackColor = System.Drawing.Color.White
        Me.TextBox214.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox214.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox214.ForeColor = System.Drawing.Color.Black
        Me.TextBox214.Location = New System.Drawing.Point(734, 2)
        Me.TextBox214.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBox214.Name = "TextBox214"
        Me.TextBox214.Size = New System.Drawing.Size(76, 26)
        Me.TextBox214.TabIndex = 14
        Me.TextBox214.Text = "0"
        Me.TextBox214.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TextBox214, "Размер <блока> по горизонтали (xблока, мм)")
        '
        'TextBox215
        '
        Me.TextBox215.BackColor = System.Drawing.Color.White
        Me.TextBox215.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox215.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox215.ForeColor = System.Drawing.Color.Black
        Me.TextBox215.Location = New System.Drawing.Point(844, 2)
        Me.TextBox215.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBox215.Name = "TextBox215"
        Me.TextBox215.Size = New System.Drawing.Size(76, 26)
        Me.TextBox215.TabIndex = 15
        Me.TextBox215.Text = "0"
        Me.TextBox215.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TextBox215, "Размер <блока> по вертикали (yблока, мм)")
        '
        'TableLayoutPanel17
        '
        Me.TableLayoutPanel17.ColumnCount = 2
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel17.Controls.Add(Me.Label14, 0, 0)
        Me.TableLayoutPanel17.Controls.Add(Me.ComboBox212, 1, 0)
        Me.TableLayoutPanel17.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel17.Location = New System.Drawing.Point(5, 172)
        Me.TableLayoutPanel17.Name = "TableLayoutPanel17"
        Me.TableLayoutPanel17.RowCount = 1
        Me.TableLayoutPanel17.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel17.Size = New System.Drawing.Size(922, 30)
        Me.TableLayoutPanel17.TabIndex = 34
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label14.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.White
        Me.Label14.Location = New System.Drawing.Point(2, 2)
        Me.Label14.Margin = New System.Windows.Forms.Padding(2)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(219, 26)
        Me.Label14.TabIndex = 16
        Me.Label14.Text = "Кабели проложены в <блоке>"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox212
        '
        Me.ComboBox212.BackColor = System.Drawing.Color.White
        Me.ComboBox212.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox212.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox212.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox212.ForeColor = System.Drawing.Color.Black
        Me.ComboBox212.FormattingEnabled = True
        Me.ComboBox212.Items.AddRange(New Object() {"Да", "Нет"})
        Me.ComboBox212.Location = New System.Drawing.Point(843, 1)
        Me.ComboBox212.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox212.Name = "ComboBox212"
        Me.ComboBox212.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox212.Size = New System.Drawing.Size(78, 27)
        Me.ComboBox212.TabIndex = 12
        '
        'TableLayoutPanel16
        '
        Me.TableLayoutPanel16.ColumnCount = 2
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel16.Controls.Add(Me.ComboBox211, 1, 0)
        Me.TableLayoutPanel16.Controls.Add(Me.Label13, 0, 0)
        Me.TableLayoutPanel16.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel16.Location = New System.Drawing.Point(5, 142)
        Me.TableLayoutPanel16.Name = "TableLayoutPanel16"
        Me.TableLayoutPanel16.RowCount = 1
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel16.Size = New System.Drawing.Size(922, 30)
        Me.TableLayoutPanel16.TabIndex = 33
        '
        'ComboBox211
        '
        Me.ComboBox211.BackColor = System.Drawing.Color.White
        Me.ComboBox211.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox211.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox211.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox211.ForeColor = System.Drawing.Color.Black
        Me.ComboBox211.FormattingEnabled = True
        Me.ComboBox211.Items.AddRange(New Object() {"Да", "Нет"})
        Me.ComboBox211.Location = New System.Drawing.Point(843, 1)
        Me.ComboBox211.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox211.Name = "ComboBox211"
        Me.ComboBox211.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox211.Size = New System.Drawing.Size(78, 27)
        Me.ComboBox211.TabIndex = 11
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label13.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.White
        Me.Label13.Location = New System.Drawing.Point(2, 2)
        Me.Label13.Margin = New System.Windows.Forms.Padding(2)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(184, 26)
        Me.Label13.TabIndex = 15
        Me.Label13.Text = "Наличие микротоннеля:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel15
        '
        Me.TableLayoutPanel15.ColumnCount = 6
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel15.Controls.Add(Me.Label10, 0, 0)
        Me.TableLayoutPanel15.Controls.Add(Me.ComboBox208, 1, 0)
        Me.TableLayoutPanel15.Controls.Add(Me.Label12, 2, 0)
        Me.TableLayoutPanel15.Controls.Add(Me.TextBox209, 3, 0)
        Me.TableLayoutPanel15.Controls.Add(Me.Label11, 4, 0)
        Me.TableLayoutPanel15.Controls.Add(Me.TextBox210, 5, 0)
        Me.TableLayoutPanel15.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel15.Location = New System.Drawing.Point(5, 112)
        Me.TableLayoutPanel15.Name = "TableLayoutPanel15"
        Me.TableLayoutPanel15.RowCount = 1
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel15.Size = New System.Drawing.Size(922, 30)
        Me.TableLayoutPanel15.TabIndex = 32
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label10.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(2, 2)
        Me.Label10.Margin = New System.Windows.Forms.Padding(2)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(602, 26)
        Me.Label10.TabIndex = 12
        Me.Label10.Text = "Материал футляра / диаметр (dфут.труб, мм) / толщина стенки (tфут.труб, мм):"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox208
        '
        Me.ComboBox208.BackColor = System.Drawing.Color.White
        Me.ComboBox208.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox208.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox208.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox208.ForeColor = System.Drawing.Color.Black
        Me.ComboBox208.FormattingEnabled = True
        Me.ComboBox208.Items.AddRange(New Object() {"ПЭ", "Сталь"})
        Me.ComboBox208.Location = New System.Drawing.Point(623, 1)
        Me.ComboBox208.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox208.Name = "ComboBox208"
        Me.ComboBox208.Size = New System.Drawing.Size(78, 27)
        Me.ComboBox208.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.ComboBox208, "Материал футляра")
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label12.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.White
        Me.Label12.Location = New System.Drawing.Point(704, 2)
        Me.Label12.Margin = New System.Windows.Forms.Padding(2)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(26, 26)
        Me.Label12.TabIndex = 14
        Me.Label12.Text = "/"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox209
        '
        Me.TextBox209.BackColor = System.Drawing.Color.White
        Me.TextBox209.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox209.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox209.ForeColor = System.Drawing.Color.Black
        Me.TextBox209.Location = New System.Drawing.Point(734, 2)
        Me.TextBox209.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBox209.Name = "TextBox209"
        Me.TextBox209.Size = New System.Drawing.Size(76, 26)
        Me.TextBox209.TabIndex = 9
        Me.TextBox209.Text = "0"
        Me.TextBox209.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TextBox209, "Наружный диаметр трубы футляра (dфут.труб, мм)")
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label11.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.White
        Me.Label11.Location = New System.Drawing.Point(814, 2)
        Me.Label11.Margin = New System.Windows.Forms.Padding(2)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(26, 26)
        Me.Label11.TabIndex = 13
        Me.Label11.Text = "/"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox210
        '
        Me.TextBox210.BackColor = System.Drawing.Color.White
        Me.TextBox210.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox210.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox210.ForeColor = System.Drawing.Color.Black
        Me.TextBox210.Location = New System.Drawing.Point(844, 2)
        Me.TextBox210.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBox210.Name = "TextBox210"
        Me.TextBox210.Size = New System.Drawing.Size(76, 26)
        Me.TextBox210.TabIndex = 10
        Me.TextBox210.Text = "0"
        Me.TextBox210.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TextBox210, "Толщина стенки трубы футляра (tфут.труб, мм)")
        '
        'TableLayoutPanel14
        '
        Me.TableLayoutPanel14.ColumnCount = 2
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel14.Controls.Add(Me.TextBox207, 1, 0)
        Me.TableLayoutPanel14.Controls.Add(Me.Label51, 0, 0)
        Me.TableLayoutPanel14.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel14.Location = New System.Drawing.Point(5, 82)
        Me.TableLayoutPanel14.Name = "TableLayoutPanel14"
        Me.TableLayoutPanel14.RowCount = 1
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel14.Size = New System.Drawing.Size(922, 30)
        Me.TableLayoutPanel14.TabIndex = 31
        '
        'TextBox207
        '
        Me.TextBox207.BackColor = System.Drawing.Color.White
        Me.TextBox207.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox207.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox207.ForeColor = System.Drawing.Color.Black
        Me.TextBox207.Location = New System.Drawing.Point(844, 2)
        Me.TextBox207.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBox207.Name = "TextBox207"
        Me.TextBox207.Size = New System.Drawing.Size(76, 26)
        Me.TextBox207.TabIndex = 7
        Me.TextBox207.Text = "0"
        Me.TextBox207.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label51.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label51.ForeColor = System.Drawing.Color.White
        Me.Label51.Location = New System.Drawing.Point(2, 2)
        Me.Label51.Margin = New System.Windows.Forms.Padding(2)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(540, 26)
        Me.Label51.TabIndex = 10
        Me.Label51.Text = "Расстояние между осями кабелей при прокладке др. способом (SГНБ, мм):"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel13
        '
        Me.TableLayoutPanel13.ColumnCount = 2
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    End Sub


End Class
