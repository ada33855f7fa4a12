Partial Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    'Внимание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Редактор_траншеи))
        Dim DataGridViewCellStyle115 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle116 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle117 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle118 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle119 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle120 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle121 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle122 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle123 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle124 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle97 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle98 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle99 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle100 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle101 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle102 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle103 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle104 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle105 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle106 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle107 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle108 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle109 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle110 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ToolStripButton1O.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ToolStripButton1O.Size = New System.Drawing.Size(90, 23)
        Me.ToolStripButton1O.Text = "ДОБАВИТЬ"
        Me.ToolStripButton1O.ToolTipText = "Добавить к спецификации!"
        '
        'ToolStripButton2O
        '
        Me.ToolStripButton2O.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2O.Image = CType(resources.GetObject("ToolStripButton2O.Image"), System.Drawing.Image)
        Me.ToolStripButton2O.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2O.Name = "ToolStripButton2O"
        Me.ToolStripButton2O.Size = New System.Drawing.Size(23, 27)
        Me.ToolStripButton2O.Text = "Очистить спецификацию!"
        '
        'TableLayoutPanel50
        '
        Me.TableLayoutPanel50.ColumnCount = 8
        Me.TableLayoutPanel50.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 180.0!))
        Me.TableLayoutPanel50.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel50.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel50.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel50.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel50.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel50.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel50.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel50.Controls.Add(Me.Label116, 7, 0)
        Me.TableLayoutPanel50.Controls.Add(Me.Label63, 0, 0)
        Me.TableLayoutPanel50.Controls.Add(Me.Button13O, 6, 0)
        Me.TableLayoutPanel50.Controls.Add(Me.ComboBox1O, 1, 0)
        Me.TableLayoutPanel50.Controls.Add(Me.Button4O, 5, 0)
        Me.TableLayoutPanel50.Controls.Add(Me.Button3O, 4, 0)
        Me.TableLayoutPanel50.Controls.Add(Me.Button2O, 3, 0)
        Me.TableLayoutPanel50.Controls.Add(Me.Button1O, 2, 0)
        Me.TableLayoutPanel50.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel50.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel50.Name = "TableLayoutPanel50"
        Me.TableLayoutPanel50.RowCount = 1
        Me.TableLayoutPanel50.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel50.Size = New System.Drawing.Size(1666, 30)
        Me.TableLayoutPanel50.TabIndex = 127
        '
        'Label116
        '
        Me.Label116.AutoSize = True
        Me.Label116.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label116.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label116.ForeColor = System.Drawing.Color.White
        Me.Label116.Location = New System.Drawing.Point(865, 1)
        Me.Label116.Margin = New System.Windows.Forms.Padding(1)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(488, 28)
        Me.Label116.TabIndex = 129
        Me.Label116.Text = "- опора наружного освещения (для пользовательского блока на трассе)"
        Me.Label116.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label63.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label63.ForeColor = System.Drawing.Color.White
        Me.Label63.Location = New System.Drawing.Point(1, 1)
        Me.Label63.Margin = New System.Windows.Forms.Padding(1)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(128, 28)
        Me.Label63.TabIndex = 1
        Me.Label63.Text = "Название опоры:"
        Me.Label63.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button13O
        '
        Me.Button13O.BackgroundImage = CType(resources.GetObject("Button13O.BackgroundImage"), System.Drawing.Image)
        Me.Button13O.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button13O.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button13O.Location = New System.Drawing.Point(835, 1)
        Me.Button13O.Margin = New System.Windows.Forms.Padding(1)
        Me.Button13O.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button13O.Name = "Button13O"
        Me.Button13O.Size = New System.Drawing.Size(27, 27)
        Me.Button13O.TabIndex = 122
        Me.ToolTip1.SetToolTip(Me.Button13O, "Первоначальное состояние опоры!")
        Me.Button13O.UseVisualStyleBackColor = True
        '
        'ComboBox1O
        '
        Me.ComboBox1O.BackColor = System.Drawing.Color.White
        Me.ComboBox1O.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox1O.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1O.DropDownWidth = 450
        Me.ComboBox1O.ForeColor = System.Drawing.Color.Black
        Me.ComboBox1O.FormattingEnabled = True
        Me.ComboBox1O.Location = New System.Drawing.Point(181, 1)
        Me.ComboBox1O.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox1O.Name = "ComboBox1O"
        Me.ComboBox1O.Size = New System.Drawing.Size(532, 27)
        Me.ComboBox1O.Sorted = True
        Me.ComboBox1O.TabIndex = 117
        '
        'Button4O
        '
        Me.Button4O.BackgroundImage = CType(resources.GetObject("Button4O.BackgroundImage"), System.Drawing.Image)
        Me.Button4O.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button4O.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button4O.Location = New System.Drawing.Point(805, 1)
        Me.Button4O.Margin = New System.Windows.Forms.Padding(1)
        Me.Button4O.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button4O.Name = "Button4O"
        Me.Button4O.Size = New System.Drawing.Size(27, 27)
        Me.Button4O.TabIndex = 120
        Me.ToolTip1.SetToolTip(Me.Button4O, "Удалить!")
        Me.Button4O.UseVisualStyleBackColor = True
        '
        'Button3O
        '
        Me.Button3O.BackgroundImage = CType(resources.GetObject("Button3O.BackgroundImage"), System.Drawing.Image)
        Me.Button3O.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button3O.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button3O.Location = New System.Drawing.Point(775, 1)
        Me.Button3O.Margin = New System.Windows.Forms.Padding(1)
        Me.Button3O.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button3O.Name = "Button3O"
        Me.Button3O.Size = New System.Drawing.Size(27, 27)
        Me.Button3O.TabIndex = 119
        Me.ToolTip1.SetToolTip(Me.Button3O, "Сохранить опору как!")
        Me.Button3O.UseVisualStyleBackColor = True
        '
        'Button2O
        '
        Me.Button2O.BackgroundImage = CType(resources.GetObject("Button2O.BackgroundImage"), System.Drawing.Image)
        Me.Button2O.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button2O.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button2O.Location = New System.Drawing.Point(745, 1)
        Me.Button2O.Margin = New System.Windows.Forms.Padding(1)
        Me.Button2O.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button2O.Name = "Button2O"
        Me.Button2O.Size = New System.Drawing.Size(27, 27)
        Me.Button2O.TabIndex = 118
        Me.ToolTip1.SetToolTip(Me.Button2O, "Сохранить изменения!")
        Me.Button2O.UseVisualStyleBackColor = True
        '
        'Button1O
        '
        Me.Button1O.BackgroundImage = CType(resources.GetObject("Button1O.BackgroundImage"), System.Drawing.Image)
        Me.Button1O.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button1O.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button1O.Location = New System.Drawing.Point(715, 1)
        Me.Button1O.Margin = New System.Windows.Forms.Padding(1)
        Me.Button1O.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button1O.Name = "Button1O"
        Me.Button1O.Size = New System.Drawing.Size(27, 27)
        Me.Button1O.TabIndex = 121
        Me.ToolTip1.SetToolTip(Me.Button1O, "Добавить новую опору!")
        Me.Button1O.UseVisualStyleBackColor = True
        '
        'PictureBox1O
        '
        Me.PictureBox1O.BackColor = System.Drawing.Color.White
        Me.PictureBox1O.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1O.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1O.Name = "PictureBox1O"
        Me.PictureBox1O.Size = New System.Drawing.Size(805, 344)
        Me.PictureBox1O.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1O.TabIndex = 124
        Me.PictureBox1O.TabStop = False
        '
        'Button36
        '
        Me.Button36.BackColor = System.Drawing.Color.White
        Me.Button36.BackgroundImage = CType(resources.GetObject("Button36.BackgroundImage"), System.Drawing.Image)
        Me.Button36.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button36.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button36.Location = New System.Drawing.Point(1, 1)
        Me.Button36.Margin = New System.Windows.Forms.Padding(1)
        Me.Button36.Name = "Button36"
        Me.Button36.Size = New System.Drawing.Size(28, 28)
        Me.Button36.TabIndex = 123
        Me.ToolTip1.SetToolTip(Me.Button36, "Открыть чертеж dwg!")
        Me.Button36.UseVisualStyleBackColor = False
        Me.Button36.Visible = False
        '
        'Button12O
        '
        Me.Button12O.BackColor = System.Drawing.Color.White
        Me.Button12O.BackgroundImage = CType(resources.GetObject("Button12O.BackgroundImage"), System.Drawing.Image)
        Me.Button12O.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button12O.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button12O.Location = New System.Drawing.Point(1, 315)
        Me.Button12O.Margin = New System.Windows.Forms.Padding(1)
        Me.Button12O.Name = "Button12O"
        Me.Button12O.Size = New System.Drawing.Size(28, 28)
        Me.Button12O.TabIndex = 122
        Me.Button12O.UseVisualStyleBackColor = False
        '
        'Button11O
        '
        Me.Button11O.BackColor = System.Drawing.Color.White
        Me.Button11O.BackgroundImage = CType(resources.GetObject("Button11O.BackgroundImage"), System.Drawing.Image)
        Me.Button11O.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button11O.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button11O.Location = New System.Drawing.Point(1, 255)
        Me.Button11O.Margin = New System.Windows.Forms.Padding(1)
        Me.Button11O.Name = "Button11O"
        Me.Button11O.Size = New System.Drawing.Size(28, 28)
        Me.Button11O.TabIndex = 121
        Me.ToolTip1.SetToolTip(Me.Button11O, "Добавить/обновить изображение опоры!")
        Me.Button11O.UseVisualStyleBackColor = False
        '
        'Button10O
        '
        Me.Button10O.BackColor = System.Drawing.Color.White
        Me.Button10O.BackgroundImage = CType(resources.GetObject("Button10O.BackgroundImage"), System.Drawing.Image)
        Me.Button10O.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button10O.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button10O.Location = New System.Drawing.Point(1, 285)
        Me.Button10O.Margin = New System.Windows.Forms.Padding(1)
        Me.Button10O.Name = "Button10O"
        Me.Button10O.Size = New System.Drawing.Size(28, 28)
        Me.Button10O.TabIndex = 120
        Me.ToolTip1.SetToolTip(Me.Button10O, "Удалить изображение опоры!")
        Me.Button10O.UseVisualStyleBackColor = False
        '
        'DataGridView2O
        '
        Me.DataGridView2O.AllowUserToAddRows = False
        Me.DataGridView2O.AllowUserToDeleteRows = False
        Me.DataGridView2O.AllowUserToResizeRows = False
        DataGridViewCellStyle115.BackColor = System.Drawing.Color.White
        Me.DataGridView2O.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle115
        Me.DataGridView2O.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView2O.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView2O.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle116.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle116.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle116.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle116.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle116.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle116.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle116.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView2O.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle116
        Me.DataGridView2O.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2O.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn87, Me.DataGridViewTextBoxColumn88, Me.DataGridViewCheckBoxColumn13, Me.DataGridViewTextBoxColumn89, Me.DataGridViewTextBoxColumn90, Me.DataGridViewTextBoxColumn91, Me.DataGridViewCheckBoxColumn14, Me.DataGridViewTextBoxColumn92, Me.DataGridViewTextBoxColumn93, Me.DataGridViewTextBoxColumn94, Me.DataGridViewTextBoxColumn95, Me.DataGridViewTextBoxColumn96, Me.DataGridViewTextBoxColumn97, Me.DataGridViewImageColumn17, Me.DataGridViewImageColumn18})
        DataGridViewCellStyle117.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle117.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle117.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle117.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle117.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle117.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle117.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView2O.DefaultCellStyle = DataGridViewCellStyle117
        Me.DataGridView2O.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView2O.EnableHeadersVisualStyles = False
        Me.DataGridView2O.GridColor = System.Drawing.Color.Black
        Me.DataGridView2O.Location = New System.Drawing.Point(3, 483)
        Me.DataGridView2O.Name = "DataGridView2O"
        Me.DataGridView2O.RowHeadersVisible = False
        Me.DataGridView2O.RowHeadersWidth = 10
        DataGridViewCellStyle118.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle118.BackColor = System.Drawing.Color.White
        Me.DataGridView2O.RowsDefaultCellStyle = DataGridViewCellStyle118
        Me.DataGridView2O.Size = New System.Drawing.Size(1666, 217)
        Me.DataGridView2O.TabIndex = 116
        '
        'DataGridViewTextBoxColumn87
        '
        DataGridViewCellStyle119.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn87.DefaultCellStyle = DataGridViewCellStyle119
        Me.DataGridViewTextBoxColumn87.Frozen = True
        Me.DataGridViewTextBoxColumn87.HeaderText = "№"
        Me.DataGridViewTextBoxColumn87.Name = "DataGridViewTextBoxColumn87"
        Me.DataGridViewTextBoxColumn87.ReadOnly = True
        Me.DataGridViewTextBoxColumn87.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn87.ToolTipText = "Номер участка"
        Me.DataGridViewTextBoxColumn87.Width = 40
        '
        'DataGridViewTextBoxColumn88
        '
        Me.DataGridViewTextBoxColumn88.ContextMenuStrip = Me.ContextMenuStrip1O
        DataGridViewCellStyle120.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle120.NullValue = Nothing
        Me.DataGridViewTextBoxColumn88.DefaultCellStyle = DataGridViewCellStyle120
        Me.DataGridViewTextBoxColumn88.Frozen = True
        Me.DataGridViewTextBoxColumn88.HeaderText = "Итоговая спецификация"
        Me.DataGridViewTextBoxColumn88.Name = "DataGridViewTextBoxColumn88"
        Me.DataGridViewTextBoxColumn88.ReadOnly = True
        Me.DataGridViewTextBoxColumn88.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn88.ToolTipText = "Наименование позиции"
        Me.DataGridViewTextBoxColumn88.Width = 400
        '
        'ContextMenuStrip1O
        '
        Me.ContextMenuStrip1O.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip1O.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1O.Size = New System.Drawing.Size(61, 4)
        '
        'DataGridViewCheckBoxColumn13
        '
        Me.DataGridViewCheckBoxColumn13.HeaderText = ""
        Me.DataGridViewCheckBoxColumn13.Name = "DataGridViewCheckBoxColumn13"
        Me.DataGridViewCheckBoxColumn13.ToolTipText = "Использование в спецификации"
        Me.DataGridViewCheckBoxColumn13.Width = 30
        '
        'DataGridViewTextBoxColumn89
        '
        DataGridViewCellStyle121.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle121.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.DataGridViewTextBoxColumn89.DefaultCellStyle = DataGridViewCellStyle121
        Me.DataGridViewTextBoxColumn89.HeaderText = "N"
        Me.DataGridViewTextBoxColumn89.Name = "DataGridViewTextBoxColumn89"
        Me.DataGridViewTextBoxColumn89.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn89.ToolTipText = "Количество (для спецификации)"
        Me.DataGridViewTextBoxColumn89.Width = 60
        '
        'DataGridViewTextBoxColumn90
        '
        DataGridViewCellStyle122.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn90.DefaultCellStyle = DataGridViewCellStyle122
        Me.DataGridViewTextBoxColumn90.HeaderText = "Ед.изм."
        Me.DataGridViewTextBoxColumn90.Name = "DataGridViewTextBoxColumn90"
        Me.DataGridViewTextBoxColumn90.ReadOnly = True
        Me.DataGridViewTextBoxColumn90.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn90.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn90.ToolTipText = "Единица измерения (для спецификации)"
        Me.DataGridViewTextBoxColumn90.Width = 70
        '
        'DataGridViewTextBoxColumn91
        '
        Me.DataGridViewTextBoxColumn91.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn91.ContextMenuStrip = Me.ContextMenuStrip2O
        DataGridViewCellStyle123.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle123.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.DataGridViewTextBoxColumn91.DefaultCellStyle = DataGridViewCellStyle123
        Me.DataGridViewTextBoxColumn91.HeaderText = "Объемы работ"
        Me.DataGridViewTextBoxColumn91.Name = "DataGridViewTextBoxColumn91"
        Me.DataGridViewTextBoxColumn91.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn91.ToolTipText = "Наименование для объема работ"
        '
        'ContextMenuStrip2O
        '
        Me.ContextMenuStrip2O.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip2O.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip2O.Size = New System.Drawing.Size(61, 4)
        '
        'DataGridViewCheckBoxColumn14
        '
        Me.DataGridViewCheckBoxColumn14.HeaderText = ""
        Me.DataGridViewCheckBoxColumn14.Name = "DataGridViewCheckBoxColumn14"
        Me.DataGridViewCheckBoxColumn14.ToolTipText = "Использование в ведомости объемов"
        Me.DataGridViewCheckBoxColumn14.Width = 30
        '
        'DataGridViewTextBoxColumn92
        '
        DataGridViewCellStyle124.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle124.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.DataGridViewTextBoxColumn92.DefaultCellStyle = DataGridViewCellStyle124
        Me.DataGridViewTextBoxColumn92.HeaderText = "N"
        Me.DataGridViewTextBoxColumn92.Name = "DataGridViewTextBoxColumn92"
        Me.DataGridViewTextBoxColumn92.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn92.ToolTipText = "Количество (для объемов работ)"
        Me.DataGridViewTextBoxColumn92.Width = 60
        '
        'DataGridViewTextBoxColumn93
        '
        Me.DataGridViewTextBoxColumn93.ContextMenuStrip = Me.ContextMenuStrip3O
        Me.DataGridViewTextBoxColumn93.HeaderText = "Ед.изм."
        Me.DataGridViewTextBoxColumn93.Name = "DataGridViewTextBoxColumn93"
        Me.DataGridViewTextBoxColumn93.ReadOnly = True
        Me.DataGridViewTextBoxColumn93.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn93.ToolTipText = "Единица измерения (для объемов работ)"
        Me.DataGridViewTextBoxColumn93.Width = 70
        '
        'ContextMenuStrip3O
        '
        Me.ContextMenuStrip3O.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip3O.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip3O.Size = New System.Drawing.Size(61, 4)
        '
        'DataGridViewTextBoxColumn94
        '
        DataGridViewCellStyle97.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle97.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.DataGridViewTextBoxColumn94.DefaultCellStyle = DataGridViewCellStyle97
        Me.DataGridViewTextBoxColumn94.HeaderText = "Раздел"
        Me.DataGridViewTextBoxColumn94.Name = "DataGridViewTextBoxColumn94"
        Me.DataGridViewTextBoxColumn94.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn94.ToolTipText = "Раздел спецификации"
        Me.DataGridViewTextBoxColumn94.Width = 250
        '
        'DataGridViewTextBoxColumn95
        '
        Me.DataGridViewTextBoxColumn95.HeaderText = "Column5"
        Me.DataGridViewTextBoxColumn95.Name = "DataGridViewTextBoxColumn95"
        Me.DataGridViewTextBoxColumn95.Visible = False
        '
        'DataGridViewTextBoxColumn96
        '
        Me.DataGridViewTextBoxColumn96.HeaderText = "Column9"
        Me.DataGridViewTextBoxColumn96.Name = "DataGridViewTextBoxColumn96"
        Me.DataGridViewTextBoxColumn96.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn96.Visible = False
        '
        'DataGridViewTextBoxColumn97
        '
        Me.DataGridViewTextBoxColumn97.HeaderText = "Column15"
        Me.DataGridViewTextBoxColumn97.Name = "DataGridViewTextBoxColumn97"
        Me.DataGridViewTextBoxColumn97.Visible = False
        '
        'DataGridViewImageColumn17
        '
        DataGridViewCellStyle98.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle98.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle98.NullValue = Nothing
        Me.DataGridViewImageColumn17.DefaultCellStyle = DataGridViewCellStyle98
        Me.DataGridViewImageColumn17.HeaderText = ""
        Me.DataGridViewImageColumn17.Image = CType(resources.GetObject("DataGridViewImageColumn17.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn17.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn17.Name = "DataGridViewImageColumn17"
        Me.DataGridViewImageColumn17.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn17.ToolTipText = "Удалить строку"
        Me.DataGridViewImageColumn17.Width = 30
        '
        'DataGridViewImageColumn18
        '
        Me.DataGridViewImageColumn18.HeaderText = ""
        Me.DataGridViewImageColumn18.Image = CType(resources.GetObject("DataGridViewImageColumn18.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn18.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn18.Name = "DataGridViewImageColumn18"
        Me.DataGridViewImageColumn18.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn18.ToolTipText = "Информация по позиции"
        Me.DataGridViewImageColumn18.Width = 30
        '
        'TableLayoutPanel54
        '
        Me.TableLayoutPanel54.ColumnCount = 2
        Me.TableLayoutPanel54.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.TableLayoutPanel54.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel54.Controls.Add(Me.ComboBox2P, 0, 0)
        Me.TableLayoutPanel54.Controls.Add(Me.Label67, 0, 0)
        Me.TableLayoutPanel54.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel54.Location = New System.Drawing.Point(5, 65)
        Me.TableLayoutPanel54.Name = "TableLayoutPanel54"
        Me.TableLayoutPanel54.RowCount = 1
        Me.TableLayoutPanel54.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel54.Size = New System.Drawing.Size(786, 30)
        Me.TableLayoutPanel54.TabIndex = 2
        '
        'ComboBox2P
        '
        Me.ComboBox2P.BackColor = System.Drawing.Color.White
        Me.ComboBox2P.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox2P.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2P.ForeColor = System.Drawing.Color.Black
        Me.ComboBox2P.FormattingEnabled = True
        Me.ComboBox2P.Items.AddRange(New Object() {"Прямоугольная", "Круглая", "Треугольная", "Вариант ТП", "Вариант РП"})
        Me.ComboBox2P.Location = New System.Drawing.Point(201, 1)
        Me.ComboBox2P.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox2P.MaximumSize = New System.Drawing.Size(300, 0)
        Me.ComboBox2P.Name = "ComboBox2P"
        Me.ComboBox2P.Size = New System.Drawing.Size(300, 27)
        Me.ComboBox2P.TabIndex = 120
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label67.ForeColor = System.Drawing.Color.White
        Me.Label67.Location = New System.Drawing.Point(1, 1)
        Me.Label67.Margin = New System.Windows.Forms.Padding(1)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(143, 28)
        Me.Label67.TabIndex = 116
        Me.Label67.Text = "Вид подстанции, м:"
        Me.Label67.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel53
        '
        Me.TableLayoutPanel53.ColumnCount = 2
        Me.TableLayoutPanel53.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.TableLayoutPanel53.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel53.Controls.Add(Me.TextBox2P, 0, 0)
        Me.TableLayoutPanel53.Controls.Add(Me.Label66, 0, 0)
        Me.TableLayoutPanel53.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel53.Location = New System.Drawing.Point(5, 35)
        Me.TableLayoutPanel53.Name = "TableLayoutPanel53"
        Me.TableLayoutPanel53.RowCount = 1
        Me.TableLayoutPanel53.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel53.Size = New System.Drawing.Size(786, 30)
        Me.TableLayoutPanel53.TabIndex = 1
        '
        'TextBox2P
        '
        Me.TextBox2P.BackColor = System.Drawing.Color.White
        Me.TextBox2P.Dock = System.Windows.Forms.DockStyle.Left
        Me.TextBox2P.ForeColor = System.Drawing.Color.Black
        Me.TextBox2P.Location = New System.Drawing.Point(201, 1)
        Me.TextBox2P.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox2P.Name = "TextBox2P"
        Me.TextBox2P.Size = New System.Drawing.Size(90, 26)
        Me.TextBox2P.TabIndex = 119
        Me.TextBox2P.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label66.ForeColor = System.Drawing.Color.White
        Me.Label66.Location = New System.Drawing.Point(1, 1)
        Me.Label66.Margin = New System.Windows.Forms.Padding(1)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(173, 28)
        Me.Label66.TabIndex = 116
        Me.Label66.Text = "Ширина подстанции, м:"
        Me.Label66.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel52
        '
        Me.TableLayoutPanel52.ColumnCount = 2
        Me.TableLayoutPanel52.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.TableLayoutPanel52.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel52.Controls.Add(Me.TextBox1P, 0, 0)
        Me.TableLayoutPanel52.Controls.Add(Me.Label65, 0, 0)
        Me.TableLayoutPanel52.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel52.Location = New System.Drawing.Point(5, 5)
        Me.TableLayoutPanel52.Name = "TableLayoutPanel52"
        Me.TableLayoutPanel52.RowCount = 1
        Me.TableLayoutPanel52.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel52.Size = New System.Drawing.Size(786, 30)
        Me.TableLayoutPanel52.TabIndex = 0
        '
        'TextBox1P
        '
        Me.TextBox1P.BackColor = System.Drawing.Color.White
        Me.TextBox1P.Dock = System.Windows.Forms.DockStyle.Left
        Me.TextBox1P.ForeColor = System.Drawing.Color.Black
        Me.TextBox1P.Location = New System.Drawing.Point(201, 1)
        Me.TextBox1P.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox1P.Name = "TextBox1P"
        Me.TextBox1P.Size = New System.Drawing.Size(90, 26)
        Me.TextBox1P.TabIndex = 119
        Me.TextBox1P.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label65.ForeColor = System.Drawing.Color.White
        Me.Label65.Location = New System.Drawing.Point(1, 1)
        Me.Label65.Margin = New System.Windows.Forms.Padding(1)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(160, 28)
        Me.Label65.TabIndex = 116
        Me.Label65.Text = "Длина подстанции, м:"
        Me.Label65.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStrip1P
        '
        Me.ToolStrip1P.AutoSize = False
        Me.ToolStrip1P.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ToolStrip1P.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip1P.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1P.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1P, Me.ToolStripButton2P})
        Me.ToolStrip1P.Location = New System.Drawing.Point(5, 350)
        Me.ToolStrip1P.Name = "ToolStrip1P"
        Me.ToolStrip1P.Size = New System.Drawing.Size(786, 30)
        Me.ToolStrip1P.TabIndex = 128
        Me.ToolStrip1P.Text = "ToolStrip2"
        '
        'ToolStripButton1P
        '
        Me.ToolStripButton1P.AutoSize = False
        Me.ToolStripButton1P.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ToolStripButton1P.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButton1P.Image = CType(resources.GetObject("ToolStripButton1P.Image"), System.Drawing.Image)
        Me.ToolStripButton1P.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1P.Margin = New System.Windows.Forms.Padding(3, 1, 2, 2)
        Me.ToolStripButton1P.Name = "ToolStripButton1P"
        Me.ToolStripButton1P.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ToolStripButton1P.Size = New System.Drawing.Size(90, 23)
        Me.ToolStripButton1P.Text = "ДОБАВИТЬ"
        Me.ToolStripButton1P.ToolTipText = "Добавить к спецификации!"
        '
        'ToolStripButton2P
        '
        Me.ToolStripButton2P.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2P.Image = CType(resources.GetObject("ToolStripButton2P.Image"), System.Drawing.Image)
        Me.ToolStripButton2P.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2P.Name = "ToolStripButton2P"
        Me.ToolStripButton2P.Size = New System.Drawing.Size(23, 27)
        Me.ToolStripButton2P.Text = "Очистить спецификацию!"
        '
        'TableLayoutPanel51
        '
        Me.TableLayoutPanel51.ColumnCount = 8
        Me.TableLayoutPanel51.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 180.0!))
        Me.TableLayoutPanel51.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel51.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel51.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel51.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel51.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel51.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel51.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel51.Controls.Add(Me.Label117, 7, 0)
        Me.TableLayoutPanel51.Controls.Add(Me.Label64, 0, 0)
        Me.TableLayoutPanel51.Controls.Add(Me.Button13P, 6, 0)
        Me.TableLayoutPanel51.Controls.Add(Me.ComboBox1P, 1, 0)
        Me.TableLayoutPanel51.Controls.Add(Me.Button4P, 5, 0)
        Me.TableLayoutPanel51.Controls.Add(Me.Button3P, 4, 0)
        Me.TableLayoutPanel51.Controls.Add(Me.Button2P, 3, 0)
        Me.TableLayoutPanel51.Controls.Add(Me.Button1P, 2, 0)
        Me.TableLayoutPanel51.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel51.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel51.Name = "TableLayoutPanel51"
        Me.TableLayoutPanel51.RowCount = 1
        Me.TableLayoutPanel51.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel51.Size = New System.Drawing.Size(1666, 30)
        Me.TableLayoutPanel51.TabIndex = 127
        '
        'Label117
        '
        Me.Label117.AutoSize = True
        Me.Label117.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label117.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label117.ForeColor = System.Drawing.Color.White
        Me.Label117.Location = New System.Drawing.Point(865, 1)
        Me.Label117.Margin = New System.Windows.Forms.Padding(1)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(422, 28)
        Me.Label117.TabIndex = 130
        Me.Label117.Text = "- подстанция ТП, РП и т.д. (для блока Подстанция на трассе)"
        Me.Label117.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label64.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label64.ForeColor = System.Drawing.Color.White
        Me.Label64.Location = New System.Drawing.Point(1, 1)
        Me.Label64.Margin = New System.Windows.Forms.Padding(1)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(172, 28)
        Me.Label64.TabIndex = 1
        Me.Label64.Text = "Название подстанции:"
        Me.Label64.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button13P
        '
        Me.Button13P.BackgroundImage = CType(resources.GetObject("Button13P.BackgroundImage"), System.Drawing.Image)
        Me.Button13P.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button13P.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button13P.Location = New System.Drawing.Point(835, 1)
        Me.Button13P.Margin = New System.Windows.Forms.Padding(1)
        Me.Button13P.Name = "Button13P"
        Me.Button13P.Size = New System.Drawing.Size(28, 28)
        Me.Button13P.TabIndex = 122
        Me.ToolTip1.SetToolTip(Me.Button13P, "Первоначальное состояние узла!")
        Me.Button13P.UseVisualStyleBackColor = True
        '
        'ComboBox1P
        '
        Me.ComboBox1P.BackColor = System.Drawing.Color.White
        Me.ComboBox1P.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox1P.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1P.DropDownWidth = 450
        Me.ComboBox1P.ForeColor = System.Drawing.Color.Black
        Me.ComboBox1P.FormattingEnabled = True
        Me.ComboBox1P.Location = New System.Drawing.Point(181, 1)
        Me.ComboBox1P.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox1P.Name = "ComboBox1P"
        Me.ComboBox1P.Size = New System.Drawing.Size(532, 27)
        Me.ComboBox1P.Sorted = True
        Me.ComboBox1P.TabIndex = 117
        '
        'Button4P
        '
        Me.Button4P.BackgroundImage = CType(resources.GetObject("Button4P.BackgroundImage"), System.Drawing.Image)
        Me.Button4P.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button4P.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button4P.Location = New System.Drawing.Point(805, 1)
        Me.Button4P.Margin = New System.Windows.Forms.Padding(1)
        Me.Button4P.Name = "Button4P"
        Me.Button4P.Size = New System.Drawing.Size(28, 28)
        Me.Button4P.TabIndex = 120
        Me.ToolTip1.SetToolTip(Me.Button4P, "Удалить!")
        Me.Button4P.UseVisualStyleBackColor = True
        '
        'Button3P
        '
        Me.Button3P.BackgroundImage = CType(resources.GetObject("Button3P.BackgroundImage"), System.Drawing.Image)
        Me.Button3P.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button3P.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button3P.Location = New System.Drawing.Point(775, 1)
        Me.Button3P.Margin = New System.Windows.Forms.Padding(1)
        Me.Button3P.Name = "Button3P"
        Me.Button3P.Size = New System.Drawing.Size(28, 28)
        Me.Button3P.TabIndex = 119
        Me.ToolTip1.SetToolTip(Me.Button3P, "Сохранить узел как!")
        Me.Button3P.UseVisualStyleBackColor = True
        '
        'Button2P
        '
        Me.Button2P.BackgroundImage = CType(resources.GetObject("Button2P.BackgroundImage"), System.Drawing.Image)
        Me.Button2P.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button2P.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button2P.Location = New System.Drawing.Point(745, 1)
        Me.Button2P.Margin = New System.Windows.Forms.Padding(1)
        Me.Button2P.Name = "Button2P"
        Me.Button2P.Size = New System.Drawing.Size(28, 28)
        Me.Button2P.TabIndex = 118
        Me.ToolTip1.SetToolTip(Me.Button2P, "Сохранить изменения!")
        Me.Button2P.UseVisualStyleBackColor = True
        '
        'Button1P
        '
        Me.Button1P.BackgroundImage = CType(resources.GetObject("Button1P.BackgroundImage"), System.Drawing.Image)
        Me.Button1P.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button1P.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button1P.Location = New System.Drawing.Point(715, 1)
        Me.Button1P.Margin = New System.Windows.Forms.Padding(1)
        Me.Button1P.Name = "Button1P"
        Me.Button1P.Size = New System.Drawing.Size(28, 28)
        Me.Button1P.TabIndex = 121
        Me.ToolTip1.SetToolTip(Me.Button1P, "Добавить новый узел!")
        Me.Button1P.UseVisualStyleBackColor = True
        '
        'PictureBox1P
        '
        Me.PictureBox1P.BackColor = System.Drawing.Color.White
        Me.PictureBox1P.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1P.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1P.Name = "PictureBox1P"
        Me.PictureBox1P.Size = New System.Drawing.Size(805, 344)
        Me.PictureBox1P.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1P.TabIndex = 123
        Me.PictureBox1P.TabStop = False
        '
        'Button15P
        '
        Me.Button15P.BackColor = System.Drawing.Color.White
        Me.Button15P.BackgroundImage = CType(resources.GetObject("Button15P.BackgroundImage"), System.Drawing.Image)
        Me.Button15P.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button15P.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button15P.Location = New System.Drawing.Point(1, 1)
        Me.Button15P.Margin = New System.Windows.Forms.Padding(1)
        Me.Button15P.Name = "Button15P"
        Me.Button15P.Size = New System.Drawing.Size(28, 28)
        Me.Button15P.TabIndex = 123
        Me.ToolTip1.SetToolTip(Me.Button15P, "Открыть чертеж dwg!")
        Me.Button15P.UseVisualStyleBackColor = False
        Me.Button15P.Visible = False
        '
        'Button12P
        '
        Me.Button12P.BackColor = System.Drawing.Color.White
        Me.Button12P.BackgroundImage = CType(resources.GetObject("Button12P.BackgroundImage"), System.Drawing.Image)
        Me.Button12P.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button12P.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button12P.Location = New System.Drawing.Point(1, 315)
        Me.Button12P.Margin = New System.Windows.Forms.Padding(1)
        Me.Button12P.Name = "Button12P"
        Me.Button12P.Size = New System.Drawing.Size(28, 28)
        Me.Button12P.TabIndex = 122
        Me.Button12P.UseVisualStyleBackColor = False
        '
        'Button11P
        '
        Me.Button11P.BackColor = System.Drawing.Color.White
        Me.Button11P.BackgroundImage = CType(resources.GetObject("Button11P.BackgroundImage"), System.Drawing.Image)
        Me.Button11P.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button11P.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button11P.Location = New System.Drawing.Point(1, 255)
        Me.Button11P.Margin = New System.Windows.Forms.Padding(1)
        Me.Button11P.Name = "Button11P"
        Me.Button11P.Size = New System.Drawing.Size(28, 28)
        Me.Button11P.TabIndex = 121
        Me.ToolTip1.SetToolTip(Me.Button11P, "Добавить/обновить изображение подстанции!")
        Me.Button11P.UseVisualStyleBackColor = False
        '
        'Button10P
        '
        Me.Button10P.BackColor = System.Drawing.Color.White
        Me.Button10P.BackgroundImage = CType(resources.GetObject("Button10P.BackgroundImage"), System.Drawing.Image)
        Me.Button10P.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button10P.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button10P.Location = New System.Drawing.Point(1, 285)
        Me.Button10P.Margin = New System.Windows.Forms.Padding(1)
        Me.Button10P.Name = "Button10P"
        Me.Button10P.Size = New System.Drawing.Size(28, 28)
        Me.Button10P.TabIndex = 120
        Me.ToolTip1.SetToolTip(Me.Button10P, "Удалить изображение подстанции!")
        Me.Button10P.UseVisualStyleBackColor = False
        '
        'DataGridView2P
        '
        Me.DataGridView2P.AllowUserToAddRows = False
        Me.DataGridView2P.AllowUserToDeleteRows = False
        Me.DataGridView2P.AllowUserToResizeRows = False
        DataGridViewCellStyle99.BackColor = System.Drawing.Color.White
        Me.DataGridView2P.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle99
        Me.DataGridView2P.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView2P.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView2P.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle100.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle100.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle100.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle100.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle100.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle100.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle100.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView2P.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle100
        Me.DataGridView2P.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2P.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn98, Me.DataGridViewTextBoxColumn99, Me.DataGridViewCheckBoxColumn15, Me.DataGridViewTextBoxColumn100, Me.DataGridViewTextBoxColumn101, Me.DataGridViewTextBoxColumn102, Me.DataGridViewCheckBoxColumn16, Me.DataGridViewTextBoxColumn103, Me.DataGridViewTextBoxColumn104, Me.DataGridViewTextBoxColumn105, Me.DataGridViewTextBoxColumn106, Me.DataGridViewTextBoxColumn107, Me.DataGridViewTextBoxColumn108, Me.DataGridViewImageColumn19, Me.DataGridViewImageColumn20})
        DataGridViewCellStyle101.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle101.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle101.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle101.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle101.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle101.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle101.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView2P.DefaultCellStyle = DataGridViewCellStyle101
        Me.DataGridView2P.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView2P.EnableHeadersVisualStyles = False
        Me.DataGridView2P.GridColor = System.Drawing.Color.Black
        Me.DataGridView2P.Location = New System.Drawing.Point(3, 453)
        Me.DataGridView2P.Name = "DataGridView2P"
        Me.DataGridView2P.RowHeadersVisible = False
        Me.DataGridView2P.RowHeadersWidth = 10
        DataGridViewCellStyle102.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle102.BackColor = System.Drawing.Color.White
        Me.DataGridView2P.RowsDefaultCellStyle = DataGridViewCellStyle102
        Me.DataGridView2P.Size = New System.Drawing.Size(1666, 247)
        Me.DataGridView2P.TabIndex = 116
        '
        'DataGridViewTextBoxColumn98
        '
        DataGridViewCellStyle103.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle103.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle103.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn98.DefaultCellStyle = DataGridViewCellStyle103
        Me.DataGridViewTextBoxColumn98.Frozen = True
        Me.DataGridViewTextBoxColumn98.HeaderText = "№"
        Me.DataGridViewTextBoxColumn98.Name = "DataGridViewTextBoxColumn98"
        Me.DataGridViewTextBoxColumn98.ReadOnly = True
        Me.DataGridViewTextBoxColumn98.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn98.ToolTipText = "Номер участка"
        Me.DataGridViewTextBoxColumn98.Width = 40
        '
        'DataGridViewTextBoxColumn99
        '
        Me.DataGridViewTextBoxColumn99.ContextMenuStrip = Me.ContextMenuStrip1P
        DataGridViewCellStyle104.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle104.NullValue = Nothing
        Me.DataGridViewTextBoxColumn99.DefaultCellStyle = DataGridViewCellStyle104
        Me.DataGridViewTextBoxColumn99.Frozen = True
        Me.DataGridViewTextBoxColumn99.HeaderText = "Итоговая спецификация"
        Me.DataGridViewTextBoxColumn99.Name = "DataGridViewTextBoxColumn99"
        Me.DataGridViewTextBoxColumn99.ReadOnly = True
        Me.DataGridViewTextBoxColumn99.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn99.ToolTipText = "Наименование позиции"
        Me.DataGridViewTextBoxColumn99.Width = 400
        '
        'ContextMenuStrip1P
        '
        Me.ContextMenuStrip1P.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip1P.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1P.Size = New System.Drawing.Size(61, 4)
        '
        'DataGridViewCheckBoxColumn15
        '
        Me.DataGridViewCheckBoxColumn15.HeaderText = ""
        Me.DataGridViewCheckBoxColumn15.Name = "DataGridViewCheckBoxColumn15"
        Me.DataGridViewCheckBoxColumn15.ToolTipText = "Использование в спецификации"
        Me.DataGridViewCheckBoxColumn15.Width = 30
        '
        'DataGridViewTextBoxColumn100
        '
        DataGridViewCellStyle105.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle105.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.DataGridViewTextBoxColumn100.DefaultCellStyle = DataGridViewCellStyle105
        Me.DataGridViewTextBoxColumn100.HeaderText = "N"
        Me.DataGridViewTextBoxColumn100.Name = "DataGridViewTextBoxColumn100"
        Me.DataGridViewTextBoxColumn100.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn100.ToolTipText = "Количество (для спецификации)"
        Me.DataGridViewTextBoxColumn100.Width = 60
        '
        'DataGridViewTextBoxColumn101
        '
        DataGridViewCellStyle106.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn101.DefaultCellStyle = DataGridViewCellStyle106
        Me.DataGridViewTextBoxColumn101.HeaderText = "Ед.изм."
        Me.DataGridViewTextBoxColumn101.Name = "DataGridViewTextBoxColumn101"
        Me.DataGridViewTextBoxColumn101.ReadOnly = True
        Me.DataGridViewTextBoxColumn101.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn101.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn101.ToolTipText = "Единица измерения (для спецификации)"
        Me.DataGridViewTextBoxColumn101.Width = 70
        '
        'DataGridViewTextBoxColumn102
        '
        Me.DataGridViewTextBoxColumn102.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn102.ContextMenuStrip = Me.ContextMenuStrip2P
        DataGridViewCellStyle107.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle107.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.DataGridViewTextBoxColumn102.DefaultCellStyle = DataGridViewCellStyle107
        Me.DataGridViewTextBoxColumn102.HeaderText = "Объемы работ"
        Me.DataGridViewTextBoxColumn102.Name = "DataGridViewTextBoxColumn102"
        Me.DataGridViewTextBoxColumn102.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn102.ToolTipText = "Наименование для объема работ"
        '
        'ContextMenuStrip2P
        '
        Me.ContextMenuStrip2P.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip2P.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip2P.Size = New System.Drawing.Size(61, 4)
        '
        'DataGridViewCheckBoxColumn16
        '
        Me.DataGridViewCheckBoxColumn16.HeaderText = ""
        Me.DataGridViewCheckBoxColumn16.Name = "DataGridViewCheckBoxColumn16"
        Me.DataGridViewCheckBoxColumn16.ToolTipText = "Использование в ведомости объемов"
        Me.DataGridViewCheckBoxColumn16.Width = 30
        '
        'DataGridViewTextBoxColumn103
        '
        DataGridViewCellStyle108.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle108.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.DataGridViewTextBoxColumn103.DefaultCellStyle = DataGridViewCellStyle108
        Me.DataGridViewTextBoxColumn103.HeaderText = "N"
        Me.DataGridViewTextBoxColumn103.Name = "DataGridViewTextBoxColumn103"
        Me.DataGridViewTextBoxColumn103.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn103.ToolTipText = "Количество (для объемов работ)"
        Me.DataGridViewTextBoxColumn103.Width = 60
        '
        'DataGridViewTextBoxColumn104
        '
        Me.DataGridViewTextBoxColumn104.ContextMenuStrip = Me.ContextMenuStrip3P
        Me.DataGridViewTextBoxColumn104.HeaderText = "Ед.изм."
        Me.DataGridViewTextBoxColumn104.Name = "DataGridViewTextBoxColumn104"
        Me.DataGridViewTextBoxColumn104.ReadOnly = True
        Me.DataGridViewTextBoxColumn104.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn104.ToolTipText = "Единица измерения (для объемов работ)"
        Me.DataGridViewTextBoxColumn104.Width = 70
        '
        'ContextMenuStrip3P
        '
        Me.ContextMenuStrip3P.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip3P.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip3P.Size = New System.Drawing.Size(61, 4)
        '
        'DataGridViewTextBoxColumn105
        '
        DataGridViewCellStyle109.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle109.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.DataGridViewTextBoxColumn105.DefaultCellStyle = DataGridViewCellStyle109
        Me.DataGridViewTextBoxColumn105.HeaderText = "Раздел"
        Me.DataGridViewTextBoxColumn105.Name = "DataGridViewTextBoxColumn105"
        Me.DataGridViewTextBoxColumn105.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn105.ToolTipText = "Раздел спецификации"
        Me.DataGridViewTextBoxColumn105.Width = 250
        '
        'DataGridViewTextBoxColumn106
        '
        Me.DataGridViewTextBoxColumn106.HeaderText = "Column5"
        Me.DataGridViewTextBoxColumn106.Name = "DataGridViewTextBoxColumn106"
        Me.DataGridViewTextBoxColumn106.Visible = False
        '
        'DataGridViewTextBoxColumn107
        '
        Me.DataGridViewTextBoxColumn107.HeaderText = "Column9"
        Me.DataGridViewTextBoxColumn107.Name = "DataGridViewTextBoxColumn107"
        Me.DataGridViewTextBoxColumn107.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn107.Visible = False
        '
        'DataGridViewTextBoxColumn108
        '
        Me.DataGridViewTextBoxColumn108.HeaderText = "Column15"
        Me.DataGridViewTextBoxColumn108.Name = "DataGridViewTextBoxColumn108"
        Me.DataGridViewTextBoxColumn108.Visible = False
        '
        'DataGridViewImageColumn19
        '
        DataGridViewCellStyle110.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle110.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle110.NullValue = Nothing
        Me.DataGridViewImageColumn19.DefaultCellStyle = DataGridViewCellStyle110
        Me.DataGridViewImageColumn19.HeaderText = ""
        Me.DataGridViewImageColumn19.Image = CType(resources.GetObject("DataGridViewImageColumn19.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn19.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn19.Name = "DataGridViewImageColumn19"
        Me.DataGridViewImageColumn19.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn19.ToolTipText = "Удалить строку"
        Me.DataGridViewImageColumn19.Width = 30
        '
        'DataGridViewImageColumn20
        '
        Me.DataGridViewImageColumn20.HeaderText = ""
        Me.DataGridViewImageColumn20.Image = CType(resources.GetObject("DataGridViewImageColumn20.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn20.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn20.Name = "DataGridViewImageColumn20"
        Me.DataGridViewImageColumn20.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn20.ToolTipText = "Информация по позиции"
        Me.DataGridViewImageColumn20.Width = 30
        '
        'GroupBox2U
        '
        Me.GroupBox2U.Controls.Add(Me.TableLayoutPanel34)
        Me.GroupBox2U.Controls.Add(Me.TableLayoutPanel33)
        Me.GroupBox2U.Controls.Add(Me.TableLayoutPanel32)
        Me.GroupBox2U.Controls.Add(Me.TableLayoutPanel31)
        Me.GroupBox2U.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox2U.ForeColor = System.Drawing.Color.White
        Me.GroupBox2U.Location = New System.Drawing.Point(5, 5)
        Me.GroupBox2U.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.GroupBox2U.Name = "GroupBox2U"
        Me.GroupBox2U.Size = New System.Drawing.Size(736, 155)
        Me.GroupBox2U.TabIndex = 123
        Me.GroupBox2U.TabStop = False
        Me.GroupBox2U.Text = "Добавить к муфте:"
        '
        'TableLayoutPanel34
        '
        Me.TableLayoutPanel34.ColumnCount = 5
        Me.TableLayoutPanel34.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel34.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel34.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel34.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel34.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel34.Controls.Add(Me.Label10U, 0, 0)
        Me.TableLayoutPanel34.Controls.Add(Me.ComboBox6U, 1, 0)
        Me.TableLayoutPanel34.Controls.Add(Me.Label11U, 2, 0)
        Me.TableLayoutPanel34.Controls.Add(Me.TextBox6U, 3, 0)
        Me.TableLayoutPanel34.Controls.Add(Me.Button9U, 4, 0)
        Me.TableLayoutPanel34.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel34.Location = New System.Drawing.Point(3, 112)
        Me.TableLayoutPanel34.Name = "TableLayoutPanel34"
        Me.TableLayoutPanel34.RowCount = 1
        Me.TableLayoutPanel34.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel34.Size = New System.Drawing.Size(730, 30)
        Me.TableLayoutPanel34.TabIndex = 125
        '
        'Label10U
        '
        Me.Label10U.AutoSize = True
        Me.Label10U.Dock = System.Windows.Forms.DockStyle.Left
    End Sub

End Class
