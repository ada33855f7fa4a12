Partial Class Кабель_основная
    Inherits System.Windows.Forms.Form

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного текста.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Кабель_основная))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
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
        Dim DataGridViewCellStyle37 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle38 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle39 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle40 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle41 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle42 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle43 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle44 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle45 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle46 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle47 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle48 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        TextBox28.Font = New System.Drawing.Font("Times New Roman", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox28.ForeColor = System.Drawing.Color.Black
        TextBox28.Location = New System.Drawing.Point(0, 457)
        TextBox28.Name = "TextBox28"
        TextBox28.Size = New System.Drawing.Size(254, 22)
        TextBox28.TabIndex = 80
        TextBox28.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox44
        '
        TextBox44.BackColor = System.Drawing.Color.White
        TextBox44.ContextMenuStrip = ContextMenuStrip2
        TextBox44.Dock = System.Windows.Forms.DockStyle.Top
        TextBox44.Font = New System.Drawing.Font("Times New Roman", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox44.ForeColor = System.Drawing.Color.Black
        TextBox44.Location = New System.Drawing.Point(0, 435)
        TextBox44.Name = "TextBox44"
        TextBox44.Size = New System.Drawing.Size(254, 22)
        TextBox44.TabIndex = 79
        TextBox44.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label55
        '
        Label55.AutoSize = True
        Label55.Dock = System.Windows.Forms.DockStyle.Top
        Label55.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label55.ForeColor = System.Drawing.Color.Black
        Label55.Location = New System.Drawing.Point(0, 420)
        Label55.Name = "Label55"
        Label55.Size = New System.Drawing.Size(172, 15)
        Label55.TabIndex = 78
        Label55.Text = "Выноска закрытого перехода:"
        '
        'GroupBox12
        '
        GroupBox12.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        GroupBox12.Controls.Add(Label49)
        GroupBox12.Controls.Add(Label50)
        GroupBox12.Controls.Add(Label51)
        GroupBox12.Controls.Add(Label52)
        GroupBox12.Controls.Add(Label53)
        GroupBox12.Controls.Add(Label54)
        GroupBox12.Controls.Add(TextBox8GS)
        GroupBox12.Controls.Add(TextBox7GS)
        GroupBox12.Controls.Add(TextBox6GS)
        GroupBox12.Controls.Add(TextBox5GS)
        GroupBox12.Controls.Add(TextBox4GS)
        GroupBox12.Controls.Add(CheckBox3GS)
        GroupBox12.Controls.Add(CheckBox1GS)
        GroupBox12.Controls.Add(CheckBox2GS)
        GroupBox12.Controls.Add(PictureBox6)
        GroupBox12.Dock = System.Windows.Forms.DockStyle.Top
        GroupBox12.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        GroupBox12.Location = New System.Drawing.Point(0, 240)
        GroupBox12.Name = "GroupBox12"
        GroupBox12.Size = New System.Drawing.Size(254, 180)
        GroupBox12.TabIndex = 75
        GroupBox12.TabStop = False
        GroupBox12.Text = "Параметры отображения трассы:"
        '
        'Label49
        '
        Label49.AutoSize = True
        Label49.BackColor = System.Drawing.Color.White
        Label49.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label49.Location = New System.Drawing.Point(220, 95)
        Label49.Name = "Label49"
        Label49.Size = New System.Drawing.Size(26, 15)
        Label49.TabIndex = 80
        Label49.Text = "мм."
        Label49.Visible = False
        '
        'Label50
        '
        Label50.AutoSize = True
        Label50.BackColor = System.Drawing.Color.White
        Label50.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label50.Location = New System.Drawing.Point(146, 56)
        Label50.Name = "Label50"
        Label50.Size = New System.Drawing.Size(26, 15)
        Label50.TabIndex = 79
        Label50.Text = "мм."
        '
        'Label51
        '
        Label51.AutoSize = True
        Label51.BackColor = System.Drawing.Color.White
        Label51.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label51.Location = New System.Drawing.Point(69, 95)
        Label51.Name = "Label51"
        Label51.Size = New System.Drawing.Size(26, 15)
        Label51.TabIndex = 78
        Label51.Text = "мм."
        Label51.Visible = False
        '
        'Label52
        '
        Label52.AutoSize = True
        Label52.BackColor = System.Drawing.Color.White
        Label52.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label52.Location = New System.Drawing.Point(162, 95)
        Label52.Name = "Label52"
        Label52.Size = New System.Drawing.Size(23, 15)
        Label52.TabIndex = 77
        Label52.Text = "d="
        Label52.Visible = False
        '
        'Label53
        '
        Label53.AutoSize = True
        Label53.BackColor = System.Drawing.Color.White
        Label53.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label53.Location = New System.Drawing.Point(86, 56)
        Label53.Name = "Label53"
        Label53.Size = New System.Drawing.Size(23, 15)
        Label53.TabIndex = 76
        Label53.Text = "d="
        '
        'Label54
        '
        Label54.AutoSize = True
        Label54.BackColor = System.Drawing.Color.White
        Label54.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label54.Location = New System.Drawing.Point(9, 95)
        Label54.Name = "Label54"
        Label54.Size = New System.Drawing.Size(23, 15)
        Label54.TabIndex = 75
        Label54.Text = "d="
        Label54.Visible = False
        '
        'TextBox8GS
        '
        TextBox8GS.BackColor = System.Drawing.Color.Green
        TextBox8GS.Font = New System.Drawing.Font("Times New Roman", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox8GS.ForeColor = System.Drawing.Color.White
        TextBox8GS.Location = New System.Drawing.Point(184, 92)
        TextBox8GS.Name = "TextBox8GS"
        TextBox8GS.Size = New System.Drawing.Size(35, 21)
        TextBox8GS.TabIndex = 56
        TextBox8GS.Text = "720"
        TextBox8GS.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        TextBox8GS.Visible = False
        '
        'TextBox7GS
        '
        TextBox7GS.BackColor = System.Drawing.Color.Green
        TextBox7GS.Font = New System.Drawing.Font("Times New Roman", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox7GS.ForeColor = System.Drawing.Color.White
        TextBox7GS.Location = New System.Drawing.Point(109, 53)
        TextBox7GS.Name = "TextBox7GS"
        TextBox7GS.Size = New System.Drawing.Size(35, 21)
        TextBox7GS.TabIndex = 56
        TextBox7GS.Text = "720"
        TextBox7GS.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox6GS
        '
        TextBox6GS.BackColor = System.Drawing.Color.Green
        TextBox6GS.Font = New System.Drawing.Font("Times New Roman", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox6GS.ForeColor = System.Drawing.Color.White
        TextBox6GS.Location = New System.Drawing.Point(32, 92)
        TextBox6GS.Name = "TextBox6GS"
        TextBox6GS.Size = New System.Drawing.Size(35, 21)
        TextBox6GS.TabIndex = 55
        TextBox6GS.Text = "720"
        TextBox6GS.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        TextBox6GS.Visible = False
        '
        'TextBox5GS
        '
        TextBox5GS.BackColor = System.Drawing.Color.Green
        TextBox5GS.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox5GS.ForeColor = System.Drawing.Color.White
        TextBox5GS.Location = New System.Drawing.Point(139, 148)
        TextBox5GS.Name = "TextBox5GS"
        TextBox5GS.Size = New System.Drawing.Size(50, 22)
        TextBox5GS.TabIndex = 59
        TextBox5GS.Text = "3"
        TextBox5GS.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        TextBox5GS.Visible = False
        '
        'TextBox4GS
        '
        TextBox4GS.BackColor = System.Drawing.Color.Green
        TextBox4GS.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox4GS.ForeColor = System.Drawing.Color.White
        TextBox4GS.Location = New System.Drawing.Point(61, 148)
        TextBox4GS.Name = "TextBox4GS"
        TextBox4GS.Size = New System.Drawing.Size(50, 22)
        TextBox4GS.TabIndex = 54
        TextBox4GS.Text = "3"
        TextBox4GS.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        TextBox4GS.Visible = False
        '
        'CheckBox3GS
        '
        CheckBox3GS.AutoSize = True
        CheckBox3GS.ForeColor = System.Drawing.Color.Black
        CheckBox3GS.Location = New System.Drawing.Point(196, 152)
        CheckBox3GS.Margin = New System.Windows.Forms.Padding(0)
        CheckBox3GS.Name = "CheckBox3GS"
        CheckBox3GS.Size = New System.Drawing.Size(15, 14)
        CheckBox3GS.TabIndex = 55
        CheckBox3GS.UseVisualStyleBackColor = True
        '
        'CheckBox1GS
        '
        CheckBox1GS.AutoSize = True
        CheckBox1GS.ForeColor = System.Drawing.Color.Black
        CheckBox1GS.Location = New System.Drawing.Point(41, 152)
        CheckBox1GS.Margin = New System.Windows.Forms.Padding(0)
        CheckBox1GS.Name = "CheckBox1GS"
        CheckBox1GS.Size = New System.Drawing.Size(15, 14)
        CheckBox1GS.TabIndex = 55
        CheckBox1GS.UseVisualStyleBackColor = True
        '
        'CheckBox2GS
        '
        CheckBox2GS.AutoSize = True
        CheckBox2GS.Checked = True
        CheckBox2GS.CheckState = System.Windows.Forms.CheckState.Checked
        CheckBox2GS.Enabled = False
        CheckBox2GS.ForeColor = System.Drawing.Color.Black
        CheckBox2GS.Location = New System.Drawing.Point(119, 152)
        CheckBox2GS.Margin = New System.Windows.Forms.Padding(0)
        CheckBox2GS.Name = "CheckBox2GS"
        CheckBox2GS.Size = New System.Drawing.Size(15, 14)
        CheckBox2GS.TabIndex = 54
        CheckBox2GS.UseVisualStyleBackColor = True
        '
        'PictureBox6
        '
        PictureBox6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        PictureBox6.Dock = System.Windows.Forms.DockStyle.Fill
        PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        PictureBox6.InitialImage = Nothing
        PictureBox6.Location = New System.Drawing.Point(3, 18)
        PictureBox6.Name = "PictureBox6"
        PictureBox6.Size = New System.Drawing.Size(248, 159)
        PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        PictureBox6.TabIndex = 0
        PictureBox6.TabStop = False
        '
        'Button13
        '
        Button13.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Button13.BackgroundImage = CType(resources.GetObject("Button13.BackgroundImage"), System.Drawing.Image)
        Button13.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Button13.Location = New System.Drawing.Point(229, 215)
        Button13.Name = "Button13"
        Button13.Size = New System.Drawing.Size(25, 25)
        Button13.TabIndex = 73
        ToolTip1.SetToolTip(Button13, "Определить ""проектную"" отметку земли!")
        Button13.UseVisualStyleBackColor = True
        '
        'Button14
        '
        Button14.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Button14.BackgroundImage = CType(resources.GetObject("Button14.BackgroundImage"), System.Drawing.Image)
        Button14.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Button14.Location = New System.Drawing.Point(229, 175)
        Button14.Name = "Button14"
        Button14.Size = New System.Drawing.Size(25, 25)
        Button14.TabIndex = 72
        ToolTip1.SetToolTip(Button14, "Определить отметку земли!")
        Button14.UseVisualStyleBackColor = True
        '
        'TextBox16G
        '
        TextBox16G.BackColor = System.Drawing.Color.White
        TextBox16G.Dock = System.Windows.Forms.DockStyle.Top
        TextBox16G.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox16G.ForeColor = System.Drawing.Color.Black
        TextBox16G.Location = New System.Drawing.Point(0, 215)
        TextBox16G.Name = "TextBox16G"
        TextBox16G.Size = New System.Drawing.Size(254, 25)
        TextBox16G.TabIndex = 71
        TextBox16G.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label14G
        '
        Label14G.AutoSize = True
        Label14G.Dock = System.Windows.Forms.DockStyle.Top
        Label14G.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label14G.ForeColor = System.Drawing.Color.Black
        Label14G.Location = New System.Drawing.Point(0, 200)
        Label14G.Name = "Label14G"
        Label14G.Size = New System.Drawing.Size(170, 15)
        Label14G.TabIndex = ALink_INTEGER
        Label14G.Text = """Красные"" отметки земли, м:"
        '
        'TextBox15G
        '
        TextBox15G.BackColor = System.Drawing.Color.White
        TextBox15G.Dock = System.Windows.Forms.DockStyle.Top
        TextBox15G.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox15G.ForeColor = System.Drawing.Color.Black
        TextBox15G.Location = New System.Drawing.Point(0, 175)
        TextBox15G.Name = "TextBox15G"
        TextBox15G.Size = New System.Drawing.Size(254, 25)
        TextBox15G.TabIndex = 69
        TextBox15G.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label13G
        '
        Label13G.AutoSize = True
        Label13G.Dock = System.Windows.Forms.DockStyle.Top
        Label13G.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label13G.ForeColor = System.Drawing.Color.Black
        Label13G.Location = New System.Drawing.Point(0, 160)
        Label13G.Name = "Label13G"
        Label13G.Size = New System.Drawing.Size(107, 15)
        Label13G.TabIndex = 68
        Label13G.Text = "Отметка земли, м:"
        '
        'TextBox14G
        '
        TextBox14G.BackColor = System.Drawing.Color.White
        TextBox14G.Dock = System.Windows.Forms.DockStyle.Top
        TextBox14G.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox14G.ForeColor = System.Drawing.Color.Black
        TextBox14G.Location = New System.Drawing.Point(0, 135)
        TextBox14G.Name = "TextBox14G"
        TextBox14G.Size = New System.Drawing.Size(254, 25)
        TextBox14G.TabIndex = 67
        TextBox14G.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label12G
        '
        Label12G.AutoSize = True
        Label12G.Dock = System.Windows.Forms.DockStyle.Top
        Label12G.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label12G.ForeColor = System.Drawing.Color.Black
        Label12G.Location = New System.Drawing.Point(0, 120)
        Label12G.Name = "Label12G"
        Label12G.Size = New System.Drawing.Size(214, 15)
        Label12G.TabIndex = 66
        Label12G.Text = "Длина участка КЛ, установленная, м:"
        '
        'TextBox13G
        '
        TextBox13G.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        TextBox13G.Dock = System.Windows.Forms.DockStyle.Top
        TextBox13G.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox13G.ForeColor = System.Drawing.Color.Black
        TextBox13G.Location = New System.Drawing.Point(0, 95)
        TextBox13G.Name = "TextBox13G"
        TextBox13G.ReadOnly = True
        TextBox13G.Size = New System.Drawing.Size(254, 25)
        TextBox13G.TabIndex = 65
        TextBox13G.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label11G
        '
        Label11G.AutoSize = True
        Label11G.Dock = System.Windows.Forms.DockStyle.Top
        Label11G.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label11G.ForeColor = System.Drawing.Color.Black
        Label11G.Location = New System.Drawing.Point(0, 80)
        Label11G.Name = "Label11G"
        Label11G.Size = New System.Drawing.Size(178, 15)
        Label11G.TabIndex = 64
        Label11G.Text = "Длина участка КЛ по плану, м:"
        '
        'TextBox12G
        '
        TextBox12G.BackColor = System.Drawing.Color.White
        TextBox12G.Dock = System.Windows.Forms.DockStyle.Top
        TextBox12G.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox12G.ForeColor = System.Drawing.Color.Black
        TextBox12G.Location = New System.Drawing.Point(0, 55)
        TextBox12G.Name = "TextBox12G"
        TextBox12G.Size = New System.Drawing.Size(254, 25)
        TextBox12G.TabIndex = 63
        TextBox12G.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label10G
        '
        Label10G.AutoSize = True
        Label10G.Dock = System.Windows.Forms.DockStyle.Top
        Label10G.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label10G.ForeColor = System.Drawing.Color.Black
        Label10G.Location = New System.Drawing.Point(0, 40)
        Label10G.Name = "Label10G"
        Label10G.Size = New System.Drawing.Size(163, 15)
        Label10G.TabIndex = 62
        Label10G.Text = "Префикс / Номер точки КЛ:"
        '
        'TextBox10G
        '
        TextBox10G.BackColor = System.Drawing.Color.White
        TextBox10G.ContextMenuStrip = ContextMenuStrip2
        TextBox10G.Dock = System.Windows.Forms.DockStyle.Top
        TextBox10G.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox10G.ForeColor = System.Drawing.Color.Blue
        TextBox10G.Location = New System.Drawing.Point(0, 15)
        TextBox10G.Name = "TextBox10G"
        TextBox10G.ReadOnly = True
        TextBox10G.Size = New System.Drawing.Size(254, 25)
        TextBox10G.TabIndex = 61
        TextBox10G.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9G
        '
        Label9G.AutoSize = True
        Label9G.Dock = System.Windows.Forms.DockStyle.Top
        Label9G.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label9G.ForeColor = System.Drawing.Color.Black
        Label9G.Location = New System.Drawing.Point(0, 0)
        Label9G.Name = "Label9G"
        Label9G.Size = New System.Drawing.Size(114, 15)
        Label9G.TabIndex = 60
        Label9G.Text = "Имя линии/трассы:"
        '
        'TabPage12
        '
        TabPage12.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        TabPage12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        TabPage12.Controls.Add(GroupBox13)
        TabPage12.Location = New System.Drawing.Point(4, 27)
        TabPage12.Name = "TabPage12"
        TabPage12.Size = New System.Drawing.Size(258, 548)
        TabPage12.TabIndex = 4
        TabPage12.Text = "Имя"
        '
        'GroupBox13
        '
        GroupBox13.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        GroupBox13.Controls.Add(DataGridView100)
        GroupBox13.Controls.Add(Button17)
        GroupBox13.Controls.Add(TableLayoutPanel1)
        GroupBox13.Dock = System.Windows.Forms.DockStyle.Fill
        GroupBox13.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        GroupBox13.Location = New System.Drawing.Point(0, 0)
        GroupBox13.Name = "GroupBox13"
        GroupBox13.Size = New System.Drawing.Size(254, 544)
        GroupBox13.TabIndex = 76
        GroupBox13.TabStop = False
        GroupBox13.Text = "Вариант трассы:"
        '
        'DataGridView100
        '
        DataGridView100.AllowUserToAddRows = False
        DataGridView100.AllowUserToDeleteRows = False
        DataGridView100.AllowUserToResizeRows = False
        DataGridView100.BackgroundColor = System.Drawing.Color.White
        DataGridView100.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridView100.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridView100.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        DataGridView100.ColumnHeadersHeight = 25
        DataGridView100.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridView100.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewCheckBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6, Me.Column3, Me.DataGridViewImageColumn5})
        DataGridView100.ContextMenuStrip = ContextMenuStrip1
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridView100.DefaultCellStyle = DataGridViewCellStyle2
        DataGridView100.Dock = System.Windows.Forms.DockStyle.Fill
        DataGridView100.EnableHeadersVisualStyles = False
        DataGridView100.GridColor = System.Drawing.Color.Black
        DataGridView100.Location = New System.Drawing.Point(3, 50)
        DataGridView100.Name = "DataGridView100"
        DataGridView100.RowHeadersVisible = False
        DataGridView100.RowHeadersWidth = DISTANCE
        DataGridView100.Size = New System.Drawing.Size(248, 461)
        DataGridView100.TabIndex = 79
        '
        'DataGridViewCheckBoxColumn4
        '
        DataGridViewCheckBoxColumn4.HeaderText = ""
        DataGridViewCheckBoxColumn4.Name = "DataGridViewCheckBoxColumn4"
        DataGridViewCheckBoxColumn4.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewCheckBoxColumn4.ToolTipText = "Выбор линии/цепи"
        DataGridViewCheckBoxColumn4.Visible = False
        DataGridViewCheckBoxColumn4.Width = 25
        '
        'DataGridViewTextBoxColumn5
        '
        DataGridViewTextBoxColumn5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle3
        DataGridViewTextBoxColumn5.HeaderText = "Наименование линий"
        DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        DataGridViewTextBoxColumn5.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn6
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle4
        DataGridViewTextBoxColumn6.HeaderText = "L, м"
        DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        DataGridViewTextBoxColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn6.ToolTipText = "Установленная длина линии/цепи, м"
        DataGridViewTextBoxColumn6.Visible = False
        DataGridViewTextBoxColumn6.Width = 50
        '
        'Column3
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Black
        Me.Column3.DefaultCellStyle = DataGridViewCellStyle5
        Me.Column3.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.Column3.HeaderText = "Муфта"
        Me.Column3.Items.AddRange(New Object() {"Соед.", "Тран.", "Нет"})
        Me.Column3.Name = "Column3"
        Me.Column3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column3.ToolTipText = "Наличие муфты для данной линии"
        Me.Column3.Visible = False
        Me.Column3.Width = 60
        '
        'DataGridViewImageColumn5
        '
        DataGridViewImageColumn5.HeaderText = "info"
        DataGridViewImageColumn5.Image = CType(resources.GetObject("DataGridViewImageColumn5.Image"), System.Drawing.Image)
        DataGridViewImageColumn5.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        DataGridViewImageColumn5.Name = "DataGridViewImageColumn5"
        DataGridViewImageColumn5.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewImageColumn5.Visible = False
        DataGridViewImageColumn5.Width = 30
        '
        'ContextMenuStrip1
        '
        ContextMenuStrip1.BackColor = System.Drawing.Color.White
        ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripMenuItem2})
        ContextMenuStrip1.Name = "ContextMenuStrip1"
        ContextMenuStrip1.Size = New System.Drawing.Size(199, 48)
        '
        'ToolStripMenuItem1
        '
        ToolStripMenuItem1.BackColor = System.Drawing.Color.White
        ToolStripMenuItem1.ForeColor = System.Drawing.Color.Black
        ToolStripMenuItem1.Image = CType(resources.GetObject("ToolStripMenuItem1.Image"), System.Drawing.Image)
        ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        ToolStripMenuItem1.Size = New System.Drawing.Size(198, 22)
        ToolStripMenuItem1.Text = "Добавить линию/цепь"
        '
        'ToolStripMenuItem2
        '
        ToolStripMenuItem2.BackColor = System.Drawing.Color.White
        ToolStripMenuItem2.ForeColor = System.Drawing.Color.Black
        ToolStripMenuItem2.Image = CType(resources.GetObject("ToolStripMenuItem2.Image"), System.Drawing.Image)
        ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        ToolStripMenuItem2.Size = New System.Drawing.Size(198, 22)
        ToolStripMenuItem2.Text = "Удалить линию/цепь"
        '
        'Button17
        '
        Button17.BackgroundImage = CType(resources.GetObject("Button17.BackgroundImage"), System.Drawing.Image)
        Button17.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Button17.Dock = System.Windows.Forms.DockStyle.Bottom
        Button17.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Button17.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Button17.Location = New System.Drawing.Point(3, 511)
        Button17.Name = "Button17"
        Button17.Size = New System.Drawing.Size(248, 30)
        Button17.TabIndex = 78
        Button17.Text = "Отменить"
        Button17.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        ToolTip1.SetToolTip(Button17, "Отменить все изменения!")
        Button17.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        TableLayoutPanel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        TableLayoutPanel1.ColumnCount = 2
        TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 88.0!))
        TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.0!))
        TableLayoutPanel1.Controls.Add(ComboBox7, 0, 0)
        TableLayoutPanel1.Controls.Add(Button29, 1, 0)
        TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        TableLayoutPanel1.Location = New System.Drawing.Point(3, 18)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.Padding = New System.Windows.Forms.Padding(1)
        TableLayoutPanel1.RowCount = 1
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel1.Size = New System.Drawing.Size(248, 32)
        TableLayoutPanel1.TabIndex = 69
        '
        'ComboBox7
        '
        ComboBox7.BackColor = System.Drawing.Color.White
        ComboBox7.Dock = System.Windows.Forms.DockStyle.Fill
        ComboBox7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox7.DropDownWidth = 260
        ComboBox7.ForeColor = System.Drawing.Color.Black
        ComboBox7.FormattingEnabled = True
        ComboBox7.Location = New System.Drawing.Point(3, 3)
        ComboBox7.Margin = New System.Windows.Forms.Padding(2)
        ComboBox7.Name = "ComboBox7"
        ComboBox7.RightToLeft = System.Windows.Forms.RightToLeft.No
        ComboBox7.Size = New System.Drawing.Size(212, 23)
        ComboBox7.TabIndex = 63
        '
        'Button29
        '
        Button29.BackColor = System.Drawing.Color.White
        Button29.BackgroundImage = CType(resources.GetObject("Button29.BackgroundImage"), System.Drawing.Image)
        Button29.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Button29.Dock = System.Windows.Forms.DockStyle.Right
        Button29.Location = New System.Drawing.Point(221, 2)
        Button29.Margin = New System.Windows.Forms.Padding(1)
        Button29.MaximumSize = New System.Drawing.Size(25, 25)
        Button29.Name = "Button29"
        Button29.Size = New System.Drawing.Size(25, 25)
        Button29.TabIndex = 68
        Button29.Tag = "1"
        ToolTip1.SetToolTip(Button29, "Спецификация выбранного варианта")
        Button29.UseVisualStyleBackColor = False
        '
        'Label15
        '
        Label15.AutoSize = True
        Label15.ForeColor = System.Drawing.Color.Red
        Label15.Location = New System.Drawing.Point(23, 6)
        Label15.Name = "Label15"
        Label15.Size = New System.Drawing.Size(236, 15)
        Label15.TabIndex = 15
        Label15.Text = "ВЫБЕРИТЕ НА ТРАССЕ ЭЛЕМЕНТ КЛ!!!"
        '
        'Button130
        '
        Button130.Dock = System.Windows.Forms.DockStyle.Bottom
        Button130.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Button130.ForeColor = System.Drawing.Color.Blue
        Button130.Location = New System.Drawing.Point(3, 582)
        Button130.Name = "Button130"
        Button130.Size = New System.Drawing.Size(266, 30)
        Button130.TabIndex = 36
        Button130.Text = "ПОСЛЕДНИЙ НАБОР!"
        ToolTip1.SetToolTip(Button130, "Восстановить последний набор опор ВЛ!")
        Button130.UseVisualStyleBackColor = True
        Button130.Visible = False
        '
        'TabPage3
        '
        TabPage3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        TabPage3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        TabPage3.Controls.Add(GroupBox17)
        TabPage3.Controls.Add(GroupBox16)
        TabPage3.Controls.Add(TextBox50)
        TabPage3.Controls.Add(TextBox49)
        TabPage3.Controls.Add(Label67)
        TabPage3.Controls.Add(Label66)
        TabPage3.Controls.Add(RadioButton3)
        TabPage3.Controls.Add(RadioButton2)
        TabPage3.Controls.Add(RadioButton4)
        TabPage3.Controls.Add(RadioButton1)
        TabPage3.Controls.Add(ComboBox3)
        TabPage3.Controls.Add(Label70)
        TabPage3.Controls.Add(StatusStrip1)
        TabPage3.Controls.Add(ComboBox6)
        TabPage3.Controls.Add(Label65)
        TabPage3.Controls.Add(ToolStrip6)
        TabPage3.Location = New System.Drawing.Point(4, 24)
        TabPage3.Name = "TabPage3"
        TabPage3.Size = New System.Drawing.Size(276, 619)
        TabPage3.TabIndex = 2
        TabPage3.Text = "Оформление"
        '
        'GroupBox17
        '
        GroupBox17.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        GroupBox17.Controls.Add(Panel2)
        GroupBox17.Controls.Add(Panel1)
        GroupBox17.Controls.Add(RichTextBox2)
        GroupBox17.Dock = System.Windows.Forms.DockStyle.Fill
        GroupBox17.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        GroupBox17.Location = New System.Drawing.Point(0, 384)
        GroupBox17.Name = "GroupBox17"
        GroupBox17.Size = New System.Drawing.Size(272, 209)
        GroupBox17.TabIndex = 65
        GroupBox17.TabStop = False
        GroupBox17.Text = "Параметры трассы:"
        '
        'Panel2
        '
        Panel2.Controls.Add(DataGridView22)
        Panel2.Controls.Add(DataGridView2)
        Panel2.Location = New System.Drawing.Point(82, 96)
        Panel2.Name = "Panel2"
        Panel2.Size = New System.Drawing.Size(155, 92)
        Panel2.TabIndex = 33
        Panel2.Visible = False
        '
        'DataGridView22
        '
        DataGridView22.AllowUserToAddRows = False
        DataGridView22.AllowUserToDeleteRows = False
        DataGridView22.AllowUserToResizeRows = False
        DataGridViewCellStyle25.BackColor = System.Drawing.Color.White
        DataGridView22.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle25
        DataGridView22.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridView22.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridView22.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle26.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle26.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle26.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle26.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle26.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle26.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridView22.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle26
        DataGridView22.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridView22.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewCheckBoxColumn9, Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn12, Me.DataGridViewTextBoxColumn13, Me.DataGridViewButtonColumn1, Me.DataGridViewTextBoxColumn14, Me.DataGridViewButtonColumn2, Me.DataGridViewTextBoxColumn15, Me.DataGridViewTextBoxColumn16, Me.DataGridViewTextBoxColumn17, Me.DataGridViewTextBoxColumn18, Me.DataGridViewTextBoxColumn19, Me.DataGridViewTextBoxColumn20, Me.DataGridViewTextBoxColumn21, Me.DataGridViewCheckBoxColumn10, Me.DataGridViewTextBoxColumn22, Me.DataGridViewTextBoxColumn23, Me.DataGridViewTextBoxColumn24, Me.DataGridViewTextBoxColumn25, Me.DataGridViewImageColumn9, Me.DataGridViewImageColumn10, Me.DataGridViewImageColumn11, Me.DataGridViewTextBoxColumn26, Me.DataGridViewTextBoxColumn27, Me.DataGridViewTextBoxColumn28, Me.DataGridViewTextBoxColumn29, Me.DataGridViewTextBoxColumn53, Me.DataGridViewTextBoxColumn54, Me.DataGridViewTextBoxColumn55, Me.DataGridViewCheckBoxColumn11})
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle27.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle27.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle27.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle27.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle27.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle27.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridView22.DefaultCellStyle = DataGridViewCellStyle27
        DataGridView22.EnableHeadersVisualStyles = False
        DataGridView22.GridColor = System.Drawing.Color.Black
        DataGridView22.Location = New System.Drawing.Point(111, 8)
        DataGridView22.Name = "DataGridView22"
        DataGridView22.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Sunken
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle28.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle28.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle28.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle28.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle28.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle28.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridView22.RowHeadersDefaultCellStyle = DataGridViewCellStyle28
        DataGridView22.RowHeadersWidth = 30
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle29.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle29.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridView22.RowsDefaultCellStyle = DataGridViewCellStyle29
        DataGridView22.Size = New System.Drawing.Size(86, 62)
        DataGridView22.TabIndex = 19
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle30.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle30.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle30.ForeColor = System.Drawing.Color.Black
        DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle30
        DataGridViewTextBoxColumn1.Frozen = True
        DataGridViewTextBoxColumn1.HeaderText = "Handle"
        DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        DataGridViewTextBoxColumn1.ReadOnly = True
        DataGridViewTextBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn1.Visible = False
        '
        'DataGridViewCheckBoxColumn9
        '
        DataGridViewCheckBoxColumn9.Frozen = True
        DataGridViewCheckBoxColumn9.HeaderText = ""
        DataGridViewCheckBoxColumn9.Name = "DataGridViewCheckBoxColumn9"
        DataGridViewCheckBoxColumn9.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewCheckBoxColumn9.ToolTipText = "Выбор"
        DataGridViewCheckBoxColumn9.Visible = False
        DataGridViewCheckBoxColumn9.Width = 30
        '
        'DataGridViewTextBoxColumn9
        '
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn9.DefaultCellStyle = DataGridViewCellStyle31
        DataGridViewTextBoxColumn9.Frozen = True
        DataGridViewTextBoxColumn9.HeaderText = "Префикс"
        DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        DataGridViewTextBoxColumn9.ReadOnly = True
        DataGridViewTextBoxColumn9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn9.ToolTipText = "Префикс точки"
        DataGridViewTextBoxColumn9.Width = 80
        '
        'DataGridViewTextBoxColumn12
        '
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle32.NullValue = Nothing
        DataGridViewTextBoxColumn12.DefaultCellStyle = DataGridViewCellStyle32
        DataGridViewTextBoxColumn12.Frozen = True
        DataGridViewTextBoxColumn12.HeaderText = "№ Точки"
        DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        DataGridViewTextBoxColumn12.ReadOnly = True
        DataGridViewTextBoxColumn12.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn12.ToolTipText = "Номер точки"
        DataGridViewTextBoxColumn12.Width = 80
        '
        'DataGridViewTextBoxColumn13
        '
        DataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn13.DefaultCellStyle = DataGridViewCellStyle33
        DataGridViewTextBoxColumn13.HeaderText = "Имя линии"
        DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        DataGridViewTextBoxColumn13.ReadOnly = True
        DataGridViewTextBoxColumn13.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn13.ToolTipText = "Имя линии (атрибут)"
        DataGridViewTextBoxColumn13.Width = 200
        '
        'DataGridViewButtonColumn1
        '
        DataGridViewCellStyle34.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle34.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle34.ForeColor = System.Drawing.Color.Black
        DataGridViewButtonColumn1.DefaultCellStyle = DataGridViewCellStyle34
        DataGridViewButtonColumn1.HeaderText = "Наименование"
        DataGridViewButtonColumn1.Name = "DataGridViewButtonColumn1"
        DataGridViewButtonColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridViewButtonColumn1.Text = "Открыть"
        DataGridViewButtonColumn1.ToolTipText = "Наименование линий/цепей"
        DataGridViewButtonColumn1.UseColumnTextForButtonValue = True
        DataGridViewButtonColumn1.Visible = False
        DataGridViewButtonColumn1.Width = 120
        '
        'DataGridViewTextBoxColumn14
        '
        DataGridViewCellStyle35.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn14.DefaultCellStyle = DataGridViewCellStyle35
        DataGridViewTextBoxColumn14.HeaderText = "Тип трассы"
        DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        DataGridViewTextBoxColumn14.ReadOnly = True
        DataGridViewTextBoxColumn14.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn14.ToolTipText = "Наименование элемента трассы"
        DataGridViewTextBoxColumn14.Width = 150
        '
        'DataGridViewButtonColumn2
        '
        DataGridViewCellStyle36.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle36.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle36.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle36.ForeColor = System.Drawing.Color.Black
        DataGridViewButtonColumn2.DefaultCellStyle = DataGridViewCellStyle36
        DataGridViewButtonColumn2.HeaderText = "Геометрия"
        DataGridViewButtonColumn2.Name = "DataGridViewButtonColumn2"
        DataGridViewButtonColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridViewButtonColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        DataGridViewButtonColumn2.Text = "Открыть"
        DataGridViewButtonColumn2.ToolTipText = "Открыть параметры геометрии элемента трассы"
        DataGridViewButtonColumn2.UseColumnTextForButtonValue = True
        DataGridViewButtonColumn2.Visible = False
        '
        'DataGridViewTextBoxColumn15
        '
        DataGridViewCellStyle37.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn15.DefaultCellStyle = DataGridViewCellStyle37
        DataGridViewTextBoxColumn15.HeaderText = "L план, м"
        DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        DataGridViewTextBoxColumn15.ReadOnly = True
        DataGridViewTextBoxColumn15.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn15.ToolTipText = "Длина трассы по плану, м"
        '
        'DataGridViewTextBoxColumn16
        '
        DataGridViewCellStyle38.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn16.DefaultCellStyle = DataGridViewCellStyle38
        DataGridViewTextBoxColumn16.HeaderText = "L установ., м"
        DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        DataGridViewTextBoxColumn16.ReadOnly = True
        DataGridViewTextBoxColumn16.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn16.ToolTipText = "Установленная длина, м"
        DataGridViewTextBoxColumn16.Width = 120
        '
        'DataGridViewTextBoxColumn17
        '
        DataGridViewTextBoxColumn17.ContextMenuStrip = ContextMenuStrip6
        DataGridViewCellStyle39.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn17.DefaultCellStyle = DataGridViewCellStyle39
        DataGridViewTextBoxColumn17.HeaderText = "Z (черная), м"
        DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        DataGridViewTextBoxColumn17.ReadOnly = True
        DataGridViewTextBoxColumn17.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn17.ToolTipText = "Черная отметка земли, м"
        DataGridViewTextBoxColumn17.Visible = False
        DataGridViewTextBoxColumn17.Width = 110
        '
        'DataGridViewTextBoxColumn18
        '
        DataGridViewTextBoxColumn18.ContextMenuStrip = ContextMenuStrip6
        DataGridViewCellStyle40.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn18.DefaultCellStyle = DataGridViewCellStyle40
        DataGridViewTextBoxColumn18.HeaderText = "Z (красная), м"
        DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        DataGridViewTextBoxColumn18.ReadOnly = True
        DataGridViewTextBoxColumn18.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn18.ToolTipText = "Красная отметка земли, м"
        DataGridViewTextBoxColumn18.Visible = False
        DataGridViewTextBoxColumn18.Width = 120
        '
        'DataGridViewTextBoxColumn19
        '
        DataGridViewCellStyle41.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn19.DefaultCellStyle = DataGridViewCellStyle41
        DataGridViewTextBoxColumn19.HeaderText = "Начало XY"
        DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        DataGridViewTextBoxColumn19.ReadOnly = True
        DataGridViewTextBoxColumn19.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn19.ToolTipText = "Координаты начала участка"
        DataGridViewTextBoxColumn19.Visible = False
        DataGridViewTextBoxColumn19.Width = 180
        '
        'DataGridViewTextBoxColumn20
        '
        DataGridViewCellStyle42.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn20.DefaultCellStyle = DataGridViewCellStyle42
        DataGridViewTextBoxColumn20.HeaderText = "Конец XY"
        DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        DataGridViewTextBoxColumn20.ReadOnly = True
        DataGridViewTextBoxColumn20.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn20.ToolTipText = "Координаты конца участка"
        DataGridViewTextBoxColumn20.Visible = False
        DataGridViewTextBoxColumn20.Width = 180
        '
        'DataGridViewTextBoxColumn21
        '
        DataGridViewCellStyle43.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle43.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridViewTextBoxColumn21.DefaultCellStyle = DataGridViewCellStyle43
        DataGridViewTextBoxColumn21.HeaderText = "Выноска"
        DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        DataGridViewTextBoxColumn21.ReadOnly = True
        DataGridViewTextBoxColumn21.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn21.ToolTipText = "Наименование закрытого перехода/муфты/трубы (выноска)"
        DataGridViewTextBoxColumn21.Width = 300
        '
        'DataGridViewCheckBoxColumn10
        '
        DataGridViewCheckBoxColumn10.HeaderText = "Колодец"
        DataGridViewCheckBoxColumn10.Name = "DataGridViewCheckBoxColumn10"
        DataGridViewCheckBoxColumn10.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridViewCheckBoxColumn10.ToolTipText = "Наличие колодца транспозиции"
        DataGridViewCheckBoxColumn10.Visible = False
        DataGridViewCheckBoxColumn10.Width = 80
        '
        'DataGridViewTextBoxColumn22
        '
        DataGridViewCellStyle44.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn22.DefaultCellStyle = DataGridViewCellStyle44
        DataGridViewTextBoxColumn22.HeaderText = "Lдоп, м"
        DataGridViewTextBoxColumn22.Name = "DataGridViewTextBoxColumn22"
        DataGridViewTextBoxColumn22.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn22.ToolTipText = "Дополнительная длина (конструкции), м"
        DataGridViewTextBoxColumn22.Visible = False
        DataGridViewTextBoxColumn22.Width = ALink_INTEGER
        '
        'DataGridViewTextBoxColumn23
        '
        DataGridViewTextBoxColumn23.HeaderText = "ГеометрияСВ"
        DataGridViewTextBoxColumn23.Name = "DataGridViewTextBoxColumn23"
        DataGridViewTextBoxColumn23.ToolTipText = "Геометрия свойства"
        DataGridViewTextBoxColumn23.Visible = False
        '
        'DataGridViewTextBoxColumn24
        '
        DataGridViewTextBoxColumn24.HeaderText = "Наименование"
        DataGridViewTextBoxColumn24.Name = "DataGridViewTextBoxColumn24"
        DataGridViewTextBoxColumn24.Visible = False
        '
        'DataGridViewTextBoxColumn25
        '
        DataGridViewCellStyle45.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle45.ForeColor = System.Drawing.Color.DarkRed
        DataGridViewTextBoxColumn25.DefaultCellStyle = DataGridViewCellStyle45
        DataGridViewTextBoxColumn25.HeaderText = "МУФТА"
        DataGridViewTextBoxColumn25.Name = "DataGridViewTextBoxColumn25"
        DataGridViewTextBoxColumn25.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn25.ToolTipText = "Место вставки трубы"
        DataGridViewTextBoxColumn25.Visible = False
        '
        'DataGridViewImageColumn9
        '
        DataGridViewCellStyle46.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle46.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle46.NullValue = Nothing
        DataGridViewImageColumn9.DefaultCellStyle = DataGridViewCellStyle46
        DataGridViewImageColumn9.HeaderText = ""
        DataGridViewImageColumn9.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        DataGridViewImageColumn9.Name = "DataGridViewImageColumn9"
        DataGridViewImageColumn9.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewImageColumn9.ToolTipText = "Удалить"
        DataGridViewImageColumn9.Width = 45
        '
        'DataGridViewImageColumn10
        '
        DataGridViewCellStyle47.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle47.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle47.NullValue = Nothing
        DataGridViewImageColumn10.DefaultCellStyle = DataGridViewCellStyle47
        DataGridViewImageColumn10.HeaderText = ""
        DataGridViewImageColumn10.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        DataGridViewImageColumn10.Name = "DataGridViewImageColumn10"
        DataGridViewImageColumn10.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewImageColumn10.ToolTipText = "Обновить"
        DataGridViewImageColumn10.Width = 45
        '
        'DataGridViewImageColumn11
        '
        DataGridViewCellStyle48.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle48.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle48.NullValue = Nothing
        DataGridViewImageColumn11.DefaultCellStyle = DataGridViewCellStyle48
        DataGridViewImageColumn11.HeaderText = ""
        DataGridViewImageColumn11.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        DataGridViewImageColumn11.Name = "DataGridViewImageColumn11"
        DataGridViewImageColumn11.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewImageColumn11.ToolTipText = "Показать элемент трассы"
        DataGridViewImageColumn11.Width = 45
        '
        'DataGridViewTextBoxColumn26
        '
        DataGridViewTextBoxColumn26.HeaderText = "Выноска муфты"
        DataGridViewTextBoxColumn26.Name = "DataGridViewTextBoxColumn26"
        DataGridViewTextBoxColumn26.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn26.Visible = False
        '
        'DataGridViewTextBoxColumn27
        '
        DataGridViewTextBoxColumn27.HeaderText = "Труба1"
        DataGridViewTextBoxColumn27.Name = "DataGridViewTextBoxColumn27"
        DataGridViewTextBoxColumn27.Visible = False
        '
        'DataGridViewTextBoxColumn28
        '
        DataGridViewTextBoxColumn28.HeaderText = "Труба2"
        DataGridViewTextBoxColumn28.Name = "DataGridViewTextBoxColumn28"
        DataGridViewTextBoxColumn28.Visible = False
        '
        'DataGridViewTextBoxColumn29
        '
        DataGridViewTextBoxColumn29.HeaderText = "Труба3"
        DataGridViewTextBoxColumn29.Name = "DataGridViewTextBoxColumn29"
        DataGridViewTextBoxColumn29.Visible = False
        '
        'DataGridViewTextBoxColumn53
        '
        DataGridViewTextBoxColumn53.HeaderText = "Труба4"
        DataGridViewTextBoxColumn53.Name = "DataGridViewTextBoxColumn53"
        DataGridViewTextBoxColumn53.Visible = False
        '
        'DataGridViewTextBoxColumn54
        '
        DataGridViewTextBoxColumn54.HeaderText = "атрибут"
        DataGridViewTextBoxColumn54.Name = "DataGridViewTextBoxColumn54"
        DataGridViewTextBoxColumn54.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn54.Visible = False
        '
        'DataGridViewTextBoxColumn55
        '
        DataGridViewTextBoxColumn55.HeaderText = "Вардинамис"
        DataGridViewTextBoxColumn55.Name = "DataGridViewTextBoxColumn55"
        DataGridViewTextBoxColumn55.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn55.Visible = False
        '
        'DataGridViewCheckBoxColumn11
        '
        DataGridViewCheckBoxColumn11.HeaderText = "Разрядник"
        DataGridViewCheckBoxColumn11.Name = "DataGridViewCheckBoxColumn11"
        DataGridViewCheckBoxColumn11.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridViewCheckBoxColumn11.ToolTipText = "Разрядник и пр..."
    End Sub

End Class
