Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DataGridViewImageColumn5.HeaderText = "info"
        Me.DataGridViewImageColumn5.Image = CType(resources.GetObject("DataGridViewImageColumn5.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn5.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn5.Name = "DataGridViewImageColumn5"
        Me.DataGridViewImageColumn5.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn5.Visible = False
        Me.DataGridViewImageColumn5.Width = 27
        Me.DataGridViewTextBoxColumn4.HeaderText = "Column3"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Visible = False
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle5.NullValue = Nothing
        Me.Column6.DefaultCellStyle = DataGridViewCellStyle5
        Me.Column6.HeaderText = ""
        Me.Column6.Image = CType(resources.GetObject("Column6.Image"), System.Drawing.Image)
        Me.Column6.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.Column6.Name = "Column6"
        Me.Column6.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column6.ToolTipText = "Добавить линию!"
        Me.Column6.Width = 27
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle6.NullValue = Nothing
        Me.Column7.DefaultCellStyle = DataGridViewCellStyle6
        Me.Column7.HeaderText = ""
        Me.Column7.Image = CType(resources.GetObject("Column7.Image"), System.Drawing.Image)
        Me.Column7.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.Column7.Name = "Column7"
        Me.Column7.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column7.ToolTipText = "Удалить линию!"
        Me.Column7.Width = 27
        Me.ContextMenuStrip22.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem20, Me.ToolStripMenuItem21})
        Me.ContextMenuStrip22.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip22.Size = New System.Drawing.Size(266, 48)
        Me.ToolStripMenuItem20.Image = CType(resources.GetObject("ToolStripMenuItem20.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem20.Name = "ToolStripMenuItem20"
        Me.ToolStripMenuItem20.Size = New System.Drawing.Size(265, 22)
        Me.ToolStripMenuItem20.Text = "Добавить дополнительную линию"
        Me.ToolStripMenuItem21.Image = CType(resources.GetObject("ToolStripMenuItem21.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem21.Name = "ToolStripMenuItem21"
        Me.ToolStripMenuItem21.Size = New System.Drawing.Size(265, 22)
        Me.ToolStripMenuItem21.Text = "Удалить дополнительную линию"
        Me.TabPage14.BackColor = System.Drawing.Color.White
        Me.TabPage14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage14.Controls.Add(Me.ComboBox19)
        Me.TabPage14.Controls.Add(Me.Label43)
        Me.TabPage14.Location = New System.Drawing.Point(4, 24)
        Me.TabPage14.Name = "TabPage14"
        Me.TabPage14.Size = New System.Drawing.Size(258, 53)
        Me.TabPage14.TabIndex = 2
        Me.TabPage14.Text = "Трос"
        Me.ComboBox19.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox19.BackColor = System.Drawing.Color.White
        Me.ComboBox19.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox19.ForeColor = System.Drawing.Color.Black
        Me.ComboBox19.FormattingEnabled = True
        Me.ComboBox19.Location = New System.Drawing.Point(56, 6)
        Me.ComboBox19.Name = "ComboBox19"
        Me.ComboBox19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox19.Size = New System.Drawing.Size(196, 23)
        Me.ComboBox19.TabIndex = 36
        Me.ToolTip1.SetToolTip(Me.ComboBox19, "Вид опоры")
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.ForeColor = System.Drawing.Color.Black
        Me.Label43.Location = New System.Drawing.Point(3, 8)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(47, 15)
        Me.Label43.TabIndex = 35
        Me.Label43.Text = "Марка:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TabControl4)
        Me.GroupBox1.Controls.Add(Me.Label27)
        Me.GroupBox1.Controls.Add(Me.Label26)
        Me.GroupBox1.Controls.Add(Me.МаркаОпоры)
        Me.GroupBox1.Controls.Add(Me.TextBox10)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.Location = New System.Drawing.Point(3, 307)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox1.Size = New System.Drawing.Size(266, 280)
        Me.GroupBox1.TabIndex = 30
        Me.GroupBox1.TabStop = False
        '
        'TabControl4
        '
        Me.TabControl4.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TabControl4.Controls.Add(Me.TabPage8)
        Me.TabControl4.Controls.Add(Me.TabPage9)
        Me.TabControl4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl4.Location = New System.Drawing.Point(0, 15)
        Me.TabControl4.Multiline = True
        Me.TabControl4.Name = "TabControl4"
        Me.TabControl4.SelectedIndex = 0
        Me.TabControl4.Size = New System.Drawing.Size(266, 265)
        Me.TabControl4.TabIndex = 50
        '
        'TabPage8
        '
        Me.TabPage8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TabPage8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage8.Controls.Add(Me.ComboBox2)
        Me.TabPage8.Controls.Add(Me.PictureBox3)
        Me.TabPage8.Controls.Add(Me.PictureBox1)
        Me.TabPage8.Controls.Add(Me.Button10)
        Me.TabPage8.Controls.Add(Me.PictureBox2)
        Me.TabPage8.Controls.Add(Me.Label29)
        Me.TabPage8.Controls.Add(Me.Label3)
        Me.TabPage8.Controls.Add(Me.TextBox11)
        Me.TabPage8.Controls.Add(Me.TextBox12)
        Me.TabPage8.Controls.Add(Me.Label28)
        Me.TabPage8.Controls.Add(Me.Label24)
        Me.TabPage8.Controls.Add(Me.ComboBox11)
        Me.TabPage8.Controls.Add(Me.Label25)
        Me.TabPage8.Controls.Add(Me.ComboBox10)
        Me.TabPage8.Controls.Add(Me.ComboBox7)
        Me.TabPage8.Controls.Add(Me.Label21)
        Me.TabPage8.Controls.Add(Me.Label20)
        Me.TabPage8.Controls.Add(Me.CheckBox1)
        Me.TabPage8.Controls.Add(Me.ComboBox8)
        Me.TabPage8.Location = New System.Drawing.Point(4, 4)
        Me.TabPage8.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Size = New System.Drawing.Size(258, 237)
        Me.TabPage8.TabIndex = 0
        Me.TabPage8.Text = "Параметры построения ВЛ"
        '
        'ComboBox2
        '
        Me.ComboBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox2.BackColor = System.Drawing.Color.White
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.ForeColor = System.Drawing.Color.Black
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Items.AddRange(New Object() {"Квадратная опора", "Круглая опора", "Вид опоры из БД"})
        Me.ComboBox2.Location = New System.Drawing.Point(29, 4)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox2.Size = New System.Drawing.Size(150, 23)
        Me.ComboBox2.TabIndex = 31
        Me.ToolTip1.SetToolTip(Me.ComboBox2, "Вид опоры")
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(3, 4)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(23, 23)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox3.TabIndex = 35
        Me.PictureBox3.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(4, 4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(23, 23)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 29
        Me.PictureBox1.TabStop = False
        '
        'Button10
        '
        Me.Button10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button10.Location = New System.Drawing.Point(188, 47)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(64, 25)
        Me.Button10.TabIndex = 49
        Me.Button10.Text = "L=10 м"
        Me.ToolTip1.SetToolTip(Me.Button10, "Установить длину пролётов!")
        Me.Button10.UseVisualStyleBackColor = True
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(5, 5)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(21, 21)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 30
        Me.PictureBox2.TabStop = False
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Enabled = False
        Me.Label29.ForeColor = System.Drawing.Color.Black
        Me.Label29.Location = New System.Drawing.Point(232, 211)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(22, 15)
        Me.Label29.TabIndex = 48
        Me.Label29.Text = "гр."
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(184, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(21, 15)
        Me.Label3.TabIndex = 32
        Me.Label3.Text = "L="
        Me.Label3.Visible = False
        '
        'TextBox11
        '
        Me.TextBox11.BackColor = System.Drawing.Color.White
        Me.TextBox11.Enabled = False
        Me.TextBox11.ForeColor = System.Drawing.Color.Black
        Me.TextBox11.Location = New System.Drawing.Point(184, 208)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(45, 22)
        Me.TextBox11.TabIndex = 47
        Me.TextBox11.Text = "15"
        Me.TextBox11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TextBox11, "Размер опоры")
        '
        'TextBox12
        '
        Me.TextBox12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox12.BackColor = System.Drawing.Color.White
        Me.TextBox12.ForeColor = System.Drawing.Color.Black
        Me.TextBox12.Location = New System.Drawing.Point(208, 6)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(30, 22)
        Me.TextBox12.TabIndex = 33
        Me.TextBox12.Text = "1"
        Me.TextBox12.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TextBox12, "Размер опоры")
        Me.TextBox12.Visible = False
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Enabled = False
        Me.Label28.ForeColor = System.Drawing.Color.Black
        Me.Label28.Location = New System.Drawing.Point(79, 211)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(96, 15)
        Me.Label28.TabIndex = 46
        Me.Label28.Text = "= биссектриса +"
        '
        'Label24
        '
        Me.Label24.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label24.AutoSize = True
        Me.Label24.ForeColor = System.Drawing.Color.Black
        Me.Label24.Location = New System.Drawing.Point(236, 9)
        Me.Label24.Margin = New System.Windows.Forms.Padding(0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(16, 15)
        Me.Label24.TabIndex = 34
        Me.Label24.Text = "м"
        Me.Label24.Visible = False
        '
        'ComboBox11
        '
        Me.ComboBox11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox11.BackColor = System.Drawing.Color.White
        Me.ComboBox11.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox11.ForeColor = System.Drawing.Color.Black
        Me.ComboBox11.FormattingEnabled = True
        Me.ComboBox11.Items.AddRange(New Object() {"Поворот УА опоры вдоль пролёта", "Поворот УА опоры по формуле"})
        Me.ComboBox11.Location = New System.Drawing.Point(5, 182)
        Me.ComboBox11.Name = "ComboBox11"
        Me.ComboBox11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox11.Size = New System.Drawing.Size(246, 23)
        Me.ComboBox11.TabIndex = 45
        Me.ToolTip1.SetToolTip(Me.ComboBox11, "Построение угловой-анкерной опоры")
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.ForeColor = System.Drawing.Color.Black
        Me.Label25.Location = New System.Drawing.Point(-1, 30)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(189, 15)
        Me.Label25.TabIndex = 36
        Me.Label25.Text = "Ограничение длины пролёта ВЛ:"
        '
        'ComboBox10
        '
        Me.ComboBox10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox10.BackColor = System.Drawing.Color.White
        Me.ComboBox10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox10.ForeColor = System.Drawing.Color.Black
        Me.ComboBox10.FormattingEnabled = True
        Me.ComboBox10.Items.AddRange(New Object() {"В стороне от провода...", "Вдоль провода...", "Вдоль провода, если позволяет пролёт..."})
        Me.ComboBox10.Location = New System.Drawing.Point(5, 136)
        Me.ComboBox10.Name = "ComboBox10"
        Me.ComboBox10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox10.Size = New System.Drawing.Size(246, 23)
        Me.ComboBox10.TabIndex = 44
        Me.ToolTip1.SetToolTip(Me.ComboBox10, "Выноска провода при постоении")
        '
        'ComboBox7
        '
        Me.ComboBox7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox7.BackColor = System.Drawing.Color.White
        Me.ComboBox7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox7.ForeColor = System.Drawing.Color.Black
        Me.ComboBox7.FormattingEnabled = True
        Me.ComboBox7.Items.AddRange(New Object() {"Без ограничения", "Пролёт не более (строго)", "Делить на пролёты не более", "Делить на пролёты (строго)"})
        Me.ComboBox7.Location = New System.Drawing.Point(4, 48)
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox7.Size = New System.Drawing.Size(180, 23)
        Me.ComboBox7.TabIndex = 37
        Me.ToolTip1.SetToolTip(Me.ComboBox7, "Ограничение длины пролёта ВЛ")
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.Location = New System.Drawing.Point(2, 118)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(201, 15)
        Me.Label21.TabIndex = 43
        Me.Label21.Text = "Выноска провода при построении:"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.Location = New System.Drawing.Point(1, 74)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(186, 15)
        Me.Label20.TabIndex = 40
        Me.Label20.Text = "Положение консоли освещения:"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.Location = New System.Drawing.Point(5, 162)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(176, 19)
        Me.CheckBox1.TabIndex = 42
        Me.CheckBox1.Text = "Показать выноску провода"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'ComboBox8
        '
        Me.ComboBox8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox8.BackColor = System.Drawing.Color.White
        Me.ComboBox8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox8.ForeColor = System.Drawing.Color.Black
        Me.ComboBox8.FormattingEnabled = True
        Me.ComboBox8.Items.AddRange(New Object() {"Справа от оси ВЛ", "Слева от оси ВЛ", "Указать на экране"})
        Me.ComboBox8.Location = New System.Drawing.Point(5, 92)
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox8.Size = New System.Drawing.Size(246, 23)
        Me.ComboBox8.TabIndex = 41
        Me.ToolTip1.SetToolTip(Me.ComboBox8, "Положение консоли для освещения")
        '
        'TabPage9
        '
        Me.TabPage9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TabPage9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage9.Controls.Add(Me.GroupBox4)
        Me.TabPage9.Controls.Add(Me.CheckBox11)
        Me.TabPage9.Controls.Add(Me.CheckBox10)
        Me.TabPage9.Controls.Add(Me.TextBox16)
        Me.TabPage9.Controls.Add(Me.Label35)
        Me.TabPage9.Controls.Add(Me.ComboBox14)
        Me.TabPage9.Controls.Add(Me.Label17)
        Me.TabPage9.Location = New System.Drawing.Point(4, 4)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Padding = New System.Windows.Forms.Padding(DISTANCE, 3, DISTANCE, 3)
        Me.TabPage9.Size = New System.Drawing.Size(258, 237)
        Me.TabPage9.TabIndex = 1
        Me.TabPage9.Text = "и прочее..."
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.CheckBox7)
        Me.GroupBox4.Controls.Add(Me.Button11)
        Me.GroupBox4.Controls.Add(Me.ComboBox20)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox4.Location = New System.Drawing.Point(DISTANCE, 126)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(234, 104)
        Me.GroupBox4.TabIndex = 50
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Цвет для вида опор:"
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.Checked = True
        Me.CheckBox7.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox7.Dock = System.Windows.Forms.DockStyle.Top
        Me.CheckBox7.Location = New System.Drawing.Point(3, 64)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(228, 19)
        Me.CheckBox7.TabIndex = 48
        Me.CheckBox7.Text = "ПоСлою;"
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.BackColor = System.Drawing.Color.White
        Me.Button11.Dock = System.Windows.Forms.DockStyle.Top
        Me.Button11.Location = New System.Drawing.Point(3, 41)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(228, 23)
        Me.Button11.TabIndex = 47
        Me.Button11.Text = "ПоСлою"
        Me.Button11.UseVisualStyleBackColor = False
        '
        'ComboBox20
        '
        Me.ComboBox20.BackColor = System.Drawing.Color.White
        Me.ComboBox20.Dock = System.Windows.Forms.DockStyle.Top
        Me.ComboBox20.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox20.ForeColor = System.Drawing.Color.Black
        Me.ComboBox20.FormattingEnabled = True
        Me.ComboBox20.Items.AddRange(New Object() {"Новая опора", "Существующая опора", "Демонтируемая опора", "Замена опоры"})
        Me.ComboBox20.Location = New System.Drawing.Point(3, 18)
        Me.ComboBox20.Name = "ComboBox20"
        Me.ComboBox20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox20.Size = New System.Drawing.Size(228, 23)
        Me.ComboBox20.TabIndex = 43
        Me.ToolTip1.SetToolTip(Me.ComboBox20, "Вид опоры...")
        '
        'CheckBox11
        '
        Me.CheckBox11.AutoSize = True
        Me.CheckBox11.Dock = System.Windows.Forms.DockStyle.Top
        Me.CheckBox11.Location = New System.Drawing.Point(DISTANCE, 97)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Padding = New System.Windows.Forms.Padding(0, 0, 0, DISTANCE)
        Me.CheckBox11.Size = New System.Drawing.Size(234, 29)
        Me.CheckBox11.TabIndex = 49
        Me.CheckBox11.Text = "Нумерация абонентов на плане."
        Me.CheckBox11.UseVisualStyleBackColor = True
        '
        'CheckBox10
        '
        Me.CheckBox10.AutoSize = True
        Me.CheckBox10.Dock = System.Windows.Forms.DockStyle.Top
        Me.CheckBox10.Location = New System.Drawing.Point(DISTANCE, 78)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(234, 19)
        Me.CheckBox10.TabIndex = 48
        Me.CheckBox10.Text = "Динамический ввод;"
        Me.CheckBox10.UseVisualStyleBackColor = True
        '
        'TextBox16
        '
        Me.TextBox16.BackColor = System.Drawing.Color.White
        Me.TextBox16.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox16.ForeColor = System.Drawing.Color.Black
        Me.TextBox16.Location = New System.Drawing.Point(DISTANCE, 56)
        Me.TextBox16.MaximumSize = New System.Drawing.Size(100, 22)
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Size = New System.Drawing.Size(100, 22)
        Me.TextBox16.TabIndex = 44
        Me.TextBox16.Text = "1"
        Me.TextBox16.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label35.ForeColor = System.Drawing.Color.Black
        Me.Label35.Location = New System.Drawing.Point(DISTANCE, 41)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(167, 15)
        Me.Label35.TabIndex = 43
        Me.Label35.Text = "Коэффициент длины трассы:"
        '
        'ComboBox14
        '
        Me.ComboBox14.BackColor = System.Drawing.Color.White
        Me.ComboBox14.Dock = System.Windows.Forms.DockStyle.Top
        Me.ComboBox14.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox14.ForeColor = System.Drawing.Color.Black
        Me.ComboBox14.FormattingEnabled = True
        Me.ComboBox14.Items.AddRange(New Object() {"1:100", "1:200", "1:500", "1:1000", "1:2000"})
        Me.ComboBox14.Location = New System.Drawing.Point(DISTANCE, 18)
        Me.ComboBox14.Name = "ComboBox14"
        Me.ComboBox14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox14.Size = New System.Drawing.Size(234, 23)
        Me.ComboBox14.TabIndex = 42
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(DISTANCE, 3)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(62, 15)
        Me.Label17.TabIndex = 37
        Me.Label17.Text = "Масштаб:"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.ForeColor = System.Drawing.Color.Black
        Me.Label27.Location = New System.Drawing.Point(85, 59)
        Me.Label27.Margin = New System.Windows.Forms.Padding(0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(16, 15)
        Me.Label27.TabIndex = 39
        Me.Label27.Text = "м"
        Me.Label27.Visible = False
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.ForeColor = System.Drawing.Color.Black
        Me.Label26.Location = New System.Drawing.Point(30, 59)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(21, 15)
        Me.Label26.TabIndex = 38
        Me.Label26.Text = "L="
        Me.Label26.Visible = False
        '
        'МаркаОпоры
        '
        Me.МаркаОпоры.BackColor = System.Drawing.Color.White
        Me.МаркаОпоры.ForeColor = System.Drawing.Color.Black
        Me.МаркаОпоры.FormattingEnabled = True
        Me.МаркаОпоры.Location = New System.Drawing.Point(21, 27)
        Me.МаркаОпоры.Name = "МаркаОпоры"
        Me.МаркаОпоры.Size = New System.Drawing.Size(91, 23)
        Me.МаркаОпоры.TabIndex = 15
        Me.МаркаОпоры.Visible = False
        '
        'TextBox10
        '
        Me.TextBox10.BackColor = System.Drawing.Color.White
        Me.TextBox10.ForeColor = System.Drawing.Color.Black
        Me.TextBox10.Location = New System.Drawing.Point(56, 56)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(30, 22)
        Me.TextBox10.TabIndex = 18
        Me.TextBox10.Text = "0"
        Me.TextBox10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TextBox10, "Длина пролёта, м")
        Me.TextBox10.Visible = False
        '
        'ToolStrip2
        '
        Me.ToolStrip2.AllowItemReorder = True
        Me.ToolStrip2.AllowMerge = False
        Me.ToolStrip2.AutoSize = False
        Me.ToolStrip2.BackColor = System.Drawing.Color.Green
        Me.ToolStrip2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip2.GripMargin = New System.Windows.Forms.Padding(0)
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton4, Me.ToolStripButton5, Me.ToolStripSplitButton1, Me.ToolStripButton15, Me.ToolStripButton10, Me.ToolStripButton13, Me.ToolStripButton2, Me.ToolStripSeparator7, Me.ToolStripButton14, Me.ToolStripSeparator1, Me.ToolStripComboBox1})
        Me.ToolStrip2.Location = New System.Drawing.Point(3, 587)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Padding = New System.Windows.Forms.Padding(0)
        Me.ToolStrip2.Size = New System.Drawing.Size(266, 30)
        Me.ToolStrip2.TabIndex = 16
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.BackColor = System.Drawing.Color.Green
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), System.Drawing.Image)
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(23, 27)
        Me.ToolStripButton4.Text = "Построить ВЛ  Ctrl+1"
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton5.Image = CType(resources.GetObject("ToolStripButton5.Image"), System.Drawing.Image)
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(23, 27)
        Me.ToolStripButton5.Text = "Продолжить построение ВЛ  Ctrl+2"
        '
        'ToolStripSplitButton1
        '
        Me.ToolStripSplitButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripSplitButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem3, Me.ToolStripMenuItem4, Me.ToolStripMenuItem5, Me.ToolStripMenuItem6})
        Me.ToolStripSplitButton1.Image = CType(resources.GetObject("ToolStripSplitButton1.Image"), System.Drawing.Image)
        Me.ToolStripSplitButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSplitButton1.Name = "ToolStripSplitButton1"
        Me.ToolStripSplitButton1.Size = New System.Drawing.Size(32, 27)
        Me.ToolStripSplitButton1.Text = "Набор ответвлений"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.BackColor = System.Drawing.Color.Green
        Me.ToolStripMenuItem3.ForeColor = System.Drawing.Color.White
        Me.ToolStripMenuItem3.Image = CType(resources.GetObject("ToolStripMenuItem3.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.D1), System.Windows.Forms.Keys)
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(349, 22)
        Me.ToolStripMenuItem3.Text = "1. 1 ф. абонентское ответвление"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToolStripMenuItem4.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem4.Image = CType(resources.GetObject("ToolStripMenuItem4.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.D2), System.Windows.Forms.Keys)
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(349, 22)
        Me.ToolStripMenuItem4.Text = "2. 3 ф. абонентское ответвление"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.BackColor = System.Drawing.Color.Green
        Me.ToolStripMenuItem5.ForeColor = System.Drawing.Color.White
        Me.ToolStripMenuItem5.Image = CType(resources.GetObject("ToolStripMenuItem5.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.D3), System.Windows.Forms.Keys)
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(349, 22)
        Me.ToolStripMenuItem5.Text = "3. Магистральное ответвление"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToolStripMenuItem6.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem6.Image = CType(resources.GetObject("ToolStripMenuItem6.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.D4), System.Windows.Forms.Keys)
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(349, 22)
        Me.ToolStripMenuItem6.Text = "4. Ответвление от существующей опоры..."
        '
        'ToolStripButton15
        '
        Me.ToolStripButton15.BackColor = System.Drawing.Color.Green
        Me.ToolStripButton15.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton15.Image = CType(resources.GetObject("ToolStripButton15.Image"), System.Drawing.Image)
        Me.ToolStripButton15.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton15.Name = "ToolStripButton15"
        Me.ToolStripButton15.Size = New System.Drawing.Size(23, 27)
        Me.ToolStripButton15.Text = "Построить трассу по полилинии"
        '
        'ToolStripButton10
        '
        Me.ToolStripButton10.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton10.Image = CType(resources.GetObject("ToolStripButton10.Image"), System.Drawing.Image)
        Me.ToolStripButton10.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton10.Name = "ToolStripButton10"
        Me.ToolStripButton10.Size = New System.Drawing.Size(23, 27)
        Me.ToolStripButton10.Text = "Построение по ""чужой"" трассе..."
        '
        'ToolStripButton13
        '
        Me.ToolStripButton13.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton13.Image = CType(resources.GetObject("ToolStripButton13.Image"), System.Drawing.Image)
        Me.ToolStripButton13.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton13.Name = "ToolStripButton13"
        Me.ToolStripButton13.Size = New System.Drawing.Size(23, 27)
        Me.ToolStripButton13.Text = "Длина пролёта!"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(23, 27)
        Me.ToolStripButton2.Text = "Свернуть"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 30)
        '
        'ToolStripButton14
        '
        Me.ToolStripButton14.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton14.Image = CType(resources.GetObject("ToolStripButton14.Image"), System.Drawing.Image)
        Me.ToolStripButton14.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton14.Name = "ToolStripButton14"
        Me.ToolStripButton14.Size = New System.Drawing.Size(23, 27)
        Me.ToolStripButton14.Text = "Сохранить параметры построения в файл"
        Me.ToolStripButton14.Visible = False
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 30)
        Me.ToolStripSeparator1.Visible = False
        '
        'ToolStripComboBox1
        '
        Me.ToolStripComboBox1.AutoSize = False
        Me.ToolStripComboBox1.BackColor = System.Drawing.Color.White
        Me.ToolStripComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripComboBox1.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.ToolStripComboBox1.ForeColor = System.Drawing.Color.Black
        Me.ToolStripComboBox1.Items.AddRange(New Object() {"Выкл", "Вкл"})
        Me.ToolStripComboBox1.Name = "ToolStripComboBox1"
        Me.ToolStripComboBox1.Size = New System.Drawing.Size(60, 23)
        Me.ToolStripComboBox1.ToolTipText = "Привязка при построении"
        '
        'Button6
        '
        Me.Button6.AutoSize = True
        Me.Button6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Button6.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button6.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button6.Location = New System.Drawing.Point(3, 197)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(266, 29)
        Me.Button6.TabIndex = 23
        Me.Button6.Text = "ПАРАМЕТРЫ ТИПОВОГО ПРОЕКТА"
        Me.Button6.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label4.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(3, 168)
        Me.Label4.Name = "Label4"
        Me.Label4.Padding = New System.Windows.Forms.Padding(0, 5, 0, 9)
        Me.Label4.Size = New System.Drawing.Size(88, 29)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Номер опоры:"
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.White
        Me.TextBox1.ContextMenuStrip = Me.ContextMenuStrip100
        Me.TextBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox1.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox1.ForeColor = System.Drawing.Color.Black
        Me.TextBox1.Location = New System.Drawing.Point(3, 146)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(266, 22)
        Me.TextBox1.TabIndex = 3
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ContextMenuStrip100
        '
        Me.ContextMenuStrip100.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip100.Name = "ContextMenuStrip100"
        Me.ContextMenuStrip100.ShowImageMargin = False
        Me.ContextMenuStrip100.Size = New System.Drawing.Size(36, 4)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 121)
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(0, DISTANCE, 0, 0)
        Me.Label2.Size = New System.Drawing.Size(185, 25)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Имя линии / Построение в слое:"
        '
        'RichTextBox1
        '
        Me.RichTextBox1.BackColor = System.Drawing.Color.White
        Me.RichTextBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RichTextBox1.ForeColor = System.Drawing.Color.Black
        Me.RichTextBox1.Location = New System.Drawing.Point(3, 41)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ReadOnly = True
        Me.RichTextBox1.Size = New System.Drawing.Size(266, 80)
        Me.RichTextBox1.TabIndex = 2
        Me.RichTextBox1.Text = ""
        '
        'ComboBox1
        '
        Me.ComboBox1.BackColor = System.Drawing.Color.White
        Me.ComboBox1.ContextMenuStrip = Me.ContextMenuStrip5
        Me.ComboBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.ForeColor = System.Drawing.Color.Black
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(3, 18)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox1.Size = New System.Drawing.Size(266, 23)
        Me.ComboBox1.Sorted = True
        Me.ComboBox1.TabIndex = 1
        '
        'ContextMenuStrip5
        '
        Me.ContextMenuStrip5.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem30, Me.ToolStripMenuItem31, Me.ToolStripMenuItem32, Me.ToolStripMenuItem33, Me.ToolStripMenuItem34, Me.ToolStripMenuItem35, Me.ToolStripMenuItem36, Me.ToolStripMenuItem37, Me.ToolStripMenuItem38, Me.ToolStripMenuItem39, Me.ToolStripMenuItem40, Me.ToolStripMenuItem41, Me.ToolStripMenuItem42, Me.ToolStripMenuItem49, Me.ToolStripMenuItem50, Me.ToolStripMenuItem52, Me.ToolStripMenuItem53})
        Me.ContextMenuStrip5.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip5.Size = New System.Drawing.Size(206, 378)
        '
        'ToolStripMenuItem30
        '
        Me.ToolStripMenuItem30.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem30.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem30.Image = CType(resources.GetObject("ToolStripMenuItem30.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem30.Name = "ToolStripMenuItem30"
        Me.ToolStripMenuItem30.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem30.Text = "1. НИЛЕД"
        '
        'ToolStripMenuItem31
        '
        Me.ToolStripMenuItem31.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem31.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem31.Image = CType(resources.GetObject("ToolStripMenuItem31.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem31.Name = "ToolStripMenuItem31"
        Me.ToolStripMenuItem31.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem31.Text = "2. ВЛ 0,4 кВ"
        '
        'ToolStripMenuItem32
        '
        Me.ToolStripMenuItem32.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem32.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem32.Image = CType(resources.GetObject("ToolStripMenuItem32.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem32.Name = "ToolStripMenuItem32"
        Me.ToolStripMenuItem32.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem32.Text = "3. ВЛН 0,4 кВ"
        '
        'ToolStripMenuItem33
        '
        Me.ToolStripMenuItem33.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem33.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem33.Image = CType(resources.GetObject("ToolStripMenuItem33.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem33.Name = "ToolStripMenuItem33"
        Me.ToolStripMenuItem33.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem33.Text = "4. ВЛ 6-20 кВ"
        '
        'ToolStripMenuItem34
        '
        Me.ToolStripMenuItem34.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem34.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem34.Image = CType(resources.GetObject("ToolStripMenuItem34.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem34.Name = "ToolStripMenuItem34"
        Me.ToolStripMenuItem34.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem34.Text = "5. ВЛ 35 кВ"
        '
        'ToolStripMenuItem35
        '
        Me.ToolStripMenuItem35.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem35.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem35.Image = CType(resources.GetObject("ToolStripMenuItem35.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem35.Name = "ToolStripMenuItem35"
        Me.ToolStripMenuItem35.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem35.Text = "6. ВЛ 110 кВ"
        '
        'ToolStripMenuItem36
        '
        Me.ToolStripMenuItem36.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem36.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem36.Image = CType(resources.GetObject("ToolStripMenuItem36.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem36.Name = "ToolStripMenuItem36"
        Me.ToolStripMenuItem36.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem36.Text = "7. ВЛ 220 кВ"
        '
        'ToolStripMenuItem37
        '
        Me.ToolStripMenuItem37.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem37.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem37.Image = CType(resources.GetObject("ToolStripMenuItem37.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem37.Name = "ToolStripMenuItem37"
        Me.ToolStripMenuItem37.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem37.Text = "8. Совместная подвеска"
        '
        'ToolStripMenuItem38
        '
        Me.ToolStripMenuItem38.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem38.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem38.Image = CType(resources.GetObject("ToolStripMenuItem38.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem38.Name = "ToolStripMenuItem38"
        Me.ToolStripMenuItem38.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem38.Text = "9. Освещение"
        '
        'ToolStripMenuItem39
        '
        Me.ToolStripMenuItem39.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem39.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem39.Image = CType(resources.GetObject("ToolStripMenuItem39.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem39.Name = "ToolStripMenuItem39"
        Me.ToolStripMenuItem39.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem39.Text = "10. СИП - 2"
        '
        'ToolStripMenuItem40
        '
        Me.ToolStripMenuItem40.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem40.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem40.Image = CType(resources.GetObject("ToolStripMenuItem40.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem40.Name = "ToolStripMenuItem40"
        Me.ToolStripMenuItem40.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem40.Text = "11. СИП - 3"
        '
        'ToolStripMenuItem41
        '
        Me.ToolStripMenuItem41.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem41.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem41.Image = CType(resources.GetObject("ToolStripMenuItem41.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem41.Name = "ToolStripMenuItem41"
        Me.ToolStripMenuItem41.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem41.Text = "12. СИП - 4"
        '
        'ToolStripMenuItem42
        '
        Me.ToolStripMenuItem42.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem42.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem42.Image = CType(resources.GetObject("ToolStripMenuItem42.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem42.Name = "ToolStripMenuItem42"
        Me.ToolStripMenuItem42.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem42.Text = "13. АС"
        '
        'ToolStripMenuItem49
        '
        Me.ToolStripMenuItem49.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem49.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem49.Image = CType(resources.GetObject("ToolStripMenuItem49.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem49.Name = "ToolStripMenuItem49"
        Me.ToolStripMenuItem49.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem49.Text = "14. Казахстан"
        '
        'ToolStripMenuItem50
        '
        Me.ToolStripMenuItem50.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem50.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem50.Image = CType(resources.GetObject("ToolStripMenuItem50.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem50.Name = "ToolStripMenuItem50"
        Me.ToolStripMenuItem50.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem50.Text = "15. Монголия"
        '
        'ToolStripMenuItem52
        '
        Me.ToolStripMenuItem52.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem52.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem52.Image = CType(resources.GetObject("ToolStripMenuItem52.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem52.Name = "ToolStripMenuItem52"
        Me.ToolStripMenuItem52.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem52.Text = "16. Беларусь"
        '
        'ToolStripMenuItem53
        '
        Me.ToolStripMenuItem53.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem53.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem53.Image = CType(resources.GetObject("ToolStripMenuItem53.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem53.Name = "ToolStripMenuItem53"
        Me.ToolStripMenuItem53.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem53.Text = "17. Украина"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(3, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Типовой проект:"
        '
        'TabPage2
        '
        Me.TabPage2.AutoScroll = True
        Me.TabPage2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TabPage2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage2.Controls.Add(Me.Panel1)
        Me.TabPage2.Controls.Add(Me.Label30)
        Me.TabPage2.Controls.Add(Me.Button13)
        Me.TabPage2.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(276, 621)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Корректировка"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Panel1.Controls.Add(Me.Button12)
        Me.Panel1.Controls.Add(Me.Button5)
        Me.Panel1.Controls.Add(Me.PictureBox4)
        Me.Panel1.Controls.Add(Me.TabControl2)
        Me.Panel1.Controls.Add(Me.ToolStrip4)
        Me.Panel1.Controls.Add(Me.Button4)
        Me.Panel1.Controls.Add(Me.Button9)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Button8)
        Me.Panel1.Controls.Add(Me.ComboBox3)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.Button7)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.ComboBox4)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.ComboBox9)
        Me.Panel1.Controls.Add(Me.TextBox2)
        Me.Panel1.Controls.Add(Me.Label19)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.ComboBox5)
        Me.Panel1.Controls.Add(Me.TextBox3)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.TextBox6)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.DataGridView1)
        Me.Panel1.Controls.Add(Me.ProgressBar1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(1)
        Me.Panel1.Size = New System.Drawing.Size(272, 587)
        Me.Panel1.TabIndex = 33
        Me.Panel1.Visible = False
        '
        'Button12
        '
        Me.Button12.BackgroundImage = CType(resources.GetObject("Button12.BackgroundImage"), System.Drawing.Image)
        Me.Button12.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button12.Location = New System.Drawing.Point(123, 102)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(25, 25)
        Me.Button12.TabIndex = 37
        Me.ToolTip1.SetToolTip(Me.Button12, "Показать опору!")
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Button5.ContextMenuStrip = Me.ContextMenuStrip4
        Me.Button5.Font = New System.Drawing.Font("Times New Roman", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button5.Location = New System.Drawing.Point(248, 507)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(20, 20)
        Me.Button5.TabIndex = 36
        Me.Button5.Text = "H"
        Me.ToolTip1.SetToolTip(Me.Button5, "Размер шрифта выносок!")
        Me.Button5.UseVisualStyleBackColor = True
        '
        'ContextMenuStrip4
        '
        Me.ContextMenuStrip4.AutoSize = False
        Me.ContextMenuStrip4.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripTextBox1, Me.ToolStripTextBox2, Me.ToolStripTextBox3, Me.ToolStripTextBox4})
        Me.ContextMenuStrip4.Name = "ContextMenuStrip100"
        Me.ContextMenuStrip4.ShowImageMargin = False
        Me.ContextMenuStrip4.Size = New System.Drawing.Size(217, 126)
        '
        'ToolStripTextBox1
        '
        Me.ToolStripTextBox1.BackColor = System.Drawing.Color.White
        Me.ToolStripTextBox1.Enabled = False
        Me.ToolStripTextBox1.Font = New System.Drawing.Font("Segoe UI", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripTextBox1.ForeColor = System.Drawing.Color.Black
        Me.ToolStripTextBox1.Name = "ToolStripTextBox1"
        Me.ToolStripTextBox1.Size = New System.Drawing.Size(200, 23)
        Me.ToolStripTextBox1.Text = "1. Высота выноски опоры, мм:"
        '
        'ToolStripTextBox2
        '
        Me.ToolStripTextBox2.BackColor = System.Drawing.Color.White
        Me.ToolStripTextBox2.ForeColor = System.Drawing.Color.DarkRed
        Me.ToolStripTextBox2.Name = "ToolStripTextBox2"
        Me.ToolStripTextBox2.Size = New System.Drawing.Size(200, 23)
        Me.ToolStripTextBox2.Text = "2,5"
        Me.ToolStripTextBox2.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolStripTextBox2.ToolTipText = "Нажмите Enter для изменения размера на трассе!"
        '
        'ToolStripTextBox3
        '
        Me.ToolStripTextBox3.BackColor = System.Drawing.Color.White
        Me.ToolStripTextBox3.Enabled = False
        Me.ToolStripTextBox3.Font = New System.Drawing.Font("Segoe UI", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripTextBox3.ForeColor = System.Drawing.Color.Black
        Me.ToolStripTextBox3.Name = "ToolStripTextBox3"
        Me.ToolStripTextBox3.Size = New System.Drawing.Size(200, 23)
        Me.ToolStripTextBox3.Text = "2. Высота выноски провода, мм:"
        '
        'ToolStripTextBox4
        '
        Me.ToolStripTextBox4.BackColor = System.Drawing.Color.White
        Me.ToolStripTextBox4.ForeColor = System.Drawing.Color.DarkRed
        Me.ToolStripTextBox4.Name = "ToolStripTextBox4"
        Me.ToolStripTextBox4.Size = New System.Drawing.Size(200, 23)
        Me.ToolStripTextBox4.Text = "2,5"
        Me.ToolStripTextBox4.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolStripTextBox4.ToolTipText = "Нажмите Enter для изменения размера на трассе!"
        '
        'PictureBox4
        '
        Me.PictureBox4.BackgroundImage = CType(resources.GetObject("PictureBox4.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox4.Location = New System.Drawing.Point(249, 3)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(18, 18)
        Me.PictureBox4.TabIndex = 34
        Me.PictureBox4.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox4, "Несоответствие базе данных!!!")
        Me.PictureBox4.Visible = False
        '
        'TabControl2
        '
        Me.TabControl2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl2.Controls.Add(Me.TabPage4)
        Me.TabControl2.Controls.Add(Me.TabPage5)
        Me.TabControl2.Controls.Add(Me.TabPage10)
        Me.TabControl2.Controls.Add(Me.TabPage11)
        Me.TabControl2.Controls.Add(Me.TabPage12)
        Me.TabControl2.Controls.Add(Me.TabPage13)
        Me.TabControl2.Controls.Add(Me.TabPage15)
        Me.TabControl2.Location = New System.Drawing.Point(0, 159)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(272, 134)
        Me.TabControl2.TabIndex = 33
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TabPage4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage4.Controls.Add(Me.TextBox14)
        Me.TabPage4.Controls.Add(Me.Label31)
        Me.TabPage4.Controls.Add(Me.TextBox13)
        Me.TabPage4.Controls.Add(Me.Label11)
        Me.TabPage4.Controls.Add(Me.Label9)
        Me.TabPage4.Controls.Add(Me.TextBox5)
        Me.TabPage4.Controls.Add(Me.Label10)
        Me.TabPage4.Controls.Add(Me.TextBox4)
        Me.TabPage4.Location = New System.Drawing.Point(4, 24)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(264, 106)
        Me.TabPage4.TabIndex = 0
        Me.TabPage4.Text = "Геометрия"
        '
        'TextBox14
        '
        Me.TextBox14.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox14.BackColor = System.Drawing.Color.White
        Me.TextBox14.Enabled = False
        Me.TextBox14.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox14.ForeColor = System.Drawing.Color.Black
        Me.TextBox14.Location = New System.Drawing.Point(160, 72)
        Me.TextBox14.Margin = New System.Windows.Forms.Padding(0)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Size = New System.Drawing.Size(100, 25)
        Me.TextBox14.TabIndex = 15
        Me.TextBox14.Text = "нет"
        Me.TextBox14.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label31
        '
        Me.Label31.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.Black
        Me.Label31.Location = New System.Drawing.Point(161, 52)
        Me.Label31.Margin = New System.Windows.Forms.Padding(0)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(67, 17)
        Me.Label31.TabIndex = 14
        Me.Label31.Text = "Оттяжка:"
        '
        'TextBox13
        '
        Me.TextBox13.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox13.BackColor = System.Drawing.Color.White
        Me.TextBox13.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox13.ForeColor = System.Drawing.Color.Black
        Me.TextBox13.Location = New System.Drawing.Point(160, 23)
        Me.TextBox13.Margin = New System.Windows.Forms.Padding(0)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(100, 25)
        Me.TextBox13.TabIndex = 13
        Me.TextBox13.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TextBox13, "Длина траверсы, мм")
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
    End Sub

End Class
