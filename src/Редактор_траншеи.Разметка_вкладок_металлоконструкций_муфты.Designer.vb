Partial Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart13()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Редактор_траншеи))
        Dim DataGridViewCellStyle53 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle54 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle55 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle56 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle57 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle58 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle59 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle60 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Label101.Text = "1. Наименование траншеи:"
        Label101.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        TabControl9.Controls.Add(Me.TabPage36)
        TabControl9.Controls.Add(Me.TabPage37)
        TabControl9.Controls.Add(Me.TabPage38)
        TabControl9.Dock = System.Windows.Forms.DockStyle.Fill
        TabControl9.Location = New System.Drawing.Point(0, 0)
        TabControl9.Name = "TabControl9"
        TabControl9.SelectedIndex = 0
        TabControl9.Size = New System.Drawing.Size(836, 380)
        TabControl9.TabIndex = 1
        '
        'TabPage36
        '
        TabPage36.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        TabPage36.Controls.Add(Me.PictureBox1G)
        TabPage36.Controls.Add(Me.TableLayoutPanel97)
        TabPage36.Location = New System.Drawing.Point(4, 28)
        TabPage36.Name = "TabPage36"
        TabPage36.Size = New System.Drawing.Size(828, 348)
        TabPage36.TabIndex = 0
        TabPage36.Text = "Изображение траншеи"
        TabPage36.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel97
        '
        TableLayoutPanel97.ColumnCount = 1
        TableLayoutPanel97.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel97.Controls.Add(Me.Button12G, 0, 4)
        TableLayoutPanel97.Controls.Add(Me.Button19, 0, 0)
        TableLayoutPanel97.Controls.Add(Me.Button10G, 0, 3)
        TableLayoutPanel97.Controls.Add(Me.Button11G, 0, 2)
        TableLayoutPanel97.Dock = System.Windows.Forms.DockStyle.Right
        TableLayoutPanel97.Location = New System.Drawing.Point(794, 0)
        TableLayoutPanel97.Name = "TableLayoutPanel97"
        TableLayoutPanel97.RowCount = 5
        TableLayoutPanel97.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        TableLayoutPanel97.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel97.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        TableLayoutPanel97.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        TableLayoutPanel97.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        TableLayoutPanel97.Size = New System.Drawing.Size(30, 344)
        TableLayoutPanel97.TabIndex = 0
        '
        'TabPage37
        '
        TabPage37.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        TabPage37.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        TabPage37.Controls.Add(Me.GroupBox10)
        TabPage37.Location = New System.Drawing.Point(4, 22)
        TabPage37.Name = "TabPage37"
        TabPage37.Padding = New System.Windows.Forms.Padding(5)
        TabPage37.Size = New System.Drawing.Size(828, 360)
        TabPage37.TabIndex = 1
        TabPage37.Text = "Настройки построения"
        '
        'TabPage38
        '
        TabPage38.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        TabPage38.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        TabPage38.Controls.Add(Me.DataGridView6)
        TabPage38.Controls.Add(Me.TableLayoutPanel98)
        TabPage38.Location = New System.Drawing.Point(4, 22)
        TabPage38.Name = "TabPage38"
        TabPage38.Padding = New System.Windows.Forms.Padding(3)
        TabPage38.Size = New System.Drawing.Size(828, 360)
        TabPage38.TabIndex = 2
        TabPage38.Text = "Геометрия траншеи"
        '
        'DataGridView6
        '
        DataGridView6.AllowUserToAddRows = False
        DataGridView6.AllowUserToDeleteRows = False
        DataGridView6.AllowUserToResizeRows = False
        DataGridView6.BackgroundColor = System.Drawing.Color.White
        DataGridView6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridView6.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle53.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle53.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle53.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle53.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle53.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle53.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle53.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridView6.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle53
        DataGridView6.ColumnHeadersHeight = 25
        DataGridView6.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridView6.ColumnHeadersVisible = False
        DataGridView6.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn114, Me.DataGridViewComboBoxColumn8, Me.DataGridViewTextBoxColumn115})
        DataGridView6.Dock = System.Windows.Forms.DockStyle.Fill
        DataGridView6.EnableHeadersVisualStyles = False
        DataGridView6.GridColor = System.Drawing.Color.Black
        DataGridView6.Location = New System.Drawing.Point(3, 33)
        DataGridView6.Name = "DataGridView6"
        DataGridView6.RowHeadersVisible = False
        DataGridView6.RowHeadersWidth = 10
        DataGridView6.Size = New System.Drawing.Size(818, 320)
        DataGridView6.TabIndex = 122
        '
        'DataGridViewTextBoxColumn114
        '
        DataGridViewCellStyle54.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle54.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle54.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle54.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle54.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn114.DefaultCellStyle = DataGridViewCellStyle54
        Me.DataGridViewTextBoxColumn114.HeaderText = "Наименование"
        Me.DataGridViewTextBoxColumn114.Name = "DataGridViewTextBoxColumn114"
        Me.DataGridViewTextBoxColumn114.ReadOnly = True
        Me.DataGridViewTextBoxColumn114.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn114.ToolTipText = "Наименование"
        Me.DataGridViewTextBoxColumn114.Width = 200
        '
        'DataGridViewComboBoxColumn8
        '
        Me.DataGridViewComboBoxColumn8.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle55.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle55.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle55.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewComboBoxColumn8.DefaultCellStyle = DataGridViewCellStyle55
        Me.DataGridViewComboBoxColumn8.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.DataGridViewComboBoxColumn8.HeaderText = "Марка провода"
        Me.DataGridViewComboBoxColumn8.Name = "DataGridViewComboBoxColumn8"
        Me.DataGridViewComboBoxColumn8.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewComboBoxColumn8.Sorted = True
        Me.DataGridViewComboBoxColumn8.ToolTipText = "Выбор из базы данных"
        '
        'DataGridViewTextBoxColumn115
        '
        DataGridViewCellStyle56.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn115.DefaultCellStyle = DataGridViewCellStyle56
        Me.DataGridViewTextBoxColumn115.HeaderText = "L, м"
        Me.DataGridViewTextBoxColumn115.Name = "DataGridViewTextBoxColumn115"
        Me.DataGridViewTextBoxColumn115.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn115.ToolTipText = "Длина, м"
        Me.DataGridViewTextBoxColumn115.Width = 70
        '
        'TableLayoutPanel98
        '
        TableLayoutPanel98.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        TableLayoutPanel98.ColumnCount = 2
        TableLayoutPanel98.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 260.0!))
        TableLayoutPanel98.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel98.Controls.Add(Me.Label102, 0, 0)
        TableLayoutPanel98.Controls.Add(Me.NumericUpDown4, 1, 0)
        TableLayoutPanel98.Dock = System.Windows.Forms.DockStyle.Top
        TableLayoutPanel98.Location = New System.Drawing.Point(3, 3)
        TableLayoutPanel98.Name = "TableLayoutPanel98"
        TableLayoutPanel98.RowCount = 1
        TableLayoutPanel98.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel98.Size = New System.Drawing.Size(818, 30)
        TableLayoutPanel98.TabIndex = 121
        '
        'Label102
        '
        Label102.AutoSize = True
        Label102.Dock = System.Windows.Forms.DockStyle.Left
        Label102.ForeColor = System.Drawing.Color.White
        Label102.Location = New System.Drawing.Point(1, 1)
        Label102.Margin = New System.Windows.Forms.Padding(1)
        Label102.Name = "Label102"
        Label102.Size = New System.Drawing.Size(223, 28)
        Label102.TabIndex = 122
        Label102.Text = "Количество цепей/кабелей, шт.:"
        Label102.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NumericUpDown4
        '
        NumericUpDown4.Dock = System.Windows.Forms.DockStyle.Left
        NumericUpDown4.Location = New System.Drawing.Point(262, 2)
        NumericUpDown4.Margin = New System.Windows.Forms.Padding(2)
        NumericUpDown4.Name = "NumericUpDown4"
        NumericUpDown4.ReadOnly = True
        NumericUpDown4.Size = New System.Drawing.Size(70, 26)
        NumericUpDown4.TabIndex = 123
        NumericUpDown4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TabPage39
        '
        TabPage39.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        TabPage39.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        TabPage39.Controls.Add(Me.SplitContainer15)
        TabPage39.Location = New System.Drawing.Point(4, 4)
        TabPage39.Margin = New System.Windows.Forms.Padding(0)
        TabPage39.Name = "TabPage39"
        TabPage39.Size = New System.Drawing.Size(1646, 388)
        TabPage39.TabIndex = 1
        TabPage39.Text = "Заполнение/редактирование спецификации"
        '
        'SplitContainer15
        '
        SplitContainer15.BackColor = System.Drawing.Color.White
        SplitContainer15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        SplitContainer15.Dock = System.Windows.Forms.DockStyle.Fill
        SplitContainer15.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        SplitContainer15.Location = New System.Drawing.Point(0, 0)
        SplitContainer15.Name = "SplitContainer15"
        '
        'SplitContainer15.Panel1
        '
        SplitContainer15.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        SplitContainer15.Panel1.Controls.Add(Me.ToolStrip11)
        SplitContainer15.Panel1.Controls.Add(Me.GroupBox4)
        SplitContainer15.Panel1.Padding = New System.Windows.Forms.Padding(5, 5, 5, 0)
        SplitContainer15.Panel1MinSize = 300
        '
        'SplitContainer15.Panel2
        '
        SplitContainer15.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        SplitContainer15.Panel2.Controls.Add(Me.GroupBox8)
        SplitContainer15.Panel2MinSize = 300
        SplitContainer15.Size = New System.Drawing.Size(1642, 384)
        SplitContainer15.SplitterDistance = 750
        SplitContainer15.SplitterWidth = 3
        SplitContainer15.TabIndex = 116
        '
        'ToolStrip11
        '
        ToolStrip11.AutoSize = False
        ToolStrip11.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        ToolStrip11.Dock = System.Windows.Forms.DockStyle.Bottom
        ToolStrip11.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        ToolStrip11.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton16, Me.ToolStripButton17})
        ToolStrip11.Location = New System.Drawing.Point(5, 350)
        ToolStrip11.Name = "ToolStrip11"
        ToolStrip11.Size = New System.Drawing.Size(736, 30)
        ToolStrip11.TabIndex = 133
        ToolStrip11.Text = "ToolStrip11"
        '
        'ToolStripButton16
        '
        ToolStripButton16.AutoSize = False
        ToolStripButton16.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        ToolStripButton16.ForeColor = System.Drawing.Color.Black
        ToolStripButton16.Image = CType(resources.GetObject("ToolStripButton16.Image"), System.Drawing.Image)
        ToolStripButton16.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton16.Margin = New System.Windows.Forms.Padding(3, 1, 2, 2)
        ToolStripButton16.Name = "ToolStripButton16"
        ToolStripButton16.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        ToolStripButton16.Size = New System.Drawing.Size(90, 23)
        ToolStripButton16.Text = "ДОБАВИТЬ"
        ToolStripButton16.ToolTipText = "Добавить к спецификации!"
        '
        'ToolStripButton17
        '
        ToolStripButton17.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButton17.Image = CType(resources.GetObject("ToolStripButton17.Image"), System.Drawing.Image)
        ToolStripButton17.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton17.Name = "ToolStripButton17"
        ToolStripButton17.Size = New System.Drawing.Size(23, 27)
        ToolStripButton17.Text = "Очистить спецификацию выбранного участка!"
        '
        'TabPage22
        '
        TabPage22.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        TabPage22.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        TabPage22.Controls.Add(Me.DataGridView2M)
        TabPage22.Controls.Add(Me.TabControl10)
        TabPage22.Controls.Add(Me.TableLayoutPanel48)
        TabPage22.Location = New System.Drawing.Point(4, 28)
        TabPage22.Name = "TabPage22"
        TabPage22.Padding = New System.Windows.Forms.Padding(3)
        TabPage22.Size = New System.Drawing.Size(1664, 641)
        TabPage22.TabIndex = 4
        TabPage22.Text = "Прокладка по металлоконструкциям"
        '
        'TabControl10
        '
        TabControl10.Alignment = System.Windows.Forms.TabAlignment.Bottom
        TabControl10.Controls.Add(Me.TabPage40)
        TabControl10.Controls.Add(Me.TabPage44)
        TabControl10.Dock = System.Windows.Forms.DockStyle.Top
        TabControl10.Location = New System.Drawing.Point(3, 33)
        TabControl10.Name = "TabControl10"
        TabControl10.SelectedIndex = 0
        TabControl10.Size = New System.Drawing.Size(1654, 420)
        TabControl10.TabIndex = 124
        '
        'TabPage40
        '
        TabPage40.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        TabPage40.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        TabPage40.Controls.Add(Me.SplitContainer16)
        TabPage40.Location = New System.Drawing.Point(4, 4)
        TabPage40.Name = "TabPage40"
        TabPage40.Size = New System.Drawing.Size(1646, 388)
        TabPage40.TabIndex = 0
        TabPage40.Text = "Основные параметры"
        '
        'SplitContainer16
        '
        SplitContainer16.BackColor = System.Drawing.Color.White
        SplitContainer16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        SplitContainer16.Dock = System.Windows.Forms.DockStyle.Fill
        SplitContainer16.Location = New System.Drawing.Point(0, 0)
        SplitContainer16.Name = "SplitContainer16"
        '
        'SplitContainer16.Panel1
        '
        SplitContainer16.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        SplitContainer16.Panel1.Controls.Add(Me.TableLayoutPanel99)
        SplitContainer16.Panel1.Controls.Add(Me.TableLayoutPanel100)
        SplitContainer16.Panel1.Controls.Add(Me.TableLayoutPanel101)
        SplitContainer16.Panel1.Controls.Add(Me.TableLayoutPanel102)
        SplitContainer16.Panel1.Controls.Add(Me.TableLayoutPanel103)
        SplitContainer16.Panel1.Padding = New System.Windows.Forms.Padding(5)
        SplitContainer16.Panel1MinSize = 250
        '
        'SplitContainer16.Panel2
        '
        SplitContainer16.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        SplitContainer16.Panel2.Controls.Add(Me.TabControl11)
        SplitContainer16.Panel2MinSize = 250
        SplitContainer16.Size = New System.Drawing.Size(1642, 384)
        SplitContainer16.SplitterDistance = 799
        SplitContainer16.SplitterWidth = 3
        SplitContainer16.TabIndex = 0
        '
        'TableLayoutPanel99
        '
        TableLayoutPanel99.ColumnCount = 2
        TableLayoutPanel99.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 350.0!))
        TableLayoutPanel99.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel99.Controls.Add(Me.TextBox34M, 0, 0)
        TableLayoutPanel99.Controls.Add(Me.Label103, 0, 0)
        TableLayoutPanel99.Dock = System.Windows.Forms.DockStyle.Top
        TableLayoutPanel99.Location = New System.Drawing.Point(5, 125)
        TableLayoutPanel99.Name = "TableLayoutPanel99"
        TableLayoutPanel99.RowCount = 1
        TableLayoutPanel99.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel99.Size = New System.Drawing.Size(785, 30)
        TableLayoutPanel99.TabIndex = 147
        '
        'TextBox34M
        '
        TextBox34M.BackColor = System.Drawing.Color.White
        TextBox34M.Dock = System.Windows.Forms.DockStyle.Fill
        TextBox34M.ForeColor = System.Drawing.Color.Black
        TextBox34M.Location = New System.Drawing.Point(351, 1)
        TextBox34M.Margin = New System.Windows.Forms.Padding(1)
        TextBox34M.Name = "TextBox34M"
        TextBox34M.Size = New System.Drawing.Size(433, 26)
        TextBox34M.TabIndex = 119
        '
        'Label103
        '
        Label103.AutoSize = True
        Label103.Dock = System.Windows.Forms.DockStyle.Left
        Label103.ForeColor = System.Drawing.Color.White
        Label103.Location = New System.Drawing.Point(1, 1)
        Label103.Margin = New System.Windows.Forms.Padding(1)
        Label103.Name = "Label103"
        Label103.Size = New System.Drawing.Size(161, 28)
        Label103.TabIndex = 116
        Label103.Text = "5. Описание и прочее:"
        Label103.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel100
        '
        TableLayoutPanel100.ColumnCount = 2
        TableLayoutPanel100.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 350.0!))
        TableLayoutPanel100.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel100.Controls.Add(Me.TextBox33M, 0, 0)
        TableLayoutPanel100.Controls.Add(Me.Label104, 0, 0)
        TableLayoutPanel100.Dock = System.Windows.Forms.DockStyle.Top
        TableLayoutPanel100.Location = New System.Drawing.Point(5, 95)
        TableLayoutPanel100.Name = "TableLayoutPanel100"
        TableLayoutPanel100.RowCount = 1
        TableLayoutPanel100.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel100.Size = New System.Drawing.Size(785, 30)
        TableLayoutPanel100.TabIndex = 146
        '
        'TextBox33M
        '
        TextBox33M.BackColor = System.Drawing.Color.White
        TextBox33M.Dock = System.Windows.Forms.DockStyle.Fill
        TextBox33M.ForeColor = System.Drawing.Color.Black
        TextBox33M.Location = New System.Drawing.Point(351, 1)
        TextBox33M.Margin = New System.Windows.Forms.Padding(1)
        TextBox33M.Name = "TextBox33M"
        TextBox33M.Size = New System.Drawing.Size(433, 26)
        TextBox33M.TabIndex = 119
        '
        'Label104
        '
        Label104.AutoSize = True
        Label104.Dock = System.Windows.Forms.DockStyle.Left
        Label104.ForeColor = System.Drawing.Color.White
        Label104.Location = New System.Drawing.Point(1, 1)
        Label104.Margin = New System.Windows.Forms.Padding(1)
        Label104.Name = "Label104"
        Label104.Size = New System.Drawing.Size(190, 28)
        Label104.TabIndex = 116
        Label104.Text = "4. Типовой альбом/проект:"
        Label104.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel101
        '
        TableLayoutPanel101.ColumnCount = 2
        TableLayoutPanel101.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 350.0!))
        TableLayoutPanel101.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel101.Controls.Add(Me.TextBox32M, 0, 0)
        TableLayoutPanel101.Controls.Add(Me.Label105, 0, 0)
        TableLayoutPanel101.Dock = System.Windows.Forms.DockStyle.Top
        TableLayoutPanel101.Location = New System.Drawing.Point(5, 65)
        TableLayoutPanel101.Name = "TableLayoutPanel101"
        TableLayoutPanel101.RowCount = 1
        TableLayoutPanel101.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel101.Size = New System.Drawing.Size(785, 30)
        TableLayoutPanel101.TabIndex = 145
        '
        'TextBox32M
        '
        TextBox32M.BackColor = System.Drawing.Color.White
        TextBox32M.Dock = System.Windows.Forms.DockStyle.Fill
        TextBox32M.ForeColor = System.Drawing.Color.Black
        TextBox32M.Location = New System.Drawing.Point(351, 1)
        TextBox32M.Margin = New System.Windows.Forms.Padding(1)
        TextBox32M.Name = "TextBox32M"
        TextBox32M.Size = New System.Drawing.Size(433, 26)
        TextBox32M.TabIndex = 119
        '
        'Label105
        '
        Label105.AutoSize = True
        Label105.Dock = System.Windows.Forms.DockStyle.Left
        Label105.ForeColor = System.Drawing.Color.White
        Label105.Location = New System.Drawing.Point(1, 1)
        Label105.Margin = New System.Windows.Forms.Padding(1)
        Label105.Name = "Label105"
        Label105.Size = New System.Drawing.Size(301, 28)
        Label105.TabIndex = 116
        Label105.Text = "3. Наименование траншеи для ведомостей:"
        Label105.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel102
        '
        TableLayoutPanel102.ColumnCount = 2
        TableLayoutPanel102.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 350.0!))
        TableLayoutPanel102.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel102.Controls.Add(Me.ComboBox31M, 0, 0)
        TableLayoutPanel102.Controls.Add(Me.Label106, 0, 0)
        TableLayoutPanel102.Dock = System.Windows.Forms.DockStyle.Top
        TableLayoutPanel102.Location = New System.Drawing.Point(5, 35)
        TableLayoutPanel102.Name = "TableLayoutPanel102"
        TableLayoutPanel102.RowCount = 1
        TableLayoutPanel102.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel102.Size = New System.Drawing.Size(785, 30)
        TableLayoutPanel102.TabIndex = 144
        '
        'ComboBox31M
        '
        ComboBox31M.BackColor = System.Drawing.Color.White
        ComboBox31M.Dock = System.Windows.Forms.DockStyle.Fill
        ComboBox31M.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox31M.ForeColor = System.Drawing.Color.Black
        ComboBox31M.FormattingEnabled = True
        ComboBox31M.Items.AddRange(New Object() {"0,4 кВ", "6-10 кВ", "20 кВ", "35 кВ", "110 кВ", "220 кВ", "500 кВ", "Наружное освещение"})
        ComboBox31M.Location = New System.Drawing.Point(351, 1)
        ComboBox31M.Margin = New System.Windows.Forms.Padding(1)
        ComboBox31M.Name = "ComboBox31M"
        ComboBox31M.Size = New System.Drawing.Size(433, 27)
        ComboBox31M.TabIndex = 117
        '
        'Label106
        '
        Label106.AutoSize = True
        Label106.Dock = System.Windows.Forms.DockStyle.Left
        Label106.ForeColor = System.Drawing.Color.White
        Label106.Location = New System.Drawing.Point(1, 1)
        Label106.Margin = New System.Windows.Forms.Padding(1)
        Label106.Name = "Label106"
        Label106.Size = New System.Drawing.Size(247, 28)
        Label106.TabIndex = 116
        Label106.Text = "2. Категория/напряжение траншеи:"
        Label106.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel103
        '
        TableLayoutPanel103.ColumnCount = 2
        TableLayoutPanel103.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 350.0!))
        TableLayoutPanel103.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel103.Controls.Add(Me.TextBox30M, 0, 0)
        TableLayoutPanel103.Controls.Add(Me.Label107, 0, 0)
        TableLayoutPanel103.Dock = System.Windows.Forms.DockStyle.Top
        TableLayoutPanel103.Location = New System.Drawing.Point(5, 5)
        TableLayoutPanel103.Name = "TableLayoutPanel103"
        TableLayoutPanel103.RowCount = 1
        TableLayoutPanel103.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel103.Size = New System.Drawing.Size(785, 30)
        TableLayoutPanel103.TabIndex = 143
        '
        'TextBox30M
        '
        TextBox30M.BackColor = System.Drawing.Color.White
        TextBox30M.Dock = System.Windows.Forms.DockStyle.Fill
        TextBox30M.ForeColor = System.Drawing.Color.Black
        TextBox30M.Location = New System.Drawing.Point(351, 1)
        TextBox30M.Margin = New System.Windows.Forms.Padding(1)
        TextBox30M.Name = "TextBox30M"
        TextBox30M.Size = New System.Drawing.Size(433, 26)
        TextBox30M.TabIndex = 119
        '
        'Label107
        '
        Label107.AutoSize = True
        Label107.Dock = System.Windows.Forms.DockStyle.Left
        Label107.ForeColor = System.Drawing.Color.White
        Label107.Location = New System.Drawing.Point(1, 1)
        Label107.Margin = New System.Windows.Forms.Padding(1)
        Label107.Name = "Label107"
        Label107.Size = New System.Drawing.Size(191, 28)
        Label107.TabIndex = 116
        Label107.Text = "1. Наименование траншеи:"
        Label107.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabControl11
        '
        TabControl11.Controls.Add(Me.TabPage41)
        TabControl11.Controls.Add(Me.TabPage42)
        TabControl11.Controls.Add(Me.TabPage43)
        TabControl11.Dock = System.Windows.Forms.DockStyle.Fill
        TabControl11.Location = New System.Drawing.Point(0, 0)
        TabControl11.Name = "TabControl11"
        TabControl11.SelectedIndex = 0
        TabControl11.Size = New System.Drawing.Size(836, 380)
        TabControl11.TabIndex = 1
        '
        'TabPage41
        '
        TabPage41.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        TabPage41.Controls.Add(Me.PictureBox1M)
        TabPage41.Controls.Add(Me.TableLayoutPanel104)
        TabPage41.Location = New System.Drawing.Point(4, 28)
        TabPage41.Name = "TabPage41"
        TabPage41.Size = New System.Drawing.Size(828, 348)
        TabPage41.TabIndex = 0
        TabPage41.Text = "Изображение разреза"
        TabPage41.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel104
        '
        TableLayoutPanel104.ColumnCount = 1
        TableLayoutPanel104.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel104.Controls.Add(Me.Button12M, 0, 4)
        TableLayoutPanel104.Controls.Add(Me.Button11M, 0, 2)
        TableLayoutPanel104.Controls.Add(Me.Button10M, 0, 3)
        TableLayoutPanel104.Controls.Add(Me.Button30, 0, 0)
        TableLayoutPanel104.Dock = System.Windows.Forms.DockStyle.Right
        TableLayoutPanel104.Location = New System.Drawing.Point(794, 0)
        TableLayoutPanel104.Name = "TableLayoutPanel104"
        TableLayoutPanel104.RowCount = 5
        TableLayoutPanel104.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        TableLayoutPanel104.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel104.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        TableLayoutPanel104.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        TableLayoutPanel104.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        TableLayoutPanel104.Size = New System.Drawing.Size(30, 344)
        TableLayoutPanel104.TabIndex = 0
        '
        'TabPage42
        '
        TabPage42.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        TabPage42.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        TabPage42.Controls.Add(Me.GroupBox12)
        TabPage42.Location = New System.Drawing.Point(4, 22)
        TabPage42.Name = "TabPage42"
        TabPage42.Padding = New System.Windows.Forms.Padding(5)
        TabPage42.Size = New System.Drawing.Size(828, 360)
        TabPage42.TabIndex = 1
        TabPage42.Text = "Настройки построения"
        '
        'TabPage43
        '
        TabPage43.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        TabPage43.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        TabPage43.Controls.Add(Me.DataGridView7)
        TabPage43.Controls.Add(Me.TableLayoutPanel105)
        TabPage43.Location = New System.Drawing.Point(4, 22)
        TabPage43.Name = "TabPage43"
        TabPage43.Padding = New System.Windows.Forms.Padding(3)
        TabPage43.Size = New System.Drawing.Size(828, 360)
        TabPage43.TabIndex = 2
        TabPage43.Text = "Геометрия траншеи"
        '
        'DataGridView7
        '
        DataGridView7.AllowUserToAddRows = False
        DataGridView7.AllowUserToDeleteRows = False
        DataGridView7.AllowUserToResizeRows = False
        DataGridView7.BackgroundColor = System.Drawing.Color.White
        DataGridView7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridView7.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle57.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle57.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle57.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle57.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle57.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle57.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle57.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridView7.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle57
        DataGridView7.ColumnHeadersHeight = 25
        DataGridView7.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridView7.ColumnHeadersVisible = False
        DataGridView7.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn116, Me.DataGridViewComboBoxColumn9, Me.DataGridViewTextBoxColumn117})
        DataGridView7.Dock = System.Windows.Forms.DockStyle.Fill
        DataGridView7.EnableHeadersVisualStyles = False
        DataGridView7.GridColor = System.Drawing.Color.Black
        DataGridView7.Location = New System.Drawing.Point(3, 33)
        DataGridView7.Name = "DataGridView7"
        DataGridView7.RowHeadersVisible = False
        DataGridView7.RowHeadersWidth = 10
        DataGridView7.Size = New System.Drawing.Size(818, 320)
        DataGridView7.TabIndex = 122
        '
        'DataGridViewTextBoxColumn116
        '
        DataGridViewCellStyle58.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle58.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle58.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle58.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle58.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn116.DefaultCellStyle = DataGridViewCellStyle58
        Me.DataGridViewTextBoxColumn116.HeaderText = "Наименование"
        Me.DataGridViewTextBoxColumn116.Name = "DataGridViewTextBoxColumn116"
        Me.DataGridViewTextBoxColumn116.ReadOnly = True
        Me.DataGridViewTextBoxColumn116.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn116.ToolTipText = "Наименование"
        Me.DataGridViewTextBoxColumn116.Width = 200
        '
        'DataGridViewComboBoxColumn9
        '
        Me.DataGridViewComboBoxColumn9.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle59.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle59.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle59.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewComboBoxColumn9.DefaultCellStyle = DataGridViewCellStyle59
        Me.DataGridViewComboBoxColumn9.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.DataGridViewComboBoxColumn9.HeaderText = "Марка провода"
        Me.DataGridViewComboBoxColumn9.Name = "DataGridViewComboBoxColumn9"
        Me.DataGridViewComboBoxColumn9.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewComboBoxColumn9.Sorted = True
        Me.DataGridViewComboBoxColumn9.ToolTipText = "Выбор из базы данных"
        '
        'DataGridViewTextBoxColumn117
        '
        DataGridViewCellStyle60.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn117.DefaultCellStyle = DataGridViewCellStyle60
        Me.DataGridViewTextBoxColumn117.HeaderText = "L, м"
        Me.DataGridViewTextBoxColumn117.Name = "DataGridViewTextBoxColumn117"
        Me.DataGridViewTextBoxColumn117.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn117.ToolTipText = "Длина, м"
        Me.DataGridViewTextBoxColumn117.Width = 70
        '
        'TableLayoutPanel105
        '
        TableLayoutPanel105.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        TableLayoutPanel105.ColumnCount = 2
        TableLayoutPanel105.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 260.0!))
        TableLayoutPanel105.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel105.Controls.Add(Me.Label108, 0, 0)
        TableLayoutPanel105.Controls.Add(Me.NumericUpDown5, 1, 0)
        TableLayoutPanel105.Dock = System.Windows.Forms.DockStyle.Top
        TableLayoutPanel105.Location = New System.Drawing.Point(3, 3)
        TableLayoutPanel105.Name = "TableLayoutPanel105"
        TableLayoutPanel105.RowCount = 1
        TableLayoutPanel105.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel105.Size = New System.Drawing.Size(818, 30)
        TableLayoutPanel105.TabIndex = 121
        '
        'Label108
        '
        Label108.AutoSize = True
        Label108.Dock = System.Windows.Forms.DockStyle.Left
        Label108.ForeColor = System.Drawing.Color.White
        Label108.Location = New System.Drawing.Point(1, 1)
        Label108.Margin = New System.Windows.Forms.Padding(1)
        Label108.Name = "Label108"
        Label108.Size = New System.Drawing.Size(223, 28)
        Label108.TabIndex = 122
        Label108.Text = "Количество цепей/кабелей, шт.:"
        Label108.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NumericUpDown5
        '
        NumericUpDown5.Dock = System.Windows.Forms.DockStyle.Left
        NumericUpDown5.Location = New System.Drawing.Point(262, 2)
        NumericUpDown5.Margin = New System.Windows.Forms.Padding(2)
        NumericUpDown5.Name = "NumericUpDown5"
        NumericUpDown5.ReadOnly = True
        NumericUpDown5.Size = New System.Drawing.Size(70, 26)
        NumericUpDown5.TabIndex = 123
        NumericUpDown5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TabPage44
        '
        TabPage44.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        TabPage44.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        TabPage44.Controls.Add(Me.SplitContainer17)
        TabPage44.Location = New System.Drawing.Point(4, 4)
        TabPage44.Margin = New System.Windows.Forms.Padding(0)
        TabPage44.Name = "TabPage44"
        TabPage44.Size = New System.Drawing.Size(1646, 388)
        TabPage44.TabIndex = 1
        TabPage44.Text = "Заполнение/редактирование спецификации"
        '
        'SplitContainer17
        '
        SplitContainer17.BackColor = System.Drawing.Color.White
        SplitContainer17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        SplitContainer17.Dock = System.Windows.Forms.DockStyle.Fill
        SplitContainer17.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        SplitContainer17.Location = New System.Drawing.Point(0, 0)
        SplitContainer17.Name = "SplitContainer17"
        '
        'SplitContainer17.Panel1
        '
        SplitContainer17.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        SplitContainer17.Panel1.Controls.Add(Me.ToolStrip12)
        SplitContainer17.Panel1.Controls.Add(Me.GroupBox9)
        SplitContainer17.Panel1.Padding = New System.Windows.Forms.Padding(5, 5, 5, 0)
        SplitContainer17.Panel1MinSize = 300
        '
        'SplitContainer17.Panel2
        '
        SplitContainer17.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        SplitContainer17.Panel2MinSize = 300
        SplitContainer17.Size = New System.Drawing.Size(1642, 384)
        SplitContainer17.SplitterDistance = 750
        SplitContainer17.SplitterWidth = 3
        SplitContainer17.TabIndex = 116
        '
        'ToolStrip12
        '
        ToolStrip12.AutoSize = False
        ToolStrip12.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        ToolStrip12.Dock = System.Windows.Forms.DockStyle.Bottom
        ToolStrip12.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        ToolStrip12.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton18, Me.ToolStripButton19})
        ToolStrip12.Location = New System.Drawing.Point(5, 350)
        ToolStrip12.Name = "ToolStrip12"
        ToolStrip12.Size = New System.Drawing.Size(736, 30)
        ToolStrip12.TabIndex = 134
        ToolStrip12.Text = "ToolStrip12"
        '
        'ToolStripButton18
        '
        ToolStripButton18.AutoSize = False
        ToolStripButton18.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        ToolStripButton18.ForeColor = System.Drawing.Color.Black
        ToolStripButton18.Image = CType(resources.GetObject("ToolStripButton18.Image"), System.Drawing.Image)
        ToolStripButton18.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton18.Margin = New System.Windows.Forms.Padding(3, 1, 2, 2)
        ToolStripButton18.Name = "ToolStripButton18"
        ToolStripButton18.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        ToolStripButton18.Size = New System.Drawing.Size(90, 23)
        ToolStripButton18.Text = "ДОБАВИТЬ"
        ToolStripButton18.ToolTipText = "Добавить к спецификации!"
        '
        'ToolStripButton19
        '
        ToolStripButton19.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButton19.Image = CType(resources.GetObject("ToolStripButton19.Image"), System.Drawing.Image)
        ToolStripButton19.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton19.Name = "ToolStripButton19"
        ToolStripButton19.Size = New System.Drawing.Size(23, 27)
        ToolStripButton19.Text = "Очистить спецификацию выбранного участка!"
        '
        'ToolStrip3
        '
        ToolStrip3.AutoSize = False
        ToolStrip3.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        ToolStrip3.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel2})
        ToolStrip3.Location = New System.Drawing.Point(0, 0)
        ToolStrip3.Name = "ToolStrip3"
        ToolStrip3.Size = New System.Drawing.Size(1672, 30)
        ToolStrip3.TabIndex = 10
        ToolStrip3.Text = "ToolStrip3"
        '
        'ToolStripLabel2
        '
        ToolStripLabel2.ForeColor = System.Drawing.Color.White
        ToolStripLabel2.Name = "ToolStripLabel2"
        ToolStripLabel2.Size = New System.Drawing.Size(186, 27)
        ToolStripLabel2.Text = "Варианты исполнения траншей:"
        '
        'TabPage14
        '
        TabPage14.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        TabPage14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        TabPage14.Controls.Add(Me.DataGridView2U)
        TabPage14.Controls.Add(Me.TabControl12)
        TabPage14.Controls.Add(Me.TableLayoutPanel5)
        TabPage14.Location = New System.Drawing.Point(4, 28)
        TabPage14.Name = "TabPage14"
        TabPage14.Padding = New System.Windows.Forms.Padding(3)
        TabPage14.Size = New System.Drawing.Size(1676, 707)
        TabPage14.TabIndex = 1
        TabPage14.Text = "Кабельная муфта"
        '
        'TabControl12
        '
        TabControl12.Alignment = System.Windows.Forms.TabAlignment.Bottom
        TabControl12.Controls.Add(Me.TabPage45)
        TabControl12.Controls.Add(Me.TabPage49)
        TabControl12.Dock = System.Windows.Forms.DockStyle.Top
        TabControl12.Location = New System.Drawing.Point(3, 33)
        TabControl12.Name = "TabControl12"
        TabControl12.SelectedIndex = 0
        TabControl12.Size = New System.Drawing.Size(1666, 420)
        TabControl12.TabIndex = 124
        '
        'TabPage45
        '
        TabPage45.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        TabPage45.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        TabPage45.Controls.Add(Me.SplitContainer18)
        TabPage45.Location = New System.Drawing.Point(4, 4)
        TabPage45.Name = "TabPage45"
        TabPage45.Size = New System.Drawing.Size(1658, 388)
        TabPage45.TabIndex = 0
        TabPage45.Text = "Основные параметры"
        '
        'SplitContainer18
        '
        SplitContainer18.BackColor = System.Drawing.Color.White
        SplitContainer18.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        SplitContainer18.Dock = System.Windows.Forms.DockStyle.Fill
        SplitContainer18.Location = New System.Drawing.Point(0, 0)
        SplitContainer18.Name = "SplitContainer18"
        '
        'SplitContainer18.Panel1
        '
        SplitContainer18.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        SplitContainer18.Panel1.Controls.Add(Me.TableLayoutPanel106)
        SplitContainer18.Panel1.Controls.Add(Me.TableLayoutPanel107)
        SplitContainer18.Panel1.Controls.Add(Me.TableLayoutPanel108)
        SplitContainer18.Panel1.Controls.Add(Me.TableLayoutPanel109)
        SplitContainer18.Panel1.Controls.Add(Me.TableLayoutPanel110)
        SplitContainer18.Panel1.Padding = New System.Windows.Forms.Padding(5)
        SplitContainer18.Panel1MinSize = 250
        '
        'SplitContainer18.Panel2
        '
        SplitContainer18.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        SplitContainer18.Panel2.Controls.Add(Me.TabControl13)
        SplitContainer18.Panel2MinSize = 250
        SplitContainer18.Size = New System.Drawing.Size(1654, 384)
        SplitContainer18.SplitterDistance = 800
        SplitContainer18.SplitterWidth = 3
        SplitContainer18.TabIndex = 0
        '
        'TableLayoutPanel106
        '
        TableLayoutPanel106.ColumnCount = 2
        TableLayoutPanel106.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 350.0!))
        TableLayoutPanel106.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel106.Controls.Add(Me.TextBox34U, 0, 0)
        TableLayoutPanel106.Controls.Add(Me.Label110, 0, 0)
        TableLayoutPanel106.Dock = System.Windows.Forms.DockStyle.Top
        TableLayoutPanel106.Location = New System.Drawing.Point(5, 125)
        TableLayoutPanel106.Name = "TableLayoutPanel106"
        TableLayoutPanel106.RowCount = 1
        TableLayoutPanel106.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel106.Size = New System.Drawing.Size(786, 30)
        TableLayoutPanel106.TabIndex = 147
        '
        'TextBox34U
        '
        TextBox34U.BackColor = System.Drawing.Color.White
        TextBox34U.Dock = System.Windows.Forms.DockStyle.Fill
        TextBox34U.ForeColor = System.Drawing.Color.Black
        TextBox34U.Location = New System.Drawing.Point(351, 1)
        TextBox34U.Margin = New System.Windows.Forms.Padding(1)
        TextBox34U.Name = "TextBox34U"
        TextBox34U.Size = New System.Drawing.Size(434, 26)
        TextBox34U.TabIndex = 119
        '
        'Label110
        '
        Label110.AutoSize = True
        Label110.Dock = System.Windows.Forms.DockStyle.Left
        Label110.ForeColor = System.Drawing.Color.White
        Label110.Location = New System.Drawing.Point(1, 1)
        Label110.Margin = New System.Windows.Forms.Padding(1)
        Label110.Name = "Label110"
        Label110.Size = New System.Drawing.Size(161, 28)
        Label110.TabIndex = 116
        Label110.Text = "5. Описание и прочее:"
        Label110.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel107
        '
        TableLayoutPanel107.ColumnCount = 2
        TableLayoutPanel107.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 350.0!))
        TableLayoutPanel107.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel107.Controls.Add(Me.TextBox33U, 0, 0)
        TableLayoutPanel107.Controls.Add(Me.Label111, 0, 0)
        TableLayoutPanel107.Dock = System.Windows.Forms.DockStyle.Top
        TableLayoutPanel107.Location = New System.Drawing.Point(5, 95)
        TableLayoutPanel107.Name = "TableLayoutPanel107"
        TableLayoutPanel107.RowCount = 1
        TableLayoutPanel107.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel107.Size = New System.Drawing.Size(786, 30)
        TableLayoutPanel107.TabIndex = 146
        '
        'TextBox33U
        '
        TextBox33U.BackColor = System.Drawing.Color.White
        TextBox33U.Dock = System.Windows.Forms.DockStyle.Fill
        TextBox33U.ForeColor = System.Drawing.Color.Black
        TextBox33U.Location = New System.Drawing.Point(351, 1)
        TextBox33U.Margin = New System.Windows.Forms.Padding(1)
        TextBox33U.Name = "TextBox33U"
        TextBox33U.Size = New System.Drawing.Size(434, 26)
        TextBox33U.TabIndex = 119
        '
        'Label111
        '
        Label111.AutoSize = True
        Label111.Dock = System.Windows.Forms.DockStyle.Left
        Label111.ForeColor = System.Drawing.Color.White
        Label111.Location = New System.Drawing.Point(1, 1)
        Label111.Margin = New System.Windows.Forms.Padding(1)
        Label111.Name = "Label111"
        Label111.Size = New System.Drawing.Size(190, 28)
        Label111.TabIndex = 116
        Label111.Text = "4. Типовой альбом/проект:"
        Label111.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel108
        '
        TableLayoutPanel108.ColumnCount = 2
        TableLayoutPanel108.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 350.0!))
        TableLayoutPanel108.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel108.Controls.Add(Me.TextBox32U, 0, 0)
        TableLayoutPanel108.Controls.Add(Me.Label112, 0, 0)
        TableLayoutPanel108.Dock = System.Windows.Forms.DockStyle.Top
        TableLayoutPanel108.Location = New System.Drawing.Point(5, 65)
        TableLayoutPanel108.Name = "TableLayoutPanel108"
        TableLayoutPanel108.RowCount = 1
        TableLayoutPanel108.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel108.Size = New System.Drawing.Size(786, 30)
        TableLayoutPanel108.TabIndex = 145
        '
        'TextBox32U
        '
        TextBox32U.BackColor = System.Drawing.Color.White
        TextBox32U.Dock = System.Windows.Forms.DockStyle.Fill
        TextBox32U.ForeColor = System.Drawing.Color.Black
        TextBox32U.Location = New System.Drawing.Point(351, 1)
        TextBox32U.Margin = New System.Windows.Forms.Padding(1)
        TextBox32U.Name = "TextBox32U"
        TextBox32U.Size = New System.Drawing.Size(434, 26)
        TextBox32U.TabIndex = 119
        '
        'Label112
        '
        Label112.AutoSize = True
        Label112.Dock = System.Windows.Forms.DockStyle.Left
        Label112.ForeColor = System.Drawing.Color.White
        Label112.Location = New System.Drawing.Point(1, 1)
        Label112.Margin = New System.Windows.Forms.Padding(1)
        Label112.Name = "Label112"
        Label112.Size = New System.Drawing.Size(301, 28)
        Label112.TabIndex = 116
        Label112.Text = "3. Наименование траншеи для ведомостей:"
        Label112.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel109
        '
        TableLayoutPanel109.ColumnCount = 2
        TableLayoutPanel109.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 350.0!))
        TableLayoutPanel109.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel109.Controls.Add(Me.ComboBox31U, 0, 0)
        TableLayoutPanel109.Controls.Add(Me.Label113, 0, 0)
        TableLayoutPanel109.Dock = System.Windows.Forms.DockStyle.Top
        TableLayoutPanel109.Location = New System.Drawing.Point(5, 35)
        TableLayoutPanel109.Name = "TableLayoutPanel109"
        TableLayoutPanel109.RowCount = 1
        TableLayoutPanel109.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel109.Size = New System.Drawing.Size(786, 30)
        TableLayoutPanel109.TabIndex = 144
        '
        'ComboBox31U
        '
        ComboBox31U.BackColor = System.Drawing.Color.White
        ComboBox31U.Dock = System.Windows.Forms.DockStyle.Fill
        ComboBox31U.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox31U.ForeColor = System.Drawing.Color.Black
        ComboBox31U.FormattingEnabled = True
        ComboBox31U.Items.AddRange(New Object() {"0,4 кВ", "6-10 кВ", "20 кВ", "35 кВ", "110 кВ", "220 кВ", "500 кВ", "Наружное освещение"})
        ComboBox31U.Location = New System.Drawing.Point(351, 1)
        ComboBox31U.Margin = New System.Windows.Forms.Padding(1)
        ComboBox31U.Name = "ComboBox31U"
        ComboBox31U.Size = New System.Drawing.Size(434, 27)
        ComboBox31U.TabIndex = 117
        '
        'Label113
        '
        Label113.AutoSize = True
        Label113.Dock = System.Windows.Forms.DockStyle.Left
        Label113.ForeColor = System.Drawing.Color.White
        Label113.Location = New System.Drawing.Point(1, 1)
        Label113.Margin = New System.Windows.Forms.Padding(1)
        Label113.Name = "Label113"
        Label113.Size = New System.Drawing.Size(247, 28)
        Label113.TabIndex = 116
        Label113.Text = "2. Категория/напряжение траншеи:"
        Label113.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel110
        '
        TableLayoutPanel110.ColumnCount = 2
        TableLayoutPanel110.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 350.0!))
        TableLayoutPanel110.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel110.Controls.Add(Me.TextBox30U, 0, 0)
        TableLayoutPanel110.Controls.Add(Me.Label114, 0, 0)
        TableLayoutPanel110.Dock = System.Windows.Forms.DockStyle.Top
        TableLayoutPanel110.Location = New System.Drawing.Point(5, 5)
        TableLayoutPanel110.Name = "TableLayoutPanel110"
        TableLayoutPanel110.RowCount = 1
        TableLayoutPanel110.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel110.Size = New System.Drawing.Size(786, 30)
        TableLayoutPanel110.TabIndex = 143
        '
        'TextBox30U
        '
        TextBox30U.BackColor = System.Drawing.Color.White
        TextBox30U.Dock = System.Windows.Forms.DockStyle.Fill
        TextBox30U.ForeColor = System.Drawing.Color.Black
        TextBox30U.Location = New System.Drawing.Point(351, 1)
        TextBox30U.Margin = New System.Windows.Forms.Padding(1)
        TextBox30U.Name = "TextBox30U"
        TextBox30U.Size = New System.Drawing.Size(434, 26)
        TextBox30U.TabIndex = 119
        '
        'Label114
        '
        Label114.AutoSize = True
        Label114.Dock = System.Windows.Forms.DockStyle.Left
        Label114.ForeColor = System.Drawing.Color.White
        Label114.Location = New System.Drawing.Point(1, 1)
        Label114.Margin = New System.Windows.Forms.Padding(1)
        Label114.Name = "Label114"
        Label114.Size = New System.Drawing.Size(191, 28)
        Label114.TabIndex = 116
        Label114.Text = "1. Наименование траншеи:"
        Label114.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabControl13
        '
        TabControl13.Controls.Add(Me.TabPage46)
        TabControl13.Controls.Add(Me.TabPage47)
        TabControl13.Dock = System.Windows.Forms.DockStyle.Fill
        TabControl13.Location = New System.Drawing.Point(0, 0)
        TabControl13.Name = "TabControl13"
        TabControl13.SelectedIndex = 0
        TabControl13.Size = New System.Drawing.Size(847, 380)
        TabControl13.TabIndex = 0
        '
        'TabPage46
        '
        TabPage46.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        TabPage46.Controls.Add(Me.PictureBox1U)
        TabPage46.Controls.Add(Me.TableLayoutPanel111)
        TabPage46.Location = New System.Drawing.Point(4, 28)
        TabPage46.Name = "TabPage46"
        TabPage46.Size = New System.Drawing.Size(839, 348)
        TabPage46.TabIndex = 0
        TabPage46.Text = "Изображение котлована"
        TabPage46.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel111
        '
        TableLayoutPanel111.ColumnCount = 1
        TableLayoutPanel111.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel111.Controls.Add(Me.Button12U, 0, 4)
        TableLayoutPanel111.Controls.Add(Me.Button18, 0, 0)
        TableLayoutPanel111.Controls.Add(Me.Button10U, 0, 3)
        TableLayoutPanel111.Controls.Add(Me.Button11U, 0, 2)
        TableLayoutPanel111.Dock = System.Windows.Forms.DockStyle.Right
        TableLayoutPanel111.Location = New System.Drawing.Point(805, 0)
        TableLayoutPanel111.Name = "TableLayoutPanel111"
        TableLayoutPanel111.RowCount = 5
        TableLayoutPanel111.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        TableLayoutPanel111.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel111.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        TableLayoutPanel111.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        TableLayoutPanel111.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        TableLayoutPanel111.Size = New System.Drawing.Size(30, 344)
        TableLayoutPanel111.TabIndex = 0
        '
        'TabPage47
        '
        TabPage47.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        TabPage47.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        TabPage47.Controls.Add(Me.GroupBox5)
        TabPage47.Location = New System.Drawing.Point(4, 22)
        TabPage47.Name = "TabPage47"
        TabPage47.Padding = New System.Windows.Forms.Padding(5)
        TabPage47.Size = New System.Drawing.Size(839, 360)
        TabPage47.TabIndex = 1
        TabPage47.Text = "Настройки построения"
        '
        'TabPage49
        '
        TabPage49.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        TabPage49.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        TabPage49.Controls.Add(Me.SplitContainer19)
        TabPage49.Location = New System.Drawing.Point(4, 4)
        TabPage49.Margin = New System.Windows.Forms.Padding(0)
        TabPage49.Name = "TabPage49"
        TabPage49.Size = New System.Drawing.Size(1658, 388)
        TabPage49.TabIndex = 1
        TabPage49.Text = "Заполнение/редактирование спецификации"
        '
        'SplitContainer19
        '
        SplitContainer19.BackColor = System.Drawing.Color.White
        SplitContainer19.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        SplitContainer19.Dock = System.Windows.Forms.DockStyle.Fill
        SplitContainer19.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
    End Sub

End Class
