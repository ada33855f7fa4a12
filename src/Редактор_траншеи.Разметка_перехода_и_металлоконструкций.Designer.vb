Partial Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    'ПРИМЕЧАНИЕ: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart10()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Редактор_траншеи))
        Dim DataGridViewCellStyle54 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle55 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle56 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle57 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle58 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle59 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle60 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle61 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle62 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle63 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle64 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle65 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Button8G.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button8G.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button8G.Location = New System.Drawing.Point(701, 1)
        Me.Button8G.Margin = New System.Windows.Forms.Padding(1)
        Me.Button8G.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button8G.Name = "Button8G"
        Me.Button8G.Size = New System.Drawing.Size(27, 27)
        Me.Button8G.TabIndex = 126
        Me.ToolTip1.SetToolTip(Me.Button8G, "Добавить слой!")
        Me.Button8G.UseVisualStyleBackColor = True
        '
        'TextBox5G
        '
        Me.TextBox5G.BackColor = System.Drawing.Color.White
        Me.TextBox5G.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox5G.ForeColor = System.Drawing.Color.Black
        Me.TextBox5G.Location = New System.Drawing.Point(631, 1)
        Me.TextBox5G.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox5G.Name = "TextBox5G"
        Me.TextBox5G.Size = New System.Drawing.Size(68, 26)
        Me.TextBox5G.TabIndex = 127
        Me.TextBox5G.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TableLayoutPanel40
        '
        Me.TableLayoutPanel40.ColumnCount = 5
        Me.TableLayoutPanel40.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel40.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel40.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel40.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel40.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel40.Controls.Add(Me.Label34, 0, 0)
        Me.TableLayoutPanel40.Controls.Add(Me.Button15G, 4, 0)
        Me.TableLayoutPanel40.Controls.Add(Me.TextBox11G, 3, 0)
        Me.TableLayoutPanel40.Controls.Add(Me.ComboBox9G, 1, 0)
        Me.TableLayoutPanel40.Controls.Add(Me.Label20G, 2, 0)
        Me.TableLayoutPanel40.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel40.Location = New System.Drawing.Point(3, 52)
        Me.TableLayoutPanel40.Name = "TableLayoutPanel40"
        Me.TableLayoutPanel40.RowCount = 1
        Me.TableLayoutPanel40.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel40.Size = New System.Drawing.Size(730, 30)
        Me.TableLayoutPanel40.TabIndex = 126
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label34.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label34.ForeColor = System.Drawing.Color.White
        Me.Label34.Location = New System.Drawing.Point(1, 1)
        Me.Label34.Margin = New System.Windows.Forms.Padding(1)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(50, 28)
        Me.Label34.TabIndex = 142
        Me.Label34.Text = "Труба:"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button15G
        '
        Me.Button15G.BackgroundImage = CType(resources.GetObject("Button15G.BackgroundImage"), System.Drawing.Image)
        Me.Button15G.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button15G.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button15G.Location = New System.Drawing.Point(701, 1)
        Me.Button15G.Margin = New System.Windows.Forms.Padding(1)
        Me.Button15G.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button15G.Name = "Button15G"
        Me.Button15G.Size = New System.Drawing.Size(27, 27)
        Me.Button15G.TabIndex = 144
        Me.ToolTip1.SetToolTip(Me.Button15G, "Добавить муфту!")
        Me.Button15G.UseVisualStyleBackColor = True
        '
        'TextBox11G
        '
        Me.TextBox11G.BackColor = System.Drawing.Color.White
        Me.TextBox11G.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox11G.ForeColor = System.Drawing.Color.Black
        Me.TextBox11G.Location = New System.Drawing.Point(631, 1)
        Me.TextBox11G.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox11G.Name = "TextBox11G"
        Me.TextBox11G.Size = New System.Drawing.Size(68, 26)
        Me.TextBox11G.TabIndex = 146
        Me.TextBox11G.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ComboBox9G
        '
        Me.ComboBox9G.BackColor = System.Drawing.Color.White
        Me.ComboBox9G.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox9G.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox9G.ForeColor = System.Drawing.Color.Black
        Me.ComboBox9G.FormattingEnabled = True
        Me.ComboBox9G.Location = New System.Drawing.Point(71, 1)
        Me.ComboBox9G.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox9G.Name = "ComboBox9G"
        Me.ComboBox9G.Size = New System.Drawing.Size(478, 27)
        Me.ComboBox9G.TabIndex = 143
        '
        'Label20G
        '
        Me.Label20G.AutoSize = True
        Me.Label20G.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label20G.ForeColor = System.Drawing.Color.White
        Me.Label20G.Location = New System.Drawing.Point(576, 1)
        Me.Label20G.Margin = New System.Windows.Forms.Padding(1)
        Me.Label20G.Name = "Label20G"
        Me.Label20G.Size = New System.Drawing.Size(53, 28)
        Me.Label20G.TabIndex = 145
        Me.Label20G.Text = "N, шт.:"
        Me.Label20G.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TableLayoutPanel39
        '
        Me.TableLayoutPanel39.ColumnCount = 5
        Me.TableLayoutPanel39.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel39.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel39.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel39.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel39.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel39.Controls.Add(Me.Label44, 0, 0)
        Me.TableLayoutPanel39.Controls.Add(Me.ComboBox4G, 1, 0)
        Me.TableLayoutPanel39.Controls.Add(Me.Label7G, 2, 0)
        Me.TableLayoutPanel39.Controls.Add(Me.TextBox4G, 3, 0)
        Me.TableLayoutPanel39.Controls.Add(Me.Button7G, 4, 0)
        Me.TableLayoutPanel39.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel39.Location = New System.Drawing.Point(3, 22)
        Me.TableLayoutPanel39.Name = "TableLayoutPanel39"
        Me.TableLayoutPanel39.RowCount = 1
        Me.TableLayoutPanel39.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel39.Size = New System.Drawing.Size(730, 30)
        Me.TableLayoutPanel39.TabIndex = 126
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label44.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label44.ForeColor = System.Drawing.Color.White
        Me.Label44.Location = New System.Drawing.Point(1, 1)
        Me.Label44.Margin = New System.Windows.Forms.Padding(1)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(60, 28)
        Me.Label44.TabIndex = 118
        Me.Label44.Text = "Кабель:"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox4G
        '
        Me.ComboBox4G.BackColor = System.Drawing.Color.White
        Me.ComboBox4G.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox4G.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox4G.ForeColor = System.Drawing.Color.Black
        Me.ComboBox4G.FormattingEnabled = True
        Me.ComboBox4G.Location = New System.Drawing.Point(71, 1)
        Me.ComboBox4G.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox4G.Name = "ComboBox4G"
        Me.ComboBox4G.Size = New System.Drawing.Size(478, 27)
        Me.ComboBox4G.TabIndex = 119
        '
        'Label7G
        '
        Me.Label7G.AutoSize = True
        Me.Label7G.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label7G.ForeColor = System.Drawing.Color.White
        Me.Label7G.Location = New System.Drawing.Point(576, 1)
        Me.Label7G.Margin = New System.Windows.Forms.Padding(1)
        Me.Label7G.Name = "Label7G"
        Me.Label7G.Size = New System.Drawing.Size(53, 28)
        Me.Label7G.TabIndex = 121
        Me.Label7G.Text = "N, шт.:"
        Me.Label7G.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox4G
        '
        Me.TextBox4G.BackColor = System.Drawing.Color.White
        Me.TextBox4G.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox4G.ForeColor = System.Drawing.Color.Black
        Me.TextBox4G.Location = New System.Drawing.Point(631, 1)
        Me.TextBox4G.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox4G.Name = "TextBox4G"
        Me.TextBox4G.Size = New System.Drawing.Size(68, 26)
        Me.TextBox4G.TabIndex = 122
        Me.TextBox4G.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button7G
        '
        Me.Button7G.BackgroundImage = CType(resources.GetObject("Button7G.BackgroundImage"), System.Drawing.Image)
        Me.Button7G.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button7G.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button7G.Location = New System.Drawing.Point(701, 1)
        Me.Button7G.Margin = New System.Windows.Forms.Padding(1)
        Me.Button7G.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button7G.Name = "Button7G"
        Me.Button7G.Size = New System.Drawing.Size(27, 27)
        Me.Button7G.TabIndex = 120
        Me.ToolTip1.SetToolTip(Me.Button7G, "Добавить кабель!")
        Me.Button7G.UseVisualStyleBackColor = True
        '
        'CheckBox16
        '
        Me.CheckBox16.AutoSize = True
        Me.CheckBox16.Dock = System.Windows.Forms.DockStyle.Top
        Me.CheckBox16.ForeColor = System.Drawing.Color.White
        Me.CheckBox16.Location = New System.Drawing.Point(3, 181)
        Me.CheckBox16.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox16.Name = "CheckBox16"
        Me.CheckBox16.Padding = New System.Windows.Forms.Padding(5, 0, 5, 5)
        Me.CheckBox16.Size = New System.Drawing.Size(240, 28)
        Me.CheckBox16.TabIndex = 77
        Me.CheckBox16.Text = "Добавить камеры (ГШБ)"
        Me.CheckBox16.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        Me.GroupBox10.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.GroupBox10.Controls.Add(Me.CheckBox16)
        Me.GroupBox10.Controls.Add(Me.Label33)
        Me.GroupBox10.Controls.Add(Me.Label35)
        Me.GroupBox10.Controls.Add(Me.Label36)
        Me.GroupBox10.Controls.Add(Me.Label37)
        Me.GroupBox10.Controls.Add(Me.Label43)
        Me.GroupBox10.Controls.Add(Me.Label45)
        Me.GroupBox10.Controls.Add(Me.TextBox8G)
        Me.GroupBox10.Controls.Add(Me.TextBox7G)
        Me.GroupBox10.Controls.Add(Me.TextBox6G)
        Me.GroupBox10.Controls.Add(Me.TextBox2G)
        Me.GroupBox10.Controls.Add(Me.TextBox1G)
        Me.GroupBox10.Controls.Add(Me.CheckBox3G)
        Me.GroupBox10.Controls.Add(Me.CheckBox1G)
        Me.GroupBox10.Controls.Add(Me.CheckBox2G)
        Me.GroupBox10.Controls.Add(Me.PictureBox5)
        Me.GroupBox10.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox10.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox10.ForeColor = System.Drawing.Color.White
        Me.GroupBox10.Location = New System.Drawing.Point(5, 5)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(246, 346)
        Me.GroupBox10.TabIndex = 75
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Параметры отображения трассы:"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.BackColor = System.Drawing.Color.White
        Me.Label33.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.Black
        Me.Label33.Location = New System.Drawing.Point(215, 95)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(26, 15)
        Me.Label33.TabIndex = 80
        Me.Label33.Text = "мм."
        Me.Label33.Visible = False
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.BackColor = System.Drawing.Color.White
        Me.Label35.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label35.ForeColor = System.Drawing.Color.Black
        Me.Label35.Location = New System.Drawing.Point(141, 56)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(26, 15)
        Me.Label35.TabIndex = 79
        Me.Label35.Text = "мм."
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.BackColor = System.Drawing.Color.White
        Me.Label36.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.Black
        Me.Label36.Location = New System.Drawing.Point(66, 95)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(26, 15)
        Me.Label36.TabIndex = 78
        Me.Label36.Text = "мм."
        Me.Label36.Visible = False
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.BackColor = System.Drawing.Color.White
        Me.Label37.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label37.ForeColor = System.Drawing.Color.Black
        Me.Label37.Location = New System.Drawing.Point(157, 95)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(23, 15)
        Me.Label37.TabIndex = 77
        Me.Label37.Text = "d="
        Me.Label37.Visible = False
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.BackColor = System.Drawing.Color.White
        Me.Label43.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label43.ForeColor = System.Drawing.Color.Black
        Me.Label43.Location = New System.Drawing.Point(81, 56)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(23, 15)
        Me.Label43.TabIndex = 76
        Me.Label43.Text = "d="
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.BackColor = System.Drawing.Color.White
        Me.Label45.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label45.ForeColor = System.Drawing.Color.Black
        Me.Label45.Location = New System.Drawing.Point(7, 95)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(23, 15)
        Me.Label45.TabIndex = 75
        Me.Label45.Text = "d="
        Me.Label45.Visible = False
        '
        'TextBox8G
        '
        Me.TextBox8G.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TextBox8G.Font = New System.Drawing.Font("Times New Roman", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox8G.ForeColor = System.Drawing.Color.White
        Me.TextBox8G.Location = New System.Drawing.Point(179, 92)
        Me.TextBox8G.Name = "TextBox8G"
        Me.TextBox8G.Size = New System.Drawing.Size(35, 21)
        Me.TextBox8G.TabIndex = 56
        Me.TextBox8G.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox8G.Visible = False
        '
        'TextBox7G
        '
        Me.TextBox7G.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TextBox7G.Font = New System.Drawing.Font("Times New Roman", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox7G.ForeColor = System.Drawing.Color.White
        Me.TextBox7G.Location = New System.Drawing.Point(104, 53)
        Me.TextBox7G.Name = "TextBox7G"
        Me.TextBox7G.Size = New System.Drawing.Size(35, 21)
        Me.TextBox7G.TabIndex = 56
        Me.TextBox7G.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox6G
        '
        Me.TextBox6G.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TextBox6G.Font = New System.Drawing.Font("Times New Roman", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox6G.ForeColor = System.Drawing.Color.White
        Me.TextBox6G.Location = New System.Drawing.Point(29, 92)
        Me.TextBox6G.Name = "TextBox6G"
        Me.TextBox6G.Size = New System.Drawing.Size(35, 21)
        Me.TextBox6G.TabIndex = 55
        Me.TextBox6G.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox6G.Visible = False
        '
        'TextBox2G
        '
        Me.TextBox2G.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TextBox2G.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox2G.ForeColor = System.Drawing.Color.White
        Me.TextBox2G.Location = New System.Drawing.Point(135, 148)
        Me.TextBox2G.Name = "TextBox2G"
        Me.TextBox2G.Size = New System.Drawing.Size(50, 22)
        Me.TextBox2G.TabIndex = 59
        Me.TextBox2G.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox2G.Visible = False
        '
        'TextBox1G
        '
        Me.TextBox1G.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TextBox1G.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox1G.ForeColor = System.Drawing.Color.White
        Me.TextBox1G.Location = New System.Drawing.Point(59, 148)
        Me.TextBox1G.Name = "TextBox1G"
        Me.TextBox1G.Size = New System.Drawing.Size(50, 22)
        Me.TextBox1G.TabIndex = 54
        Me.TextBox1G.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox1G.Visible = False
        '
        'CheckBox3G
        '
        Me.CheckBox3G.AutoSize = True
        Me.CheckBox3G.ForeColor = System.Drawing.Color.Black
        Me.CheckBox3G.Location = New System.Drawing.Point(190, 152)
        Me.CheckBox3G.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox3G.Name = "CheckBox3G"
        Me.CheckBox3G.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox3G.TabIndex = 55
        Me.CheckBox3G.UseVisualStyleBackColor = True
        '
        'CheckBox1G
        '
        Me.CheckBox1G.AutoSize = True
        Me.CheckBox1G.ForeColor = System.Drawing.Color.Black
        Me.CheckBox1G.Location = New System.Drawing.Point(39, 152)
        Me.CheckBox1G.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox1G.Name = "CheckBox1G"
        Me.CheckBox1G.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox1G.TabIndex = 55
        Me.CheckBox1G.UseVisualStyleBackColor = True
        '
        'CheckBox2G
        '
        Me.CheckBox2G.AutoSize = True
        Me.CheckBox2G.Checked = True
        Me.CheckBox2G.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox2G.Enabled = False
        Me.CheckBox2G.ForeColor = System.Drawing.Color.Black
        Me.CheckBox2G.Location = New System.Drawing.Point(115, 152)
        Me.CheckBox2G.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox2G.Name = "CheckBox2G"
        Me.CheckBox2G.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox2G.TabIndex = 54
        Me.CheckBox2G.UseVisualStyleBackColor = True
        '
        'PictureBox5
        '
        Me.PictureBox5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox5.Dock = System.Windows.Forms.DockStyle.Top
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.InitialImage = Nothing
        Me.PictureBox5.Location = New System.Drawing.Point(3, 22)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(240, 159)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox5.TabIndex = 0
        Me.PictureBox5.TabStop = False
        '
        'PictureBox1G
        '
        Me.PictureBox1G.BackColor = System.Drawing.Color.White
        Me.PictureBox1G.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1G.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1G.Name = "PictureBox1G"
        Me.PictureBox1G.Size = New System.Drawing.Size(794, 344)
        Me.PictureBox1G.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1G.TabIndex = 16
        Me.PictureBox1G.TabStop = False
        '
        'Button19
        '
        Me.Button19.BackColor = System.Drawing.Color.White
        Me.Button19.BackgroundImage = CType(resources.GetObject("Button19.BackgroundImage"), System.Drawing.Image)
        Me.Button19.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button19.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button19.Location = New System.Drawing.Point(1, 1)
        Me.Button19.Margin = New System.Windows.Forms.Padding(1)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(28, 28)
        Me.Button19.TabIndex = 120
        Me.ToolTip1.SetToolTip(Me.Button19, "Открыть чертеж dwg!")
        Me.Button19.UseVisualStyleBackColor = False
        Me.Button19.Visible = False
        '
        'Button12G
        '
        Me.Button12G.BackColor = System.Drawing.Color.White
        Me.Button12G.BackgroundImage = CType(resources.GetObject("Button12G.BackgroundImage"), System.Drawing.Image)
        Me.Button12G.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button12G.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button12G.Location = New System.Drawing.Point(1, 315)
        Me.Button12G.Margin = New System.Windows.Forms.Padding(1)
        Me.Button12G.Name = "Button12G"
        Me.Button12G.Size = New System.Drawing.Size(28, 28)
        Me.Button12G.TabIndex = 118
        Me.Button12G.UseVisualStyleBackColor = False
        '
        'Button11G
        '
        Me.Button11G.BackColor = System.Drawing.Color.White
        Me.Button11G.BackgroundImage = CType(resources.GetObject("Button11G.BackgroundImage"), System.Drawing.Image)
        Me.Button11G.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button11G.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button11G.Location = New System.Drawing.Point(1, 255)
        Me.Button11G.Margin = New System.Windows.Forms.Padding(1)
        Me.Button11G.Name = "Button11G"
        Me.Button11G.Size = New System.Drawing.Size(28, 28)
        Me.Button11G.TabIndex = 117
        Me.ToolTip1.SetToolTip(Me.Button11G, "Добавить/обновить изображение траншеи!")
        Me.Button11G.UseVisualStyleBackColor = False
        '
        'Button10G
        '
        Me.Button10G.BackColor = System.Drawing.Color.White
        Me.Button10G.BackgroundImage = CType(resources.GetObject("Button10G.BackgroundImage"), System.Drawing.Image)
        Me.Button10G.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button10G.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button10G.Location = New System.Drawing.Point(1, 285)
        Me.Button10G.Margin = New System.Windows.Forms.Padding(1)
        Me.Button10G.Name = "Button10G"
        Me.Button10G.Size = New System.Drawing.Size(28, 28)
        Me.Button10G.TabIndex = 116
        Me.ToolTip1.SetToolTip(Me.Button10G, "Удалить изображение траншеи!")
        Me.Button10G.UseVisualStyleBackColor = False
        '
        'DataGridView2G
        '
        Me.DataGridView2G.AllowUserToAddRows = False
        Me.DataGridView2G.AllowUserToDeleteRows = False
        Me.DataGridView2G.AllowUserToResizeRows = False
        DataGridViewCellStyle54.BackColor = System.Drawing.Color.White
        Me.DataGridView2G.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle54
        Me.DataGridView2G.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView2G.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView2G.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle55.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle55.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle55.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle55.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle55.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle55.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle55.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView2G.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle55
        Me.DataGridView2G.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2G.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn56, Me.DataGridViewTextBoxColumn57, Me.DataGridViewCheckBoxColumn7, Me.DataGridViewTextBoxColumn58, Me.DataGridViewTextBoxColumn59, Me.DataGridViewTextBoxColumn60, Me.DataGridViewTextBoxColumn61, Me.DataGridViewCheckBoxColumn8, Me.DataGridViewTextBoxColumn62, Me.DataGridViewImageColumn10, Me.DataGridViewTextBoxColumn63, Me.DataGridViewTextBoxColumn64, Me.DataGridViewTextBoxColumn65, Me.DataGridViewImageColumn11})
        DataGridViewCellStyle56.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle56.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle56.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle56.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle56.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle56.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle56.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView2G.DefaultCellStyle = DataGridViewCellStyle56
        Me.DataGridView2G.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView2G.EnableHeadersVisualStyles = False
        Me.DataGridView2G.GridColor = System.Drawing.Color.Black
        Me.DataGridView2G.Location = New System.Drawing.Point(3, 453)
        Me.DataGridView2G.Name = "DataGridView2G"
        Me.DataGridView2G.RowHeadersVisible = False
        Me.DataGridView2G.RowHeadersWidth = 10
        DataGridViewCellStyle57.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle57.BackColor = System.Drawing.Color.White
        Me.DataGridView2G.RowsDefaultCellStyle = DataGridViewCellStyle57
        Me.DataGridView2G.Size = New System.Drawing.Size(1654, 181)
        Me.DataGridView2G.TabIndex = 116
        '
        'DataGridViewTextBoxColumn56
        '
        DataGridViewCellStyle58.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle58.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle58.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn56.DefaultCellStyle = DataGridViewCellStyle58
        Me.DataGridViewTextBoxColumn56.Frozen = True
        Me.DataGridViewTextBoxColumn56.HeaderText = "№"
        Me.DataGridViewTextBoxColumn56.Name = "DataGridViewTextBoxColumn56"
        Me.DataGridViewTextBoxColumn56.ReadOnly = True
        Me.DataGridViewTextBoxColumn56.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn56.ToolTipText = "Номер участка"
        Me.DataGridViewTextBoxColumn56.Width = 40
        '
        'DataGridViewTextBoxColumn57
        '
        Me.DataGridViewTextBoxColumn57.ContextMenuStrip = Me.ContextMenuStrip9
        DataGridViewCellStyle59.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle59.NullValue = Nothing
        Me.DataGridViewTextBoxColumn57.DefaultCellStyle = DataGridViewCellStyle59
        Me.DataGridViewTextBoxColumn57.Frozen = True
        Me.DataGridViewTextBoxColumn57.HeaderText = "Итоговая спецификация"
        Me.DataGridViewTextBoxColumn57.Name = "DataGridViewTextBoxColumn57"
        Me.DataGridViewTextBoxColumn57.ReadOnly = True
        Me.DataGridViewTextBoxColumn57.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn57.ToolTipText = "Наименование позиции"
        Me.DataGridViewTextBoxColumn57.Width = 400
        '
        'ContextMenuStrip9
        '
        Me.ContextMenuStrip9.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip9.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip9.Size = New System.Drawing.Size(61, 4)
        '
        'DataGridViewCheckBoxColumn7
        '
        Me.DataGridViewCheckBoxColumn7.HeaderText = ""
        Me.DataGridViewCheckBoxColumn7.Name = "DataGridViewCheckBoxColumn7"
        Me.DataGridViewCheckBoxColumn7.ToolTipText = "Использование в спецификации"
        Me.DataGridViewCheckBoxColumn7.Width = 30
        '
        'DataGridViewTextBoxColumn58
        '
        DataGridViewCellStyle60.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn58.DefaultCellStyle = DataGridViewCellStyle60
        Me.DataGridViewTextBoxColumn58.HeaderText = "Sрасч, мм2"
        Me.DataGridViewTextBoxColumn58.Name = "DataGridViewTextBoxColumn58"
        Me.DataGridViewTextBoxColumn58.ReadOnly = True
        Me.DataGridViewTextBoxColumn58.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn58.ToolTipText = "Расчетная площадь"
        Me.DataGridViewTextBoxColumn58.Visible = False
        '
        'DataGridViewTextBoxColumn59
        '
        DataGridViewCellStyle61.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle61.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.DataGridViewTextBoxColumn59.DefaultCellStyle = DataGridViewCellStyle61
        Me.DataGridViewTextBoxColumn59.HeaderText = "N"
        Me.DataGridViewTextBoxColumn59.Name = "DataGridViewTextBoxColumn59"
        Me.DataGridViewTextBoxColumn59.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn59.ToolTipText = "Количество"
        Me.DataGridViewTextBoxColumn59.Width = 60
        '
        'DataGridViewTextBoxColumn60
        '
        DataGridViewCellStyle62.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn60.DefaultCellStyle = DataGridViewCellStyle62
        Me.DataGridViewTextBoxColumn60.HeaderText = "Ед.изм."
        Me.DataGridViewTextBoxColumn60.Name = "DataGridViewTextBoxColumn60"
        Me.DataGridViewTextBoxColumn60.ReadOnly = True
        Me.DataGridViewTextBoxColumn60.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn60.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn60.ToolTipText = "Единица измерения"
        Me.DataGridViewTextBoxColumn60.Width = 70
        '
        'DataGridViewTextBoxColumn61
        '
        Me.DataGridViewTextBoxColumn61.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn61.ContextMenuStrip = Me.ContextMenuStrip8
        DataGridViewCellStyle63.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle63.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.DataGridViewTextBoxColumn61.DefaultCellStyle = DataGridViewCellStyle63
        Me.DataGridViewTextBoxColumn61.HeaderText = "Объемы работ"
        Me.DataGridViewTextBoxColumn61.Name = "DataGridViewTextBoxColumn61"
        Me.DataGridViewTextBoxColumn61.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn61.ToolTipText = "Наименование для объема работ"
        '
        'ContextMenuStrip8
        '
        Me.ContextMenuStrip8.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip8.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip8.Size = New System.Drawing.Size(61, 4)
        '
        'DataGridViewCheckBoxColumn8
        '
        Me.DataGridViewCheckBoxColumn8.HeaderText = ""
        Me.DataGridViewCheckBoxColumn8.Name = "DataGridViewCheckBoxColumn8"
        Me.DataGridViewCheckBoxColumn8.ToolTipText = "Использование в ведомости объемов"
        Me.DataGridViewCheckBoxColumn8.Width = 30
        '
        'DataGridViewTextBoxColumn62
        '
        DataGridViewCellStyle64.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle64.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.DataGridViewTextBoxColumn62.DefaultCellStyle = DataGridViewCellStyle64
        Me.DataGridViewTextBoxColumn62.HeaderText = "Раздел"
        Me.DataGridViewTextBoxColumn62.Name = "DataGridViewTextBoxColumn62"
        Me.DataGridViewTextBoxColumn62.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn62.ToolTipText = "Раздел спецификации"
        Me.DataGridViewTextBoxColumn62.Width = 250
        '
        'DataGridViewImageColumn10
        '
        DataGridViewCellStyle65.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle65.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle65.NullValue = Nothing
        Me.DataGridViewImageColumn10.DefaultCellStyle = DataGridViewCellStyle65
        Me.DataGridViewImageColumn10.HeaderText = ""
        Me.DataGridViewImageColumn10.Image = CType(resources.GetObject("DataGridViewImageColumn10.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn10.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn10.Name = "DataGridViewImageColumn10"
        Me.DataGridViewImageColumn10.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn10.ToolTipText = "Удалить строку"
        Me.DataGridViewImageColumn10.Width = 30
        '
        'DataGridViewTextBoxColumn63
        '
        Me.DataGridViewTextBoxColumn63.HeaderText = "Column4"
        Me.DataGridViewTextBoxColumn63.Name = "DataGridViewTextBoxColumn63"
        Me.DataGridViewTextBoxColumn63.Visible = False
        '
        'DataGridViewTextBoxColumn64
        '
        Me.DataGridViewTextBoxColumn64.HeaderText = "Column5"
        Me.DataGridViewTextBoxColumn64.Name = "DataGridViewTextBoxColumn64"
        Me.DataGridViewTextBoxColumn64.Visible = False
        '
        'DataGridViewTextBoxColumn65
        '
        Me.DataGridViewTextBoxColumn65.HeaderText = "Column9"
        Me.DataGridViewTextBoxColumn65.Name = "DataGridViewTextBoxColumn65"
        Me.DataGridViewTextBoxColumn65.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn65.Visible = False
        '
        'DataGridViewImageColumn11
        '
        Me.DataGridViewImageColumn11.HeaderText = ""
        Me.DataGridViewImageColumn11.Image = CType(resources.GetObject("DataGridViewImageColumn11.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn11.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn11.Name = "DataGridViewImageColumn11"
        Me.DataGridViewImageColumn11.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn11.ToolTipText = "Информация по позиции"
        Me.DataGridViewImageColumn11.Width = 30
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.TableLayoutPanel49)
        Me.GroupBox9.Controls.Add(Me.TableLayoutPanel44)
        Me.GroupBox9.Controls.Add(Me.TableLayoutPanel45)
        Me.GroupBox9.Controls.Add(Me.TableLayoutPanel46)
        Me.GroupBox9.Controls.Add(Me.TableLayoutPanel47)
        Me.GroupBox9.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox9.ForeColor = System.Drawing.Color.White
        Me.GroupBox9.Location = New System.Drawing.Point(5, 5)
        Me.GroupBox9.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(736, 185)
        Me.GroupBox9.TabIndex = 123
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Добавить узел:"
        '
        'TableLayoutPanel49
        '
        Me.TableLayoutPanel49.ColumnCount = 5
        Me.TableLayoutPanel49.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 140.0!))
        Me.TableLayoutPanel49.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel49.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel49.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 84.0!))
        Me.TableLayoutPanel49.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel49.Controls.Add(Me.Label60, 0, 0)
        Me.TableLayoutPanel49.Controls.Add(Me.ComboBox10, 1, 0)
        Me.TableLayoutPanel49.Controls.Add(Me.Label61, 2, 0)
        Me.TableLayoutPanel49.Controls.Add(Me.Label62, 3, 0)
        Me.TableLayoutPanel49.Controls.Add(Me.TextBox13, 4, 0)
        Me.TableLayoutPanel49.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel49.Location = New System.Drawing.Point(3, 142)
        Me.TableLayoutPanel49.Name = "TableLayoutPanel49"
        Me.TableLayoutPanel49.RowCount = 1
        Me.TableLayoutPanel49.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel49.Size = New System.Drawing.Size(730, 30)
        Me.TableLayoutPanel49.TabIndex = 124
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label60.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label60.ForeColor = System.Drawing.Color.White
        Me.Label60.Location = New System.Drawing.Point(1, 1)
        Me.Label60.Margin = New System.Windows.Forms.Padding(1)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(138, 28)
        Me.Label60.TabIndex = 133
        Me.Label60.Text = "- вариант сечения:"
        Me.Label60.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ComboBox10
        '
        Me.ComboBox10.BackColor = System.Drawing.Color.White
        Me.ComboBox10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox10.ForeColor = System.Drawing.Color.Black
        Me.ComboBox10.FormattingEnabled = True
        Me.ComboBox10.Items.AddRange(New Object() {"№1", "№2", "№3"})
        Me.ComboBox10.Location = New System.Drawing.Point(141, 1)
        Me.ComboBox10.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox10.Name = "ComboBox10"
        Me.ComboBox10.Size = New System.Drawing.Size(68, 27)
        Me.ComboBox10.TabIndex = 134
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label61.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label61.ForeColor = System.Drawing.Color.White
        Me.Label61.Location = New System.Drawing.Point(211, 1)
        Me.Label61.Margin = New System.Windows.Forms.Padding(1)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(54, 28)
        Me.Label61.TabIndex = 135
        Me.Label61.Text = "h x s x l"
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label61.Visible = False
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label62.ForeColor = System.Drawing.Color.White
        Me.Label62.Location = New System.Drawing.Point(577, 1)
        Me.Label62.Margin = New System.Windows.Forms.Padding(1)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(82, 28)
        Me.Label62.TabIndex = 136
        Me.Label62.Text = "S 1-ой, м2:"
        Me.Label62.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label62.Visible = False
        '
        'TextBox13
        '
        Me.TextBox13.BackColor = System.Drawing.Color.White
        Me.TextBox13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox13.ForeColor = System.Drawing.Color.Black
        Me.TextBox13.Location = New System.Drawing.Point(661, 1)
        Me.TextBox13.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(68, 26)
        Me.TextBox13.TabIndex = 138
        Me.TextBox13.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox13.Visible = False
        '
        'TableLayoutPanel44
        '
        Me.TableLayoutPanel44.ColumnCount = 5
        Me.TableLayoutPanel44.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel44.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel44.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel44.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel44.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel44.Controls.Add(Me.Label50, 0, 0)
        Me.TableLayoutPanel44.Controls.Add(Me.ComboBox10M, 1, 0)
        Me.TableLayoutPanel44.Controls.Add(Me.Label51, 2, 0)
        Me.TableLayoutPanel44.Controls.Add(Me.TextBox13M, 3, 0)
        Me.TableLayoutPanel44.Controls.Add(Me.Button21, 4, 0)
        Me.TableLayoutPanel44.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel44.Location = New System.Drawing.Point(3, 112)
        Me.TableLayoutPanel44.Name = "TableLayoutPanel44"
        Me.TableLayoutPanel44.RowCount = 1
        Me.TableLayoutPanel44.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel44.Size = New System.Drawing.Size(730, 30)
        Me.TableLayoutPanel44.TabIndex = 125
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label50.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label50.ForeColor = System.Drawing.Color.White
        Me.Label50.Location = New System.Drawing.Point(1, 1)
        Me.Label50.Margin = New System.Windows.Forms.Padding(1)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(54, 28)
        Me.Label50.TabIndex = 128
        Me.Label50.Text = "Плита:"
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox10M
        '
        Me.ComboBox10M.BackColor = System.Drawing.Color.White
        Me.ComboBox10M.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox10M.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox10M.ForeColor = System.Drawing.Color.Black
        Me.ComboBox10M.FormattingEnabled = True
        Me.ComboBox10M.Location = New System.Drawing.Point(71, 1)
        Me.ComboBox10M.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox10M.Name = "ComboBox10M"
        Me.ComboBox10M.Size = New System.Drawing.Size(478, 27)
        Me.ComboBox10M.Sorted = True
        Me.ComboBox10M.TabIndex = 129
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label51.ForeColor = System.Drawing.Color.White
        Me.Label51.Location = New System.Drawing.Point(576, 1)
        Me.Label51.Margin = New System.Windows.Forms.Padding(1)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(53, 28)
        Me.Label51.TabIndex = 131
        Me.Label51.Text = "N, шт.:"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox13M
        '
        Me.TextBox13M.BackColor = System.Drawing.Color.White
        Me.TextBox13M.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox13M.ForeColor = System.Drawing.Color.Black
        Me.TextBox13M.Location = New System.Drawing.Point(631, 1)
        Me.TextBox13M.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox13M.Name = "TextBox13M"
        Me.TextBox13M.Size = New System.Drawing.Size(68, 26)
        Me.TextBox13M.TabIndex = 132
        Me.TextBox13M.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button21
        '
        Me.Button21.BackgroundImage = CType(resources.GetObject("Button21.BackgroundImage"), System.Drawing.Image)
        Me.Button21.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button21.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button21.Location = New System.Drawing.Point(701, 1)
        Me.Button21.Margin = New System.Windows.Forms.Padding(1)
        Me.Button21.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(27, 27)
        Me.Button21.TabIndex = 130
        Me.ToolTip1.SetToolTip(Me.Button21, "Добавить плиту!")
        Me.Button21.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel45
        '
        Me.TableLayoutPanel45.ColumnCount = 5
        Me.TableLayoutPanel45.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel45.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel45.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel45.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel45.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel45.Controls.Add(Me.Label52, 0, 0)
        Me.TableLayoutPanel45.Controls.Add(Me.ComboBox11M, 1, 0)
        Me.TableLayoutPanel45.Controls.Add(Me.Label53, 2, 0)
        Me.TableLayoutPanel45.Controls.Add(Me.TextBox14M, 3, 0)
        Me.TableLayoutPanel45.Controls.Add(Me.Button22M, 4, 0)
        Me.TableLayoutPanel45.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel45.Location = New System.Drawing.Point(3, 82)
        Me.TableLayoutPanel45.Name = "TableLayoutPanel45"
        Me.TableLayoutPanel45.RowCount = 1
        Me.TableLayoutPanel45.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel45.Size = New System.Drawing.Size(730, 30)
        Me.TableLayoutPanel45.TabIndex = 125
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label52.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label52.ForeColor = System.Drawing.Color.White
        Me.Label52.Location = New System.Drawing.Point(1, 1)
        Me.Label52.Margin = New System.Windows.Forms.Padding(1)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(37, 28)
        Me.Label52.TabIndex = 123
        Me.Label52.Text = "МК:"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox11M
        '
        Me.ComboBox11M.BackColor = System.Drawing.Color.White
        Me.ComboBox11M.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox11M.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox11M.ForeColor = System.Drawing.Color.Black
        Me.ComboBox11M.FormattingEnabled = True
        Me.ComboBox11M.Location = New System.Drawing.Point(71, 1)
        Me.ComboBox11M.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox11M.Name = "ComboBox11M"
        Me.ComboBox11M.Size = New System.Drawing.Size(478, 27)
        Me.ComboBox11M.Sorted = True
        Me.ComboBox11M.TabIndex = 124
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label53.ForeColor = System.Drawing.Color.White
        Me.Label53.Location = New System.Drawing.Point(576, 1)
        Me.Label53.Margin = New System.Windows.Forms.Padding(1)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(53, 28)
        Me.Label53.TabIndex = 125
        Me.Label53.Text = "N, шт.:"
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox14M
        '
        Me.TextBox14M.BackColor = System.Drawing.Color.White
        Me.TextBox14M.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox14M.ForeColor = System.Drawing.Color.Black
        Me.TextBox14M.Location = New System.Drawing.Point(631, 1)
        Me.TextBox14M.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox14M.Name = "TextBox14M"
        Me.TextBox14M.Size = New System.Drawing.Size(68, 26)
        Me.TextBox14M.TabIndex = 127
        Me.TextBox14M.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button22M
        '
        Me.Button22M.BackgroundImage = CType(resources.GetObject("Button22M.BackgroundImage"), System.Drawing.Image)
        Me.Button22M.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button22M.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button22M.Location = New System.Drawing.Point(701, 1)
        Me.Button22M.Margin = New System.Windows.Forms.Padding(1)
        Me.Button22M.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button22M.Name = "Button22M"
        Me.Button22M.Size = New System.Drawing.Size(27, 27)
        Me.Button22M.TabIndex = 126
        Me.ToolTip1.SetToolTip(Me.Button22M, "Добавить слой!")
        Me.Button22M.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel46
        '
        Me.TableLayoutPanel46.ColumnCount = 5
        Me.TableLayoutPanel46.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel46.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel46.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel46.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel46.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel46.Controls.Add(Me.Label55, 0, 0)
        Me.TableLayoutPanel46.Controls.Add(Me.Button23M, 4, 0)
        Me.TableLayoutPanel46.Controls.Add(Me.TextBox9M, 3, 0)
        Me.TableLayoutPanel46.Controls.Add(Me.ComboBox9M, 1, 0)
        Me.TableLayoutPanel46.Controls.Add(Me.Label56, 2, 0)
        Me.TableLayoutPanel46.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel46.Location = New System.Drawing.Point(3, 52)
        Me.TableLayoutPanel46.Name = "TableLayoutPanel46"
        Me.TableLayoutPanel46.RowCount = 1
        Me.TableLayoutPanel46.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel46.Size = New System.Drawing.Size(730, 30)
        Me.TableLayoutPanel46.TabIndex = 125
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label55.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label55.ForeColor = System.Drawing.Color.White
        Me.Label55.Location = New System.Drawing.Point(1, 1)
        Me.Label55.Margin = New System.Windows.Forms.Padding(1)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(50, 28)
        Me.Label55.TabIndex = 142
        Me.Label55.Text = "Труба:"
        Me.Label55.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button23M
        '
        Me.Button23M.BackgroundImage = CType(resources.GetObject("Button23M.BackgroundImage"), System.Drawing.Image)
        Me.Button23M.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button23M.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button23M.Location = New System.Drawing.Point(701, 1)
        Me.Button23M.Margin = New System.Windows.Forms.Padding(1)
        Me.Button23M.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button23M.Name = "Button23M"
        Me.Button23M.Size = New System.Drawing.Size(27, 27)
        Me.Button23M.TabIndex = 144
        Me.ToolTip1.SetToolTip(Me.Button23M, "Добавить муфту!")
        Me.Button23M.UseVisualStyleBackColor = True
        '
        'TextBox9M
        '
        Me.TextBox9M.BackColor = System.Drawing.Color.White
        Me.TextBox9M.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox9M.ForeColor = System.Drawing.Color.Black
        Me.TextBox9M.Location = New System.Drawing.Point(631, 1)
        Me.TextBox9M.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox9M.Name = "TextBox9M"
        Me.TextBox9M.Size = New System.Drawing.Size(68, 26)
        Me.TextBox9M.TabIndex = 146
        Me.TextBox9M.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ComboBox9M
        '
        Me.ComboBox9M.BackColor = System.Drawing.Color.White
        Me.ComboBox9M.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox9M.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox9M.ForeColor = System.Drawing.Color.Black
        Me.ComboBox9M.FormattingEnabled = True
        Me.ComboBox9M.Location = New System.Drawing.Point(71, 1)
        Me.ComboBox9M.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox9M.Name = "ComboBox9M"
        Me.ComboBox9M.Size = New System.Drawing.Size(478, 27)
        Me.ComboBox9M.TabIndex = 143
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label56.ForeColor = System.Drawing.Color.White
        Me.Label56.Location = New System.Drawing.Point(576, 1)
        Me.Label56.Margin = New System.Windows.Forms.Padding(1)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(53, 28)
        Me.Label56.TabIndex = 145
        Me.Label56.Text = "N, шт.:"
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TableLayoutPanel47
        '
        Me.TableLayoutPanel47.ColumnCount = 5
        Me.TableLayoutPanel47.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel47.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel47.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel47.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel47.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel47.Controls.Add(Me.Label57, 0, 0)
        Me.TableLayoutPanel47.Controls.Add(Me.ComboBox4M, 1, 0)
        Me.TableLayoutPanel47.Controls.Add(Me.Label58, 2, 0)
        Me.TableLayoutPanel47.Controls.Add(Me.TextBox16M, 3, 0)
        Me.TableLayoutPanel47.Controls.Add(Me.Button4M, 4, 0)
        Me.TableLayoutPanel47.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel47.Location = New System.Drawing.Point(3, 22)
        Me.TableLayoutPanel47.Name = "TableLayoutPanel47"
        Me.TableLayoutPanel47.RowCount = 1
        Me.TableLayoutPanel47.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel47.Size = New System.Drawing.Size(730, 30)
        Me.TableLayoutPanel47.TabIndex = 125
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label57.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label57.ForeColor = System.Drawing.Color.White
        Me.Label57.Location = New System.Drawing.Point(1, 1)
        Me.Label57.Margin = New System.Windows.Forms.Padding(1)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(60, 28)
        Me.Label57.TabIndex = 118
        Me.Label57.Text = "Кабель:"
        Me.Label57.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox4M
        '
        Me.ComboBox4M.BackColor = System.Drawing.Color.White
        Me.ComboBox4M.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox4M.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox4M.ForeColor = System.Drawing.Color.Black
        Me.ComboBox4M.FormattingEnabled = True
        Me.ComboBox4M.Location = New System.Drawing.Point(71, 1)
        Me.ComboBox4M.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox4M.Name = "ComboBox4M"
        Me.ComboBox4M.Size = New System.Drawing.Size(478, 27)
        Me.ComboBox4M.TabIndex = 119
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label58.ForeColor = System.Drawing.Color.White
        Me.Label58.Location = New System.Drawing.Point(576, 1)
        Me.Label58.Margin = New System.Windows.Forms.Padding(1)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(53, 28)
        Me.Label58.TabIndex = 121
        Me.Label58.Text = "N, шт.:"
    End Sub
End Class
