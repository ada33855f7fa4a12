Partial Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart7()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Редактор_траншеи))
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1T.DefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridView1T.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1T.EnableHeadersVisualStyles = False
        Me.DataGridView1T.GridColor = System.Drawing.Color.Black
        Me.DataGridView1T.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView1T.Name = "DataGridView1T"
        Me.DataGridView1T.RowHeadersVisible = False
        Me.DataGridView1T.RowHeadersWidth = 10
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.White
        Me.DataGridView1T.RowsDefaultCellStyle = DataGridViewCellStyle10
        Me.DataGridView1T.Size = New System.Drawing.Size(885, 350)
        Me.DataGridView1T.TabIndex = 115
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn13.DefaultCellStyle = DataGridViewCellStyle11
        Me.DataGridViewTextBoxColumn13.Frozen = True
        Me.DataGridViewTextBoxColumn13.HeaderText = "№"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.ReadOnly = True
        Me.DataGridViewTextBoxColumn13.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn13.ToolTipText = "Номер"
        Me.DataGridViewTextBoxColumn13.Width = 40
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.NullValue = Nothing
        Me.DataGridViewTextBoxColumn14.DefaultCellStyle = DataGridViewCellStyle12
        Me.DataGridViewTextBoxColumn14.Frozen = True
        Me.DataGridViewTextBoxColumn14.HeaderText = "Спецификация"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.ReadOnly = True
        Me.DataGridViewTextBoxColumn14.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn14.ToolTipText = "Наименование позиции"
        Me.DataGridViewTextBoxColumn14.Width = 250
        Me.DataGridViewTextBoxColumn15.ContextMenuStrip = Me.ContextMenuStrip2S
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.DataGridViewTextBoxColumn15.DefaultCellStyle = DataGridViewCellStyle13
        Me.DataGridViewTextBoxColumn15.HeaderText = "Sрасч, м2"
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn15.ToolTipText = "Расчетная площадь"
        '
        'ContextMenuStrip2S
        '
        Me.ContextMenuStrip2S.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip2S.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem10, Me.ToolStripTextBox3, Me.ToolStripMenuItem11, Me.ToolStripTextBox4})
        Me.ContextMenuStrip2S.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip2S.Size = New System.Drawing.Size(180, 98)
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(179, 22)
        Me.ToolStripMenuItem10.Text = "Высота участка, м"
        '
        'ToolStripTextBox3
        '
        Me.ToolStripTextBox3.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStripTextBox3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ToolStripTextBox3.Name = "ToolStripTextBox3"
        Me.ToolStripTextBox3.Size = New System.Drawing.Size(100, 23)
        Me.ToolStripTextBox3.Text = "0"
        Me.ToolStripTextBox3.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(179, 22)
        Me.ToolStripMenuItem11.Text = "Ширина участка, м"
        '
        'ToolStripTextBox4
        '
        Me.ToolStripTextBox4.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStripTextBox4.Name = "ToolStripTextBox4"
        Me.ToolStripTextBox4.Size = New System.Drawing.Size(100, 23)
        Me.ToolStripTextBox4.Text = "0"
        Me.ToolStripTextBox4.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'DataGridViewTextBoxColumn16
        '
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.DataGridViewTextBoxColumn16.DefaultCellStyle = DataGridViewCellStyle14
        Me.DataGridViewTextBoxColumn16.HeaderText = "N, шт."
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn16.ToolTipText = "Количество"
        Me.DataGridViewTextBoxColumn16.Width = 60
        '
        'DataGridViewComboBoxColumn2
        '
        Me.DataGridViewComboBoxColumn2.ContextMenuStrip = Me.ContextMenuStrip10
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewComboBoxColumn2.DefaultCellStyle = DataGridViewCellStyle15
        Me.DataGridViewComboBoxColumn2.HeaderText = "Ед.изм."
        Me.DataGridViewComboBoxColumn2.Name = "DataGridViewComboBoxColumn2"
        Me.DataGridViewComboBoxColumn2.ReadOnly = True
        Me.DataGridViewComboBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewComboBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewComboBoxColumn2.ToolTipText = "Единица измерения"
        Me.DataGridViewComboBoxColumn2.Width = 80
        '
        'ContextMenuStrip10
        '
        Me.ContextMenuStrip10.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip10.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2, Me.ToolStripMenuItem3})
        Me.ContextMenuStrip10.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip10.Size = New System.Drawing.Size(199, 48)
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToolStripMenuItem2.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(198, 22)
        Me.ToolStripMenuItem2.Text = "1. На погонные метры"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(198, 22)
        Me.ToolStripMenuItem3.Text = "2. На трубный блок"
        '
        'DataGridViewTextBoxColumn17
        '
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.DataGridViewTextBoxColumn17.DefaultCellStyle = DataGridViewCellStyle16
        Me.DataGridViewTextBoxColumn17.HeaderText = "Через, м"
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn17.ToolTipText = "Количество через определенный участок"
        Me.DataGridViewTextBoxColumn17.Width = 70
        '
        'DataGridViewTextBoxColumn18
        '
        Me.DataGridViewTextBoxColumn18.ContextMenuStrip = Me.ContextMenuStrip2
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.DataGridViewTextBoxColumn18.DefaultCellStyle = DataGridViewCellStyle17
        Me.DataGridViewTextBoxColumn18.HeaderText = "Объемы работ"
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn18.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn18.ToolTipText = "Наименование для объема работ"
        Me.DataGridViewTextBoxColumn18.Width = 200
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip2.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(61, 4)
        '
        'DataGridViewImageColumn2
        '
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle18.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle18.NullValue = Nothing
        Me.DataGridViewImageColumn2.DefaultCellStyle = DataGridViewCellStyle18
        Me.DataGridViewImageColumn2.HeaderText = ""
        Me.DataGridViewImageColumn2.Image = CType(resources.GetObject("DataGridViewImageColumn2.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn2.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn2.Name = "DataGridViewImageColumn2"
        Me.DataGridViewImageColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn2.ToolTipText = "Удалить строку"
        Me.DataGridViewImageColumn2.Width = 30
        '
        'DataGridViewTextBoxColumn19
        '
        Me.DataGridViewTextBoxColumn19.HeaderText = "Column4"
        Me.DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        Me.DataGridViewTextBoxColumn19.Visible = False
        '
        'DataGridViewTextBoxColumn20
        '
        Me.DataGridViewTextBoxColumn20.HeaderText = "Column5"
        Me.DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        Me.DataGridViewTextBoxColumn20.Visible = False
        '
        'GroupBox2T
        '
        Me.GroupBox2T.Controls.Add(Me.TableLayoutPanel20)
        Me.GroupBox2T.Controls.Add(Me.TableLayoutPanel19)
        Me.GroupBox2T.Controls.Add(Me.TableLayoutPanel18)
        Me.GroupBox2T.Controls.Add(Me.TableLayoutPanel17)
        Me.GroupBox2T.Controls.Add(Me.TableLayoutPanel16)
        Me.GroupBox2T.Controls.Add(Me.TableLayoutPanel11)
        Me.GroupBox2T.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox2T.ForeColor = System.Drawing.Color.White
        Me.GroupBox2T.Location = New System.Drawing.Point(5, 125)
        Me.GroupBox2T.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.GroupBox2T.Name = "GroupBox2T"
        Me.GroupBox2T.Padding = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.GroupBox2T.Size = New System.Drawing.Size(736, 205)
        Me.GroupBox2T.TabIndex = 114
        Me.GroupBox2T.TabStop = False
        Me.GroupBox2T.Text = "Добавить к участку:"
        '
        'TableLayoutPanel20
        '
        Me.TableLayoutPanel20.ColumnCount = 4
        Me.TableLayoutPanel20.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel20.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel20.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel20.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel20.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel20.Controls.Add(Me.Label15T, 0, 0)
        Me.TableLayoutPanel20.Controls.Add(Me.ComboBox8T, 1, 0)
        Me.TableLayoutPanel20.Controls.Add(Me.Button14T, 3, 0)
        Me.TableLayoutPanel20.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel20.Location = New System.Drawing.Point(3, 169)
        Me.TableLayoutPanel20.Name = "TableLayoutPanel20"
        Me.TableLayoutPanel20.RowCount = 1
        Me.TableLayoutPanel20.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel20.Size = New System.Drawing.Size(730, 30)
        Me.TableLayoutPanel20.TabIndex = 122
        '
        'Label15T
        '
        Me.Label15T.AutoSize = True
        Me.Label15T.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label15T.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label15T.ForeColor = System.Drawing.Color.White
        Me.Label15T.Location = New System.Drawing.Point(1, 1)
        Me.Label15T.Margin = New System.Windows.Forms.Padding(1)
        Me.Label15T.Name = "Label15T"
        Me.Label15T.Size = New System.Drawing.Size(67, 28)
        Me.Label15T.TabIndex = 139
        Me.Label15T.Text = "Остаток:"
        Me.Label15T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox8T
        '
        Me.ComboBox8T.BackColor = System.Drawing.Color.White
        Me.ComboBox8T.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox8T.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox8T.ForeColor = System.Drawing.Color.Black
        Me.ComboBox8T.FormattingEnabled = True
        Me.ComboBox8T.Location = New System.Drawing.Point(71, 1)
        Me.ComboBox8T.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox8T.Name = "ComboBox8T"
        Me.ComboBox8T.Size = New System.Drawing.Size(478, 27)
        Me.ComboBox8T.TabIndex = 140
        '
        'Button14T
        '
        Me.Button14T.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Button14T.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button14T.ForeColor = System.Drawing.Color.Black
        Me.Button14T.Image = CType(resources.GetObject("Button14T.Image"), System.Drawing.Image)
        Me.Button14T.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button14T.Location = New System.Drawing.Point(631, 1)
        Me.Button14T.Margin = New System.Windows.Forms.Padding(1)
        Me.Button14T.Name = "Button14T"
        Me.Button14T.Size = New System.Drawing.Size(98, 28)
        Me.Button14T.TabIndex = 141
        Me.Button14T.Text = "Добавить"
        Me.Button14T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Button14T, "Добавить позицию из базы данных")
        Me.Button14T.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel19
        '
        Me.TableLayoutPanel19.ColumnCount = 5
        Me.TableLayoutPanel19.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 140.0!))
        Me.TableLayoutPanel19.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel19.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel19.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel19.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel19.Controls.Add(Me.Label12T, 0, 0)
        Me.TableLayoutPanel19.Controls.Add(Me.ComboBox7T, 1, 0)
        Me.TableLayoutPanel19.Controls.Add(Me.Label13T, 2, 0)
        Me.TableLayoutPanel19.Controls.Add(Me.Label14T, 3, 0)
        Me.TableLayoutPanel19.Controls.Add(Me.TextBox7T, 4, 0)
        Me.TableLayoutPanel19.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel19.Location = New System.Drawing.Point(3, 139)
        Me.TableLayoutPanel19.Name = "TableLayoutPanel19"
        Me.TableLayoutPanel19.RowCount = 1
        Me.TableLayoutPanel19.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel19.Size = New System.Drawing.Size(730, 30)
        Me.TableLayoutPanel19.TabIndex = 122
        '
        'Label12T
        '
        Me.Label12T.AutoSize = True
        Me.Label12T.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label12T.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label12T.ForeColor = System.Drawing.Color.White
        Me.Label12T.Location = New System.Drawing.Point(1, 1)
        Me.Label12T.Margin = New System.Windows.Forms.Padding(1)
        Me.Label12T.Name = "Label12T"
        Me.Label12T.Size = New System.Drawing.Size(138, 28)
        Me.Label12T.TabIndex = 133
        Me.Label12T.Text = "- вариант сечения:"
        Me.Label12T.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ComboBox7T
        '
        Me.ComboBox7T.BackColor = System.Drawing.Color.White
        Me.ComboBox7T.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox7T.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox7T.ForeColor = System.Drawing.Color.Black
        Me.ComboBox7T.FormattingEnabled = True
        Me.ComboBox7T.Items.AddRange(New Object() {"№1", "№2", "№3"})
        Me.ComboBox7T.Location = New System.Drawing.Point(141, 1)
        Me.ComboBox7T.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox7T.Name = "ComboBox7T"
        Me.ComboBox7T.Size = New System.Drawing.Size(68, 27)
        Me.ComboBox7T.TabIndex = 134
        '
        'Label13T
        '
        Me.Label13T.AutoSize = True
        Me.Label13T.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label13T.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label13T.ForeColor = System.Drawing.Color.White
        Me.Label13T.Location = New System.Drawing.Point(211, 1)
        Me.Label13T.Margin = New System.Windows.Forms.Padding(1)
        Me.Label13T.Name = "Label13T"
        Me.Label13T.Size = New System.Drawing.Size(54, 28)
        Me.Label13T.TabIndex = 135
        Me.Label13T.Text = "h x s x l"
        Me.Label13T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label13T.Visible = False
        '
        'Label14T
        '
        Me.Label14T.AutoSize = True
        Me.Label14T.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label14T.ForeColor = System.Drawing.Color.White
        Me.Label14T.Location = New System.Drawing.Point(577, 1)
        Me.Label14T.Margin = New System.Windows.Forms.Padding(1)
        Me.Label14T.Name = "Label14T"
        Me.Label14T.Size = New System.Drawing.Size(82, 28)
        Me.Label14T.TabIndex = 136
        Me.Label14T.Text = "S 1-ой, м2:"
        Me.Label14T.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox7T
        '
        Me.TextBox7T.BackColor = System.Drawing.Color.White
        Me.TextBox7T.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox7T.ForeColor = System.Drawing.Color.Black
        Me.TextBox7T.Location = New System.Drawing.Point(661, 1)
        Me.TextBox7T.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox7T.Name = "TextBox7T"
        Me.TextBox7T.Size = New System.Drawing.Size(68, 26)
        Me.TextBox7T.TabIndex = 138
        Me.TextBox7T.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TableLayoutPanel18
        '
        Me.TableLayoutPanel18.ColumnCount = 5
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel18.Controls.Add(Me.Label10T, 0, 0)
        Me.TableLayoutPanel18.Controls.Add(Me.ComboBox6T, 1, 0)
        Me.TableLayoutPanel18.Controls.Add(Me.Label11T, 2, 0)
        Me.TableLayoutPanel18.Controls.Add(Me.TextBox6T, 3, 0)
        Me.TableLayoutPanel18.Controls.Add(Me.Button9T, 4, 0)
        Me.TableLayoutPanel18.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel18.Location = New System.Drawing.Point(3, 109)
        Me.TableLayoutPanel18.Name = "TableLayoutPanel18"
        Me.TableLayoutPanel18.RowCount = 1
        Me.TableLayoutPanel18.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel18.Size = New System.Drawing.Size(730, 30)
        Me.TableLayoutPanel18.TabIndex = 123
        '
        'Label10T
        '
        Me.Label10T.AutoSize = True
        Me.Label10T.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label10T.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label10T.ForeColor = System.Drawing.Color.White
        Me.Label10T.Location = New System.Drawing.Point(1, 1)
        Me.Label10T.Margin = New System.Windows.Forms.Padding(1)
        Me.Label10T.Name = "Label10T"
        Me.Label10T.Size = New System.Drawing.Size(54, 28)
        Me.Label10T.TabIndex = 128
        Me.Label10T.Text = "Плита:"
        Me.Label10T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox6T
        '
        Me.ComboBox6T.BackColor = System.Drawing.Color.White
        Me.ComboBox6T.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox6T.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox6T.ForeColor = System.Drawing.Color.Black
        Me.ComboBox6T.FormattingEnabled = True
        Me.ComboBox6T.Location = New System.Drawing.Point(71, 1)
        Me.ComboBox6T.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox6T.Name = "ComboBox6T"
        Me.ComboBox6T.Size = New System.Drawing.Size(478, 27)
        Me.ComboBox6T.Sorted = True
        Me.ComboBox6T.TabIndex = 129
        '
        'Label11T
        '
        Me.Label11T.AutoSize = True
        Me.Label11T.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label11T.ForeColor = System.Drawing.Color.White
        Me.Label11T.Location = New System.Drawing.Point(576, 1)
        Me.Label11T.Margin = New System.Windows.Forms.Padding(1)
        Me.Label11T.Name = "Label11T"
        Me.Label11T.Size = New System.Drawing.Size(53, 28)
        Me.Label11T.TabIndex = 131
        Me.Label11T.Text = "N, шт.:"
        Me.Label11T.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox6T
        '
        Me.TextBox6T.BackColor = System.Drawing.Color.White
        Me.TextBox6T.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox6T.ForeColor = System.Drawing.Color.Black
        Me.TextBox6T.Location = New System.Drawing.Point(631, 1)
        Me.TextBox6T.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox6T.Name = "TextBox6T"
        Me.TextBox6T.Size = New System.Drawing.Size(68, 26)
        Me.TextBox6T.TabIndex = 132
        Me.TextBox6T.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button9T
        '
        Me.Button9T.BackgroundImage = CType(resources.GetObject("Button9T.BackgroundImage"), System.Drawing.Image)
        Me.Button9T.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button9T.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button9T.Location = New System.Drawing.Point(701, 1)
        Me.Button9T.Margin = New System.Windows.Forms.Padding(1)
        Me.Button9T.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button9T.Name = "Button9T"
        Me.Button9T.Size = New System.Drawing.Size(27, 27)
        Me.Button9T.TabIndex = 130
        Me.ToolTip1.SetToolTip(Me.Button9T, "Добавить плиту!")
        Me.Button9T.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel17
        '
        Me.TableLayoutPanel17.ColumnCount = 5
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel17.Controls.Add(Me.Label8T, 0, 0)
        Me.TableLayoutPanel17.Controls.Add(Me.ComboBox5T, 1, 0)
        Me.TableLayoutPanel17.Controls.Add(Me.Label9T, 2, 0)
        Me.TableLayoutPanel17.Controls.Add(Me.TextBox5T, 3, 0)
        Me.TableLayoutPanel17.Controls.Add(Me.Button8T, 4, 0)
        Me.TableLayoutPanel17.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel17.Location = New System.Drawing.Point(3, 79)
        Me.TableLayoutPanel17.Name = "TableLayoutPanel17"
        Me.TableLayoutPanel17.RowCount = 1
        Me.TableLayoutPanel17.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel17.Size = New System.Drawing.Size(730, 30)
        Me.TableLayoutPanel17.TabIndex = 123
        '
        'Label8T
        '
        Me.Label8T.AutoSize = True
        Me.Label8T.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label8T.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label8T.ForeColor = System.Drawing.Color.White
        Me.Label8T.Location = New System.Drawing.Point(1, 1)
        Me.Label8T.Margin = New System.Windows.Forms.Padding(1)
        Me.Label8T.Name = "Label8T"
        Me.Label8T.Size = New System.Drawing.Size(48, 28)
        Me.Label8T.TabIndex = 123
        Me.Label8T.Text = "Слой:"
        Me.Label8T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox5T
        '
        Me.ComboBox5T.BackColor = System.Drawing.Color.White
        Me.ComboBox5T.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox5T.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox5T.ForeColor = System.Drawing.Color.Black
        Me.ComboBox5T.FormattingEnabled = True
        Me.ComboBox5T.Location = New System.Drawing.Point(71, 1)
        Me.ComboBox5T.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox5T.Name = "ComboBox5T"
        Me.ComboBox5T.Size = New System.Drawing.Size(478, 27)
        Me.ComboBox5T.Sorted = True
        Me.ComboBox5T.TabIndex = 124
        '
        'Label9T
        '
        Me.Label9T.AutoSize = True
        Me.Label9T.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label9T.ForeColor = System.Drawing.Color.White
        Me.Label9T.Location = New System.Drawing.Point(582, 1)
        Me.Label9T.Margin = New System.Windows.Forms.Padding(1)
        Me.Label9T.Name = "Label9T"
        Me.Label9T.Size = New System.Drawing.Size(47, 28)
        Me.Label9T.TabIndex = 125
        Me.Label9T.Text = "S, м2:"
        Me.Label9T.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox5T
        '
        Me.TextBox5T.BackColor = System.Drawing.Color.White
        Me.TextBox5T.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox5T.ForeColor = System.Drawing.Color.Black
        Me.TextBox5T.Location = New System.Drawing.Point(631, 1)
        Me.TextBox5T.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox5T.Name = "TextBox5T"
        Me.TextBox5T.Size = New System.Drawing.Size(68, 26)
        Me.TextBox5T.TabIndex = 127
        Me.TextBox5T.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button8T
        '
        Me.Button8T.BackgroundImage = CType(resources.GetObject("Button8T.BackgroundImage"), System.Drawing.Image)
        Me.Button8T.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button8T.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button8T.Location = New System.Drawing.Point(701, 1)
        Me.Button8T.Margin = New System.Windows.Forms.Padding(1)
        Me.Button8T.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button8T.Name = "Button8T"
        Me.Button8T.Size = New System.Drawing.Size(27, 27)
        Me.Button8T.TabIndex = 126
        Me.ToolTip1.SetToolTip(Me.Button8T, "Добавить слой!")
        Me.Button8T.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel16
        '
        Me.TableLayoutPanel16.ColumnCount = 5
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel16.Controls.Add(Me.TextBox11T, 3, 0)
        Me.TableLayoutPanel16.Controls.Add(Me.Button15T, 4, 0)
        Me.TableLayoutPanel16.Controls.Add(Me.Label21, 0, 0)
        Me.TableLayoutPanel16.Controls.Add(Me.ComboBox9T, 1, 0)
        Me.TableLayoutPanel16.Controls.Add(Me.Label20T, 2, 0)
        Me.TableLayoutPanel16.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel16.Location = New System.Drawing.Point(3, 49)
        Me.TableLayoutPanel16.Name = "TableLayoutPanel16"
        Me.TableLayoutPanel16.RowCount = 1
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel16.Size = New System.Drawing.Size(730, 30)
        Me.TableLayoutPanel16.TabIndex = 123
        '
        'TextBox11T
        '
        Me.TextBox11T.BackColor = System.Drawing.Color.White
        Me.TextBox11T.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox11T.ForeColor = System.Drawing.Color.Black
        Me.TextBox11T.Location = New System.Drawing.Point(631, 1)
        Me.TextBox11T.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox11T.Name = "TextBox11T"
        Me.TextBox11T.Size = New System.Drawing.Size(68, 26)
        Me.TextBox11T.TabIndex = 147
        Me.TextBox11T.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button15T
        '
        Me.Button15T.BackgroundImage = CType(resources.GetObject("Button15T.BackgroundImage"), System.Drawing.Image)
        Me.Button15T.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button15T.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button15T.Location = New System.Drawing.Point(701, 1)
        Me.Button15T.Margin = New System.Windows.Forms.Padding(1)
        Me.Button15T.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button15T.Name = "Button15T"
        Me.Button15T.Size = New System.Drawing.Size(27, 27)
        Me.Button15T.TabIndex = 145
        Me.ToolTip1.SetToolTip(Me.Button15T, "Добавить трубу!")
        Me.Button15T.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label21.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.White
        Me.Label21.Location = New System.Drawing.Point(1, 1)
        Me.Label21.Margin = New System.Windows.Forms.Padding(1)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(50, 28)
        Me.Label21.TabIndex = 143
        Me.Label21.Text = "Труба:"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox9T
        '
        Me.ComboBox9T.BackColor = System.Drawing.Color.White
        Me.ComboBox9T.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox9T.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox9T.ForeColor = System.Drawing.Color.Black
        Me.ComboBox9T.FormattingEnabled = True
        Me.ComboBox9T.Location = New System.Drawing.Point(71, 1)
        Me.ComboBox9T.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox9T.Name = "ComboBox9T"
        Me.ComboBox9T.Size = New System.Drawing.Size(478, 27)
        Me.ComboBox9T.TabIndex = 144
        '
        'Label20T
        '
        Me.Label20T.AutoSize = True
        Me.Label20T.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label20T.ForeColor = System.Drawing.Color.White
        Me.Label20T.Location = New System.Drawing.Point(576, 1)
        Me.Label20T.Margin = New System.Windows.Forms.Padding(1)
        Me.Label20T.Name = "Label20T"
        Me.Label20T.Size = New System.Drawing.Size(53, 28)
        Me.Label20T.TabIndex = 146
        Me.Label20T.Text = "N, шт.:"
        Me.Label20T.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TableLayoutPanel11
        '
        Me.TableLayoutPanel11.ColumnCount = 5
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel11.Controls.Add(Me.Label6T, 0, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.ComboBox4T, 1, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.Label7T, 2, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.TextBox4T, 3, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.Button7T, 4, 0)
        Me.TableLayoutPanel11.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel11.Location = New System.Drawing.Point(3, 19)
        Me.TableLayoutPanel11.Name = "TableLayoutPanel11"
        Me.TableLayoutPanel11.RowCount = 1
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel11.Size = New System.Drawing.Size(730, 30)
        Me.TableLayoutPanel11.TabIndex = 121
        '
        'Label6T
        '
        Me.Label6T.AutoSize = True
        Me.Label6T.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label6T.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label6T.ForeColor = System.Drawing.Color.White
        Me.Label6T.Location = New System.Drawing.Point(1, 1)
        Me.Label6T.Margin = New System.Windows.Forms.Padding(1)
        Me.Label6T.Name = "Label6T"
        Me.Label6T.Size = New System.Drawing.Size(60, 28)
        Me.Label6T.TabIndex = 118
        Me.Label6T.Text = "Кабель:"
        Me.Label6T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox4T
        '
        Me.ComboBox4T.BackColor = System.Drawing.Color.White
        Me.ComboBox4T.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox4T.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox4T.ForeColor = System.Drawing.Color.Black
        Me.ComboBox4T.FormattingEnabled = True
        Me.ComboBox4T.Location = New System.Drawing.Point(71, 1)
        Me.ComboBox4T.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox4T.Name = "ComboBox4T"
        Me.ComboBox4T.Size = New System.Drawing.Size(478, 27)
        Me.ComboBox4T.TabIndex = 119
        '
        'Label7T
        '
        Me.Label7T.AutoSize = True
        Me.Label7T.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label7T.ForeColor = System.Drawing.Color.White
        Me.Label7T.Location = New System.Drawing.Point(576, 1)
        Me.Label7T.Margin = New System.Windows.Forms.Padding(1)
        Me.Label7T.Name = "Label7T"
        Me.Label7T.Size = New System.Drawing.Size(53, 28)
        Me.Label7T.TabIndex = 121
        Me.Label7T.Text = "N, шт.:"
        Me.Label7T.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox4T
        '
        Me.TextBox4T.BackColor = System.Drawing.Color.White
        Me.TextBox4T.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox4T.ForeColor = System.Drawing.Color.Black
        Me.TextBox4T.Location = New System.Drawing.Point(631, 1)
        Me.TextBox4T.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox4T.Name = "TextBox4T"
        Me.TextBox4T.Size = New System.Drawing.Size(68, 26)
        Me.TextBox4T.TabIndex = 122
        Me.TextBox4T.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button7T
        '
        Me.Button7T.BackgroundImage = CType(resources.GetObject("Button7T.BackgroundImage"), System.Drawing.Image)
        Me.Button7T.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button7T.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button7T.Location = New System.Drawing.Point(701, 1)
        Me.Button7T.Margin = New System.Windows.Forms.Padding(1)
        Me.Button7T.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button7T.Name = "Button7T"
        Me.Button7T.Size = New System.Drawing.Size(27, 27)
        Me.Button7T.TabIndex = 120
        Me.ToolTip1.SetToolTip(Me.Button7T, "Добавить провод/кабель!")
        Me.Button7T.UseVisualStyleBackColor = True
        '
        'GroupBox1T
        '
        Me.GroupBox1T.Controls.Add(Me.TableLayoutPanel21)
        Me.GroupBox1T.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1T.ForeColor = System.Drawing.Color.White
        Me.GroupBox1T.Location = New System.Drawing.Point(5, 5)
        Me.GroupBox1T.Name = "GroupBox1T"
        Me.GroupBox1T.Size = New System.Drawing.Size(736, 120)
        Me.GroupBox1T.TabIndex = 113
        Me.GroupBox1T.TabStop = False
        Me.GroupBox1T.Text = "Участок траншеи:"
        '
        'TableLayoutPanel21
        '
        Me.TableLayoutPanel21.ColumnCount = 3
        Me.TableLayoutPanel21.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 270.0!))
        Me.TableLayoutPanel21.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel21.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel21.Controls.Add(Me.TextBox3T, 2, 2)
        Me.TableLayoutPanel21.Controls.Add(Me.Label5T, 1, 2)
        Me.TableLayoutPanel21.Controls.Add(Me.TableLayoutPanel22, 0, 0)
        Me.TableLayoutPanel21.Controls.Add(Me.Label4T, 1, 1)
        Me.TableLayoutPanel21.Controls.Add(Me.TextBox2T, 2, 1)
        Me.TableLayoutPanel21.Controls.Add(Me.Label2T, 0, 1)
        Me.TableLayoutPanel21.Controls.Add(Me.ComboBox3T, 0, 2)
        Me.TableLayoutPanel21.Controls.Add(Me.Label3T, 1, 0)
        Me.TableLayoutPanel21.Controls.Add(Me.TextBox1T, 2, 0)
        Me.TableLayoutPanel21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel21.Location = New System.Drawing.Point(3, 22)
        Me.TableLayoutPanel21.Name = "TableLayoutPanel21"
        Me.TableLayoutPanel21.RowCount = 3
        Me.TableLayoutPanel21.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel21.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel21.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel21.Size = New System.Drawing.Size(730, 95)
        Me.TableLayoutPanel21.TabIndex = 119
        '
        'TextBox3T
        '
        Me.TextBox3T.BackColor = System.Drawing.Color.White
        Me.TextBox3T.Dock = System.Windows.Forms.DockStyle.Left
        Me.TextBox3T.ForeColor = System.Drawing.Color.Black
        Me.TextBox3T.Location = New System.Drawing.Point(421, 63)
        Me.TextBox3T.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox3T.Name = "TextBox3T"
        Me.TextBox3T.Size = New System.Drawing.Size(90, 26)
        Me.TextBox3T.TabIndex = 120
        Me.TextBox3T.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5T
        '
        Me.Label5T.AutoSize = True
        Me.Label5T.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label5T.ForeColor = System.Drawing.Color.White
        Me.Label5T.Location = New System.Drawing.Point(305, 63)
        Me.Label5T.Margin = New System.Windows.Forms.Padding(1)
        Me.Label5T.Name = "Label5T"
        Me.Label5T.Size = New System.Drawing.Size(114, 31)
        Me.Label5T.TabIndex = 122
        Me.Label5T.Text = "Ширина №2, м:"
        Me.Label5T.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label5T.Visible = False
        '
        'TableLayoutPanel22
        '
        Me.TableLayoutPanel22.ColumnCount = 3
        Me.TableLayoutPanel22.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel22.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel22.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel22.Controls.Add(Me.ComboBox2T, 0, 0)
        Me.TableLayoutPanel22.Controls.Add(Me.Button5T, 1, 0)
        Me.TableLayoutPanel22.Controls.Add(Me.Button6T, 2, 0)
        Me.TableLayoutPanel22.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel22.Location = New System.Drawing.Point(1, 1)
        Me.TableLayoutPanel22.Margin = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel22.Name = "TableLayoutPanel22"
        Me.TableLayoutPanel22.RowCount = 1
        Me.TableLayoutPanel22.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel22.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.TableLayoutPanel22.Size = New System.Drawing.Size(268, 29)
        Me.TableLayoutPanel22.TabIndex = 119
        '
        'ComboBox2T
        '
        Me.ComboBox2T.BackColor = System.Drawing.Color.White
        Me.ComboBox2T.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox2T.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2T.ForeColor = System.Drawing.Color.Black
        Me.ComboBox2T.FormattingEnabled = True
        Me.ComboBox2T.Location = New System.Drawing.Point(1, 1)
        Me.ComboBox2T.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox2T.Name = "ComboBox2T"
        Me.ComboBox2T.Size = New System.Drawing.Size(206, 27)
        Me.ComboBox2T.TabIndex = 2
        '
        'Button5T
        '
        Me.Button5T.BackgroundImage = CType(resources.GetObject("Button5T.BackgroundImage"), System.Drawing.Image)
        Me.Button5T.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button5T.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button5T.Location = New System.Drawing.Point(209, 1)
        Me.Button5T.Margin = New System.Windows.Forms.Padding(1)
        Me.Button5T.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button5T.Name = "Button5T"
        Me.Button5T.Size = New System.Drawing.Size(27, 27)
        Me.Button5T.TabIndex = 113
        Me.ToolTip1.SetToolTip(Me.Button5T, "Добавить участок!")
        Me.Button5T.UseVisualStyleBackColor = True
        '
        'Button6T
        '
        Me.Button6T.BackgroundImage = CType(resources.GetObject("Button6T.BackgroundImage"), System.Drawing.Image)
        Me.Button6T.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button6T.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button6T.Location = New System.Drawing.Point(239, 1)
        Me.Button6T.Margin = New System.Windows.Forms.Padding(1)
        Me.Button6T.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button6T.Name = "Button6T"
        Me.Button6T.Size = New System.Drawing.Size(27, 27)
        Me.Button6T.TabIndex = 114
        Me.ToolTip1.SetToolTip(Me.Button6T, "Удалить участок!")
        Me.Button6T.UseVisualStyleBackColor = True
        '
        'Label4T
        '
        Me.Label4T.AutoSize = True
        Me.Label4T.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label4T.ForeColor = System.Drawing.Color.White
        Me.Label4T.Location = New System.Drawing.Point(332, 32)
        Me.Label4T.Margin = New System.Windows.Forms.Padding(1)
        Me.Label4T.Name = "Label4T"
        Me.Label4T.Size = New System.Drawing.Size(87, 29)
        Me.Label4T.TabIndex = 121
        Me.Label4T.Text = "Ширина, м:"
        Me.Label4T.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox2T
        '
        Me.TextBox2T.BackColor = System.Drawing.Color.White
        Me.TextBox2T.Dock = System.Windows.Forms.DockStyle.Left
        Me.TextBox2T.ForeColor = System.Drawing.Color.Black
        Me.TextBox2T.Location = New System.Drawing.Point(421, 32)
        Me.TextBox2T.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox2T.Name = "TextBox2T"
        Me.TextBox2T.Size = New System.Drawing.Size(90, 26)
        Me.TextBox2T.TabIndex = 119
        Me.TextBox2T.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2T
        '
        Me.Label2T.AutoSize = True
        Me.Label2T.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label2T.ForeColor = System.Drawing.Color.White
        Me.Label2T.Location = New System.Drawing.Point(1, 32)
        Me.Label2T.Margin = New System.Windows.Forms.Padding(1)
        Me.Label2T.Name = "Label2T"
        Me.Label2T.Size = New System.Drawing.Size(93, 29)
        Me.Label2T.TabIndex = 115
        Me.Label2T.Text = "Вид участка:"
        Me.Label2T.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox3T
        '
        Me.ComboBox3T.BackColor = System.Drawing.Color.White
        Me.ComboBox3T.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox3T.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox3T.ForeColor = System.Drawing.Color.Black
        Me.ComboBox3T.FormattingEnabled = True
        Me.ComboBox3T.Items.AddRange(New Object() {"Прямоугольник", "Трапеция"})
        Me.ComboBox3T.Location = New System.Drawing.Point(1, 63)
        Me.ComboBox3T.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox3T.Name = "ComboBox3T"
        Me.ComboBox3T.Size = New System.Drawing.Size(268, 27)
        Me.ComboBox3T.TabIndex = 116
        '
        'Label3T
        '
        Me.Label3T.AutoSize = True
        Me.Label3T.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label3T.ForeColor = System.Drawing.Color.White
        Me.Label3T.Location = New System.Drawing.Point(339, 1)
        Me.Label3T.Margin = New System.Windows.Forms.Padding(1)
        Me.Label3T.Name = "Label3T"
        Me.Label3T.Size = New System.Drawing.Size(80, 29)
        Me.Label3T.TabIndex = 117
        Me.Label3T.Text = "Высота, м:"
        Me.Label3T.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox1T
        '
        Me.TextBox1T.BackColor = System.Drawing.Color.White
        Me.TextBox1T.Dock = System.Windows.Forms.DockStyle.Left
        Me.TextBox1T.ForeColor = System.Drawing.Color.Black
        Me.TextBox1T.Location = New System.Drawing.Point(421, 1)
        Me.TextBox1T.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox1T.Name = "TextBox1T"
        Me.TextBox1T.Size = New System.Drawing.Size(90, 26)
        Me.TextBox1T.TabIndex = 118
        Me.TextBox1T.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox1T
        '
        Me.PictureBox1T.BackColor = System.Drawing.Color.White
        Me.PictureBox1T.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1T.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1T.Name = "PictureBox1T"
        Me.PictureBox1T.Size = New System.Drawing.Size(794, 344)
        Me.PictureBox1T.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1T.TabIndex = 15
        Me.PictureBox1T.TabStop = False
        '
        'Button16
        '
        Me.Button16.BackColor = System.Drawing.Color.White
        Me.Button16.BackgroundImage = CType(resources.GetObject("Button16.BackgroundImage"), System.Drawing.Image)
        Me.Button16.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button16.Location = New System.Drawing.Point(1, 1)
        Me.Button16.Margin = New System.Windows.Forms.Padding(1)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(28, 28)
        Me.Button16.TabIndex = 117
        Me.ToolTip1.SetToolTip(Me.Button16, "Открыть чертеж dwg!")
        Me.Button16.UseVisualStyleBackColor = False
        Me.Button16.Visible = False
        '
        'Button12T
        '
        Me.Button12T.BackColor = System.Drawing.Color.White
        Me.Button12T.BackgroundImage = CType(resources.GetObject("Button12T.BackgroundImage"), System.Drawing.Image)
        Me.Button12T.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button12T.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button12T.Location = New System.Drawing.Point(1, 315)
        Me.Button12T.Margin = New System.Windows.Forms.Padding(1)
        Me.Button12T.Name = "Button12T"
        Me.Button12T.Size = New System.Drawing.Size(28, 28)
        Me.Button12T.TabIndex = 115
        Me.Button12T.UseVisualStyleBackColor = False
        '
        'Button11T
        '
        Me.Button11T.BackColor = System.Drawing.Color.White
        Me.Button11T.BackgroundImage = CType(resources.GetObject("Button11T.BackgroundImage"), System.Drawing.Image)
        Me.Button11T.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button11T.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button11T.Location = New System.Drawing.Point(1, 255)
        Me.Button11T.Margin = New System.Windows.Forms.Padding(1)
        Me.Button11T.Name = "Button11T"
        Me.Button11T.Size = New System.Drawing.Size(28, 28)
        Me.Button11T.TabIndex = 114
        Me.ToolTip1.SetToolTip(Me.Button11T, "Добавить/обновить изображение траншеи!")
        Me.Button11T.UseVisualStyleBackColor = False
        '
        'Button10T
        '
        Me.Button10T.BackColor = System.Drawing.Color.White
        Me.Button10T.BackgroundImage = CType(resources.GetObject("Button10T.BackgroundImage"), System.Drawing.Image)
        Me.Button10T.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button10T.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button10T.Location = New System.Drawing.Point(1, 285)
        Me.Button10T.Margin = New System.Windows.Forms.Padding(1)
        Me.Button10T.Name = "Button10T"
        Me.Button10T.Size = New System.Drawing.Size(28, 28)
        Me.Button10T.TabIndex = 113
        Me.ToolTip1.SetToolTip(Me.Button10T, "Удалить изображение траншеи!")
        Me.Button10T.UseVisualStyleBackColor = False
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.GroupBox6.Controls.Add(Me.TextBox24T)
        Me.GroupBox6.Controls.Add(Me.Label24T)
        Me.GroupBox6.Controls.Add(Me.TextBox23T)
        Me.GroupBox6.Controls.Add(Me.CheckBox1T)
        Me.GroupBox6.Controls.Add(Me.TextBox22T)
        Me.GroupBox6.Controls.Add(Me.Label22T)
        Me.GroupBox6.Controls.Add(Me.TextBox21T)
        Me.GroupBox6.Controls.Add(Me.Label21T)
        Me.GroupBox6.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox6.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox6.ForeColor = System.Drawing.Color.White
        Me.GroupBox6.Location = New System.Drawing.Point(5, 5)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(300, 346)
        Me.GroupBox6.TabIndex = 119
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Параметры для построения трубы:"
        '
        'TextBox24T
        '
        Me.TextBox24T.BackColor = System.Drawing.Color.White
        Me.TextBox24T.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox24T.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox24T.ForeColor = System.Drawing.Color.Black
        Me.TextBox24T.Location = New System.Drawing.Point(3, 181)
        Me.TextBox24T.MaximumSize = New System.Drawing.Size(150, 26)
        Me.TextBox24T.Name = "TextBox24T"
        Me.TextBox24T.Size = New System.Drawing.Size(150, 26)
        Me.TextBox24T.TabIndex = 130
        Me.TextBox24T.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label24T
        '
        Me.Label24T.AutoSize = True
        Me.Label24T.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label24T.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label24T.ForeColor = System.Drawing.Color.White
        Me.Label24T.Location = New System.Drawing.Point(3, 162)
        Me.Label24T.Name = "Label24T"
        Me.Label24T.Size = New System.Drawing.Size(187, 19)
        Me.Label24T.TabIndex = 129
        Me.Label24T.Text = "Высота трубного блока, м:"
        '
        'TextBox23T
        '
        Me.TextBox23T.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TextBox23T.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox23T.Enabled = False
        Me.TextBox23T.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox23T.ForeColor = System.Drawing.Color.Black
        Me.TextBox23T.Location = New System.Drawing.Point(3, 136)
        Me.TextBox23T.MaximumSize = New System.Drawing.Size(150, 26)
        Me.TextBox23T.Name = "TextBox23T"
        Me.TextBox23T.Size = New System.Drawing.Size(150, 26)
        Me.TextBox23T.TabIndex = 128
        Me.TextBox23T.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CheckBox1T
        '
        Me.CheckBox1T.AutoSize = True
        Me.CheckBox1T.Dock = System.Windows.Forms.DockStyle.Top
        Me.CheckBox1T.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.CheckBox1T.Location = New System.Drawing.Point(3, 108)
        Me.CheckBox1T.Name = "CheckBox1T"
        Me.CheckBox1T.Padding = New System.Windows.Forms.Padding(5, 5, 0, 0)
        Me.CheckBox1T.Size = New System.Drawing.Size(294, 28)
        Me.CheckBox1T.TabIndex = 127
        Me.CheckBox1T.Text = "Футляр диаметром, мм"
        Me.CheckBox1T.UseVisualStyleBackColor = True
        '
        'TextBox22T
        '
        Me.TextBox22T.BackColor = System.Drawing.Color.White
        Me.TextBox22T.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox22T.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox22T.ForeColor = System.Drawing.Color.Black
        Me.TextBox22T.Location = New System.Drawing.Point(3, 82)
        Me.TextBox22T.MaximumSize = New System.Drawing.Size(150, 26)
        Me.TextBox22T.Name = "TextBox22T"
        Me.TextBox22T.Size = New System.Drawing.Size(150, 26)
        Me.TextBox22T.TabIndex = 126
        Me.TextBox22T.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label22T
        '
        Me.Label22T.AutoSize = True
        Me.Label22T.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label22T.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label22T.ForeColor = System.Drawing.Color.White
        Me.Label22T.Location = New System.Drawing.Point(3, 63)
        Me.Label22T.Name = "Label22T"
        Me.Label22T.Size = New System.Drawing.Size(133, 19)
        Me.Label22T.TabIndex = 125
        Me.Label22T.Text = "Выступ трубы, мм"
        '
        'TextBox21T
        '
        Me.TextBox21T.BackColor = System.Drawing.Color.White
        Me.TextBox21T.ContextMenuStrip = Me.ContextMenuStrip4
        Me.TextBox21T.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox21T.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox21T.ForeColor = System.Drawing.Color.Black
        Me.TextBox21T.Location = New System.Drawing.Point(3, 37)
        Me.TextBox21T.Name = "TextBox21T"
        Me.TextBox21T.Size = New System.Drawing.Size(294, 26)
        Me.TextBox21T.TabIndex = 124
        Me.TextBox21T.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ContextMenuStrip4
        '
        Me.ContextMenuStrip4.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem6})
        Me.ContextMenuStrip4.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip4.Size = New System.Drawing.Size(138, 26)
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem6.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem6.Image = CType(resources.GetObject("ToolStripMenuItem6.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(137, 22)
        Me.ToolStripMenuItem6.Text = "Добавить - "
        '
        'Label21T
        '
        Me.Label21T.AutoSize = True
        Me.Label21T.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label21T.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label21T.ForeColor = System.Drawing.Color.White
        Me.Label21T.Location = New System.Drawing.Point(3, 18)
        Me.Label21T.Name = "Label21T"
        Me.Label21T.Size = New System.Drawing.Size(220, 19)
        Me.Label21T.TabIndex = 123
        Me.Label21T.Text = "Наименование трубного блока:"
        '
        'DataGridView2T
        '
        Me.DataGridView2T.AllowUserToAddRows = False
        Me.DataGridView2T.AllowUserToDeleteRows = False
        Me.DataGridView2T.AllowUserToResizeRows = False
    End Sub

End Class
