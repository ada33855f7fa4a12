Partial Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Редактор_траншеи))
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle34 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle35 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle36 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label10U.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label10U.ForeColor = System.Drawing.Color.White
        Me.Label10U.Location = New System.Drawing.Point(1, 1)
        Me.Label10U.Margin = New System.Windows.Forms.Padding(1)
        Me.Label10U.Name = "Label10U"
        Me.Label10U.Size = New System.Drawing.Size(54, 28)
        Me.Label10U.TabIndex = 128
        Me.Label10U.Text = "Плита:"
        Me.Label10U.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox6U
        '
        Me.ComboBox6U.BackColor = System.Drawing.Color.White
        Me.ComboBox6U.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox6U.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox6U.ForeColor = System.Drawing.Color.Black
        Me.ComboBox6U.FormattingEnabled = True
        Me.ComboBox6U.Location = New System.Drawing.Point(71, 1)
        Me.ComboBox6U.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox6U.Name = "ComboBox6U"
        Me.ComboBox6U.Size = New System.Drawing.Size(478, 27)
        Me.ComboBox6U.Sorted = True
        Me.ComboBox6U.TabIndex = 129
        '
        'Label11U
        '
        Me.Label11U.AutoSize = True
        Me.Label11U.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label11U.ForeColor = System.Drawing.Color.White
        Me.Label11U.Location = New System.Drawing.Point(576, 1)
        Me.Label11U.Margin = New System.Windows.Forms.Padding(1)
        Me.Label11U.Name = "Label11U"
        Me.Label11U.Size = New System.Drawing.Size(53, 28)
        Me.Label11U.TabIndex = 131
        Me.Label11U.Text = "N, шт.:"
        Me.Label11U.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox6U
        '
        Me.TextBox6U.BackColor = System.Drawing.Color.White
        Me.TextBox6U.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox6U.ForeColor = System.Drawing.Color.Black
        Me.TextBox6U.Location = New System.Drawing.Point(631, 1)
        Me.TextBox6U.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox6U.Name = "TextBox6U"
        Me.TextBox6U.Size = New System.Drawing.Size(68, 26)
        Me.TextBox6U.TabIndex = 132
        Me.TextBox6U.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button9U
        '
        Me.Button9U.BackgroundImage = CType(resources.GetObject("Button9U.BackgroundImage"), System.Drawing.Image)
        Me.Button9U.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button9U.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button9U.Location = New System.Drawing.Point(701, 1)
        Me.Button9U.Margin = New System.Windows.Forms.Padding(1)
        Me.Button9U.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button9U.Name = "Button9U"
        Me.Button9U.Size = New System.Drawing.Size(27, 27)
        Me.Button9U.TabIndex = 130
        Me.ToolTip1.SetToolTip(Me.Button9U, "Добавить плиту!")
        Me.Button9U.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel33
        '
        Me.TableLayoutPanel33.ColumnCount = 5
        Me.TableLayoutPanel33.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel33.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel33.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel33.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel33.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel33.Controls.Add(Me.Label8U, 0, 0)
        Me.TableLayoutPanel33.Controls.Add(Me.ComboBox5U, 1, 0)
        Me.TableLayoutPanel33.Controls.Add(Me.Label9U, 2, 0)
        Me.TableLayoutPanel33.Controls.Add(Me.TextBox5U, 3, 0)
        Me.TableLayoutPanel33.Controls.Add(Me.Button8U, 4, 0)
        Me.TableLayoutPanel33.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel33.Location = New System.Drawing.Point(3, 82)
        Me.TableLayoutPanel33.Name = "TableLayoutPanel33"
        Me.TableLayoutPanel33.RowCount = 1
        Me.TableLayoutPanel33.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel33.Size = New System.Drawing.Size(730, 30)
        Me.TableLayoutPanel33.TabIndex = 125
        '
        'Label8U
        '
        Me.Label8U.AutoSize = True
        Me.Label8U.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label8U.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label8U.ForeColor = System.Drawing.Color.White
        Me.Label8U.Location = New System.Drawing.Point(1, 1)
        Me.Label8U.Margin = New System.Windows.Forms.Padding(1)
        Me.Label8U.Name = "Label8U"
        Me.Label8U.Size = New System.Drawing.Size(48, 28)
        Me.Label8U.TabIndex = 123
        Me.Label8U.Text = "Слой:"
        Me.Label8U.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox5U
        '
        Me.ComboBox5U.BackColor = System.Drawing.Color.White
        Me.ComboBox5U.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox5U.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox5U.ForeColor = System.Drawing.Color.Black
        Me.ComboBox5U.FormattingEnabled = True
        Me.ComboBox5U.Location = New System.Drawing.Point(71, 1)
        Me.ComboBox5U.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox5U.Name = "ComboBox5U"
        Me.ComboBox5U.Size = New System.Drawing.Size(478, 27)
        Me.ComboBox5U.Sorted = True
        Me.ComboBox5U.TabIndex = 124
        '
        'Label9U
        '
        Me.Label9U.AutoSize = True
        Me.Label9U.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label9U.ForeColor = System.Drawing.Color.White
        Me.Label9U.Location = New System.Drawing.Point(582, 1)
        Me.Label9U.Margin = New System.Windows.Forms.Padding(1)
        Me.Label9U.Name = "Label9U"
        Me.Label9U.Size = New System.Drawing.Size(47, 28)
        Me.Label9U.TabIndex = 125
        Me.Label9U.Text = "S, м3:"
        Me.Label9U.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox5U
        '
        Me.TextBox5U.BackColor = System.Drawing.Color.White
        Me.TextBox5U.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox5U.ForeColor = System.Drawing.Color.Black
        Me.TextBox5U.Location = New System.Drawing.Point(631, 1)
        Me.TextBox5U.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox5U.Name = "TextBox5U"
        Me.TextBox5U.Size = New System.Drawing.Size(68, 26)
        Me.TextBox5U.TabIndex = 127
        Me.TextBox5U.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button8U
        '
        Me.Button8U.BackgroundImage = CType(resources.GetObject("Button8U.BackgroundImage"), System.Drawing.Image)
        Me.Button8U.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button8U.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button8U.Location = New System.Drawing.Point(701, 1)
        Me.Button8U.Margin = New System.Windows.Forms.Padding(1)
        Me.Button8U.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button8U.Name = "Button8U"
        Me.Button8U.Size = New System.Drawing.Size(27, 27)
        Me.Button8U.TabIndex = 126
        Me.ToolTip1.SetToolTip(Me.Button8U, "Добавить слой!")
        Me.Button8U.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel32
        '
        Me.TableLayoutPanel32.ColumnCount = 5
        Me.TableLayoutPanel32.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel32.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel32.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel32.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel32.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel32.Controls.Add(Me.Label12U, 0, 0)
        Me.TableLayoutPanel32.Controls.Add(Me.Button15U, 4, 0)
        Me.TableLayoutPanel32.Controls.Add(Me.TextBox7U, 3, 0)
        Me.TableLayoutPanel32.Controls.Add(Me.ComboBox7U, 1, 0)
        Me.TableLayoutPanel32.Controls.Add(Me.Label13U, 2, 0)
        Me.TableLayoutPanel32.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel32.Location = New System.Drawing.Point(3, 52)
        Me.TableLayoutPanel32.Name = "TableLayoutPanel32"
        Me.TableLayoutPanel32.RowCount = 1
        Me.TableLayoutPanel32.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel32.Size = New System.Drawing.Size(730, 30)
        Me.TableLayoutPanel32.TabIndex = 125
        '
        'Label12U
        '
        Me.Label12U.AutoSize = True
        Me.Label12U.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label12U.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label12U.ForeColor = System.Drawing.Color.White
        Me.Label12U.Location = New System.Drawing.Point(1, 1)
        Me.Label12U.Margin = New System.Windows.Forms.Padding(1)
        Me.Label12U.Name = "Label12U"
        Me.Label12U.Size = New System.Drawing.Size(56, 28)
        Me.Label12U.TabIndex = 142
        Me.Label12U.Text = "Муфта:"
        Me.Label12U.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button15U
        '
        Me.Button15U.BackgroundImage = CType(resources.GetObject("Button15U.BackgroundImage"), System.Drawing.Image)
        Me.Button15U.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button15U.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button15U.Location = New System.Drawing.Point(701, 1)
        Me.Button15U.Margin = New System.Windows.Forms.Padding(1)
        Me.Button15U.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button15U.Name = "Button15U"
        Me.Button15U.Size = New System.Drawing.Size(27, 27)
        Me.Button15U.TabIndex = 144
        Me.ToolTip1.SetToolTip(Me.Button15U, "Добавить муфту!")
        Me.Button15U.UseVisualStyleBackColor = True
        '
        'TextBox7U
        '
        Me.TextBox7U.BackColor = System.Drawing.Color.White
        Me.TextBox7U.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox7U.ForeColor = System.Drawing.Color.Black
        Me.TextBox7U.Location = New System.Drawing.Point(631, 1)
        Me.TextBox7U.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox7U.Name = "TextBox7U"
        Me.TextBox7U.Size = New System.Drawing.Size(68, 26)
        Me.TextBox7U.TabIndex = 146
        Me.TextBox7U.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ComboBox7U
        '
        Me.ComboBox7U.BackColor = System.Drawing.Color.White
        Me.ComboBox7U.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox7U.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox7U.ForeColor = System.Drawing.Color.Black
        Me.ComboBox7U.FormattingEnabled = True
        Me.ComboBox7U.Location = New System.Drawing.Point(71, 1)
        Me.ComboBox7U.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox7U.Name = "ComboBox7U"
        Me.ComboBox7U.Size = New System.Drawing.Size(478, 27)
        Me.ComboBox7U.TabIndex = 143
        '
        'Label13U
        '
        Me.Label13U.AutoSize = True
        Me.Label13U.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label13U.ForeColor = System.Drawing.Color.White
        Me.Label13U.Location = New System.Drawing.Point(576, 1)
        Me.Label13U.Margin = New System.Windows.Forms.Padding(1)
        Me.Label13U.Name = "Label13U"
        Me.Label13U.Size = New System.Drawing.Size(53, 28)
        Me.Label13U.TabIndex = 145
        Me.Label13U.Text = "N, шт.:"
        Me.Label13U.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TableLayoutPanel31
        '
        Me.TableLayoutPanel31.ColumnCount = 5
        Me.TableLayoutPanel31.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel31.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel31.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel31.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel31.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel31.Controls.Add(Me.Label6U, 0, 0)
        Me.TableLayoutPanel31.Controls.Add(Me.ComboBox4U, 1, 0)
        Me.TableLayoutPanel31.Controls.Add(Me.Label7U, 2, 0)
        Me.TableLayoutPanel31.Controls.Add(Me.TextBox4U, 3, 0)
        Me.TableLayoutPanel31.Controls.Add(Me.Button7U, 4, 0)
        Me.TableLayoutPanel31.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel31.Location = New System.Drawing.Point(3, 22)
        Me.TableLayoutPanel31.Name = "TableLayoutPanel31"
        Me.TableLayoutPanel31.RowCount = 1
        Me.TableLayoutPanel31.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel31.Size = New System.Drawing.Size(730, 30)
        Me.TableLayoutPanel31.TabIndex = 125
        '
        'Label6U
        '
        Me.Label6U.AutoSize = True
        Me.Label6U.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label6U.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label6U.ForeColor = System.Drawing.Color.White
        Me.Label6U.Location = New System.Drawing.Point(1, 1)
        Me.Label6U.Margin = New System.Windows.Forms.Padding(1)
        Me.Label6U.Name = "Label6U"
        Me.Label6U.Size = New System.Drawing.Size(60, 28)
        Me.Label6U.TabIndex = 118
        Me.Label6U.Text = "Кабель:"
        Me.Label6U.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox4U
        '
        Me.ComboBox4U.BackColor = System.Drawing.Color.White
        Me.ComboBox4U.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox4U.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox4U.ForeColor = System.Drawing.Color.Black
        Me.ComboBox4U.FormattingEnabled = True
        Me.ComboBox4U.Location = New System.Drawing.Point(71, 1)
        Me.ComboBox4U.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox4U.Name = "ComboBox4U"
        Me.ComboBox4U.Size = New System.Drawing.Size(478, 27)
        Me.ComboBox4U.TabIndex = 119
        '
        'Label7U
        '
        Me.Label7U.AutoSize = True
        Me.Label7U.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label7U.ForeColor = System.Drawing.Color.White
        Me.Label7U.Location = New System.Drawing.Point(576, 1)
        Me.Label7U.Margin = New System.Windows.Forms.Padding(1)
        Me.Label7U.Name = "Label7U"
        Me.Label7U.Size = New System.Drawing.Size(53, 28)
        Me.Label7U.TabIndex = 121
        Me.Label7U.Text = "N, шт.:"
        Me.Label7U.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox4U
        '
        Me.TextBox4U.BackColor = System.Drawing.Color.White
        Me.TextBox4U.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox4U.ForeColor = System.Drawing.Color.Black
        Me.TextBox4U.Location = New System.Drawing.Point(631, 1)
        Me.TextBox4U.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox4U.Name = "TextBox4U"
        Me.TextBox4U.Size = New System.Drawing.Size(68, 26)
        Me.TextBox4U.TabIndex = 122
        Me.TextBox4U.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button7U
        '
        Me.Button7U.BackgroundImage = CType(resources.GetObject("Button7U.BackgroundImage"), System.Drawing.Image)
        Me.Button7U.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button7U.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button7U.Location = New System.Drawing.Point(701, 1)
        Me.Button7U.Margin = New System.Windows.Forms.Padding(1)
        Me.Button7U.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button7U.Name = "Button7U"
        Me.Button7U.Size = New System.Drawing.Size(27, 27)
        Me.Button7U.TabIndex = 120
        Me.ToolTip1.SetToolTip(Me.Button7U, "Добавить кабель!")
        Me.Button7U.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 8
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 180.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.Label109, 7, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Label23, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.ComboBox1U, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Button13U, 6, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Button1U, 2, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Button4U, 5, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Button3U, 4, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Button2U, 3, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(1666, 30)
        Me.TableLayoutPanel5.TabIndex = 123
        '
        'Label109
        '
        Me.Label109.AutoSize = True
        Me.Label109.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label109.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label109.ForeColor = System.Drawing.Color.White
        Me.Label109.Location = New System.Drawing.Point(865, 1)
        Me.Label109.Margin = New System.Windows.Forms.Padding(1)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(488, 28)
        Me.Label109.TabIndex = 124
        Me.Label109.Text = "- котлован для прокладки кабельных муфт (для блока Муфта на трассе)"
        Me.Label109.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label23.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.White
        Me.Label23.Location = New System.Drawing.Point(1, 1)
        Me.Label23.Margin = New System.Windows.Forms.Padding(1)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(159, 28)
        Me.Label23.TabIndex = 1
        Me.Label23.Text = "Название котлована:"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox1U
        '
        Me.ComboBox1U.BackColor = System.Drawing.Color.White
        Me.ComboBox1U.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox1U.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1U.DropDownWidth = 450
        Me.ComboBox1U.ForeColor = System.Drawing.Color.Black
        Me.ComboBox1U.FormattingEnabled = True
        Me.ComboBox1U.Location = New System.Drawing.Point(181, 1)
        Me.ComboBox1U.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox1U.Name = "ComboBox1U"
        Me.ComboBox1U.Size = New System.Drawing.Size(532, 27)
        Me.ComboBox1U.Sorted = True
        Me.ComboBox1U.TabIndex = 117
        '
        'Button13U
        '
        Me.Button13U.BackgroundImage = CType(resources.GetObject("Button13U.BackgroundImage"), System.Drawing.Image)
        Me.Button13U.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button13U.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button13U.Location = New System.Drawing.Point(835, 1)
        Me.Button13U.Margin = New System.Windows.Forms.Padding(1)
        Me.Button13U.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button13U.Name = "Button13U"
        Me.Button13U.Size = New System.Drawing.Size(27, 27)
        Me.Button13U.TabIndex = 122
        Me.ToolTip1.SetToolTip(Me.Button13U, "Первоначальное состояние котлована!")
        Me.Button13U.UseVisualStyleBackColor = True
        '
        'Button1U
        '
        Me.Button1U.BackgroundImage = CType(resources.GetObject("Button1U.BackgroundImage"), System.Drawing.Image)
        Me.Button1U.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button1U.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button1U.Location = New System.Drawing.Point(715, 1)
        Me.Button1U.Margin = New System.Windows.Forms.Padding(1)
        Me.Button1U.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button1U.Name = "Button1U"
        Me.Button1U.Size = New System.Drawing.Size(27, 27)
        Me.Button1U.TabIndex = 121
        Me.ToolTip1.SetToolTip(Me.Button1U, "Добавить новый котлован!")
        Me.Button1U.UseVisualStyleBackColor = True
        '
        'Button4U
        '
        Me.Button4U.BackgroundImage = CType(resources.GetObject("Button4U.BackgroundImage"), System.Drawing.Image)
        Me.Button4U.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button4U.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button4U.Location = New System.Drawing.Point(805, 1)
        Me.Button4U.Margin = New System.Windows.Forms.Padding(1)
        Me.Button4U.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button4U.Name = "Button4U"
        Me.Button4U.Size = New System.Drawing.Size(27, 27)
        Me.Button4U.TabIndex = 120
        Me.ToolTip1.SetToolTip(Me.Button4U, "Удалить!")
        Me.Button4U.UseVisualStyleBackColor = True
        '
        'Button3U
        '
        Me.Button3U.BackgroundImage = CType(resources.GetObject("Button3U.BackgroundImage"), System.Drawing.Image)
        Me.Button3U.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button3U.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button3U.Location = New System.Drawing.Point(775, 1)
        Me.Button3U.Margin = New System.Windows.Forms.Padding(1)
        Me.Button3U.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button3U.Name = "Button3U"
        Me.Button3U.Size = New System.Drawing.Size(27, 27)
        Me.Button3U.TabIndex = 119
        Me.ToolTip1.SetToolTip(Me.Button3U, "Сохранить котлован как!")
        Me.Button3U.UseVisualStyleBackColor = True
        '
        'Button2U
        '
        Me.Button2U.BackgroundImage = CType(resources.GetObject("Button2U.BackgroundImage"), System.Drawing.Image)
        Me.Button2U.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button2U.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button2U.Location = New System.Drawing.Point(745, 1)
        Me.Button2U.Margin = New System.Windows.Forms.Padding(1)
        Me.Button2U.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button2U.Name = "Button2U"
        Me.Button2U.Size = New System.Drawing.Size(27, 27)
        Me.Button2U.TabIndex = 118
        Me.ToolTip1.SetToolTip(Me.Button2U, "Сохранить изменения!")
        Me.Button2U.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.GroupBox5.Controls.Add(Me.TableLayoutPanel36)
        Me.GroupBox5.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox5.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox5.ForeColor = System.Drawing.Color.White
        Me.GroupBox5.Location = New System.Drawing.Point(5, 5)
        Me.GroupBox5.MaximumSize = New System.Drawing.Size(246, 1500)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Padding = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.GroupBox5.Size = New System.Drawing.Size(246, 346)
        Me.GroupBox5.TabIndex = 119
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Параметры для построения муфты:"
        '
        'TableLayoutPanel36
        '
        Me.TableLayoutPanel36.ColumnCount = 1
        Me.TableLayoutPanel36.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel36.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel36.Controls.Add(Me.TextBox25U, 0, 10)
        Me.TableLayoutPanel36.Controls.Add(Me.TextBox24U, 0, 8)
        Me.TableLayoutPanel36.Controls.Add(Me.TextBox23U, 0, 6)
        Me.TableLayoutPanel36.Controls.Add(Me.TextBox22U, 0, 3)
        Me.TableLayoutPanel36.Controls.Add(Me.TableLayoutPanel38, 0, 12)
        Me.TableLayoutPanel36.Controls.Add(Me.TableLayoutPanel37, 0, 1)
        Me.TableLayoutPanel36.Controls.Add(Me.Label32, 0, 0)
        Me.TableLayoutPanel36.Controls.Add(Me.Label30, 0, 2)
        Me.TableLayoutPanel36.Controls.Add(Me.Label28, 0, 11)
        Me.TableLayoutPanel36.Controls.Add(Me.CheckBox1U, 0, 4)
        Me.TableLayoutPanel36.Controls.Add(Me.Label27, 0, 9)
        Me.TableLayoutPanel36.Controls.Add(Me.Label24, 0, 5)
        Me.TableLayoutPanel36.Controls.Add(Me.Label25, 0, 7)
        Me.TableLayoutPanel36.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel36.Location = New System.Drawing.Point(3, 16)
        Me.TableLayoutPanel36.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel36.Name = "TableLayoutPanel36"
        Me.TableLayoutPanel36.RowCount = 13
        Me.TableLayoutPanel36.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 7.692307!))
        Me.TableLayoutPanel36.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 7.692307!))
        Me.TableLayoutPanel36.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 7.692307!))
        Me.TableLayoutPanel36.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 7.692307!))
        Me.TableLayoutPanel36.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 7.692307!))
        Me.TableLayoutPanel36.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 7.692307!))
        Me.TableLayoutPanel36.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 7.692307!))
        Me.TableLayoutPanel36.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 7.692307!))
        Me.TableLayoutPanel36.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 7.692307!))
        Me.TableLayoutPanel36.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 7.692307!))
        Me.TableLayoutPanel36.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 7.692307!))
        Me.TableLayoutPanel36.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 7.692307!))
        Me.TableLayoutPanel36.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 7.692307!))
        Me.TableLayoutPanel36.Size = New System.Drawing.Size(240, 269)
        Me.TableLayoutPanel36.TabIndex = 125
        '
        'TextBox25U
        '
        Me.TextBox25U.BackColor = System.Drawing.Color.White
        Me.TextBox25U.Dock = System.Windows.Forms.DockStyle.Left
        Me.TextBox25U.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox25U.ForeColor = System.Drawing.Color.Black
        Me.TextBox25U.Location = New System.Drawing.Point(0, 200)
        Me.TextBox25U.Margin = New System.Windows.Forms.Padding(0)
        Me.TextBox25U.MaximumSize = New System.Drawing.Size(150, 26)
        Me.TextBox25U.Name = "TextBox25U"
        Me.TextBox25U.Size = New System.Drawing.Size(70, 22)
        Me.TextBox25U.TabIndex = 140
        Me.TextBox25U.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox24U
        '
        Me.TextBox24U.BackColor = System.Drawing.Color.White
        Me.TextBox24U.Dock = System.Windows.Forms.DockStyle.Left
        Me.TextBox24U.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox24U.ForeColor = System.Drawing.Color.Black
        Me.TextBox24U.Location = New System.Drawing.Point(0, 160)
        Me.TextBox24U.Margin = New System.Windows.Forms.Padding(0)
        Me.TextBox24U.MaximumSize = New System.Drawing.Size(150, 26)
        Me.TextBox24U.Name = "TextBox24U"
        Me.TextBox24U.Size = New System.Drawing.Size(70, 22)
        Me.TextBox24U.TabIndex = 138
        Me.TextBox24U.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox23U
        '
        Me.TextBox23U.BackColor = System.Drawing.Color.White
        Me.TextBox23U.Dock = System.Windows.Forms.DockStyle.Left
        Me.TextBox23U.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox23U.ForeColor = System.Drawing.Color.Black
        Me.TextBox23U.Location = New System.Drawing.Point(0, 120)
        Me.TextBox23U.Margin = New System.Windows.Forms.Padding(0)
        Me.TextBox23U.MaximumSize = New System.Drawing.Size(150, 26)
        Me.TextBox23U.Name = "TextBox23U"
        Me.TextBox23U.Size = New System.Drawing.Size(70, 22)
        Me.TextBox23U.TabIndex = 135
        Me.TextBox23U.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox22U
        '
        Me.TextBox22U.BackColor = System.Drawing.Color.White
        Me.TextBox22U.Dock = System.Windows.Forms.DockStyle.Left
        Me.TextBox22U.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox22U.ForeColor = System.Drawing.Color.Black
        Me.TextBox22U.Location = New System.Drawing.Point(0, 60)
        Me.TextBox22U.Margin = New System.Windows.Forms.Padding(0)
        Me.TextBox22U.MaximumSize = New System.Drawing.Size(150, 26)
        Me.TextBox22U.Name = "TextBox22U"
        Me.TextBox22U.Size = New System.Drawing.Size(70, 22)
        Me.TextBox22U.TabIndex = 130
        Me.TextBox22U.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TableLayoutPanel38
        '
        Me.TableLayoutPanel38.ColumnCount = 3
        Me.TableLayoutPanel38.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel38.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel38.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.00001!))
        Me.TableLayoutPanel38.Controls.Add(Me.Label29, 1, 0)
        Me.TableLayoutPanel38.Controls.Add(Me.TextBox27U, 2, 0)
        Me.TableLayoutPanel38.Controls.Add(Me.TextBox26U, 0, 0)
        Me.TableLayoutPanel38.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel38.Location = New System.Drawing.Point(1, 241)
        Me.TableLayoutPanel38.Margin = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel38.Name = "TableLayoutPanel38"
        Me.TableLayoutPanel38.RowCount = 1
        Me.TableLayoutPanel38.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel38.Size = New System.Drawing.Size(238, 27)
        Me.TableLayoutPanel38.TabIndex = 142
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label29.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.White
        Me.Label29.Location = New System.Drawing.Point(71, 0)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(94, 15)
        Me.Label29.TabIndex = 143
        Me.Label29.Text = "/"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox27U
        '
        Me.TextBox27U.BackColor = System.Drawing.Color.White
        Me.TextBox27U.ContextMenuStrip = Me.ContextMenuStrip5
        Me.TextBox27U.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox27U.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox27U.ForeColor = System.Drawing.Color.Black
        Me.TextBox27U.Location = New System.Drawing.Point(168, 0)
        Me.TextBox27U.Margin = New System.Windows.Forms.Padding(0)
        Me.TextBox27U.MaximumSize = New System.Drawing.Size(150, 26)
        Me.TextBox27U.Name = "TextBox27U"
        Me.TextBox27U.Size = New System.Drawing.Size(70, 22)
        Me.TextBox27U.TabIndex = 144
        Me.TextBox27U.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ContextMenuStrip5
        '
        Me.ContextMenuStrip5.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip5.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1})
        Me.ContextMenuStrip5.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip5.Size = New System.Drawing.Size(138, 26)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem1.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem1.Image = CType(resources.GetObject("ToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(137, 22)
        Me.ToolStripMenuItem1.Text = "Добавить - "
        '
        'TextBox26U
        '
        Me.TextBox26U.BackColor = System.Drawing.Color.White
        Me.TextBox26U.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox26U.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox26U.ForeColor = System.Drawing.Color.Black
        Me.TextBox26U.Location = New System.Drawing.Point(0, 0)
        Me.TextBox26U.Margin = New System.Windows.Forms.Padding(0)
        Me.TextBox26U.MaximumSize = New System.Drawing.Size(150, 26)
        Me.TextBox26U.Name = "TextBox26U"
        Me.TextBox26U.Size = New System.Drawing.Size(68, 22)
        Me.TextBox26U.TabIndex = 142
        Me.TextBox26U.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TableLayoutPanel37
        '
        Me.TableLayoutPanel37.ColumnCount = 3
        Me.TableLayoutPanel37.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel37.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel37.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.00001!))
        Me.TableLayoutPanel37.Controls.Add(Me.TextBox21U, 2, 0)
        Me.TableLayoutPanel37.Controls.Add(Me.TextBox20U, 0, 0)
        Me.TableLayoutPanel37.Controls.Add(Me.Label26, 1, 0)
        Me.TableLayoutPanel37.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel37.Location = New System.Drawing.Point(0, 20)
        Me.TableLayoutPanel37.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel37.Name = "TableLayoutPanel37"
        Me.TableLayoutPanel37.RowCount = 1
        Me.TableLayoutPanel37.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel37.Size = New System.Drawing.Size(240, 20)
        Me.TableLayoutPanel37.TabIndex = 126
        '
        'TextBox21U
        '
        Me.TextBox21U.BackColor = System.Drawing.Color.White
        Me.TextBox21U.ContextMenuStrip = Me.ContextMenuStrip5
        Me.TextBox21U.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox21U.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox21U.ForeColor = System.Drawing.Color.Black
        Me.TextBox21U.Location = New System.Drawing.Point(169, 0)
        Me.TextBox21U.Margin = New System.Windows.Forms.Padding(0)
        Me.TextBox21U.MaximumSize = New System.Drawing.Size(150, 26)
        Me.TextBox21U.Name = "TextBox21U"
        Me.TextBox21U.Size = New System.Drawing.Size(71, 22)
        Me.TextBox21U.TabIndex = 136
        Me.TextBox21U.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox20U
        '
        Me.TextBox20U.BackColor = System.Drawing.Color.White
        Me.TextBox20U.ContextMenuStrip = Me.ContextMenuStrip5
        Me.TextBox20U.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox20U.ForeColor = System.Drawing.Color.Black
        Me.TextBox20U.Location = New System.Drawing.Point(0, 0)
        Me.TextBox20U.Margin = New System.Windows.Forms.Padding(0)
        Me.TextBox20U.MaximumSize = New System.Drawing.Size(150, 26)
        Me.TextBox20U.Name = "TextBox20U"
        Me.TextBox20U.Size = New System.Drawing.Size(69, 22)
        Me.TextBox20U.TabIndex = 124
        Me.TextBox20U.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label26.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.White
        Me.Label26.Location = New System.Drawing.Point(70, 1)
        Me.Label26.Margin = New System.Windows.Forms.Padding(1)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(98, 18)
        Me.Label26.TabIndex = 137
        Me.Label26.Text = "/"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label32.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.White
        Me.Label32.Location = New System.Drawing.Point(1, 1)
        Me.Label32.Margin = New System.Windows.Forms.Padding(1)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(216, 18)
        Me.Label32.TabIndex = 123
        Me.Label32.Text = "Длина / ширина котлована в плане, м:"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label30.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.White
        Me.Label30.Location = New System.Drawing.Point(1, 41)
        Me.Label30.Margin = New System.Windows.Forms.Padding(1)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(230, 18)
        Me.Label30.TabIndex = 129
        Me.Label30.Text = "Длина синусоиды (с одной стороны), м:"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label28.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.White
        Me.Label28.Location = New System.Drawing.Point(1, 221)
        Me.Label28.Margin = New System.Windows.Forms.Padding(1)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(197, 18)
        Me.Label28.TabIndex = 141
        Me.Label28.Text = "Высота / длина плит в профиле, м:"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CheckBox1U
        '
        Me.CheckBox1U.AutoSize = True
        Me.CheckBox1U.Dock = System.Windows.Forms.DockStyle.Left
        Me.CheckBox1U.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.CheckBox1U.ForeColor = System.Drawing.Color.White
        Me.CheckBox1U.Location = New System.Drawing.Point(1, 82)
        Me.CheckBox1U.Margin = New System.Windows.Forms.Padding(1, 2, 1, 1)
        Me.CheckBox1U.Name = "CheckBox1U"
        Me.CheckBox1U.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.CheckBox1U.Size = New System.Drawing.Size(211, 17)
        Me.CheckBox1U.TabIndex = 131
        Me.CheckBox1U.Text = "Наличие колодца транспозиции;"
        Me.CheckBox1U.UseVisualStyleBackColor = True
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label27.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.White
        Me.Label27.Location = New System.Drawing.Point(1, 181)
        Me.Label27.Margin = New System.Windows.Forms.Padding(1)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(169, 18)
        Me.Label27.TabIndex = 139
        Me.Label27.Text = "Высота муфты в профиле, м:"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label24.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.White
        Me.Label24.Location = New System.Drawing.Point(1, 101)
        Me.Label24.Margin = New System.Windows.Forms.Padding(1)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(167, 18)
        Me.Label24.TabIndex = 132
        Me.Label24.Text = "Выноска муфты (М-, МТ-...):"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label25.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.White
        Me.Label25.Location = New System.Drawing.Point(1, 141)
        Me.Label25.Margin = New System.Windows.Forms.Padding(1)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(175, 18)
        Me.Label25.TabIndex = 134
        Me.Label25.Text = "Глубина муфты в профиле, м:"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox1U
        '
        Me.PictureBox1U.BackColor = System.Drawing.Color.White
        Me.PictureBox1U.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1U.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1U.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1U.Name = "PictureBox1U"
        Me.PictureBox1U.Size = New System.Drawing.Size(805, 344)
        Me.PictureBox1U.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1U.TabIndex = 16
        Me.PictureBox1U.TabStop = False
        '
        'Button18
        '
        Me.Button18.BackColor = System.Drawing.Color.White
        Me.Button18.BackgroundImage = CType(resources.GetObject("Button18.BackgroundImage"), System.Drawing.Image)
        Me.Button18.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button18.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button18.Location = New System.Drawing.Point(1, 1)
        Me.Button18.Margin = New System.Windows.Forms.Padding(1)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(28, 28)
        Me.Button18.TabIndex = 119
        Me.ToolTip1.SetToolTip(Me.Button18, "Открыть чертеж dwg!")
        Me.Button18.UseVisualStyleBackColor = False
        Me.Button18.Visible = False
        '
        'Button12U
        '
        Me.Button12U.BackColor = System.Drawing.Color.White
        Me.Button12U.BackgroundImage = CType(resources.GetObject("Button12U.BackgroundImage"), System.Drawing.Image)
        Me.Button12U.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button12U.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button12U.Location = New System.Drawing.Point(1, 315)
        Me.Button12U.Margin = New System.Windows.Forms.Padding(1)
        Me.Button12U.Name = "Button12U"
        Me.Button12U.Size = New System.Drawing.Size(28, 28)
        Me.Button12U.TabIndex = 118
        Me.Button12U.UseVisualStyleBackColor = False
        '
        'Button11U
        '
        Me.Button11U.BackColor = System.Drawing.Color.White
        Me.Button11U.BackgroundImage = CType(resources.GetObject("Button11U.BackgroundImage"), System.Drawing.Image)
        Me.Button11U.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button11U.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button11U.Location = New System.Drawing.Point(1, 255)
        Me.Button11U.Margin = New System.Windows.Forms.Padding(1)
        Me.Button11U.Name = "Button11U"
        Me.Button11U.Size = New System.Drawing.Size(28, 28)
        Me.Button11U.TabIndex = 117
        Me.ToolTip1.SetToolTip(Me.Button11U, "Добавить/обновить изображение траншеи!")
        Me.Button11U.UseVisualStyleBackColor = False
        '
        'Button10U
        '
        Me.Button10U.BackColor = System.Drawing.Color.White
        Me.Button10U.BackgroundImage = CType(resources.GetObject("Button10U.BackgroundImage"), System.Drawing.Image)
        Me.Button10U.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button10U.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button10U.Location = New System.Drawing.Point(1, 285)
        Me.Button10U.Margin = New System.Windows.Forms.Padding(1)
        Me.Button10U.Name = "Button10U"
        Me.Button10U.Size = New System.Drawing.Size(28, 28)
        Me.Button10U.TabIndex = 116
        Me.ToolTip1.SetToolTip(Me.Button10U, "Удалить изображение траншеи!")
        Me.Button10U.UseVisualStyleBackColor = False
        '
        'DataGridView2U
        '
        Me.DataGridView2U.AllowUserToAddRows = False
        Me.DataGridView2U.AllowUserToDeleteRows = False
        Me.DataGridView2U.AllowUserToResizeRows = False
        DataGridViewCellStyle25.BackColor = System.Drawing.Color.White
        Me.DataGridView2U.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle25
        Me.DataGridView2U.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView2U.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView2U.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle26.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle26.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle26.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle26.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle26.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle26.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView2U.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle26
        Me.DataGridView2U.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2U.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn47, Me.DataGridViewTextBoxColumn48, Me.DataGridViewCheckBoxColumn5, Me.DataGridViewTextBoxColumn49, Me.DataGridViewTextBoxColumn50, Me.DataGridViewTextBoxColumn51, Me.DataGridViewTextBoxColumn53, Me.DataGridViewCheckBoxColumn6, Me.DataGridViewTextBoxColumn52, Me.DataGridViewImageColumn8, Me.DataGridViewTextBoxColumn54, Me.DataGridViewTextBoxColumn55, Me.Column9, Me.DataGridViewImageColumn9})
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle27.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle27.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle27.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle27.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle27.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle27.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView2U.DefaultCellStyle = DataGridViewCellStyle27
        Me.DataGridView2U.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView2U.EnableHeadersVisualStyles = False
        Me.DataGridView2U.GridColor = System.Drawing.Color.Black
        Me.DataGridView2U.Location = New System.Drawing.Point(3, 453)
        Me.DataGridView2U.Name = "DataGridView2U"
        Me.DataGridView2U.RowHeadersVisible = False
        Me.DataGridView2U.RowHeadersWidth = 10
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle28.BackColor = System.Drawing.Color.White
        Me.DataGridView2U.RowsDefaultCellStyle = DataGridViewCellStyle28
        Me.DataGridView2U.Size = New System.Drawing.Size(1666, 247)
        Me.DataGridView2U.TabIndex = 116
        '
        'DataGridViewTextBoxColumn47
        '
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle29.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle29.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn47.DefaultCellStyle = DataGridViewCellStyle29
        Me.DataGridViewTextBoxColumn47.Frozen = True
        Me.DataGridViewTextBoxColumn47.HeaderText = "№"
        Me.DataGridViewTextBoxColumn47.Name = "DataGridViewTextBoxColumn47"
        Me.DataGridViewTextBoxColumn47.ReadOnly = True
        Me.DataGridViewTextBoxColumn47.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn47.ToolTipText = "Номер участка"
        Me.DataGridViewTextBoxColumn47.Width = 40
        '
        'DataGridViewTextBoxColumn48
        '
        Me.DataGridViewTextBoxColumn48.ContextMenuStrip = Me.ContextMenuStrip7
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle30.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle30.NullValue = Nothing
        Me.DataGridViewTextBoxColumn48.DefaultCellStyle = DataGridViewCellStyle30
        Me.DataGridViewTextBoxColumn48.Frozen = True
        Me.DataGridViewTextBoxColumn48.HeaderText = "Итоговая спецификация"
        Me.DataGridViewTextBoxColumn48.Name = "DataGridViewTextBoxColumn48"
        Me.DataGridViewTextBoxColumn48.ReadOnly = True
        Me.DataGridViewTextBoxColumn48.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn48.ToolTipText = "Наименование позиции"
        Me.DataGridViewTextBoxColumn48.Width = 400
        '
        'ContextMenuStrip7
        '
        Me.ContextMenuStrip7.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip7.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip7.Size = New System.Drawing.Size(61, 4)
        '
        'DataGridViewCheckBoxColumn5
        '
        Me.DataGridViewCheckBoxColumn5.HeaderText = ""
        Me.DataGridViewCheckBoxColumn5.Name = "DataGridViewCheckBoxColumn5"
        Me.DataGridViewCheckBoxColumn5.ToolTipText = "Использование в спецификации"
        Me.DataGridViewCheckBoxColumn5.Width = 30
        '
        'DataGridViewTextBoxColumn49
        '
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle31.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.DataGridViewTextBoxColumn49.DefaultCellStyle = DataGridViewCellStyle31
        Me.DataGridViewTextBoxColumn49.HeaderText = "Sрасч, мм2"
        Me.DataGridViewTextBoxColumn49.Name = "DataGridViewTextBoxColumn49"
        Me.DataGridViewTextBoxColumn49.ReadOnly = True
        Me.DataGridViewTextBoxColumn49.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn49.ToolTipText = "Расчетная площадь"
        Me.DataGridViewTextBoxColumn49.Visible = False
        '
        'DataGridViewTextBoxColumn50
        '
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle32.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.DataGridViewTextBoxColumn50.DefaultCellStyle = DataGridViewCellStyle32
        Me.DataGridViewTextBoxColumn50.HeaderText = "N"
        Me.DataGridViewTextBoxColumn50.Name = "DataGridViewTextBoxColumn50"
        Me.DataGridViewTextBoxColumn50.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn50.ToolTipText = "Количество"
        Me.DataGridViewTextBoxColumn50.Width = 60
        '
        'DataGridViewTextBoxColumn51
        '
        DataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn51.DefaultCellStyle = DataGridViewCellStyle33
        Me.DataGridViewTextBoxColumn51.HeaderText = "Ед.изм."
        Me.DataGridViewTextBoxColumn51.Name = "DataGridViewTextBoxColumn51"
        Me.DataGridViewTextBoxColumn51.ReadOnly = True
        Me.DataGridViewTextBoxColumn51.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn51.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn51.ToolTipText = "Единица измерения"
        Me.DataGridViewTextBoxColumn51.Width = 70
        '
        'DataGridViewTextBoxColumn53
        '
        Me.DataGridViewTextBoxColumn53.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn53.ContextMenuStrip = Me.ContextMenuStrip6
        DataGridViewCellStyle34.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle34.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.DataGridViewTextBoxColumn53.DefaultCellStyle = DataGridViewCellStyle34
        Me.DataGridViewTextBoxColumn53.HeaderText = "Объемы работ"
        Me.DataGridViewTextBoxColumn53.Name = "DataGridViewTextBoxColumn53"
        Me.DataGridViewTextBoxColumn53.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn53.ToolTipText = "Наименование для объема работ"
        '
        'ContextMenuStrip6
        '
        Me.ContextMenuStrip6.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip6.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip6.Size = New System.Drawing.Size(61, 4)
        '
        'DataGridViewCheckBoxColumn6
        '
        Me.DataGridViewCheckBoxColumn6.HeaderText = ""
        Me.DataGridViewCheckBoxColumn6.Name = "DataGridViewCheckBoxColumn6"
        Me.DataGridViewCheckBoxColumn6.ToolTipText = "Использование в ведомости объемов"
        Me.DataGridViewCheckBoxColumn6.Width = 30
        '
        'DataGridViewTextBoxColumn52
        '
        DataGridViewCellStyle35.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle35.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.DataGridViewTextBoxColumn52.DefaultCellStyle = DataGridViewCellStyle35
        Me.DataGridViewTextBoxColumn52.HeaderText = "Раздел"
        Me.DataGridViewTextBoxColumn52.Name = "DataGridViewTextBoxColumn52"
        Me.DataGridViewTextBoxColumn52.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn52.ToolTipText = "Раздел спецификации"
        Me.DataGridViewTextBoxColumn52.Width = 250
        '
        'DataGridViewImageColumn8
        '
        DataGridViewCellStyle36.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle36.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle36.NullValue = Nothing
        Me.DataGridViewImageColumn8.DefaultCellStyle = DataGridViewCellStyle36
        Me.DataGridViewImageColumn8.HeaderText = ""
        Me.DataGridViewImageColumn8.Image = CType(resources.GetObject("DataGridViewImageColumn8.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn8.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn8.Name = "DataGridViewImageColumn8"
        Me.DataGridViewImageColumn8.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn8.ToolTipText = "Удалить строку"
        Me.DataGridViewImageColumn8.Width = 30
        '
        'DataGridViewTextBoxColumn54
        '
        Me.DataGridViewTextBoxColumn54.HeaderText = "Column4"
        Me.DataGridViewTextBoxColumn54.Name = "DataGridViewTextBoxColumn54"
        Me.DataGridViewTextBoxColumn54.Visible = False
        '
        'DataGridViewTextBoxColumn55
        '
        Me.DataGridViewTextBoxColumn55.HeaderText = "Column5"
    End Sub

End Class
