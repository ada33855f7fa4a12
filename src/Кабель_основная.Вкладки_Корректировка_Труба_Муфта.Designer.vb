Partial Class Кабель_основная
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Кабель_основная))
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label11.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(0, 84)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(199, 17)
        Me.Label11.TabIndex = 7
        Me.Label11.Text = "Длина участка КЛ по плану, м:"
        '
        'TextBox12
        '
        Me.TextBox12.BackColor = System.Drawing.Color.White
        Me.TextBox12.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox12.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox12.ForeColor = System.Drawing.Color.Black
        Me.TextBox12.Location = New System.Drawing.Point(0, 59)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(254, 25)
        Me.TextBox12.TabIndex = 6
        Me.TextBox12.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label10.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(0, 42)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(184, 17)
        Me.Label10.TabIndex = 5
        Me.Label10.Text = "Префикс / Номер точки КЛ:"
        '
        'TextBox10
        '
        Me.TextBox10.BackColor = System.Drawing.Color.White
        Me.TextBox10.ContextMenuStrip = Me.ContextMenuStrip2
        Me.TextBox10.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox10.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox10.ForeColor = System.Drawing.Color.Red
        Me.TextBox10.Location = New System.Drawing.Point(0, 17)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.ReadOnly = True
        Me.TextBox10.Size = New System.Drawing.Size(254, 25)
        Me.TextBox10.TabIndex = 4
        Me.TextBox10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label9.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(0, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(127, 17)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "Имя линии/трассы:"
        '
        'TabPage9
        '
        Me.TabPage9.AutoScroll = True
        Me.TabPage9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TabPage9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage9.Controls.Add(Me.TextBox48)
        Me.TabPage9.Controls.Add(Me.TextBox46)
        Me.TabPage9.Controls.Add(Me.Label63)
        Me.TabPage9.Controls.Add(Me.TextBox47)
        Me.TabPage9.Controls.Add(Me.Label64)
        Me.TabPage9.Controls.Add(Me.CheckBox26)
        Me.TabPage9.Controls.Add(Me.Button20)
        Me.TabPage9.Controls.Add(Me.Button21)
        Me.TabPage9.Controls.Add(Me.TextBox42)
        Me.TabPage9.Controls.Add(Me.Label62)
        Me.TabPage9.Controls.Add(Me.TextBox41)
        Me.TabPage9.Controls.Add(Me.Label61)
        Me.TabPage9.Controls.Add(Me.CheckBox25)
        Me.TabPage9.Controls.Add(Me.TextBox14T)
        Me.TabPage9.Controls.Add(Me.Label12T)
        Me.TabPage9.Controls.Add(Me.TextBox13T)
        Me.TabPage9.Controls.Add(Me.Label11T)
        Me.TabPage9.Controls.Add(Me.GroupBox15)
        Me.TabPage9.Controls.Add(Me.TextBox12T)
        Me.TabPage9.Controls.Add(Me.Label10T)
        Me.TabPage9.Controls.Add(Me.TextBox10T)
        Me.TabPage9.Controls.Add(Me.Label9T)
        Me.TabPage9.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TabPage9.Location = New System.Drawing.Point(4, 27)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Size = New System.Drawing.Size(258, 548)
        Me.TabPage9.TabIndex = 1
        Me.TabPage9.Text = "Труба"
        '
        'TextBox48
        '
        Me.TextBox48.BackColor = System.Drawing.Color.White
        Me.TextBox48.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox48.ForeColor = System.Drawing.Color.Black
        Me.TextBox48.Location = New System.Drawing.Point(193, 333)
        Me.TextBox48.Name = "TextBox48"
        Me.TextBox48.Size = New System.Drawing.Size(60, 25)
        Me.TextBox48.TabIndex = 101
        Me.TextBox48.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox48.Visible = False
        '
        'TextBox46
        '
        Me.TextBox46.BackColor = System.Drawing.Color.White
        Me.TextBox46.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox46.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox46.ForeColor = System.Drawing.Color.Black
        Me.TextBox46.Location = New System.Drawing.Point(0, 511)
        Me.TextBox46.Name = "TextBox46"
        Me.TextBox46.Size = New System.Drawing.Size(254, 25)
        Me.TextBox46.TabIndex = 100
        Me.TextBox46.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox46.Visible = False
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label63.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label63.ForeColor = System.Drawing.Color.Black
        Me.Label63.Location = New System.Drawing.Point(0, 496)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(175, 15)
        Me.Label63.TabIndex = 99
        Me.Label63.Text = "Длина плит, установленная, м:"
        Me.Label63.Visible = False
        '
        'TextBox47
        '
        Me.TextBox47.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextBox47.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox47.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox47.ForeColor = System.Drawing.Color.Black
        Me.TextBox47.Location = New System.Drawing.Point(0, 471)
        Me.TextBox47.Name = "TextBox47"
        Me.TextBox47.ReadOnly = True
        Me.TextBox47.Size = New System.Drawing.Size(254, 25)
        Me.TextBox47.TabIndex = 98
        Me.TextBox47.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox47.Visible = False
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label64.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label64.ForeColor = System.Drawing.Color.Black
        Me.Label64.Location = New System.Drawing.Point(0, 456)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(207, 15)
        Me.Label64.TabIndex = 97
        Me.Label64.Text = "Длина автодороги/плит по плану, м:"
        Me.Label64.Visible = False
        '
        'CheckBox26
        '
        Me.CheckBox26.AutoSize = True
        Me.CheckBox26.Dock = System.Windows.Forms.DockStyle.Top
        Me.CheckBox26.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.CheckBox26.ForeColor = System.Drawing.Color.Black
        Me.CheckBox26.Location = New System.Drawing.Point(0, 435)
        Me.CheckBox26.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox26.Name = "CheckBox26"
        Me.CheckBox26.Padding = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.CheckBox26.Size = New System.Drawing.Size(254, 21)
        Me.CheckBox26.TabIndex = 96
        Me.CheckBox26.Text = "Пересечение автодороги:"
        Me.CheckBox26.UseVisualStyleBackColor = True
        '
        'Button20
        '
        Me.Button20.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button20.BackgroundImage = CType(resources.GetObject("Button20.BackgroundImage"), System.Drawing.Image)
        Me.Button20.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button20.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button20.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button20.Location = New System.Drawing.Point(3, 511)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(248, 30)
        Me.Button20.TabIndex = 94
        Me.Button20.Text = "Отменить"
        Me.Button20.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.Button20, "Отменить все изменения!")
        Me.Button20.UseVisualStyleBackColor = True
        '
        'Button21
        '
        Me.Button21.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button21.BackgroundImage = CType(resources.GetObject("Button21.BackgroundImage"), System.Drawing.Image)
        Me.Button21.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button21.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button21.Location = New System.Drawing.Point(131, 511)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(120, 30)
        Me.Button21.TabIndex = 95
        Me.Button21.Text = "Применить"
        Me.Button21.UseVisualStyleBackColor = True
        Me.Button21.Visible = False
        '
        'TextBox42
        '
        Me.TextBox42.BackColor = System.Drawing.Color.White
        Me.TextBox42.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox42.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox42.ForeColor = System.Drawing.Color.Black
        Me.TextBox42.Location = New System.Drawing.Point(0, 410)
        Me.TextBox42.Name = "TextBox42"
        Me.TextBox42.Size = New System.Drawing.Size(254, 25)
        Me.TextBox42.TabIndex = 93
        Me.TextBox42.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox42.Visible = False
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label62.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label62.ForeColor = System.Drawing.Color.Black
        Me.Label62.Location = New System.Drawing.Point(0, 395)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(197, 15)
        Me.Label62.TabIndex = 92
        Me.Label62.Text = "Длина футляра, установленная, м:"
        Me.Label62.Visible = False
        '
        'TextBox41
        '
        Me.TextBox41.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextBox41.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox41.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox41.ForeColor = System.Drawing.Color.Black
        Me.TextBox41.Location = New System.Drawing.Point(0, 370)
        Me.TextBox41.Name = "TextBox41"
        Me.TextBox41.ReadOnly = True
        Me.TextBox41.Size = New System.Drawing.Size(254, 25)
        Me.TextBox41.TabIndex = 91
        Me.TextBox41.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox41.Visible = False
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label61.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label61.ForeColor = System.Drawing.Color.Black
        Me.Label61.Location = New System.Drawing.Point(0, 355)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(161, 15)
        Me.Label61.TabIndex = 90
        Me.Label61.Text = "Длина футляра по плану, м:"
        Me.Label61.Visible = False
        '
        'CheckBox25
        '
        Me.CheckBox25.AutoSize = True
        Me.CheckBox25.Dock = System.Windows.Forms.DockStyle.Top
        Me.CheckBox25.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.CheckBox25.ForeColor = System.Drawing.Color.Black
        Me.CheckBox25.Location = New System.Drawing.Point(0, 329)
        Me.CheckBox25.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox25.Name = "CheckBox25"
        Me.CheckBox25.Padding = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.CheckBox25.Size = New System.Drawing.Size(254, 26)
        Me.CheckBox25.TabIndex = 89
        Me.CheckBox25.Text = "Наличие футляра:"
        Me.CheckBox25.UseVisualStyleBackColor = True
        '
        'TextBox14T
        '
        Me.TextBox14T.BackColor = System.Drawing.Color.White
        Me.TextBox14T.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox14T.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox14T.ForeColor = System.Drawing.Color.Black
        Me.TextBox14T.Location = New System.Drawing.Point(0, 304)
        Me.TextBox14T.Name = "TextBox14T"
        Me.TextBox14T.Size = New System.Drawing.Size(254, 25)
        Me.TextBox14T.TabIndex = 80
        Me.TextBox14T.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label12T
        '
        Me.Label12T.AutoSize = True
        Me.Label12T.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label12T.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label12T.ForeColor = System.Drawing.Color.Black
        Me.Label12T.Location = New System.Drawing.Point(0, 289)
        Me.Label12T.Name = "Label12T"
        Me.Label12T.Size = New System.Drawing.Size(186, 15)
        Me.Label12T.TabIndex = 79
        Me.Label12T.Text = "Длина трубы, установленная, м:"
        '
        'TextBox13T
        '
        Me.TextBox13T.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextBox13T.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox13T.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox13T.ForeColor = System.Drawing.Color.Black
        Me.TextBox13T.Location = New System.Drawing.Point(0, 264)
        Me.TextBox13T.Name = "TextBox13T"
        Me.TextBox13T.ReadOnly = True
        Me.TextBox13T.Size = New System.Drawing.Size(254, 25)
        Me.TextBox13T.TabIndex = 78
        Me.TextBox13T.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label11T
        '
        Me.Label11T.AutoSize = True
        Me.Label11T.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label11T.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label11T.ForeColor = System.Drawing.Color.Black
        Me.Label11T.Location = New System.Drawing.Point(0, 249)
        Me.Label11T.Name = "Label11T"
        Me.Label11T.Size = New System.Drawing.Size(202, 15)
        Me.Label11T.TabIndex = 77
        Me.Label11T.Text = "Длина трубного блока по плану, м:"
        '
        'GroupBox15
        '
        Me.GroupBox15.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox15.Controls.Add(Me.TextBox40)
        Me.GroupBox15.Controls.Add(Me.TextBox43)
        Me.GroupBox15.Controls.Add(Me.TextBox45)
        Me.GroupBox15.Controls.Add(Me.CheckBox22)
        Me.GroupBox15.Controls.Add(Me.CheckBox23)
        Me.GroupBox15.Controls.Add(Me.CheckBox24)
        Me.GroupBox15.Controls.Add(Me.PictureBox7)
        Me.GroupBox15.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox15.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox15.Location = New System.Drawing.Point(0, 80)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(254, 169)
        Me.GroupBox15.TabIndex = 76
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "Параметры отображения трубы, мм:"
        '
        'TextBox40
        '
        Me.TextBox40.BackColor = System.Drawing.Color.Green
        Me.TextBox40.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox40.ForeColor = System.Drawing.Color.White
        Me.TextBox40.Location = New System.Drawing.Point(34, 120)
        Me.TextBox40.Name = "TextBox40"
        Me.TextBox40.Size = New System.Drawing.Size(50, 22)
        Me.TextBox40.TabIndex = 60
        Me.TextBox40.Text = "225"
        Me.TextBox40.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox43
        '
        Me.TextBox43.BackColor = System.Drawing.Color.Green
        Me.TextBox43.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox43.ForeColor = System.Drawing.Color.White
        Me.TextBox43.Location = New System.Drawing.Point(159, 120)
        Me.TextBox43.Name = "TextBox43"
        Me.TextBox43.Size = New System.Drawing.Size(50, 22)
        Me.TextBox43.TabIndex = 59
        Me.TextBox43.Text = "1000"
        Me.TextBox43.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox43.Visible = False
        '
        'TextBox45
        '
        Me.TextBox45.BackColor = System.Drawing.Color.Green
        Me.TextBox45.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox45.ForeColor = System.Drawing.Color.White
        Me.TextBox45.Location = New System.Drawing.Point(97, 120)
        Me.TextBox45.Name = "TextBox45"
        Me.TextBox45.Size = New System.Drawing.Size(50, 22)
        Me.TextBox45.TabIndex = 54
        Me.TextBox45.Text = "1000"
        Me.TextBox45.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox45.Visible = False
        '
        'CheckBox22
        '
        Me.CheckBox22.AutoSize = True
        Me.CheckBox22.ForeColor = System.Drawing.Color.Black
        Me.CheckBox22.Location = New System.Drawing.Point(207, 145)
        Me.CheckBox22.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBox22.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox22.TabIndex = 55
        Me.CheckBox22.UseVisualStyleBackColor = True
        '
        'CheckBox23
        '
        Me.CheckBox23.AutoSize = True
        Me.CheckBox23.ForeColor = System.Drawing.Color.Black
        Me.CheckBox23.Location = New System.Drawing.Point(84, 145)
        Me.CheckBox23.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox23.Name = "CheckBox23"
        Me.CheckBox23.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox23.TabIndex = 55
        Me.CheckBox23.UseVisualStyleBackColor = True
        '
        'CheckBox24
        '
        Me.CheckBox24.AutoSize = True
        Me.CheckBox24.Checked = True
        Me.CheckBox24.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox24.Enabled = False
        Me.CheckBox24.ForeColor = System.Drawing.Color.Black
        Me.CheckBox24.Location = New System.Drawing.Point(146, 145)
        Me.CheckBox24.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox24.Name = "CheckBox24"
        Me.CheckBox24.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox24.TabIndex = 54
        Me.CheckBox24.UseVisualStyleBackColor = True
        '
        'PictureBox7
        '
        Me.PictureBox7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.InitialImage = Nothing
        Me.PictureBox7.Location = New System.Drawing.Point(3, 18)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(248, 148)
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox7.TabIndex = 0
        Me.PictureBox7.TabStop = False
        '
        'TextBox12T
        '
        Me.TextBox12T.BackColor = System.Drawing.Color.White
        Me.TextBox12T.ContextMenuStrip = Me.ContextMenuStrip4
        Me.TextBox12T.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox12T.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox12T.ForeColor = System.Drawing.Color.Black
        Me.TextBox12T.Location = New System.Drawing.Point(0, 55)
        Me.TextBox12T.Name = "TextBox12T"
        Me.TextBox12T.Size = New System.Drawing.Size(254, 25)
        Me.TextBox12T.TabIndex = 7
        Me.TextBox12T.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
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
        'Label10T
        '
        Me.Label10T.AutoSize = True
        Me.Label10T.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label10T.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label10T.ForeColor = System.Drawing.Color.Black
        Me.Label10T.Location = New System.Drawing.Point(0, 40)
        Me.Label10T.Name = "Label10T"
        Me.Label10T.Size = New System.Drawing.Size(149, 15)
        Me.Label10T.TabIndex = 6
        Me.Label10T.Text = "Выноска трубного блока:"
        '
        'TextBox10T
        '
        Me.TextBox10T.BackColor = System.Drawing.Color.White
        Me.TextBox10T.ContextMenuStrip = Me.ContextMenuStrip2
        Me.TextBox10T.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox10T.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox10T.ForeColor = System.Drawing.Color.Blue
        Me.TextBox10T.Location = New System.Drawing.Point(0, 15)
        Me.TextBox10T.Name = "TextBox10T"
        Me.TextBox10T.ReadOnly = True
        Me.TextBox10T.Size = New System.Drawing.Size(254, 25)
        Me.TextBox10T.TabIndex = 5
        Me.TextBox10T.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9T
        '
        Me.Label9T.AutoSize = True
        Me.Label9T.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label9T.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label9T.ForeColor = System.Drawing.Color.Black
        Me.Label9T.Location = New System.Drawing.Point(0, 0)
        Me.Label9T.Name = "Label9T"
        Me.Label9T.Size = New System.Drawing.Size(114, 15)
        Me.Label9T.TabIndex = 3
        Me.Label9T.Text = "Имя линии/трассы:"
        '
        'TabPage10
        '
        Me.TabPage10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TabPage10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage10.Controls.Add(Me.GroupBox21)
        Me.TabPage10.Controls.Add(Me.Button11)
        Me.TabPage10.Controls.Add(Me.Button12)
        Me.TabPage10.Controls.Add(Me.GroupBox9)
        Me.TabPage10.Controls.Add(Me.CheckBox15)
        Me.TabPage10.Controls.Add(Me.TextBox27)
        Me.TabPage10.Controls.Add(Me.Label28)
        Me.TabPage10.Controls.Add(Me.TextBox26)
        Me.TabPage10.Controls.Add(Me.Label18)
        Me.TabPage10.Location = New System.Drawing.Point(4, 27)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Size = New System.Drawing.Size(258, 548)
        Me.TabPage10.TabIndex = 2
        Me.TabPage10.Text = "Муфта"
        '
        'GroupBox21
        '
        Me.GroupBox21.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox21.Controls.Add(Me.Button28)
        Me.GroupBox21.Controls.Add(Me.ComboBox10)
        Me.GroupBox21.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox21.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox21.Location = New System.Drawing.Point(0, 485)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.Size = New System.Drawing.Size(254, 45)
        Me.GroupBox21.TabIndex = 103
        Me.GroupBox21.TabStop = False
        Me.GroupBox21.Text = "Вариант исполнения муфты:"
        '
        'Button28
        '
        Me.Button28.BackColor = System.Drawing.Color.White
        Me.Button28.BackgroundImage = CType(resources.GetObject("Button28.BackgroundImage"), System.Drawing.Image)
        Me.Button28.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button28.Location = New System.Drawing.Point(227, 17)
        Me.Button28.Name = "Button28"
        Me.Button28.Size = New System.Drawing.Size(25, 25)
        Me.Button28.TabIndex = 67
        Me.Button28.Tag = "1"
        Me.ToolTip1.SetToolTip(Me.Button28, "Спецификация выбранного варианта")
        Me.Button28.UseVisualStyleBackColor = False
        '
        'ComboBox10
        '
        Me.ComboBox10.BackColor = System.Drawing.Color.White
        Me.ComboBox10.Dock = System.Windows.Forms.DockStyle.Top
        Me.ComboBox10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox10.DropDownWidth = 400
        Me.ComboBox10.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox10.ForeColor = System.Drawing.Color.Black
        Me.ComboBox10.FormattingEnabled = True
        Me.ComboBox10.Location = New System.Drawing.Point(3, 18)
        Me.ComboBox10.MaximumSize = New System.Drawing.Size(220, 0)
        Me.ComboBox10.Name = "ComboBox10"
        Me.ComboBox10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox10.Size = New System.Drawing.Size(220, 22)
        Me.ComboBox10.TabIndex = 65
        '
        'Button11
        '
        Me.Button11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button11.BackgroundImage = CType(resources.GetObject("Button11.BackgroundImage"), System.Drawing.Image)
        Me.Button11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button11.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button11.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button11.Location = New System.Drawing.Point(3, 511)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(248, 30)
        Me.Button11.TabIndex = 101
        Me.Button11.Text = "Отменить"
        Me.Button11.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.Button11, "Отменить все изменения!")
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button12.BackgroundImage = CType(resources.GetObject("Button12.BackgroundImage"), System.Drawing.Image)
        Me.Button12.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button12.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button12.Location = New System.Drawing.Point(131, 511)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(120, 30)
        Me.Button12.TabIndex = 102
        Me.Button12.Text = "Применить"
        Me.Button12.UseVisualStyleBackColor = True
        Me.Button12.Visible = False
        '
        'GroupBox9
        '
        Me.GroupBox9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox9.Controls.Add(Me.Label72)
        Me.GroupBox9.Controls.Add(Me.TextBox28P211)
        Me.GroupBox9.Controls.Add(Me.Label71)
        Me.GroupBox9.Controls.Add(Me.TextBox28L211)
        Me.GroupBox9.Controls.Add(Me.Label46)
        Me.GroupBox9.Controls.Add(Me.TextBox28P111)
        Me.GroupBox9.Controls.Add(Me.TextBox28L111)
        Me.GroupBox9.Controls.Add(Me.Label45)
        Me.GroupBox9.Controls.Add(Me.TextBox28P22)
        Me.GroupBox9.Controls.Add(Me.TextBox28P21)
        Me.GroupBox9.Controls.Add(Me.TextBox28L22)
        Me.GroupBox9.Controls.Add(Me.TextBox28L21)
        Me.GroupBox9.Controls.Add(Me.TextBox28P12)
        Me.GroupBox9.Controls.Add(Me.TextBox28L12)
        Me.GroupBox9.Controls.Add(Me.TextBox28P11)
        Me.GroupBox9.Controls.Add(Me.TextBox28L11)
        Me.GroupBox9.Controls.Add(Me.TextBox28P2)
        Me.GroupBox9.Controls.Add(Me.TextBox28L2)
        Me.GroupBox9.Controls.Add(Me.TextBox28P1)
        Me.GroupBox9.Controls.Add(Me.TextBox28L1)
        Me.GroupBox9.Controls.Add(Me.PictureBox4)
        Me.GroupBox9.Controls.Add(Me.TextBox31)
        Me.GroupBox9.Controls.Add(Me.Label30)
        Me.GroupBox9.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox9.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox9.Location = New System.Drawing.Point(0, 115)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(254, 370)
        Me.GroupBox9.TabIndex = 89
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Выноска муфты:"
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.BackColor = System.Drawing.Color.White
        Me.Label72.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label72.Location = New System.Drawing.Point(190, 268)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(16, 19)
        Me.Label72.TabIndex = 106
        Me.Label72.Text = "x"
        '
        'TextBox28P211
        '
        Me.TextBox28P211.BackColor = System.Drawing.Color.Green
        Me.TextBox28P211.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox28P211.ForeColor = System.Drawing.Color.White
        Me.TextBox28P211.Location = New System.Drawing.Point(208, 265)
        Me.TextBox28P211.Name = "TextBox28P211"
        Me.TextBox28P211.Size = New System.Drawing.Size(30, 26)
        Me.TextBox28P211.TabIndex = 105
        Me.TextBox28P211.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.BackColor = System.Drawing.Color.White
        Me.Label71.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label71.Location = New System.Drawing.Point(67, 268)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(16, 19)
        Me.Label71.TabIndex = 104
        Me.Label71.Text = "x"
        '
        'TextBox28L211
        '
        Me.TextBox28L211.BackColor = System.Drawing.Color.Green
        Me.TextBox28L211.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox28L211.ForeColor = System.Drawing.Color.White
        Me.TextBox28L211.Location = New System.Drawing.Point(85, 265)
        Me.TextBox28L211.Name = "TextBox28L211"
        Me.TextBox28L211.Size = New System.Drawing.Size(30, 26)
        Me.TextBox28L211.TabIndex = 103
        Me.TextBox28L211.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.BackColor = System.Drawing.Color.White
        Me.Label46.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label46.Location = New System.Drawing.Point(190, 144)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(16, 19)
        Me.Label46.TabIndex = 102
        Me.Label46.Text = "x"
        '
        'TextBox28P111
        '
        Me.TextBox28P111.BackColor = System.Drawing.Color.Green
        Me.TextBox28P111.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox28P111.ForeColor = System.Drawing.Color.White
        Me.TextBox28P111.Location = New System.Drawing.Point(208, 141)
        Me.TextBox28P111.Name = "TextBox28P111"
        Me.TextBox28P111.Size = New System.Drawing.Size(30, 26)
        Me.TextBox28P111.TabIndex = 101
        Me.TextBox28P111.Text = "3"
        Me.TextBox28P111.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox28L111
        '
        Me.TextBox28L111.BackColor = System.Drawing.Color.Green
        Me.TextBox28L111.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox28L111.ForeColor = System.Drawing.Color.White
        Me.TextBox28L111.Location = New System.Drawing.Point(85, 141)
        Me.TextBox28L111.Name = "TextBox28L111"
        Me.TextBox28L111.Size = New System.Drawing.Size(30, 26)
        Me.TextBox28L111.TabIndex = 100
        Me.TextBox28L111.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.BackColor = System.Drawing.Color.White
        Me.Label45.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label45.Location = New System.Drawing.Point(67, 144)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(16, 19)
        Me.Label45.TabIndex = 99
        Me.Label45.Text = "x"
        '
        'TextBox28P22
        '
        Me.TextBox28P22.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TextBox28P22.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox28P22.ForeColor = System.Drawing.Color.White
        Me.TextBox28P22.Location = New System.Drawing.Point(138, 295)
        Me.TextBox28P22.Name = "TextBox28P22"
        Me.TextBox28P22.Size = New System.Drawing.Size(100, 26)
        Me.TextBox28P22.TabIndex = 98
        Me.TextBox28P22.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox28P21
        '
        Me.TextBox28P21.BackColor = System.Drawing.Color.Green
        Me.TextBox28P21.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox28P21.ForeColor = System.Drawing.Color.White
        Me.TextBox28P21.Location = New System.Drawing.Point(138, 265)
        Me.TextBox28P21.Name = "TextBox28P21"
        Me.TextBox28P21.Size = New System.Drawing.Size(50, 26)
        Me.TextBox28P21.TabIndex = 97
        Me.TextBox28P21.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox28L22
        '
        Me.TextBox28L22.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TextBox28L22.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox28L22.ForeColor = System.Drawing.Color.White
        Me.TextBox28L22.Location = New System.Drawing.Point(15, 295)
        Me.TextBox28L22.Name = "TextBox28L22"
        Me.TextBox28L22.Size = New System.Drawing.Size(100, 26)
        Me.TextBox28L22.TabIndex = 96
        Me.TextBox28L22.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox28L21
        '
        Me.TextBox28L21.BackColor = System.Drawing.Color.Green
        Me.TextBox28L21.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox28L21.ForeColor = System.Drawing.Color.White
        Me.TextBox28L21.Location = New System.Drawing.Point(15, 265)
        Me.TextBox28L21.Name = "TextBox28L21"
        Me.TextBox28L21.Size = New System.Drawing.Size(50, 26)
        Me.TextBox28L21.TabIndex = 95
        Me.TextBox28L21.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox28P12
        '
        Me.TextBox28P12.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TextBox28P12.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox28P12.ForeColor = System.Drawing.Color.White
        Me.TextBox28P12.Location = New System.Drawing.Point(138, 170)
        Me.TextBox28P12.Name = "TextBox28P12"
        Me.TextBox28P12.Size = New System.Drawing.Size(100, 26)
        Me.TextBox28P12.TabIndex = 94
        Me.TextBox28P12.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox28L12
        '
        Me.TextBox28L12.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TextBox28L12.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox28L12.ForeColor = System.Drawing.Color.White
        Me.TextBox28L12.Location = New System.Drawing.Point(15, 170)
        Me.TextBox28L12.Name = "TextBox28L12"
        Me.TextBox28L12.Size = New System.Drawing.Size(100, 26)
        Me.TextBox28L12.TabIndex = 93
        Me.TextBox28L12.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox28P11
        '
        Me.TextBox28P11.BackColor = System.Drawing.Color.Green
        Me.TextBox28P11.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox28P11.ForeColor = System.Drawing.Color.White
        Me.TextBox28P11.Location = New System.Drawing.Point(138, 141)
        Me.TextBox28P11.Name = "TextBox28P11"
        Me.TextBox28P11.Size = New System.Drawing.Size(50, 26)
        Me.TextBox28P11.TabIndex = 92
        Me.TextBox28P11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox28L11
        '
        Me.TextBox28L11.BackColor = System.Drawing.Color.Green
        Me.TextBox28L11.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox28L11.ForeColor = System.Drawing.Color.White
        Me.TextBox28L11.Location = New System.Drawing.Point(15, 141)
        Me.TextBox28L11.Name = "TextBox28L11"
        Me.TextBox28L11.Size = New System.Drawing.Size(50, 26)
        Me.TextBox28L11.TabIndex = 91
        Me.TextBox28L11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox28P2
        '
        Me.TextBox28P2.BackColor = System.Drawing.Color.Green
        Me.TextBox28P2.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox28P2.ForeColor = System.Drawing.Color.White
        Me.TextBox28P2.Location = New System.Drawing.Point(138, 228)
        Me.TextBox28P2.Name = "TextBox28P2"
        Me.TextBox28P2.Size = New System.Drawing.Size(100, 26)
        Me.TextBox28P2.TabIndex = 90
        Me.TextBox28P2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox28L2
        '
        Me.TextBox28L2.BackColor = System.Drawing.Color.Green
        Me.TextBox28L2.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox28L2.ForeColor = System.Drawing.Color.White
        Me.TextBox28L2.Location = New System.Drawing.Point(15, 228)
        Me.TextBox28L2.Name = "TextBox28L2"
        Me.TextBox28L2.Size = New System.Drawing.Size(100, 26)
        Me.TextBox28L2.TabIndex = 89
        Me.TextBox28L2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox28P1
        '
        Me.TextBox28P1.BackColor = System.Drawing.Color.Green
        Me.TextBox28P1.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox28P1.ForeColor = System.Drawing.Color.White
        Me.TextBox28P1.Location = New System.Drawing.Point(138, 106)
        Me.TextBox28P1.Name = "TextBox28P1"
        Me.TextBox28P1.Size = New System.Drawing.Size(100, 26)
        Me.TextBox28P1.TabIndex = 88
        Me.TextBox28P1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox28L1
        '
        Me.TextBox28L1.BackColor = System.Drawing.Color.Green
        Me.TextBox28L1.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox28L1.ForeColor = System.Drawing.Color.White
        Me.TextBox28L1.Location = New System.Drawing.Point(15, 106)
        Me.TextBox28L1.Name = "TextBox28L1"
        Me.TextBox28L1.Size = New System.Drawing.Size(100, 26)
        Me.TextBox28L1.TabIndex = 87
        Me.TextBox28L1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox4
        '
        Me.PictureBox4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox4.Dock = System.Windows.Forms.DockStyle.Top
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(3, 49)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(248, 310)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox4.TabIndex = 86
        Me.PictureBox4.TabStop = False
        '
        'TextBox31
        '
        Me.TextBox31.BackColor = System.Drawing.Color.White
        Me.TextBox31.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox31.ForeColor = System.Drawing.Color.Black
        Me.TextBox31.Location = New System.Drawing.Point(110, 25)
        Me.TextBox31.Name = "TextBox31"
        Me.TextBox31.Size = New System.Drawing.Size(141, 22)
        Me.TextBox31.TabIndex = 85
        Me.TextBox31.Text = "М-1"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label30.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label30.Location = New System.Drawing.Point(3, 22)
        Me.Label30.Name = "Label30"
        Me.Label30.Padding = New System.Windows.Forms.Padding(1, 5, 0, 5)
        Me.Label30.Size = New System.Drawing.Size(101, 27)
        Me.Label30.TabIndex = ALink_INTEGER
        Me.Label30.Text = "Номер муфты:"
        '
        'CheckBox15
        '
        Me.CheckBox15.AutoSize = True
        Me.CheckBox15.Dock = System.Windows.Forms.DockStyle.Top
        Me.CheckBox15.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.CheckBox15.ForeColor = System.Drawing.Color.Black
        Me.CheckBox15.Location = New System.Drawing.Point(0, 84)
        Me.CheckBox15.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox15.Padding = New System.Windows.Forms.Padding(5)
        Me.CheckBox15.Size = New System.Drawing.Size(254, 31)
        Me.CheckBox15.TabIndex = 88
        Me.CheckBox15.Text = "Наличие колодца транспозиции"
        Me.CheckBox15.UseVisualStyleBackColor = True
        '
        'TextBox27
        '
        Me.TextBox27.BackColor = System.Drawing.Color.White
        Me.TextBox27.ContextMenuStrip = Me.ContextMenuStrip2
        Me.TextBox27.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox27.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox27.ForeColor = System.Drawing.Color.Black
        Me.TextBox27.Location = New System.Drawing.Point(0, 59)
        Me.TextBox27.Name = "TextBox27"
        Me.TextBox27.Size = New System.Drawing.Size(254, 25)
        Me.TextBox27.TabIndex = 7
        Me.TextBox27.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label28.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Black
        Me.Label28.Location = New System.Drawing.Point(0, 42)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(192, 17)
        Me.Label28.TabIndex = 6
        Me.Label28.Text = "Ширина муфты (на плане), м:"
        '
        'TextBox26
        '
        Me.TextBox26.BackColor = System.Drawing.Color.White
        Me.TextBox26.ContextMenuStrip = Me.ContextMenuStrip2
        Me.TextBox26.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox26.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox26.ForeColor = System.Drawing.Color.Black
        Me.TextBox26.Location = New System.Drawing.Point(0, 17)
        Me.TextBox26.Name = "TextBox26"
        Me.TextBox26.Size = New System.Drawing.Size(254, 25)
        Me.TextBox26.TabIndex = 5
        Me.TextBox26.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label18.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(0, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(246, 17)
        Me.Label18.TabIndex = 3
        Me.Label18.Text = "Длина муфты/котлована (на плане), м:"
        '
        'TabPage11
        '
        Me.TabPage11.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TabPage11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage11.Controls.Add(Me.DataGridView6)
        Me.TabPage11.Controls.Add(Me.TableLayoutPanel8)
        Me.TabPage11.Controls.Add(Me.ToolStrip8)
        Me.TabPage11.Controls.Add(Me.TextBox28)
        Me.TabPage11.Controls.Add(Me.TextBox44)
        Me.TabPage11.Controls.Add(Me.Label55)
        Me.TabPage11.Controls.Add(Me.GroupBox12)
        Me.TabPage11.Controls.Add(Me.Button13)
        Me.TabPage11.Controls.Add(Me.Button14)
        Me.TabPage11.Controls.Add(Me.TextBox16G)
        Me.TabPage11.Controls.Add(Me.Label14G)
        Me.TabPage11.Controls.Add(Me.TextBox15G)
        Me.TabPage11.Controls.Add(Me.Label13G)
        Me.TabPage11.Controls.Add(Me.TextBox14G)
        Me.TabPage11.Controls.Add(Me.Label12G)
        Me.TabPage11.Controls.Add(Me.TextBox13G)
        Me.TabPage11.Controls.Add(Me.Label11G)
        Me.TabPage11.Controls.Add(Me.TextBox12G)
        Me.TabPage11.Controls.Add(Me.Label10G)
        Me.TabPage11.Controls.Add(Me.TextBox10G)
        Me.TabPage11.Controls.Add(Me.Label9G)
        Me.TabPage11.Location = New System.Drawing.Point(4, 27)
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Size = New System.Drawing.Size(258, 548)
        Me.TabPage11.TabIndex = 3
        Me.TabPage11.Text = "ГНБ"
        '
        'DataGridView6
        '
        Me.DataGridView6.AllowUserToAddRows = False
        Me.DataGridView6.AllowUserToDeleteRows = False
        Me.DataGridView6.AllowUserToResizeRows = False
        Me.DataGridView6.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView6.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView6.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridView6.ColumnHeadersHeight = 25
        Me.DataGridView6.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView6.ColumnHeadersVisible = False
        Me.DataGridView6.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn56, Me.DataGridViewImageColumn12, Me.Column2})
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView6.DefaultCellStyle = DataGridViewCellStyle10
        Me.DataGridView6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView6.EnableHeadersVisualStyles = False
        Me.DataGridView6.GridColor = System.Drawing.Color.Black
        Me.DataGridView6.Location = New System.Drawing.Point(0, 508)
        Me.DataGridView6.Name = "DataGridView6"
        Me.DataGridView6.RowHeadersVisible = False
        Me.DataGridView6.RowHeadersWidth = DISTANCE
        Me.DataGridView6.Size = New System.Drawing.Size(254, 6)
        Me.DataGridView6.TabIndex = 83
        Me.DataGridView6.Visible = False
        '
        'DataGridViewTextBoxColumn56
        '
        Me.DataGridViewTextBoxColumn56.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn56.DefaultCellStyle = DataGridViewCellStyle11
        Me.DataGridViewTextBoxColumn56.HeaderText = "Наименование линий"
        Me.DataGridViewTextBoxColumn56.Name = "DataGridViewTextBoxColumn56"
        Me.DataGridViewTextBoxColumn56.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn56.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewImageColumn12
        '
        Me.DataGridViewImageColumn12.HeaderText = ""
        Me.DataGridViewImageColumn12.Image = CType(resources.GetObject("DataGridViewImageColumn12.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn12.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn12.Name = "DataGridViewImageColumn12"
        Me.DataGridViewImageColumn12.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn12.ToolTipText = "Открыть профиль"
        Me.DataGridViewImageColumn12.Width = 30
        '
        'Column2
        '
        Me.Column2.HeaderText = ""
        Me.Column2.Image = CType(resources.GetObject("Column2.Image"), System.Drawing.Image)
        Me.Column2.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.Column2.Name = "Column2"
        Me.Column2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column2.ToolTipText = "Удалить профиль"
        Me.Column2.Width = 30
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.ColumnCount = 2
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 61.41732!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 38.58268!))
        Me.TableLayoutPanel8.Controls.Add(Me.Label81, 0, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.Button7, 1, 0)
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(0, 479)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 1
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 29.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(254, 29)
        Me.TableLayoutPanel8.TabIndex = 82
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label81.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label81.ForeColor = System.Drawing.Color.Black
        Me.Label81.Location = New System.Drawing.Point(1, 1)
        Me.Label81.Margin = New System.Windows.Forms.Padding(1)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(121, 27)
        Me.Label81.TabIndex = 61
        Me.Label81.Text = "Привязка профилей:"
        Me.Label81.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button7
        '
        Me.Button7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button7.Location = New System.Drawing.Point(158, 3)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(93, 23)
        Me.Button7.TabIndex = 62
        Me.Button7.Text = "Добавить"
        Me.ToolTip1.SetToolTip(Me.Button7, "Добавить профили!")
        Me.Button7.UseVisualStyleBackColor = True
        '
        'ToolStrip8
        '
        Me.ToolStrip8.AllowItemReorder = True
        Me.ToolStrip8.AllowMerge = False
        Me.ToolStrip8.AutoSize = False
        Me.ToolStrip8.BackColor = System.Drawing.Color.Green
        Me.ToolStrip8.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip8.GripMargin = New System.Windows.Forms.Padding(0)
        Me.ToolStrip8.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip8.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton29, Me.ToolStripButton30, Me.ToolStripButton31})
        Me.ToolStrip8.Location = New System.Drawing.Point(0, 514)
        Me.ToolStrip8.Name = "ToolStrip8"
        Me.ToolStrip8.Padding = New System.Windows.Forms.Padding(0)
        Me.ToolStrip8.Size = New System.Drawing.Size(254, 30)
        Me.ToolStrip8.TabIndex = 81
        Me.ToolStrip8.Text = "ToolStrip8"
        '
        'ToolStripButton29
        '
        Me.ToolStripButton29.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton29.AutoSize = False
        Me.ToolStripButton29.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ToolStripButton29.ForeColor = System.Drawing.Color.White
        Me.ToolStripButton29.Image = CType(resources.GetObject("ToolStripButton29.Image"), System.Drawing.Image)
        Me.ToolStripButton29.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton29.Margin = New System.Windows.Forms.Padding(0, 1, 4, 2)
        Me.ToolStripButton29.Name = "ToolStripButton29"
        Me.ToolStripButton29.Size = New System.Drawing.Size(81, 23)
        Me.ToolStripButton29.Text = "Отменить"
        Me.ToolStripButton29.ToolTipText = "Отменить изменения!"
        '
        'ToolStripButton30
        '
        Me.ToolStripButton30.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton30.Image = CType(resources.GetObject("ToolStripButton30.Image"), System.Drawing.Image)
        Me.ToolStripButton30.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton30.Name = "ToolStripButton30"
        Me.ToolStripButton30.Size = New System.Drawing.Size(23, 27)
        Me.ToolStripButton30.Text = "Предыдущий участок"
        '
        'ToolStripButton31
        '
        Me.ToolStripButton31.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton31.Image = CType(resources.GetObject("ToolStripButton31.Image"), System.Drawing.Image)
        Me.ToolStripButton31.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton31.Name = "ToolStripButton31"
        Me.ToolStripButton31.Size = New System.Drawing.Size(23, 27)
        Me.ToolStripButton31.Text = "Следующий участок"
        '
        'TextBox28
        '
        Me.TextBox28.BackColor = System.Drawing.Color.White
        Me.TextBox28.ContextMenuStrip = Me.ContextMenuStrip2
        Me.TextBox28.Dock = System.Windows.Forms.DockStyle.Top
    End Sub

End Class
