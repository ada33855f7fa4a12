Partial Class Кабель_основная
    Inherits System.Windows.Forms.Form

    'Обратите внимание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Кабель_основная))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()

        Me.GroupBox4.Controls.Add(Me.TextBox35)
        Me.GroupBox4.Controls.Add(Me.Label48)
        Me.GroupBox4.Controls.Add(Me.Label47)
        Me.GroupBox4.Font = New System.Drawing.Font("Times New Roman", 9.75!, CType((System.Drawing.FontStyle.Italic Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(0, 295)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(254, 145)
        Me.GroupBox4.TabIndex = 98
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Для построения без привязки к КЛ:"
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label58.ForeColor = System.Drawing.Color.Black
        Me.Label58.Location = New System.Drawing.Point(59, 112)
        Me.Label58.Name = "Label58"
        Me.Label58.Padding = New System.Windows.Forms.Padding(1, 5, 0, 5)
        Me.Label58.Size = New System.Drawing.Size(29, 25)
        Me.Label58.TabIndex = 100
        Me.Label58.Text = "мм."
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label57.ForeColor = System.Drawing.Color.Black
        Me.Label57.Location = New System.Drawing.Point(59, 68)
        Me.Label57.Name = "Label57"
        Me.Label57.Padding = New System.Windows.Forms.Padding(1, 5, 0, 5)
        Me.Label57.Size = New System.Drawing.Size(29, 25)
        Me.Label57.TabIndex = 99
        Me.Label57.Text = "мм."
        '
        'ComboBox2
        '
        Me.ComboBox2.BackColor = System.Drawing.Color.White
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox2.ForeColor = System.Drawing.Color.Black
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Items.AddRange(New Object() {"1", "2", "3"})
        Me.ComboBox2.Location = New System.Drawing.Point(185, 19)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox2.Size = New System.Drawing.Size(65, 23)
        Me.ComboBox2.TabIndex = 94
        '
        'TextBox38
        '
        Me.TextBox38.BackColor = System.Drawing.Color.White
        Me.TextBox38.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox38.ForeColor = System.Drawing.Color.Black
        Me.TextBox38.Location = New System.Drawing.Point(3, 115)
        Me.TextBox38.MaximumSize = New System.Drawing.Size(50, 22)
        Me.TextBox38.Name = "TextBox38"
        Me.TextBox38.Size = New System.Drawing.Size(50, 22)
        Me.TextBox38.TabIndex = 98
        Me.TextBox38.Text = "2000"
        Me.TextBox38.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label56.ForeColor = System.Drawing.Color.Black
        Me.Label56.Location = New System.Drawing.Point(3, 90)
        Me.Label56.Name = "Label56"
        Me.Label56.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.Label56.Size = New System.Drawing.Size(224, 25)
        Me.Label56.TabIndex = 97
        Me.Label56.Text = "Расстояние между крайними линиями:"
        '
        'TextBox35
        '
        Me.TextBox35.BackColor = System.Drawing.Color.White
        Me.TextBox35.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox35.ForeColor = System.Drawing.Color.Black
        Me.TextBox35.Location = New System.Drawing.Point(3, 69)
        Me.TextBox35.MaximumSize = New System.Drawing.Size(50, 22)
        Me.TextBox35.Name = "TextBox35"
        Me.TextBox35.Size = New System.Drawing.Size(50, 22)
        Me.TextBox35.TabIndex = 96
        Me.TextBox35.Text = "1000"
        Me.TextBox35.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label48.ForeColor = System.Drawing.Color.Black
        Me.Label48.Location = New System.Drawing.Point(3, 43)
        Me.Label48.Name = "Label48"
        Me.Label48.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.Label48.Size = New System.Drawing.Size(224, 25)
        Me.Label48.TabIndex = 95
        Me.Label48.Text = "Расстояние между крайними линиями:"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label47.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label47.ForeColor = System.Drawing.Color.Black
        Me.Label47.Location = New System.Drawing.Point(3, 18)
        Me.Label47.Name = "Label47"
        Me.Label47.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.Label47.Size = New System.Drawing.Size(171, 25)
        Me.Label47.TabIndex = 93
        Me.Label47.Text = "Количество цепей/линий, шт.:"
        '
        'CheckBox18
        '
        Me.CheckBox18.AutoSize = True
        Me.CheckBox18.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.CheckBox18.ForeColor = System.Drawing.Color.Black
        Me.CheckBox18.Location = New System.Drawing.Point(0, 270)
        Me.CheckBox18.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox18.Name = "CheckBox18"
        Me.CheckBox18.Padding = New System.Windows.Forms.Padding(5, 0, 5, 5)
        Me.CheckBox18.Size = New System.Drawing.Size(247, 24)
        Me.CheckBox18.TabIndex = 97
        Me.CheckBox18.Text = "Пересечение автодороги (с плитами);"
        Me.CheckBox18.UseVisualStyleBackColor = True
        '
        'TextBox33
        '
        Me.TextBox33.BackColor = System.Drawing.Color.White
        Me.TextBox33.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox33.ForeColor = System.Drawing.Color.Black
        Me.TextBox33.Location = New System.Drawing.Point(200, 245)
        Me.TextBox33.Name = "TextBox33"
        Me.TextBox33.Size = New System.Drawing.Size(50, 22)
        Me.TextBox33.TabIndex = 96
        Me.TextBox33.Text = "0"
        Me.TextBox33.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox33.Visible = False
        '
        'CheckBox17
        '
        Me.CheckBox17.AutoSize = True
        Me.CheckBox17.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.CheckBox17.ForeColor = System.Drawing.Color.Black
        Me.CheckBox17.Location = New System.Drawing.Point(0, 242)
        Me.CheckBox17.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox17.Name = "CheckBox17"
        Me.CheckBox17.Padding = New System.Windows.Forms.Padding(5)
        Me.CheckBox17.Size = New System.Drawing.Size(138, 29)
        Me.CheckBox17.TabIndex = 95
        Me.CheckBox17.Text = "Добавить футляр;"
        Me.CheckBox17.UseVisualStyleBackColor = True
        '
        'ToolStrip5
        '
        Me.ToolStrip5.AllowItemReorder = True
        Me.ToolStrip5.AllowMerge = False
        Me.ToolStrip5.AutoSize = False
        Me.ToolStrip5.BackColor = System.Drawing.Color.DarkGreen
        Me.ToolStrip5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip5.GripMargin = New System.Windows.Forms.Padding(0)
        Me.ToolStrip5.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip5.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton17, Me.ToolStripSeparator5, Me.ToolStripButton18})
        Me.ToolStrip5.Location = New System.Drawing.Point(0, 544)
        Me.ToolStrip5.Name = "ToolStrip5"
        Me.ToolStrip5.Padding = New System.Windows.Forms.Padding(0)
        Me.ToolStrip5.Size = New System.Drawing.Size(254, 30)
        Me.ToolStrip5.TabIndex = 87
        Me.ToolStrip5.Text = "ToolStrip5"
        '
        'ToolStripButton17
        '
        Me.ToolStripButton17.ForeColor = System.Drawing.Color.White
        Me.ToolStripButton17.Image = CType(resources.GetObject("ToolStripButton17.Image"), System.Drawing.Image)
        Me.ToolStripButton17.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton17.Name = "ToolStripButton17"
        Me.ToolStripButton17.Size = New System.Drawing.Size(109, 27)
        Me.ToolStripButton17.Text = "С ПРИВЯЗКОЙ"
        Me.ToolStripButton17.ToolTipText = "Построить трубный блок с привязкой к КЛ Alt+1"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Margin = New System.Windows.Forms.Padding(11, 0, 2, 0)
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 30)
        '
        'ToolStripButton18
        '
        Me.ToolStripButton18.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton18.ForeColor = System.Drawing.Color.White
        Me.ToolStripButton18.Image = CType(resources.GetObject("ToolStripButton18.Image"), System.Drawing.Image)
        Me.ToolStripButton18.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton18.Margin = New System.Windows.Forms.Padding(0, 1, 4, 2)
        Me.ToolStripButton18.Name = "ToolStripButton18"
        Me.ToolStripButton18.Size = New System.Drawing.Size(112, 27)
        Me.ToolStripButton18.Text = "БЕЗ ПРИВЯЗКИ"
        Me.ToolStripButton18.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.ToolStripButton18.ToolTipText = "Построить трубный блок без привязки Alt+2"
        '
        'TextBox1T
        '
        Me.TextBox1T.BackColor = System.Drawing.Color.White
        Me.TextBox1T.ContextMenuStrip = Me.ContextMenuStrip2
        Me.TextBox1T.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox1T.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox1T.ForeColor = System.Drawing.Color.Blue
        Me.TextBox1T.Location = New System.Drawing.Point(0, 34)
        Me.TextBox1T.Name = "TextBox1T"
        Me.TextBox1T.Size = New System.Drawing.Size(254, 22)
        Me.TextBox1T.TabIndex = 49
        Me.TextBox1T.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label44.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label44.ForeColor = System.Drawing.Color.Black
        Me.Label44.Location = New System.Drawing.Point(0, 19)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(114, 15)
        Me.Label44.TabIndex = 48
        Me.Label44.Text = "Имя линии/трассы:"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label43.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label43.ForeColor = System.Drawing.Color.Black
        Me.Label43.Location = New System.Drawing.Point(0, 0)
        Me.Label43.Name = "Label43"
        Me.Label43.Padding = New System.Windows.Forms.Padding(15, 0, 0, 0)
        Me.Label43.Size = New System.Drawing.Size(230, 19)
        Me.Label43.TabIndex = 19
        Me.Label43.Text = "Построение трубного блока:"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TabPage6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage6.Controls.Add(Me.GroupBox20)
        Me.TabPage6.Controls.Add(Me.GroupBox8)
        Me.TabPage6.Controls.Add(Me.CheckBox14)
        Me.TabPage6.Controls.Add(Me.GroupBox7)
        Me.TabPage6.Controls.Add(Me.ToolStrip3)
        Me.TabPage6.Controls.Add(Me.TextBox3M)
        Me.TabPage6.Controls.Add(Me.Label24)
        Me.TabPage6.Controls.Add(Me.TextBox2M)
        Me.TabPage6.Controls.Add(Me.GroupBox5)
        Me.TabPage6.Controls.Add(Me.GroupBox6)
        Me.TabPage6.Controls.Add(Me.TextBox29)
        Me.TabPage6.Controls.Add(Me.Label19)
        Me.TabPage6.Controls.Add(Me.TextBox30)
        Me.TabPage6.Controls.Add(Me.Label20)
        Me.TabPage6.Controls.Add(Me.Label21)
        Me.TabPage6.Controls.Add(Me.TextBox1M)
        Me.TabPage6.Controls.Add(Me.Label22)
        Me.TabPage6.Controls.Add(Me.Label23)
        Me.TabPage6.Location = New System.Drawing.Point(4, 27)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(258, 578)
        Me.TabPage6.TabIndex = 2
        Me.TabPage6.Text = "Муфта"
        '
        'GroupBox20
        '
        Me.GroupBox20.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox20.Controls.Add(Me.Button27)
        Me.GroupBox20.Controls.Add(Me.ComboBox9)
        Me.GroupBox20.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox20.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox20.Location = New System.Drawing.Point(0, 347)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.Size = New System.Drawing.Size(254, 45)
        Me.GroupBox20.TabIndex = 89
        Me.GroupBox20.TabStop = False
        Me.GroupBox20.Text = "Выбор варианта исполнения муфты:"
        '
        'Button27
        '
        Me.Button27.BackColor = System.Drawing.Color.White
        Me.Button27.BackgroundImage = CType(resources.GetObject("Button27.BackgroundImage"), System.Drawing.Image)
        Me.Button27.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button27.Location = New System.Drawing.Point(227, 17)
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New System.Drawing.Size(25, 25)
        Me.Button27.TabIndex = 67
        Me.Button27.Tag = "1"
        Me.ToolTip1.SetToolTip(Me.Button27, "Спецификация выбранного варианта")
        Me.Button27.UseVisualStyleBackColor = False
        '
        'ComboBox9
        '
        Me.ComboBox9.BackColor = System.Drawing.Color.White
        Me.ComboBox9.Dock = System.Windows.Forms.DockStyle.Top
        Me.ComboBox9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox9.DropDownWidth = 400
        Me.ComboBox9.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox9.ForeColor = System.Drawing.Color.Black
        Me.ComboBox9.FormattingEnabled = True
        Me.ComboBox9.Location = New System.Drawing.Point(3, 18)
        Me.ComboBox9.MaximumSize = New System.Drawing.Size(220, 0)
        Me.ComboBox9.Name = "ComboBox9"
        Me.ComboBox9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox9.Size = New System.Drawing.Size(220, 22)
        Me.ComboBox9.TabIndex = 65
        '
        'GroupBox8
        '
        Me.GroupBox8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox8.Controls.Add(Me.Label25)
        Me.GroupBox8.Controls.Add(Me.TextBox24)
        Me.GroupBox8.Controls.Add(Me.Label26)
        Me.GroupBox8.Controls.Add(Me.TextBox25)
        Me.GroupBox8.Controls.Add(Me.Label27)
        Me.GroupBox8.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox8.Location = New System.Drawing.Point(0, 475)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(254, 52)
        Me.GroupBox8.TabIndex = 88
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Размер муфты (на плане):"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label25.Location = New System.Drawing.Point(223, 18)
        Me.Label25.Name = "Label25"
        Me.Label25.Padding = New System.Windows.Forms.Padding(1, 5, 0, 5)
        Me.Label25.Size = New System.Drawing.Size(20, 25)
        Me.Label25.TabIndex = 88
        Me.Label25.Text = "м."
        '
        'TextBox24
        '
        Me.TextBox24.BackColor = System.Drawing.Color.White
        Me.TextBox24.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox24.ForeColor = System.Drawing.Color.Black
        Me.TextBox24.Location = New System.Drawing.Point(180, 21)
        Me.TextBox24.Name = "TextBox24"
        Me.TextBox24.Size = New System.Drawing.Size(40, 22)
        Me.TextBox24.TabIndex = 87
        Me.TextBox24.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label26.Location = New System.Drawing.Point(105, 18)
        Me.Label26.Name = "Label26"
        Me.Label26.Padding = New System.Windows.Forms.Padding(1, 5, 0, 5)
        Me.Label26.Size = New System.Drawing.Size(73, 25)
        Me.Label26.TabIndex = 86
        Me.Label26.Text = "м; Ширина:"
        '
        'TextBox25
        '
        Me.TextBox25.BackColor = System.Drawing.Color.White
        Me.TextBox25.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox25.ForeColor = System.Drawing.Color.Black
        Me.TextBox25.Location = New System.Drawing.Point(59, 21)
        Me.TextBox25.Name = "TextBox25"
        Me.TextBox25.Size = New System.Drawing.Size(40, 22)
        Me.TextBox25.TabIndex = 85
        Me.TextBox25.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label27.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label27.Location = New System.Drawing.Point(3, 18)
        Me.Label27.Name = "Label27"
        Me.Label27.Padding = New System.Windows.Forms.Padding(5, 5, 0, 5)
        Me.Label27.Size = New System.Drawing.Size(50, 25)
        Me.Label27.TabIndex = 58
        Me.Label27.Text = "Длина:"
        '
        'CheckBox14
        '
        Me.CheckBox14.AutoSize = True
        Me.CheckBox14.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.CheckBox14.ForeColor = System.Drawing.Color.Black
        Me.CheckBox14.Location = New System.Drawing.Point(0, 446)
        Me.CheckBox14.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox14.Padding = New System.Windows.Forms.Padding(5)
        Me.CheckBox14.Size = New System.Drawing.Size(216, 29)
        Me.CheckBox14.TabIndex = 87
        Me.CheckBox14.Text = "Наличие колодца транспозиции;"
        Me.CheckBox14.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox7.Controls.Add(Me.TextBox23)
        Me.GroupBox7.Controls.Add(Me.Label17)
        Me.GroupBox7.Controls.Add(Me.TextBox22)
        Me.GroupBox7.Controls.Add(Me.Label16)
        Me.GroupBox7.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox7.Location = New System.Drawing.Point(0, 394)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(254, 52)
        Me.GroupBox7.TabIndex = 86
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Выноска муфты:"
        '
        'TextBox23
        '
        Me.TextBox23.BackColor = System.Drawing.Color.White
        Me.TextBox23.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox23.ForeColor = System.Drawing.Color.Black
        Me.TextBox23.Location = New System.Drawing.Point(159, 21)
        Me.TextBox23.Name = "TextBox23"
        Me.TextBox23.Size = New System.Drawing.Size(50, 22)
        Me.TextBox23.TabIndex = 87
        Me.TextBox23.Text = "1"
        Me.TextBox23.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label17.Location = New System.Drawing.Point(130, 18)
        Me.Label17.Name = "Label17"
        Me.Label17.Padding = New System.Windows.Forms.Padding(1, 5, 0, 5)
        Me.Label17.Size = New System.Drawing.Size(23, 25)
        Me.Label17.TabIndex = 86
        Me.Label17.Text = "№:"
        '
        'TextBox22
        '
        Me.TextBox22.BackColor = System.Drawing.Color.White
        Me.TextBox22.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox22.ForeColor = System.Drawing.Color.Black
        Me.TextBox22.Location = New System.Drawing.Point(74, 21)
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.Size = New System.Drawing.Size(50, 22)
        Me.TextBox22.TabIndex = 85
        Me.TextBox22.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label16.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label16.Location = New System.Drawing.Point(3, 18)
        Me.Label16.Name = "Label16"
        Me.Label16.Padding = New System.Windows.Forms.Padding(5, 5, 0, 5)
        Me.Label16.Size = New System.Drawing.Size(65, 25)
        Me.Label16.TabIndex = 58
        Me.Label16.Text = "Префикс:"
        '
        'ToolStrip3
        '
        Me.ToolStrip3.AllowItemReorder = True
        Me.ToolStrip3.AllowMerge = False
        Me.ToolStrip3.AutoSize = False
        Me.ToolStrip3.BackColor = System.Drawing.Color.DarkGreen
        Me.ToolStrip3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip3.GripMargin = New System.Windows.Forms.Padding(0)
        Me.ToolStrip3.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton2, Me.ToolStripButton3, Me.ToolStripSeparator2, Me.ToolStripButton9, Me.ToolStripButton14, Me.ToolStripSeparator3})
        Me.ToolStrip3.Location = New System.Drawing.Point(0, 544)
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.ToolStrip3.Padding = New System.Windows.Forms.Padding(0)
        Me.ToolStrip3.Size = New System.Drawing.Size(254, 30)
        Me.ToolStrip3.TabIndex = 85
        Me.ToolStrip3.Text = "ToolStrip3"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(23, 27)
        Me.ToolStripButton2.Text = "Построить муфту КЛ"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(23, 27)
        Me.ToolStripButton3.Text = "Продолжить построение КЛ муфтой"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 30)
        '
        'ToolStripButton9
        '
        Me.ToolStripButton9.AutoSize = False
        Me.ToolStripButton9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton9.Image = CType(resources.GetObject("ToolStripButton9.Image"), System.Drawing.Image)
        Me.ToolStripButton9.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton9.Name = "ToolStripButton9"
        Me.ToolStripButton9.Size = New System.Drawing.Size(20, 20)
        Me.ToolStripButton9.Text = "Сопряжение линии с радиусом"
        '
        'ToolStripButton14
        '
        Me.ToolStripButton14.AutoSize = False
        Me.ToolStripButton14.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton14.Image = CType(resources.GetObject("ToolStripButton14.Image"), System.Drawing.Image)
        Me.ToolStripButton14.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton14.Name = "ToolStripButton14"
        Me.ToolStripButton14.Size = New System.Drawing.Size(20, 20)
        Me.ToolStripButton14.Text = "Сопряжение линии без радиуса"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 30)
        '
        'TextBox3M
        '
        Me.TextBox3M.BackColor = System.Drawing.Color.White
        Me.TextBox3M.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox3M.ForeColor = System.Drawing.Color.Black
        Me.TextBox3M.Location = New System.Drawing.Point(162, 74)
        Me.TextBox3M.Name = "TextBox3M"
        Me.TextBox3M.Size = New System.Drawing.Size(50, 22)
        Me.TextBox3M.TabIndex = 84
        Me.TextBox3M.Text = "1"
        Me.TextBox3M.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label24.Location = New System.Drawing.Point(137, 77)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(19, 15)
        Me.Label24.TabIndex = 83
        Me.Label24.Text = "№"
        '
        'TextBox2M
        '
        Me.TextBox2M.BackColor = System.Drawing.Color.White
        Me.TextBox2M.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox2M.ForeColor = System.Drawing.Color.Black
        Me.TextBox2M.Location = New System.Drawing.Point(81, 74)
        Me.TextBox2M.Name = "TextBox2M"
        Me.TextBox2M.Size = New System.Drawing.Size(50, 22)
        Me.TextBox2M.TabIndex = 82
        Me.TextBox2M.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox5.Controls.Add(Me.Button26)
        Me.GroupBox5.Controls.Add(Me.ComboBox8)
        Me.GroupBox5.Controls.Add(Me.DataGridView3)
        Me.GroupBox5.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox5.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(0, 231)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(254, 116)
        Me.GroupBox5.TabIndex = 74
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Вариант трассы:"
        '
        'Button26
        '
        Me.Button26.BackColor = System.Drawing.Color.White
        Me.Button26.BackgroundImage = CType(resources.GetObject("Button26.BackgroundImage"), System.Drawing.Image)
        Me.Button26.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button26.Location = New System.Drawing.Point(227, 17)
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(25, 25)
        Me.Button26.TabIndex = 66
        Me.Button26.Tag = "1"
        Me.ToolTip1.SetToolTip(Me.Button26, "Спецификация выбранного варианта")
        Me.Button26.UseVisualStyleBackColor = False
        '
        'ComboBox8
        '
        Me.ComboBox8.BackColor = System.Drawing.Color.White
        Me.ComboBox8.Dock = System.Windows.Forms.DockStyle.Top
        Me.ComboBox8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox8.DropDownWidth = 260
        Me.ComboBox8.ForeColor = System.Drawing.Color.Black
        Me.ComboBox8.FormattingEnabled = True
        Me.ComboBox8.Location = New System.Drawing.Point(3, 18)
        Me.ComboBox8.MaximumSize = New System.Drawing.Size(220, 0)
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox8.Size = New System.Drawing.Size(220, 23)
        Me.ComboBox8.TabIndex = 64
        '
        'DataGridView3
        '
        Me.DataGridView3.AllowUserToAddRows = False
        Me.DataGridView3.AllowUserToDeleteRows = False
        Me.DataGridView3.AllowUserToResizeRows = False
        Me.DataGridView3.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView3.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView3.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView3.ColumnHeadersHeight = 25
        Me.DataGridView3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView3.ColumnHeadersVisible = False
        Me.DataGridView3.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewCheckBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn8, Me.DataGridViewImageColumn3})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView3.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridView3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.DataGridView3.EnableHeadersVisualStyles = False
        Me.DataGridView3.GridColor = System.Drawing.Color.Black
        Me.DataGridView3.Location = New System.Drawing.Point(3, 42)
        Me.DataGridView3.Name = "DataGridView3"
        Me.DataGridView3.RowHeadersVisible = False
        Me.DataGridView3.RowHeadersWidth = 15
        Me.DataGridView3.Size = New System.Drawing.Size(248, 71)
        Me.DataGridView3.TabIndex = 33
        '
        'DataGridViewCheckBoxColumn2
        '
        Me.DataGridViewCheckBoxColumn2.HeaderText = ""
        Me.DataGridViewCheckBoxColumn2.Name = "DataGridViewCheckBoxColumn2"
        Me.DataGridViewCheckBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewCheckBoxColumn2.ToolTipText = "Выбор линии/цепи"
        Me.DataGridViewCheckBoxColumn2.Visible = False
        Me.DataGridViewCheckBoxColumn2.Width = 25
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewTextBoxColumn3.HeaderText = "Наименование линий/цепей"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn8
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn8.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewTextBoxColumn8.HeaderText = "L, м"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn8.ToolTipText = "Установленная длина линии/цепи, м"
        Me.DataGridViewTextBoxColumn8.Visible = False
        Me.DataGridViewTextBoxColumn8.Width = 50
        '
        'DataGridViewImageColumn3
        '
        Me.DataGridViewImageColumn3.HeaderText = "info"
        Me.DataGridViewImageColumn3.Image = CType(resources.GetObject("DataGridViewImageColumn3.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn3.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn3.Name = "DataGridViewImageColumn3"
        Me.DataGridViewImageColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn3.Visible = False
        Me.DataGridViewImageColumn3.Width = 30
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox6.Controls.Add(Me.Button3M)
        Me.GroupBox6.Controls.Add(Me.Button2M)
        Me.GroupBox6.Controls.Add(Me.Button1M)
        Me.GroupBox6.Controls.Add(Me.TextBox8M)
        Me.GroupBox6.Controls.Add(Me.TextBox7M)
        Me.GroupBox6.Controls.Add(Me.TextBox6M)
        Me.GroupBox6.Controls.Add(Me.CheckBox6M)
        Me.GroupBox6.Controls.Add(Me.TextBox5M)
        Me.GroupBox6.Controls.Add(Me.CheckBox5M)
        Me.GroupBox6.Controls.Add(Me.CheckBox4M)
        Me.GroupBox6.Controls.Add(Me.TextBox4M)
        Me.GroupBox6.Controls.Add(Me.CheckBox3M)
        Me.GroupBox6.Controls.Add(Me.CheckBox1M)
        Me.GroupBox6.Controls.Add(Me.CheckBox2M)
        Me.GroupBox6.Controls.Add(Me.PictureBox3)
        Me.GroupBox6.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox6.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox6.Location = New System.Drawing.Point(0, 96)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(254, 135)
        Me.GroupBox6.TabIndex = 73
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Параметры отображения трассы:"
        '
        'Button3M
        '
        Me.Button3M.BackColor = System.Drawing.Color.White
        Me.Button3M.BackgroundImage = CType(resources.GetObject("Button3M.BackgroundImage"), System.Drawing.Image)
        Me.Button3M.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button3M.Location = New System.Drawing.Point(210, 80)
        Me.Button3M.Name = "Button3M"
        Me.Button3M.Size = New System.Drawing.Size(30, 20)
        Me.Button3M.TabIndex = 55
        Me.Button3M.Tag = "1"
        Me.Button3M.UseVisualStyleBackColor = False
        Me.Button3M.Visible = False
        '
        'Button2M
        '
        Me.Button2M.BackColor = System.Drawing.Color.White
        Me.Button2M.BackgroundImage = CType(resources.GetObject("Button2M.BackgroundImage"), System.Drawing.Image)
        Me.Button2M.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button2M.Location = New System.Drawing.Point(133, 80)
        Me.Button2M.Name = "Button2M"
        Me.Button2M.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Button2M.Size = New System.Drawing.Size(30, 20)
        Me.Button2M.TabIndex = 55
        Me.Button2M.Tag = "1"
        Me.Button2M.UseVisualStyleBackColor = False
        Me.Button2M.Visible = False
        '
        'Button1M
        '
        Me.Button1M.BackColor = System.Drawing.Color.White
        Me.Button1M.BackgroundImage = CType(resources.GetObject("Button1M.BackgroundImage"), System.Drawing.Image)
        Me.Button1M.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button1M.Location = New System.Drawing.Point(54, 80)
        Me.Button1M.Name = "Button1M"
        Me.Button1M.Size = New System.Drawing.Size(30, 20)
        Me.Button1M.TabIndex = 54
        Me.Button1M.Tag = "1"
        Me.Button1M.UseVisualStyleBackColor = False
        Me.Button1M.Visible = False
        '
        'TextBox8M
        '
        Me.TextBox8M.BackColor = System.Drawing.Color.Green
        Me.TextBox8M.Font = New System.Drawing.Font("Times New Roman", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox8M.ForeColor = System.Drawing.Color.White
        Me.TextBox8M.Location = New System.Drawing.Point(189, 30)
        Me.TextBox8M.Name = "TextBox8M"
        Me.TextBox8M.Size = New System.Drawing.Size(35, 21)
        Me.TextBox8M.TabIndex = 56
        Me.TextBox8M.Text = "0,5"
        Me.TextBox8M.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox8M.Visible = False
        '
        'TextBox7M
        '
        Me.TextBox7M.BackColor = System.Drawing.Color.Green
        Me.TextBox7M.Font = New System.Drawing.Font("Times New Roman", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox7M.ForeColor = System.Drawing.Color.White
        Me.TextBox7M.Location = New System.Drawing.Point(110, 30)
        Me.TextBox7M.Name = "TextBox7M"
        Me.TextBox7M.Size = New System.Drawing.Size(35, 21)
        Me.TextBox7M.TabIndex = 56
        Me.TextBox7M.Text = "0,5"
        Me.TextBox7M.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox7M.Visible = False
        '
        'TextBox6M
        '
        Me.TextBox6M.BackColor = System.Drawing.Color.Green
        Me.TextBox6M.Font = New System.Drawing.Font("Times New Roman", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox6M.ForeColor = System.Drawing.Color.White
        Me.TextBox6M.Location = New System.Drawing.Point(31, 30)
        Me.TextBox6M.Name = "TextBox6M"
        Me.TextBox6M.Size = New System.Drawing.Size(35, 21)
        Me.TextBox6M.TabIndex = 55
        Me.TextBox6M.Text = "0,5"
        Me.TextBox6M.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox6M.Visible = False
        '
        'CheckBox6M
        '
        Me.CheckBox6M.AutoSize = True
        Me.CheckBox6M.ForeColor = System.Drawing.Color.Black
        Me.CheckBox6M.Location = New System.Drawing.Point(180, 84)
        Me.CheckBox6M.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox6M.Name = "CheckBox6M"
        Me.CheckBox6M.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox6M.TabIndex = 58
        Me.CheckBox6M.UseVisualStyleBackColor = True
        Me.CheckBox6M.Visible = False
        '
        'TextBox5M
        '
        Me.TextBox5M.BackColor = System.Drawing.Color.Green
        Me.TextBox5M.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox5M.ForeColor = System.Drawing.Color.White
        Me.TextBox5M.Location = New System.Drawing.Point(162, 102)
        Me.TextBox5M.Name = "TextBox5M"
        Me.TextBox5M.Size = New System.Drawing.Size(50, 22)
        Me.TextBox5M.TabIndex = 59
        Me.TextBox5M.Text = "1"
        Me.TextBox5M.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox5M.Visible = False
        '
        'CheckBox5M
        '
        Me.CheckBox5M.AutoSize = True
        Me.CheckBox5M.ForeColor = System.Drawing.Color.Black
        Me.CheckBox5M.Location = New System.Drawing.Point(21, 84)
        Me.CheckBox5M.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox5M.Name = "CheckBox5M"
        Me.CheckBox5M.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox5M.TabIndex = 57
        Me.CheckBox5M.UseVisualStyleBackColor = True
        Me.CheckBox5M.Visible = False
        '
        'CheckBox4M
        '
        Me.CheckBox4M.AutoSize = True
        Me.CheckBox4M.ForeColor = System.Drawing.Color.Black
        Me.CheckBox4M.Location = New System.Drawing.Point(101, 84)
        Me.CheckBox4M.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox4M.Name = "CheckBox4M"
        Me.CheckBox4M.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox4M.TabIndex = 56
        Me.CheckBox4M.UseVisualStyleBackColor = True
        '
        'TextBox4M
        '
        Me.TextBox4M.BackColor = System.Drawing.Color.Green
        Me.TextBox4M.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox4M.ForeColor = System.Drawing.Color.White
        Me.TextBox4M.Location = New System.Drawing.Point(83, 102)
        Me.TextBox4M.Name = "TextBox4M"
        Me.TextBox4M.Size = New System.Drawing.Size(50, 22)
        Me.TextBox4M.TabIndex = 54
        Me.TextBox4M.Text = "1"
        Me.TextBox4M.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox4M.Visible = False
        '
        'CheckBox3M
        '
        Me.CheckBox3M.AutoSize = True
        Me.CheckBox3M.ForeColor = System.Drawing.Color.Black
        Me.CheckBox3M.Location = New System.Drawing.Point(219, 106)
        Me.CheckBox3M.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox3M.Name = "CheckBox3M"
        Me.CheckBox3M.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox3M.TabIndex = 55
        Me.CheckBox3M.UseVisualStyleBackColor = True
        '
        'CheckBox1M
        '
        Me.CheckBox1M.AutoSize = True
        Me.CheckBox1M.ForeColor = System.Drawing.Color.Black
        Me.CheckBox1M.Location = New System.Drawing.Point(62, 106)
        Me.CheckBox1M.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox1M.Name = "CheckBox1M"
        Me.CheckBox1M.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox1M.TabIndex = 55
        Me.CheckBox1M.UseVisualStyleBackColor = True
        '
        'CheckBox2M
        '
        Me.CheckBox2M.AutoSize = True
        Me.CheckBox2M.Checked = True
        Me.CheckBox2M.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox2M.Enabled = False
        Me.CheckBox2M.ForeColor = System.Drawing.Color.Black
        Me.CheckBox2M.Location = New System.Drawing.Point(141, 106)
        Me.CheckBox2M.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox2M.Name = "CheckBox2M"
        Me.CheckBox2M.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox2M.TabIndex = 54
        Me.CheckBox2M.UseVisualStyleBackColor = True
        '
        'PictureBox3
        '
        Me.PictureBox3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(3, 18)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(248, 114)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox3.TabIndex = 0
        Me.PictureBox3.TabStop = False
        '
        'TextBox29
        '
        Me.TextBox29.BackColor = System.Drawing.Color.White
        Me.TextBox29.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox29.ForeColor = System.Drawing.Color.Black
        Me.TextBox29.Location = New System.Drawing.Point(162, 129)
        Me.TextBox29.Name = "TextBox29"
        Me.TextBox29.Size = New System.Drawing.Size(50, 22)
        Me.TextBox29.TabIndex = 72
        Me.TextBox29.Text = "1"
        Me.TextBox29.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label19.Location = New System.Drawing.Point(137, 132)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(19, 15)
        Me.Label19.TabIndex = 71
        Me.Label19.Text = "№"
        '
        'TextBox30
        '
        Me.TextBox30.BackColor = System.Drawing.Color.White
        Me.TextBox30.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox30.ForeColor = System.Drawing.Color.Black
        Me.TextBox30.Location = New System.Drawing.Point(81, 129)
        Me.TextBox30.Name = "TextBox30"
        Me.TextBox30.Size = New System.Drawing.Size(50, 22)
        Me.TextBox30.TabIndex = 58
        Me.TextBox30.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label20.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label20.Location = New System.Drawing.Point(0, 71)
        Me.Label20.Name = "Label20"
        Me.Label20.Padding = New System.Windows.Forms.Padding(15, 5, 0, 5)
        Me.Label20.Size = New System.Drawing.Size(75, 25)
        Me.Label20.TabIndex = 69
        Me.Label20.Text = "Префикс:"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label21.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label21.Location = New System.Drawing.Point(0, 56)
        Me.Label21.Name = "Label21"
        Me.Label21.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.Label21.Size = New System.Drawing.Size(88, 15)
        Me.Label21.TabIndex = 68
        Me.Label21.Text = "Номер точки:"
        '
        'TextBox1M
        '
        Me.TextBox1M.BackColor = System.Drawing.Color.White
        Me.TextBox1M.ContextMenuStrip = Me.ContextMenuStrip2
        Me.TextBox1M.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox1M.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox1M.ForeColor = System.Drawing.Color.DarkRed
        Me.TextBox1M.Location = New System.Drawing.Point(0, 34)
        Me.TextBox1M.Name = "TextBox1M"
        Me.TextBox1M.Size = New System.Drawing.Size(254, 22)
        Me.TextBox1M.TabIndex = 67
        Me.TextBox1M.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label22.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label22.Location = New System.Drawing.Point(0, 19)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(114, 15)
        Me.Label22.TabIndex = 66
        Me.Label22.Text = "Имя линии/трассы:"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label23.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Location = New System.Drawing.Point(0, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Padding = New System.Windows.Forms.Padding(15, 0, 0, 0)
        Me.Label23.Size = New System.Drawing.Size(248, 19)
        Me.Label23.TabIndex = 65
        Me.Label23.Text = "Построение кабельной муфты:"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabPage7
        '
        Me.TabPage7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TabPage7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage7.Controls.Add(Me.ToolStrip4)
        Me.TabPage7.Controls.Add(Me.TextBox37)
        Me.TabPage7.Controls.Add(Me.Label42)
        Me.TabPage7.Controls.Add(Me.TextBox36)
        Me.TabPage7.Controls.Add(Me.Label41)
        Me.TabPage7.Controls.Add(Me.CheckBox16)
        Me.TabPage7.Controls.Add(Me.GroupBox11)
        Me.TabPage7.Controls.Add(Me.GroupBox10)
        Me.TabPage7.Controls.Add(Me.TextBox3G)
        Me.TabPage7.Controls.Add(Me.Label32)
        Me.TabPage7.Controls.Add(Me.TextBox2G)
        Me.TabPage7.Controls.Add(Me.Label33)
        Me.TabPage7.Controls.Add(Me.Label34)
        Me.TabPage7.Controls.Add(Me.TextBox1G)
        Me.TabPage7.Controls.Add(Me.Label31)
        Me.TabPage7.Controls.Add(Me.Label29)
        Me.TabPage7.Location = New System.Drawing.Point(4, 27)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(258, 578)
        Me.TabPage7.TabIndex = 3
        Me.TabPage7.Text = "Закрытый переход"
        '
        'ToolStrip4
        '
        Me.ToolStrip4.AllowItemReorder = True
        Me.ToolStrip4.AllowMerge = False
        Me.ToolStrip4.AutoSize = False
        Me.ToolStrip4.BackColor = System.Drawing.Color.DarkGreen
        Me.ToolStrip4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip4.GripMargin = New System.Windows.Forms.Padding(0)
        Me.ToolStrip4.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton7, Me.ToolStripButton16, Me.ToolStripSeparator4})
        Me.ToolStrip4.Location = New System.Drawing.Point(0, 544)
        Me.ToolStrip4.Name = "ToolStrip4"
        Me.ToolStrip4.Padding = New System.Windows.Forms.Padding(0)
        Me.ToolStrip4.Size = New System.Drawing.Size(254, 30)
        Me.ToolStrip4.TabIndex = 86
        Me.ToolStrip4.Text = "ToolStrip4"
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton7.Image = CType(resources.GetObject("ToolStripButton7.Image"), System.Drawing.Image)
        Me.ToolStripButton7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Size = New System.Drawing.Size(23, 27)
        Me.ToolStripButton7.Text = "Построить закрытый переход"
        '
        'ToolStripButton16
        '
        Me.ToolStripButton16.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton16.Image = CType(resources.GetObject("ToolStripButton16.Image"), System.Drawing.Image)
        Me.ToolStripButton16.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton16.Name = "ToolStripButton16"
        Me.ToolStripButton16.Size = New System.Drawing.Size(23, 27)
        Me.ToolStripButton16.Text = "Продолжить построение КЛ закрытым переходом"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 30)
        '
        'TextBox37
        '
        Me.TextBox37.BackColor = System.Drawing.Color.White
        Me.TextBox37.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox37.ForeColor = System.Drawing.Color.Black
        Me.TextBox37.Location = New System.Drawing.Point(128, 444)
        Me.TextBox37.Name = "TextBox37"
        Me.TextBox37.Size = New System.Drawing.Size(50, 22)
        Me.TextBox37.TabIndex = 80
        Me.TextBox37.Text = "1"
        Me.TextBox37.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox37.Visible = False
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label42.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label42.Location = New System.Drawing.Point(0, 441)
        Me.Label42.Name = "Label42"
        Me.Label42.Padding = New System.Windows.Forms.Padding(5, 5, 0, 5)
        Me.Label42.Size = New System.Drawing.Size(122, 25)
        Me.Label42.TabIndex = 79
        Me.Label42.Text = "Ширина камеры, м:"
        Me.Label42.Visible = False
        '
        'TextBox36
        '
        Me.TextBox36.BackColor = System.Drawing.Color.White
        Me.TextBox36.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox36.ForeColor = System.Drawing.Color.Black
        Me.TextBox36.Location = New System.Drawing.Point(128, 419)
        Me.TextBox36.Name = "TextBox36"
        Me.TextBox36.Size = New System.Drawing.Size(50, 22)
        Me.TextBox36.TabIndex = 78
        Me.TextBox36.Text = "1"
        Me.TextBox36.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox36.Visible = False
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label41.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label41.Location = New System.Drawing.Point(0, 416)
        Me.Label41.Name = "Label41"
        Me.Label41.Padding = New System.Windows.Forms.Padding(5, 5, 0, 5)
        Me.Label41.Size = New System.Drawing.Size(111, 25)
        Me.Label41.TabIndex = 77
        Me.Label41.Text = "Длина камеры, м:"
        Me.Label41.Visible = False
        '
        'CheckBox16
        '
        Me.CheckBox16.AutoSize = True
        Me.CheckBox16.Dock = System.Windows.Forms.DockStyle.Top
        Me.CheckBox16.ForeColor = System.Drawing.Color.Black
        Me.CheckBox16.Location = New System.Drawing.Point(0, 392)
        Me.CheckBox16.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox16.Name = "CheckBox16"
        Me.CheckBox16.Padding = New System.Windows.Forms.Padding(5, 0, 5, 5)
        Me.CheckBox16.Size = New System.Drawing.Size(254, 24)
        Me.CheckBox16.TabIndex = 76
        Me.CheckBox16.Text = "Добавить камеры (ГШБ):"
        Me.CheckBox16.UseVisualStyleBackColor = True
        '
        'GroupBox11
        '
        Me.GroupBox11.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox11.Controls.Add(Me.Button30)
        Me.GroupBox11.Controls.Add(Me.ComboBox11)
        Me.GroupBox11.Controls.Add(Me.DataGridView4)
        Me.GroupBox11.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox11.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox11.Location = New System.Drawing.Point(0, 276)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(254, 116)
        Me.GroupBox11.TabIndex = 75
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Вариант трассы:"
        '
        'Button30
        '
        Me.Button30.BackColor = System.Drawing.Color.White
        Me.Button30.BackgroundImage = CType(resources.GetObject("Button30.BackgroundImage"), System.Drawing.Image)
        Me.Button30.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button30.Location = New System.Drawing.Point(227, 17)
        Me.Button30.Name = "Button30"
        Me.Button30.Size = New System.Drawing.Size(25, 25)
        Me.Button30.TabIndex = 68
        Me.Button30.Tag = "1"
        Me.ToolTip1.SetToolTip(Me.Button30, "Спецификация выбранного варианта")
        Me.Button30.UseVisualStyleBackColor = False
        '
        'ComboBox11
        '
        Me.ComboBox11.BackColor = System.Drawing.Color.White
        Me.ComboBox11.Dock = System.Windows.Forms.DockStyle.Top
        Me.ComboBox11.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox11.DropDownWidth = 260
        Me.ComboBox11.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox11.ForeColor = System.Drawing.Color.Black
        Me.ComboBox11.FormattingEnabled = True
        Me.ComboBox11.Location = New System.Drawing.Point(3, 18)
        Me.ComboBox11.MaximumSize = New System.Drawing.Size(220, 0)
        Me.ComboBox11.Name = "ComboBox11"
        Me.ComboBox11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox11.Size = New System.Drawing.Size(220, 23)
        Me.ComboBox11.TabIndex = 67
        '
        'DataGridView4
        '
        Me.DataGridView4.AllowUserToAddRows = False
        Me.DataGridView4.AllowUserToDeleteRows = False
        Me.DataGridView4.AllowUserToResizeRows = False
        Me.DataGridView4.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView4.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
    End Sub

End Class
