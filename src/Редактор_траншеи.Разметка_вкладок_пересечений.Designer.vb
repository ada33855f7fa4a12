Partial Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart12()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Редактор_траншеи))
        Dim DataGridViewCellStyle92 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle93 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle94 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle95 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle96 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle97 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle98 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle99 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label86.Text = "1. Наименование траншеи:"
        Me.Label86.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.TabControl5.Controls.Add(Me.TabPage26)
        Me.TabControl5.Controls.Add(Me.TabPage27)
        Me.TabControl5.Controls.Add(Me.TabPage28)
        Me.TabControl5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl5.Location = New System.Drawing.Point(0, 0)
        Me.TabControl5.Name = "TabControl5"
        Me.TabControl5.SelectedIndex = 0
        Me.TabControl5.Size = New System.Drawing.Size(836, 380)
        Me.TabControl5.TabIndex = 1
        '
        'TabPage26
        '
        Me.TabPage26.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage26.Controls.Add(Me.PictureBox1T)
        Me.TabPage26.Controls.Add(Me.TableLayoutPanel83)
        Me.TabPage26.Location = New System.Drawing.Point(4, 28)
        Me.TabPage26.Name = "TabPage26"
        Me.TabPage26.Size = New System.Drawing.Size(828, 348)
        Me.TabPage26.TabIndex = 0
        Me.TabPage26.Text = "Изображение траншеи"
        Me.TabPage26.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel83
        '
        Me.TableLayoutPanel83.ColumnCount = 1
        Me.TableLayoutPanel83.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel83.Controls.Add(Me.Button12T, 0, 4)
        Me.TableLayoutPanel83.Controls.Add(Me.Button16, 0, 0)
        Me.TableLayoutPanel83.Controls.Add(Me.Button10T, 0, 3)
        Me.TableLayoutPanel83.Controls.Add(Me.Button11T, 0, 2)
        Me.TableLayoutPanel83.Dock = System.Windows.Forms.DockStyle.Right
        Me.TableLayoutPanel83.Location = New System.Drawing.Point(794, 0)
        Me.TableLayoutPanel83.Name = "TableLayoutPanel83"
        Me.TableLayoutPanel83.RowCount = 5
        Me.TableLayoutPanel83.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel83.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel83.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel83.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel83.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel83.Size = New System.Drawing.Size(30, 344)
        Me.TableLayoutPanel83.TabIndex = 0
        '
        'TabPage27
        '
        Me.TabPage27.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TabPage27.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage27.Controls.Add(Me.GroupBox6)
        Me.TabPage27.Location = New System.Drawing.Point(4, 22)
        Me.TabPage27.Name = "TabPage27"
        Me.TabPage27.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage27.Size = New System.Drawing.Size(828, 360)
        Me.TabPage27.TabIndex = 1
        Me.TabPage27.Text = "Настройки построения"
        '
        'TabPage28
        '
        Me.TabPage28.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TabPage28.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage28.Controls.Add(Me.DataGridView3)
        Me.TabPage28.Controls.Add(Me.TableLayoutPanel87)
        Me.TabPage28.Location = New System.Drawing.Point(4, 22)
        Me.TabPage28.Name = "TabPage28"
        Me.TabPage28.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage28.Size = New System.Drawing.Size(828, 360)
        Me.TabPage28.TabIndex = 2
        Me.TabPage28.Text = "Геометрия траншеи"
        '
        'DataGridView3
        '
        Me.DataGridView3.AllowUserToAddRows = False
        Me.DataGridView3.AllowUserToDeleteRows = False
        Me.DataGridView3.AllowUserToResizeRows = False
        Me.DataGridView3.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView3.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle92.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle92.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle92.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle92.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle92.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle92.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle92.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView3.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle92
        Me.DataGridView3.ColumnHeadersHeight = 25
        Me.DataGridView3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView3.ColumnHeadersVisible = False
        Me.DataGridView3.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn110, Me.DataGridViewComboBoxColumn6, Me.DataGridViewTextBoxColumn111})
        Me.DataGridView3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView3.EnableHeadersVisualStyles = False
        Me.DataGridView3.GridColor = System.Drawing.Color.Black
        Me.DataGridView3.Location = New System.Drawing.Point(3, 33)
        Me.DataGridView3.Name = "DataGridView3"
        Me.DataGridView3.RowHeadersVisible = False
        Me.DataGridView3.RowHeadersWidth = 10
        Me.DataGridView3.Size = New System.Drawing.Size(818, 320)
        Me.DataGridView3.TabIndex = 122
        '
        'DataGridViewTextBoxColumn110
        '
        DataGridViewCellStyle93.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle93.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle93.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle93.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle93.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn110.DefaultCellStyle = DataGridViewCellStyle93
        Me.DataGridViewTextBoxColumn110.HeaderText = "Наименование"
        Me.DataGridViewTextBoxColumn110.Name = "DataGridViewTextBoxColumn110"
        Me.DataGridViewTextBoxColumn110.ReadOnly = True
        Me.DataGridViewTextBoxColumn110.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn110.ToolTipText = "Наименование"
        Me.DataGridViewTextBoxColumn110.Width = 200
        '
        'DataGridViewComboBoxColumn6
        '
        Me.DataGridViewComboBoxColumn6.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle94.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle94.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle94.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewComboBoxColumn6.DefaultCellStyle = DataGridViewCellStyle94
        Me.DataGridViewComboBoxColumn6.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.DataGridViewComboBoxColumn6.HeaderText = "Марка провода"
        Me.DataGridViewComboBoxColumn6.Name = "DataGridViewComboBoxColumn6"
        Me.DataGridViewComboBoxColumn6.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewComboBoxColumn6.Sorted = True
        Me.DataGridViewComboBoxColumn6.ToolTipText = "Выбор из базы данных"
        '
        'DataGridViewTextBoxColumn111
        '
        DataGridViewCellStyle95.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn111.DefaultCellStyle = DataGridViewCellStyle95
        Me.DataGridViewTextBoxColumn111.HeaderText = "L, м"
        Me.DataGridViewTextBoxColumn111.Name = "DataGridViewTextBoxColumn111"
        Me.DataGridViewTextBoxColumn111.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn111.ToolTipText = "Длина, м"
        Me.DataGridViewTextBoxColumn111.Width = 70
        '
        'TableLayoutPanel87
        '
        Me.TableLayoutPanel87.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TableLayoutPanel87.ColumnCount = 2
        Me.TableLayoutPanel87.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 260.0!))
        Me.TableLayoutPanel87.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel87.Controls.Add(Me.Label90, 0, 0)
        Me.TableLayoutPanel87.Controls.Add(Me.NumericUpDown2, 1, 0)
        Me.TableLayoutPanel87.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel87.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel87.Name = "TableLayoutPanel87"
        Me.TableLayoutPanel87.RowCount = 1
        Me.TableLayoutPanel87.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel87.Size = New System.Drawing.Size(818, 30)
        Me.TableLayoutPanel87.TabIndex = 121
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label90.ForeColor = System.Drawing.Color.White
        Me.Label90.Location = New System.Drawing.Point(1, 1)
        Me.Label90.Margin = New System.Windows.Forms.Padding(1)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(223, 28)
        Me.Label90.TabIndex = 122
        Me.Label90.Text = "Количество цепей/кабелей, шт.:"
        Me.Label90.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NumericUpDown2
        '
        Me.NumericUpDown2.Dock = System.Windows.Forms.DockStyle.Left
        Me.NumericUpDown2.Location = New System.Drawing.Point(262, 2)
        Me.NumericUpDown2.Margin = New System.Windows.Forms.Padding(2)
        Me.NumericUpDown2.Name = "NumericUpDown2"
        Me.NumericUpDown2.ReadOnly = True
        Me.NumericUpDown2.Size = New System.Drawing.Size(70, 26)
        Me.NumericUpDown2.TabIndex = 123
        Me.NumericUpDown2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TabPage29
        '
        Me.TabPage29.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TabPage29.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage29.Controls.Add(Me.SplitContainer11)
        Me.TabPage29.Location = New System.Drawing.Point(4, 4)
        Me.TabPage29.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage29.Name = "TabPage29"
        Me.TabPage29.Size = New System.Drawing.Size(1646, 388)
        Me.TabPage29.TabIndex = 1
        Me.TabPage29.Text = "Заполнение/редактирование спецификации"
        '
        'SplitContainer11
        '
        Me.SplitContainer11.BackColor = System.Drawing.Color.White
        Me.SplitContainer11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer11.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer11.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer11.Name = "SplitContainer11"
        '
        'SplitContainer11.Panel1
        '
        Me.SplitContainer11.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SplitContainer11.Panel1.Controls.Add(Me.ToolStrip7)
        Me.SplitContainer11.Panel1.Controls.Add(Me.GroupBox2T)
        Me.SplitContainer11.Panel1.Controls.Add(Me.GroupBox1T)
        Me.SplitContainer11.Panel1.Padding = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.SplitContainer11.Panel1MinSize = 300
        '
        'SplitContainer11.Panel2
        '
        Me.SplitContainer11.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SplitContainer11.Panel2.Controls.Add(Me.DataGridView1T)
        Me.SplitContainer11.Panel2.Controls.Add(Me.ToolStrip8)
        Me.SplitContainer11.Panel2MinSize = 300
        Me.SplitContainer11.Size = New System.Drawing.Size(1642, 384)
        Me.SplitContainer11.SplitterDistance = 750
        Me.SplitContainer11.SplitterWidth = 3
        Me.SplitContainer11.TabIndex = 116
        '
        'ToolStrip7
        '
        Me.ToolStrip7.AutoSize = False
        Me.ToolStrip7.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ToolStrip7.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip7.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip7.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton7, Me.ToolStripButton8})
        Me.ToolStrip7.Location = New System.Drawing.Point(5, 350)
        Me.ToolStrip7.Name = "ToolStrip7"
        Me.ToolStrip7.Size = New System.Drawing.Size(736, 30)
        Me.ToolStrip7.TabIndex = 131
        Me.ToolStrip7.Text = "ToolStrip7"
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.AutoSize = False
        Me.ToolStripButton7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ToolStripButton7.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButton7.Image = CType(resources.GetObject("ToolStripButton7.Image"), System.Drawing.Image)
        Me.ToolStripButton7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton7.Margin = New System.Windows.Forms.Padding(3, 1, 2, 2)
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ToolStripButton7.Size = New System.Drawing.Size(90, 23)
        Me.ToolStripButton7.Text = "ДОБАВИТЬ"
        Me.ToolStripButton7.ToolTipText = "Добавить к спецификации!"
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton8.Image = CType(resources.GetObject("ToolStripButton8.Image"), System.Drawing.Image)
        Me.ToolStripButton8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Size = New System.Drawing.Size(23, 27)
        Me.ToolStripButton8.Text = "Очистить спецификацию выбранного участка!"
        '
        'ToolStrip8
        '
        Me.ToolStrip8.AutoSize = False
        Me.ToolStrip8.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ToolStrip8.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip8.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip8.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton9, Me.ToolStripSeparator2, Me.ToolStripButton10})
        Me.ToolStrip8.Location = New System.Drawing.Point(0, 350)
        Me.ToolStrip8.Name = "ToolStrip8"
        Me.ToolStrip8.Size = New System.Drawing.Size(885, 30)
        Me.ToolStrip8.TabIndex = 132
        Me.ToolStrip8.Text = "ToolStrip8"
        '
        'ToolStripButton9
        '
        Me.ToolStripButton9.AutoSize = False
        Me.ToolStripButton9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ToolStripButton9.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButton9.Image = CType(resources.GetObject("ToolStripButton9.Image"), System.Drawing.Image)
        Me.ToolStripButton9.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton9.Margin = New System.Windows.Forms.Padding(3, 1, 2, 2)
        Me.ToolStripButton9.Name = "ToolStripButton9"
        Me.ToolStripButton9.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ToolStripButton9.Size = New System.Drawing.Size(65, 23)
        Me.ToolStripButton9.Text = "ВВЕРХ"
        Me.ToolStripButton9.ToolTipText = "Строка вверх!"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Padding = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 30)
        '
        'ToolStripButton10
        '
        Me.ToolStripButton10.AutoSize = False
        Me.ToolStripButton10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ToolStripButton10.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButton10.Image = CType(resources.GetObject("ToolStripButton10.Image"), System.Drawing.Image)
        Me.ToolStripButton10.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton10.Margin = New System.Windows.Forms.Padding(3, 1, 2, 2)
        Me.ToolStripButton10.Name = "ToolStripButton10"
        Me.ToolStripButton10.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ToolStripButton10.Size = New System.Drawing.Size(65, 23)
        Me.ToolStripButton10.Text = "ВНИЗ"
        Me.ToolStripButton10.ToolTipText = "Строка вниз!"
        '
        'TabPage20
        '
        Me.TabPage20.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TabPage20.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage20.Controls.Add(Me.DataGridView2D)
        Me.TabPage20.Controls.Add(Me.TabControl6)
        Me.TabPage20.Controls.Add(Me.TableLayoutPanel4)
        Me.TabPage20.Location = New System.Drawing.Point(4, 28)
        Me.TabPage20.Name = "TabPage20"
        Me.TabPage20.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage20.Size = New System.Drawing.Size(1664, 641)
        Me.TabPage20.TabIndex = 2
        Me.TabPage20.Text = "Пересечение автодороги"
        '
        'TabControl6
        '
        Me.TabControl6.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TabControl6.Controls.Add(Me.TabPage30)
        Me.TabControl6.Controls.Add(Me.TabPage34)
        Me.TabControl6.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabControl6.Location = New System.Drawing.Point(3, 33)
        Me.TabControl6.Name = "TabControl6"
        Me.TabControl6.SelectedIndex = 0
        Me.TabControl6.Size = New System.Drawing.Size(1654, 420)
        Me.TabControl6.TabIndex = 122
        '
        'TabPage30
        '
        Me.TabPage30.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TabPage30.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage30.Controls.Add(Me.SplitContainer12)
        Me.TabPage30.Location = New System.Drawing.Point(4, 4)
        Me.TabPage30.Name = "TabPage30"
        Me.TabPage30.Size = New System.Drawing.Size(1646, 388)
        Me.TabPage30.TabIndex = 0
        Me.TabPage30.Text = "Основные параметры"
        '
        'SplitContainer12
        '
        Me.SplitContainer12.BackColor = System.Drawing.Color.White
        Me.SplitContainer12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer12.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer12.Name = "SplitContainer12"
        '
        'SplitContainer12.Panel1
        '
        Me.SplitContainer12.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SplitContainer12.Panel1.Controls.Add(Me.TableLayoutPanel84)
        Me.SplitContainer12.Panel1.Controls.Add(Me.TableLayoutPanel85)
        Me.SplitContainer12.Panel1.Controls.Add(Me.TableLayoutPanel86)
        Me.SplitContainer12.Panel1.Controls.Add(Me.TableLayoutPanel88)
        Me.SplitContainer12.Panel1.Controls.Add(Me.TableLayoutPanel89)
        Me.SplitContainer12.Panel1.Padding = New System.Windows.Forms.Padding(5)
        Me.SplitContainer12.Panel1MinSize = 250
        '
        'SplitContainer12.Panel2
        '
        Me.SplitContainer12.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SplitContainer12.Panel2.Controls.Add(Me.TabControl7)
        Me.SplitContainer12.Panel2MinSize = 250
        Me.SplitContainer12.Size = New System.Drawing.Size(1642, 384)
        Me.SplitContainer12.SplitterDistance = 799
        Me.SplitContainer12.SplitterWidth = 3
        Me.SplitContainer12.TabIndex = 0
        '
        'TableLayoutPanel84
        '
        Me.TableLayoutPanel84.ColumnCount = 2
        Me.TableLayoutPanel84.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 350.0!))
        Me.TableLayoutPanel84.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel84.Controls.Add(Me.TextBox34D, 0, 0)
        Me.TableLayoutPanel84.Controls.Add(Me.Label89, 0, 0)
        Me.TableLayoutPanel84.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel84.Location = New System.Drawing.Point(5, 125)
        Me.TableLayoutPanel84.Name = "TableLayoutPanel84"
        Me.TableLayoutPanel84.RowCount = 1
        Me.TableLayoutPanel84.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel84.Size = New System.Drawing.Size(785, 30)
        Me.TableLayoutPanel84.TabIndex = 147
        '
        'TextBox34D
        '
        Me.TextBox34D.BackColor = System.Drawing.Color.White
        Me.TextBox34D.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox34D.ForeColor = System.Drawing.Color.Black
        Me.TextBox34D.Location = New System.Drawing.Point(351, 1)
        Me.TextBox34D.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox34D.Name = "TextBox34D"
        Me.TextBox34D.Size = New System.Drawing.Size(433, 26)
        Me.TextBox34D.TabIndex = 119
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label89.ForeColor = System.Drawing.Color.White
        Me.Label89.Location = New System.Drawing.Point(1, 1)
        Me.Label89.Margin = New System.Windows.Forms.Padding(1)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(161, 28)
        Me.Label89.TabIndex = 116
        Me.Label89.Text = "5. Описание и прочее:"
        Me.Label89.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel85
        '
        Me.TableLayoutPanel85.ColumnCount = 2
        Me.TableLayoutPanel85.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 350.0!))
        Me.TableLayoutPanel85.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel85.Controls.Add(Me.TextBox33D, 0, 0)
        Me.TableLayoutPanel85.Controls.Add(Me.Label91, 0, 0)
        Me.TableLayoutPanel85.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel85.Location = New System.Drawing.Point(5, 95)
        Me.TableLayoutPanel85.Name = "TableLayoutPanel85"
        Me.TableLayoutPanel85.RowCount = 1
        Me.TableLayoutPanel85.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel85.Size = New System.Drawing.Size(785, 30)
        Me.TableLayoutPanel85.TabIndex = 146
        '
        'TextBox33D
        '
        Me.TextBox33D.BackColor = System.Drawing.Color.White
        Me.TextBox33D.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox33D.ForeColor = System.Drawing.Color.Black
        Me.TextBox33D.Location = New System.Drawing.Point(351, 1)
        Me.TextBox33D.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox33D.Name = "TextBox33D"
        Me.TextBox33D.Size = New System.Drawing.Size(433, 26)
        Me.TextBox33D.TabIndex = 119
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label91.ForeColor = System.Drawing.Color.White
        Me.Label91.Location = New System.Drawing.Point(1, 1)
        Me.Label91.Margin = New System.Windows.Forms.Padding(1)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(190, 28)
        Me.Label91.TabIndex = 116
        Me.Label91.Text = "4. Типовой альбом/проект:"
        Me.Label91.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel86
        '
        Me.TableLayoutPanel86.ColumnCount = 2
        Me.TableLayoutPanel86.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 350.0!))
        Me.TableLayoutPanel86.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel86.Controls.Add(Me.TextBox32D, 0, 0)
        Me.TableLayoutPanel86.Controls.Add(Me.Label92, 0, 0)
        Me.TableLayoutPanel86.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel86.Location = New System.Drawing.Point(5, 65)
        Me.TableLayoutPanel86.Name = "TableLayoutPanel86"
        Me.TableLayoutPanel86.RowCount = 1
        Me.TableLayoutPanel86.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel86.Size = New System.Drawing.Size(785, 30)
        Me.TableLayoutPanel86.TabIndex = 145
        '
        'TextBox32D
        '
        Me.TextBox32D.BackColor = System.Drawing.Color.White
        Me.TextBox32D.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox32D.ForeColor = System.Drawing.Color.Black
        Me.TextBox32D.Location = New System.Drawing.Point(351, 1)
        Me.TextBox32D.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox32D.Name = "TextBox32D"
        Me.TextBox32D.Size = New System.Drawing.Size(433, 26)
        Me.TextBox32D.TabIndex = 119
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label92.ForeColor = System.Drawing.Color.White
        Me.Label92.Location = New System.Drawing.Point(1, 1)
        Me.Label92.Margin = New System.Windows.Forms.Padding(1)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(301, 28)
        Me.Label92.TabIndex = 116
        Me.Label92.Text = "3. Наименование траншеи для ведомостей:"
        Me.Label92.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel88
        '
        Me.TableLayoutPanel88.ColumnCount = 2
        Me.TableLayoutPanel88.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 350.0!))
        Me.TableLayoutPanel88.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel88.Controls.Add(Me.ComboBox31D, 0, 0)
        Me.TableLayoutPanel88.Controls.Add(Me.Label93, 0, 0)
        Me.TableLayoutPanel88.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel88.Location = New System.Drawing.Point(5, 35)
        Me.TableLayoutPanel88.Name = "TableLayoutPanel88"
        Me.TableLayoutPanel88.RowCount = 1
        Me.TableLayoutPanel88.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel88.Size = New System.Drawing.Size(785, 30)
        Me.TableLayoutPanel88.TabIndex = 144
        '
        'ComboBox31D
        '
        Me.ComboBox31D.BackColor = System.Drawing.Color.White
        Me.ComboBox31D.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox31D.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox31D.ForeColor = System.Drawing.Color.Black
        Me.ComboBox31D.FormattingEnabled = True
        Me.ComboBox31D.Items.AddRange(New Object() {"0,4 кВ", "6-10 кВ", "20 кВ", "35 кВ", "110 кВ", "220 кВ", "500 кВ", "Наружное освещение"})
        Me.ComboBox31D.Location = New System.Drawing.Point(351, 1)
        Me.ComboBox31D.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox31D.Name = "ComboBox31D"
        Me.ComboBox31D.Size = New System.Drawing.Size(433, 27)
        Me.ComboBox31D.TabIndex = 117
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label93.ForeColor = System.Drawing.Color.White
        Me.Label93.Location = New System.Drawing.Point(1, 1)
        Me.Label93.Margin = New System.Windows.Forms.Padding(1)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(247, 28)
        Me.Label93.TabIndex = 116
        Me.Label93.Text = "2. Категория/напряжение траншеи:"
        Me.Label93.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel89
        '
        Me.TableLayoutPanel89.ColumnCount = 2
        Me.TableLayoutPanel89.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 350.0!))
        Me.TableLayoutPanel89.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel89.Controls.Add(Me.TextBox30D, 0, 0)
        Me.TableLayoutPanel89.Controls.Add(Me.Label94, 0, 0)
        Me.TableLayoutPanel89.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel89.Location = New System.Drawing.Point(5, 5)
        Me.TableLayoutPanel89.Name = "TableLayoutPanel89"
        Me.TableLayoutPanel89.RowCount = 1
        Me.TableLayoutPanel89.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel89.Size = New System.Drawing.Size(785, 30)
        Me.TableLayoutPanel89.TabIndex = 143
        '
        'TextBox30D
        '
        Me.TextBox30D.BackColor = System.Drawing.Color.White
        Me.TextBox30D.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox30D.ForeColor = System.Drawing.Color.Black
        Me.TextBox30D.Location = New System.Drawing.Point(351, 1)
        Me.TextBox30D.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox30D.Name = "TextBox30D"
        Me.TextBox30D.Size = New System.Drawing.Size(433, 26)
        Me.TextBox30D.TabIndex = 119
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label94.ForeColor = System.Drawing.Color.White
        Me.Label94.Location = New System.Drawing.Point(1, 1)
        Me.Label94.Margin = New System.Windows.Forms.Padding(1)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(191, 28)
        Me.Label94.TabIndex = 116
        Me.Label94.Text = "1. Наименование траншеи:"
        Me.Label94.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabControl7
        '
        Me.TabControl7.Controls.Add(Me.TabPage31)
        Me.TabControl7.Controls.Add(Me.TabPage32)
        Me.TabControl7.Controls.Add(Me.TabPage33)
        Me.TabControl7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl7.Location = New System.Drawing.Point(0, 0)
        Me.TabControl7.Name = "TabControl7"
        Me.TabControl7.SelectedIndex = 0
        Me.TabControl7.Size = New System.Drawing.Size(836, 380)
        Me.TabControl7.TabIndex = 1
        '
        'TabPage31
        '
        Me.TabPage31.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage31.Controls.Add(Me.PictureBox1D)
        Me.TabPage31.Controls.Add(Me.TableLayoutPanel90)
        Me.TabPage31.Location = New System.Drawing.Point(4, 28)
        Me.TabPage31.Name = "TabPage31"
        Me.TabPage31.Size = New System.Drawing.Size(828, 348)
        Me.TabPage31.TabIndex = 0
        Me.TabPage31.Text = "Изображение траншеи"
        Me.TabPage31.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel90
        '
        Me.TableLayoutPanel90.ColumnCount = 1
        Me.TableLayoutPanel90.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel90.Controls.Add(Me.Button12D, 0, 4)
        Me.TableLayoutPanel90.Controls.Add(Me.Button17, 0, 0)
        Me.TableLayoutPanel90.Controls.Add(Me.Button10D, 0, 3)
        Me.TableLayoutPanel90.Controls.Add(Me.Button11D, 0, 2)
        Me.TableLayoutPanel90.Dock = System.Windows.Forms.DockStyle.Right
        Me.TableLayoutPanel90.Location = New System.Drawing.Point(794, 0)
        Me.TableLayoutPanel90.Name = "TableLayoutPanel90"
        Me.TableLayoutPanel90.RowCount = 5
        Me.TableLayoutPanel90.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel90.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel90.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel90.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel90.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel90.Size = New System.Drawing.Size(30, 344)
        Me.TableLayoutPanel90.TabIndex = 0
        '
        'TabPage32
        '
        Me.TabPage32.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TabPage32.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage32.Controls.Add(Me.GroupBox7)
        Me.TabPage32.Location = New System.Drawing.Point(4, 22)
        Me.TabPage32.Name = "TabPage32"
        Me.TabPage32.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage32.Size = New System.Drawing.Size(828, 360)
        Me.TabPage32.TabIndex = 1
        Me.TabPage32.Text = "Настройки построения"
        '
        'TabPage33
        '
        Me.TabPage33.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TabPage33.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage33.Controls.Add(Me.DataGridView5)
        Me.TabPage33.Controls.Add(Me.TableLayoutPanel91)
        Me.TabPage33.Location = New System.Drawing.Point(4, 22)
        Me.TabPage33.Name = "TabPage33"
        Me.TabPage33.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage33.Size = New System.Drawing.Size(828, 360)
        Me.TabPage33.TabIndex = 2
        Me.TabPage33.Text = "Геометрия траншеи"
        '
        'DataGridView5
        '
        Me.DataGridView5.AllowUserToAddRows = False
        Me.DataGridView5.AllowUserToDeleteRows = False
        Me.DataGridView5.AllowUserToResizeRows = False
        Me.DataGridView5.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView5.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle96.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle96.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle96.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle96.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle96.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle96.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle96.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView5.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle96
        Me.DataGridView5.ColumnHeadersHeight = 25
        Me.DataGridView5.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView5.ColumnHeadersVisible = False
        Me.DataGridView5.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn112, Me.DataGridViewComboBoxColumn7, Me.DataGridViewTextBoxColumn113})
        Me.DataGridView5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView5.EnableHeadersVisualStyles = False
        Me.DataGridView5.GridColor = System.Drawing.Color.Black
        Me.DataGridView5.Location = New System.Drawing.Point(3, 33)
        Me.DataGridView5.Name = "DataGridView5"
        Me.DataGridView5.RowHeadersVisible = False
        Me.DataGridView5.RowHeadersWidth = 10
        Me.DataGridView5.Size = New System.Drawing.Size(818, 320)
        Me.DataGridView5.TabIndex = 122
        '
        'DataGridViewTextBoxColumn112
        '
        DataGridViewCellStyle97.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle97.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle97.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle97.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle97.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn112.DefaultCellStyle = DataGridViewCellStyle97
        Me.DataGridViewTextBoxColumn112.HeaderText = "Наименование"
        Me.DataGridViewTextBoxColumn112.Name = "DataGridViewTextBoxColumn112"
        Me.DataGridViewTextBoxColumn112.ReadOnly = True
        Me.DataGridViewTextBoxColumn112.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn112.ToolTipText = "Наименование"
        Me.DataGridViewTextBoxColumn112.Width = 200
        '
        'DataGridViewComboBoxColumn7
        '
        Me.DataGridViewComboBoxColumn7.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle98.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle98.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle98.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewComboBoxColumn7.DefaultCellStyle = DataGridViewCellStyle98
        Me.DataGridViewComboBoxColumn7.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.DataGridViewComboBoxColumn7.HeaderText = "Марка провода"
        Me.DataGridViewComboBoxColumn7.Name = "DataGridViewComboBoxColumn7"
        Me.DataGridViewComboBoxColumn7.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewComboBoxColumn7.Sorted = True
        Me.DataGridViewComboBoxColumn7.ToolTipText = "Выбор из базы данных"
        '
        'DataGridViewTextBoxColumn113
        '
        DataGridViewCellStyle99.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn113.DefaultCellStyle = DataGridViewCellStyle99
        Me.DataGridViewTextBoxColumn113.HeaderText = "L, м"
        Me.DataGridViewTextBoxColumn113.Name = "DataGridViewTextBoxColumn113"
        Me.DataGridViewTextBoxColumn113.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn113.ToolTipText = "Длина, м"
        Me.DataGridViewTextBoxColumn113.Width = 70
        '
        'TableLayoutPanel91
        '
        Me.TableLayoutPanel91.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TableLayoutPanel91.ColumnCount = 2
        Me.TableLayoutPanel91.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 260.0!))
        Me.TableLayoutPanel91.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel91.Controls.Add(Me.Label98, 0, 0)
        Me.TableLayoutPanel91.Controls.Add(Me.NumericUpDown3, 1, 0)
        Me.TableLayoutPanel91.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel91.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel91.Name = "TableLayoutPanel91"
        Me.TableLayoutPanel91.RowCount = 1
        Me.TableLayoutPanel91.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel91.Size = New System.Drawing.Size(818, 30)
        Me.TableLayoutPanel91.TabIndex = 121
        '
        'Label98
        '
        Me.Label98.AutoSize = True
        Me.Label98.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label98.ForeColor = System.Drawing.Color.White
        Me.Label98.Location = New System.Drawing.Point(1, 1)
        Me.Label98.Margin = New System.Windows.Forms.Padding(1)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(223, 28)
        Me.Label98.TabIndex = 122
        Me.Label98.Text = "Количество цепей/кабелей, шт.:"
        Me.Label98.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NumericUpDown3
        '
        Me.NumericUpDown3.Dock = System.Windows.Forms.DockStyle.Left
        Me.NumericUpDown3.Location = New System.Drawing.Point(262, 2)
        Me.NumericUpDown3.Margin = New System.Windows.Forms.Padding(2)
        Me.NumericUpDown3.Name = "NumericUpDown3"
        Me.NumericUpDown3.ReadOnly = True
        Me.NumericUpDown3.Size = New System.Drawing.Size(70, 26)
        Me.NumericUpDown3.TabIndex = 123
        Me.NumericUpDown3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TabPage34
        '
        Me.TabPage34.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TabPage34.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage34.Controls.Add(Me.SplitContainer13)
        Me.TabPage34.Location = New System.Drawing.Point(4, 4)
        Me.TabPage34.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage34.Name = "TabPage34"
        Me.TabPage34.Size = New System.Drawing.Size(1646, 388)
        Me.TabPage34.TabIndex = 1
        Me.TabPage34.Text = "Заполнение/редактирование спецификации"
        '
        'SplitContainer13
        '
        Me.SplitContainer13.BackColor = System.Drawing.Color.White
        Me.SplitContainer13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer13.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer13.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer13.Name = "SplitContainer13"
        '
        'SplitContainer13.Panel1
        '
        Me.SplitContainer13.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SplitContainer13.Panel1.Controls.Add(Me.ToolStrip9)
        Me.SplitContainer13.Panel1.Controls.Add(Me.GroupBox2D)
        Me.SplitContainer13.Panel1.Controls.Add(Me.GroupBox1D)
        Me.SplitContainer13.Panel1.Padding = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.SplitContainer13.Panel1MinSize = 300
        '
        'SplitContainer13.Panel2
        '
        Me.SplitContainer13.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SplitContainer13.Panel2.Controls.Add(Me.DataGridView1D)
        Me.SplitContainer13.Panel2.Controls.Add(Me.ToolStrip10)
        Me.SplitContainer13.Panel2MinSize = 300
        Me.SplitContainer13.Size = New System.Drawing.Size(1642, 384)
        Me.SplitContainer13.SplitterDistance = 750
        Me.SplitContainer13.SplitterWidth = 3
        Me.SplitContainer13.TabIndex = 116
        '
        'ToolStrip9
        '
        Me.ToolStrip9.AutoSize = False
        Me.ToolStrip9.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ToolStrip9.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip9.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip9.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton11, Me.ToolStripButton12})
        Me.ToolStrip9.Location = New System.Drawing.Point(5, 350)
        Me.ToolStrip9.Name = "ToolStrip9"
        Me.ToolStrip9.Size = New System.Drawing.Size(736, 30)
        Me.ToolStrip9.TabIndex = 132
        Me.ToolStrip9.Text = "ToolStrip9"
        '
        'ToolStripButton11
        '
        Me.ToolStripButton11.AutoSize = False
        Me.ToolStripButton11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ToolStripButton11.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButton11.Image = CType(resources.GetObject("ToolStripButton11.Image"), System.Drawing.Image)
        Me.ToolStripButton11.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton11.Margin = New System.Windows.Forms.Padding(3, 1, 2, 2)
        Me.ToolStripButton11.Name = "ToolStripButton11"
        Me.ToolStripButton11.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ToolStripButton11.Size = New System.Drawing.Size(90, 23)
        Me.ToolStripButton11.Text = "ДОБАВИТЬ"
        Me.ToolStripButton11.ToolTipText = "Добавить к спецификации!"
        '
        'ToolStripButton12
        '
        Me.ToolStripButton12.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton12.Image = CType(resources.GetObject("ToolStripButton12.Image"), System.Drawing.Image)
        Me.ToolStripButton12.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton12.Name = "ToolStripButton12"
        Me.ToolStripButton12.Size = New System.Drawing.Size(23, 27)
        Me.ToolStripButton12.Text = "Очистить спецификацию выбранного участка!"
        '
        'ToolStrip10
        '
        Me.ToolStrip10.AutoSize = False
        Me.ToolStrip10.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ToolStrip10.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip10.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip10.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton13, Me.ToolStripSeparator3, Me.ToolStripButton15})
        Me.ToolStrip10.Location = New System.Drawing.Point(0, 350)
        Me.ToolStrip10.Name = "ToolStrip10"
        Me.ToolStrip10.Size = New System.Drawing.Size(885, 30)
        Me.ToolStrip10.TabIndex = 133
        Me.ToolStrip10.Text = "ToolStrip10"
        '
        'ToolStripButton13
        '
        Me.ToolStripButton13.AutoSize = False
        Me.ToolStripButton13.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ToolStripButton13.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButton13.Image = CType(resources.GetObject("ToolStripButton13.Image"), System.Drawing.Image)
        Me.ToolStripButton13.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton13.Margin = New System.Windows.Forms.Padding(3, 1, 2, 2)
        Me.ToolStripButton13.Name = "ToolStripButton13"
        Me.ToolStripButton13.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ToolStripButton13.Size = New System.Drawing.Size(65, 23)
        Me.ToolStripButton13.Text = "ВВЕРХ"
        Me.ToolStripButton13.ToolTipText = "Строка вверх!"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Padding = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 30)
        '
        'ToolStripButton15
        '
        Me.ToolStripButton15.AutoSize = False
        Me.ToolStripButton15.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ToolStripButton15.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButton15.Image = CType(resources.GetObject("ToolStripButton15.Image"), System.Drawing.Image)
        Me.ToolStripButton15.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton15.Margin = New System.Windows.Forms.Padding(3, 1, 2, 2)
        Me.ToolStripButton15.Name = "ToolStripButton15"
        Me.ToolStripButton15.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ToolStripButton15.Size = New System.Drawing.Size(65, 23)
        Me.ToolStripButton15.Text = "ВНИЗ"
        Me.ToolStripButton15.ToolTipText = "Строка вниз!"
        '
        'TabPage21
        '
        Me.TabPage21.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TabPage21.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage21.Controls.Add(Me.DataGridView2G)
        Me.TabPage21.Controls.Add(Me.TabControl8)
        Me.TabPage21.Controls.Add(Me.TableLayoutPanel6)
        Me.TabPage21.Location = New System.Drawing.Point(4, 28)
        Me.TabPage21.Name = "TabPage21"
        Me.TabPage21.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage21.Size = New System.Drawing.Size(1664, 641)
        Me.TabPage21.TabIndex = 3
        Me.TabPage21.Text = "Закрытый переход"
        '
        'TabControl8
        '
        Me.TabControl8.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TabControl8.Controls.Add(Me.TabPage35)
        Me.TabControl8.Controls.Add(Me.TabPage39)
        Me.TabControl8.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabControl8.Location = New System.Drawing.Point(3, 33)
        Me.TabControl8.Name = "TabControl8"
        Me.TabControl8.SelectedIndex = 0
        Me.TabControl8.Size = New System.Drawing.Size(1654, 420)
        Me.TabControl8.TabIndex = 126
        '
        'TabPage35
        '
        Me.TabPage35.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TabPage35.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage35.Controls.Add(Me.SplitContainer14)
        Me.TabPage35.Location = New System.Drawing.Point(4, 4)
        Me.TabPage35.Name = "TabPage35"
        Me.TabPage35.Size = New System.Drawing.Size(1646, 388)
        Me.TabPage35.TabIndex = 0
        Me.TabPage35.Text = "Основные параметры"
        '
        'SplitContainer14
        '
        Me.SplitContainer14.BackColor = System.Drawing.Color.White
        Me.SplitContainer14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer14.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer14.Name = "SplitContainer14"
        '
        'SplitContainer14.Panel1
        '
        Me.SplitContainer14.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SplitContainer14.Panel1.Controls.Add(Me.TableLayoutPanel92)
        Me.SplitContainer14.Panel1.Controls.Add(Me.TableLayoutPanel93)
        Me.SplitContainer14.Panel1.Controls.Add(Me.TableLayoutPanel94)
        Me.SplitContainer14.Panel1.Controls.Add(Me.TableLayoutPanel95)
        Me.SplitContainer14.Panel1.Controls.Add(Me.TableLayoutPanel96)
        Me.SplitContainer14.Panel1.Padding = New System.Windows.Forms.Padding(5)
        Me.SplitContainer14.Panel1MinSize = 250
        '
        'SplitContainer14.Panel2
        '
        Me.SplitContainer14.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SplitContainer14.Panel2.Controls.Add(Me.TabControl9)
        Me.SplitContainer14.Panel2MinSize = 250
        Me.SplitContainer14.Size = New System.Drawing.Size(1642, 384)
        Me.SplitContainer14.SplitterDistance = 799
        Me.SplitContainer14.SplitterWidth = 3
        Me.SplitContainer14.TabIndex = 0
        '
        'TableLayoutPanel92
        '
        Me.TableLayoutPanel92.ColumnCount = 2
        Me.TableLayoutPanel92.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 350.0!))
        Me.TableLayoutPanel92.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel92.Controls.Add(Me.TextBox34G, 0, 0)
        Me.TableLayoutPanel92.Controls.Add(Me.Label96, 0, 0)
        Me.TableLayoutPanel92.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel92.Location = New System.Drawing.Point(5, 125)
        Me.TableLayoutPanel92.Name = "TableLayoutPanel92"
        Me.TableLayoutPanel92.RowCount = 1
        Me.TableLayoutPanel92.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel92.Size = New System.Drawing.Size(785, 30)
        Me.TableLayoutPanel92.TabIndex = 147
        '
        'TextBox34G
        '
        Me.TextBox34G.BackColor = System.Drawing.Color.White
        Me.TextBox34G.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox34G.ForeColor = System.Drawing.Color.Black
        Me.TextBox34G.Location = New System.Drawing.Point(351, 1)
        Me.TextBox34G.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox34G.Name = "TextBox34G"
        Me.TextBox34G.Size = New System.Drawing.Size(433, 26)
        Me.TextBox34G.TabIndex = 119
        '
        'Label96
        '
        Me.Label96.AutoSize = True
        Me.Label96.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label96.ForeColor = System.Drawing.Color.White
        Me.Label96.Location = New System.Drawing.Point(1, 1)
        Me.Label96.Margin = New System.Windows.Forms.Padding(1)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(161, 28)
        Me.Label96.TabIndex = 116
        Me.Label96.Text = "5. Описание и прочее:"
        Me.Label96.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel93
        '
        Me.TableLayoutPanel93.ColumnCount = 2
        Me.TableLayoutPanel93.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 350.0!))
        Me.TableLayoutPanel93.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel93.Controls.Add(Me.TextBox33G, 0, 0)
        Me.TableLayoutPanel93.Controls.Add(Me.Label97, 0, 0)
        Me.TableLayoutPanel93.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel93.Location = New System.Drawing.Point(5, 95)
        Me.TableLayoutPanel93.Name = "TableLayoutPanel93"
        Me.TableLayoutPanel93.RowCount = 1
        Me.TableLayoutPanel93.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel93.Size = New System.Drawing.Size(785, 30)
        Me.TableLayoutPanel93.TabIndex = 146
        '
        'TextBox33G
        '
        Me.TextBox33G.BackColor = System.Drawing.Color.White
        Me.TextBox33G.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox33G.ForeColor = System.Drawing.Color.Black
        Me.TextBox33G.Location = New System.Drawing.Point(351, 1)
        Me.TextBox33G.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox33G.Name = "TextBox33G"
        Me.TextBox33G.Size = New System.Drawing.Size(433, 26)
        Me.TextBox33G.TabIndex = 119
        '
        'Label97
        '
        Me.Label97.AutoSize = True
        Me.Label97.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label97.ForeColor = System.Drawing.Color.White
        Me.Label97.Location = New System.Drawing.Point(1, 1)
        Me.Label97.Margin = New System.Windows.Forms.Padding(1)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(190, 28)
        Me.Label97.TabIndex = 116
        Me.Label97.Text = "4. Типовой альбом/проект:"
        Me.Label97.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel94
        '
        Me.TableLayoutPanel94.ColumnCount = 2
        Me.TableLayoutPanel94.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 350.0!))
        Me.TableLayoutPanel94.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel94.Controls.Add(Me.TextBox32G, 0, 0)
        Me.TableLayoutPanel94.Controls.Add(Me.Label99, 0, 0)
        Me.TableLayoutPanel94.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel94.Location = New System.Drawing.Point(5, 65)
        Me.TableLayoutPanel94.Name = "TableLayoutPanel94"
        Me.TableLayoutPanel94.RowCount = 1
        Me.TableLayoutPanel94.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel94.Size = New System.Drawing.Size(785, 30)
        Me.TableLayoutPanel94.TabIndex = 145
        '
        'TextBox32G
        '
        Me.TextBox32G.BackColor = System.Drawing.Color.White
        Me.TextBox32G.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox32G.ForeColor = System.Drawing.Color.Black
        Me.TextBox32G.Location = New System.Drawing.Point(351, 1)
        Me.TextBox32G.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox32G.Name = "TextBox32G"
        Me.TextBox32G.Size = New System.Drawing.Size(433, 26)
        Me.TextBox32G.TabIndex = 119
        '
        'Label99
        '
        Me.Label99.AutoSize = True
        Me.Label99.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label99.ForeColor = System.Drawing.Color.White
        Me.Label99.Location = New System.Drawing.Point(1, 1)
        Me.Label99.Margin = New System.Windows.Forms.Padding(1)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(301, 28)
        Me.Label99.TabIndex = 116
        Me.Label99.Text = "3. Наименование траншеи для ведомостей:"
        Me.Label99.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel95
        '
        Me.TableLayoutPanel95.ColumnCount = 2
        Me.TableLayoutPanel95.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 350.0!))
        Me.TableLayoutPanel95.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel95.Controls.Add(Me.ComboBox31G, 0, 0)
        Me.TableLayoutPanel95.Controls.Add(Me.Label100, 0, 0)
        Me.TableLayoutPanel95.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel95.Location = New System.Drawing.Point(5, 35)
        Me.TableLayoutPanel95.Name = "TableLayoutPanel95"
        Me.TableLayoutPanel95.RowCount = 1
        Me.TableLayoutPanel95.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel95.Size = New System.Drawing.Size(785, 30)
        Me.TableLayoutPanel95.TabIndex = 144
        '
        'ComboBox31G
        '
        Me.ComboBox31G.BackColor = System.Drawing.Color.White
        Me.ComboBox31G.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox31G.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox31G.ForeColor = System.Drawing.Color.Black
        Me.ComboBox31G.FormattingEnabled = True
        Me.ComboBox31G.Items.AddRange(New Object() {"0,4 кВ", "6-10 кВ", "20 кВ", "35 кВ", "110 кВ", "220 кВ", "500 кВ", "Наружное освещение"})
        Me.ComboBox31G.Location = New System.Drawing.Point(351, 1)
        Me.ComboBox31G.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox31G.Name = "ComboBox31G"
        Me.ComboBox31G.Size = New System.Drawing.Size(433, 27)
        Me.ComboBox31G.TabIndex = 117
        '
        'Label100
        '
        Me.Label100.AutoSize = True
        Me.Label100.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label100.ForeColor = System.Drawing.Color.White
        Me.Label100.Location = New System.Drawing.Point(1, 1)
        Me.Label100.Margin = New System.Windows.Forms.Padding(1)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(247, 28)
        Me.Label100.TabIndex = 116
        Me.Label100.Text = "2. Категория/напряжение траншеи:"
        Me.Label100.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel96
        '
        Me.TableLayoutPanel96.ColumnCount = 2
        Me.TableLayoutPanel96.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 350.0!))
        Me.TableLayoutPanel96.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel96.Controls.Add(Me.TextBox30G, 0, 0)
        Me.TableLayoutPanel96.Controls.Add(Me.Label101, 0, 0)
        Me.TableLayoutPanel96.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel96.Location = New System.Drawing.Point(5, 5)
        Me.TableLayoutPanel96.Name = "TableLayoutPanel96"
        Me.TableLayoutPanel96.RowCount = 1
        Me.TableLayoutPanel96.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel96.Size = New System.Drawing.Size(785, 30)
        Me.TableLayoutPanel96.TabIndex = 143
        '
        'TextBox30G
        '
        Me.TextBox30G.BackColor = System.Drawing.Color.White
        Me.TextBox30G.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox30G.ForeColor = System.Drawing.Color.Black
        Me.TextBox30G.Location = New System.Drawing.Point(351, 1)
        Me.TextBox30G.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox30G.Name = "TextBox30G"
        Me.TextBox30G.Size = New System.Drawing.Size(433, 26)
        Me.TextBox30G.TabIndex = 119
        '
        'Label101
        '
        Me.Label101.AutoSize = True
        Me.Label101.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label101.ForeColor = System.Drawing.Color.White
        Me.Label101.Location = New System.Drawing.Point(1, 1)
        Me.Label101.Margin = New System.Windows.Forms.Padding(1)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(191, 28)
        Me.Label101.TabIndex = 116
    End Sub
End Class
