Partial Class База_данных
    Inherits System.Windows.Forms.Form

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(База_данных))
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        PictureBox_6K.TabStop = False
        ToolTip1.SetToolTip(PictureBox_6K, resources.GetString("PictureBox_6K.ToolTip"))
        PictureBox_6K.Visible = False
        '
        'PictureBox_6
        '
        PictureBox_6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        PictureBox_6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        PictureBox_6.BackgroundImage = CType(resources.GetObject("PictureBox_6.BackgroundImage"), System.Drawing.Image)
        PictureBox_6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        PictureBox_6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        PictureBox_6.Location = New System.Drawing.Point(493, 5)
        PictureBox_6.Name = "PictureBox_6"
        PictureBox_6.Size = New System.Drawing.Size(90, 90)
        PictureBox_6.TabIndex = 61
        PictureBox_6.TabStop = False
        ToolTip1.SetToolTip(PictureBox_6, resources.GetString("PictureBox_6.ToolTip"))
        PictureBox_6.Visible = False
        '
        'PictureBox_5K
        '
        PictureBox_5K.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        PictureBox_5K.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        PictureBox_5K.BackgroundImage = CType(resources.GetObject("PictureBox_5K.BackgroundImage"), System.Drawing.Image)
        PictureBox_5K.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        PictureBox_5K.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        PictureBox_5K.Location = New System.Drawing.Point(493, 5)
        PictureBox_5K.Name = "PictureBox_5K"
        PictureBox_5K.Size = New System.Drawing.Size(90, 90)
        PictureBox_5K.TabIndex = 60
        PictureBox_5K.TabStop = False
        ToolTip1.SetToolTip(PictureBox_5K, resources.GetString("PictureBox_5K.ToolTip"))
        PictureBox_5K.Visible = False
        '
        'PictureBox_5
        '
        PictureBox_5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        PictureBox_5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        PictureBox_5.BackgroundImage = CType(resources.GetObject("PictureBox_5.BackgroundImage"), System.Drawing.Image)
        PictureBox_5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        PictureBox_5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        PictureBox_5.Location = New System.Drawing.Point(493, 5)
        PictureBox_5.Name = "PictureBox_5"
        PictureBox_5.Size = New System.Drawing.Size(90, 90)
        PictureBox_5.TabIndex = 59
        PictureBox_5.TabStop = False
        ToolTip1.SetToolTip(PictureBox_5, resources.GetString("PictureBox_5.ToolTip"))
        PictureBox_5.Visible = False
        '
        'PictureBox_4K
        '
        PictureBox_4K.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        PictureBox_4K.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        PictureBox_4K.BackgroundImage = CType(resources.GetObject("PictureBox_4K.BackgroundImage"), System.Drawing.Image)
        PictureBox_4K.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        PictureBox_4K.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        PictureBox_4K.Location = New System.Drawing.Point(493, 5)
        PictureBox_4K.Name = "PictureBox_4K"
        PictureBox_4K.Size = New System.Drawing.Size(90, 90)
        PictureBox_4K.TabIndex = 58
        PictureBox_4K.TabStop = False
        ToolTip1.SetToolTip(PictureBox_4K, resources.GetString("PictureBox_4K.ToolTip"))
        PictureBox_4K.Visible = False
        '
        'PictureBox_4
        '
        PictureBox_4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        PictureBox_4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        PictureBox_4.BackgroundImage = CType(resources.GetObject("PictureBox_4.BackgroundImage"), System.Drawing.Image)
        PictureBox_4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        PictureBox_4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        PictureBox_4.Location = New System.Drawing.Point(493, 5)
        PictureBox_4.Name = "PictureBox_4"
        PictureBox_4.Size = New System.Drawing.Size(90, 90)
        PictureBox_4.TabIndex = 57
        PictureBox_4.TabStop = False
        ToolTip1.SetToolTip(PictureBox_4, resources.GetString("PictureBox_4.ToolTip"))
        PictureBox_4.Visible = False
        '
        'PictureBox_3K
        '
        PictureBox_3K.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        PictureBox_3K.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        PictureBox_3K.BackgroundImage = CType(resources.GetObject("PictureBox_3K.BackgroundImage"), System.Drawing.Image)
        PictureBox_3K.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        PictureBox_3K.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        PictureBox_3K.Location = New System.Drawing.Point(493, 5)
        PictureBox_3K.Name = "PictureBox_3K"
        PictureBox_3K.Size = New System.Drawing.Size(90, 90)
        PictureBox_3K.TabIndex = 56
        PictureBox_3K.TabStop = False
        ToolTip1.SetToolTip(PictureBox_3K, resources.GetString("PictureBox_3K.ToolTip"))
        PictureBox_3K.Visible = False
        '
        'PictureBox_3
        '
        PictureBox_3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        PictureBox_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        PictureBox_3.BackgroundImage = CType(resources.GetObject("PictureBox_3.BackgroundImage"), System.Drawing.Image)
        PictureBox_3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        PictureBox_3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        PictureBox_3.Location = New System.Drawing.Point(493, 5)
        PictureBox_3.Name = "PictureBox_3"
        PictureBox_3.Size = New System.Drawing.Size(90, 90)
        PictureBox_3.TabIndex = 55
        PictureBox_3.TabStop = False
        ToolTip1.SetToolTip(PictureBox_3, resources.GetString("PictureBox_3.ToolTip"))
        PictureBox_3.Visible = False
        '
        'PictureBox_2K
        '
        PictureBox_2K.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        PictureBox_2K.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        PictureBox_2K.BackgroundImage = CType(resources.GetObject("PictureBox_2K.BackgroundImage"), System.Drawing.Image)
        PictureBox_2K.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        PictureBox_2K.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        PictureBox_2K.Location = New System.Drawing.Point(493, 5)
        PictureBox_2K.Name = "PictureBox_2K"
        PictureBox_2K.Size = New System.Drawing.Size(90, 90)
        PictureBox_2K.TabIndex = 54
        PictureBox_2K.TabStop = False
        ToolTip1.SetToolTip(PictureBox_2K, resources.GetString("PictureBox_2K.ToolTip"))
        PictureBox_2K.Visible = False
        '
        'PictureBox_2
        '
        PictureBox_2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        PictureBox_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        PictureBox_2.BackgroundImage = CType(resources.GetObject("PictureBox_2.BackgroundImage"), System.Drawing.Image)
        PictureBox_2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        PictureBox_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        PictureBox_2.Location = New System.Drawing.Point(493, 5)
        PictureBox_2.Name = "PictureBox_2"
        PictureBox_2.Size = New System.Drawing.Size(90, 90)
        PictureBox_2.TabIndex = 53
        PictureBox_2.TabStop = False
        ToolTip1.SetToolTip(PictureBox_2, resources.GetString("PictureBox_2.ToolTip"))
        PictureBox_2.Visible = False
        '
        'PictureBox_1K
        '
        PictureBox_1K.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        PictureBox_1K.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        PictureBox_1K.BackgroundImage = CType(resources.GetObject("PictureBox_1K.BackgroundImage"), System.Drawing.Image)
        PictureBox_1K.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        PictureBox_1K.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        PictureBox_1K.Location = New System.Drawing.Point(493, 5)
        PictureBox_1K.Name = "PictureBox_1K"
        PictureBox_1K.Size = New System.Drawing.Size(90, 90)
        PictureBox_1K.TabIndex = 52
        PictureBox_1K.TabStop = False
        ToolTip1.SetToolTip(PictureBox_1K, resources.GetString("PictureBox_1K.ToolTip"))
        PictureBox_1K.Visible = False
        '
        'PictureBox_1
        '
        PictureBox_1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        PictureBox_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        PictureBox_1.BackgroundImage = CType(resources.GetObject("PictureBox_1.BackgroundImage"), System.Drawing.Image)
        PictureBox_1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        PictureBox_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        PictureBox_1.Location = New System.Drawing.Point(493, 5)
        PictureBox_1.Name = "PictureBox_1"
        PictureBox_1.Size = New System.Drawing.Size(90, 90)
        PictureBox_1.TabIndex = 51
        PictureBox_1.TabStop = False
        ToolTip1.SetToolTip(PictureBox_1, resources.GetString("PictureBox_1.ToolTip"))
        PictureBox_1.Visible = False
        '
        'Label27
        '
        Label27.AutoSize = True
        Label27.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label27.Location = New System.Drawing.Point(5, 78)
        Label27.Name = "Label27"
        Label27.Size = New System.Drawing.Size(53, 17)
        Label27.TabIndex = 37
        Label27.Text = "Выбор:"
        '
        'ComboBox6
        '
        ComboBox6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ComboBox6.BackColor = System.Drawing.Color.White
        ComboBox6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox6.Enabled = False
        ComboBox6.ForeColor = System.Drawing.Color.Black
        ComboBox6.FormattingEnabled = True
        ComboBox6.Items.AddRange(New Object() {"Без оттяжки", "С оттяжкой"})
        ComboBox6.Location = New System.Drawing.Point(127, 143)
        ComboBox6.Name = "ComboBox6"
        ComboBox6.Size = New System.Drawing.Size(179, 27)
        ComboBox6.TabIndex = 19
        '
        'Label34
        '
        Label34.AutoSize = True
        Label34.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label34.Location = New System.Drawing.Point(5, 44)
        Label34.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Label34.Name = "Label34"
        Label34.Size = New System.Drawing.Size(151, 17)
        Label34.TabIndex = 49
        Label34.Text = "Количество стоек, шт.:"
        '
        'ComboBox5
        '
        ComboBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ComboBox5.BackColor = System.Drawing.Color.White
        ComboBox5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox5.Enabled = False
        ComboBox5.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        ComboBox5.ForeColor = System.Drawing.Color.Black
        ComboBox5.FormattingEnabled = True
        ComboBox5.Items.AddRange(New Object() {"НЕ УСТАНОВЛЕНА", """Опора промежуточная""", """Опора угловая промежуточная""", """Опора угловая анкерная""", """Опора анкерная"""})
        ComboBox5.Location = New System.Drawing.Point(61, 73)
        ComboBox5.Name = "ComboBox5"
        ComboBox5.Size = New System.Drawing.Size(245, 27)
        ComboBox5.TabIndex = 18
        ToolTip1.SetToolTip(ComboBox5, "Выбор опоры для построения!")
        '
        'Label28
        '
        Label28.AutoSize = True
        Label28.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label28.Location = New System.Drawing.Point(5, 148)
        Label28.Name = "Label28"
        Label28.Size = New System.Drawing.Size(121, 17)
        Label28.TabIndex = 38
        Label28.Text = "Наличие оттяжек:"
        '
        'Label33
        '
        Label33.AutoSize = True
        Label33.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label33.Location = New System.Drawing.Point(5, 8)
        Label33.Name = "Label33"
        Label33.Size = New System.Drawing.Size(80, 21)
        Label33.TabIndex = 47
        Label33.Text = "Вариант:"
        '
        'Label29
        '
        Label29.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Label29.AutoSize = True
        Label29.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label29.Location = New System.Drawing.Point(330, 148)
        Label29.Name = "Label29"
        Label29.Size = New System.Drawing.Size(50, 17)
        Label29.TabIndex = 39
        Label29.Text = "N, шт.:"
        '
        'TextBox25
        '
        TextBox25.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        TextBox25.BackColor = System.Drawing.Color.White
        TextBox25.Enabled = False
        TextBox25.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox25.ForeColor = System.Drawing.Color.Black
        TextBox25.Location = New System.Drawing.Point(386, 143)
        TextBox25.Name = "TextBox25"
        TextBox25.Size = New System.Drawing.Size(50, 26)
        TextBox25.TabIndex = 40
        TextBox25.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label32
        '
        Label32.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Label32.AutoSize = True
        Label32.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label32.Location = New System.Drawing.Point(216, 114)
        Label32.Name = "Label32"
        Label32.Size = New System.Drawing.Size(37, 17)
        Label32.TabIndex = 45
        Label32.Text = "L, м:"
        '
        'Label30
        '
        Label30.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Label30.AutoSize = True
        Label30.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label30.Location = New System.Drawing.Point(442, 148)
        Label30.Name = "Label30"
        Label30.Size = New System.Drawing.Size(84, 17)
        Label30.TabIndex = 41
        Label30.Text = "Размер, мм:"
        '
        'TextBox26
        '
        TextBox26.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        TextBox26.BackColor = System.Drawing.Color.White
        TextBox26.Enabled = False
        TextBox26.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox26.ForeColor = System.Drawing.Color.Black
        TextBox26.Location = New System.Drawing.Point(532, 143)
        TextBox26.Name = "TextBox26"
        TextBox26.Size = New System.Drawing.Size(50, 26)
        TextBox26.TabIndex = 42
        TextBox26.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label31
        '
        Label31.AutoSize = True
        Label31.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label31.Location = New System.Drawing.Point(5, 114)
        Label31.Name = "Label31"
        Label31.Size = New System.Drawing.Size(78, 17)
        Label31.TabIndex = 43
        Label31.Text = "Вид опоры:"
        '
        'Panel8
        '
        Panel8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Panel8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Panel8.Controls.Add(TextBox34)
        Panel8.Controls.Add(Label42)
        Panel8.Controls.Add(Button5)
        Panel8.Controls.Add(Button4)
        Panel8.Controls.Add(TextBox33)
        Panel8.Controls.Add(Label40)
        Panel8.Controls.Add(TextBox32)
        Panel8.Controls.Add(Label43)
        Panel8.Controls.Add(TextBox31)
        Panel8.Controls.Add(Label41)
        Panel8.Controls.Add(TextBox30)
        Panel8.Controls.Add(Label39)
        Panel8.Controls.Add(ComboBox30)
        Panel8.Controls.Add(Label38)
        Panel8.Dock = System.Windows.Forms.DockStyle.Fill
        Panel8.Location = New System.Drawing.Point(0, 0)
        Panel8.Name = "Panel8"
        Panel8.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Panel8.Size = New System.Drawing.Size(296, 190)
        Panel8.TabIndex = 1
        '
        'TextBox34
        '
        TextBox34.BackColor = System.Drawing.Color.White
        TextBox34.Enabled = False
        TextBox34.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox34.ForeColor = System.Drawing.Color.Black
        TextBox34.Location = New System.Drawing.Point(212, 156)
        TextBox34.Name = "TextBox34"
        TextBox34.Size = New System.Drawing.Size(80, 26)
        TextBox34.TabIndex = 53
        TextBox34.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label42
        '
        Label42.AutoSize = True
        Label42.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label42.Location = New System.Drawing.Point(195, 162)
        Label42.Name = "Label42"
        Label42.Size = New System.Drawing.Size(12, 17)
        Label42.TabIndex = 52
        Label42.Text = "/"
        '
        'Button5
        '
        Button5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Button5.BackColor = System.Drawing.Color.White
        Button5.BackgroundImage = CType(resources.GetObject("Button5.BackgroundImage"), System.Drawing.Image)
        Button5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Button5.Location = New System.Drawing.Point(236, 1)
        Button5.Name = "Button5"
        Button5.Size = New System.Drawing.Size(25, 25)
        Button5.TabIndex = 51
        ToolTip1.SetToolTip(Button5, "Добавить стойку")
        Button5.UseVisualStyleBackColor = False
        Button5.Visible = False
        '
        'Button4
        '
        Button4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Button4.BackColor = System.Drawing.Color.White
        Button4.BackgroundImage = CType(resources.GetObject("Button4.BackgroundImage"), System.Drawing.Image)
        Button4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Button4.Location = New System.Drawing.Point(264, 1)
        Button4.Name = "Button4"
        Button4.Size = New System.Drawing.Size(25, 25)
        Button4.TabIndex = 50
        ToolTip1.SetToolTip(Button4, "Удалить стойку")
        Button4.UseVisualStyleBackColor = False
        Button4.Visible = False
        '
        'TextBox33
        '
        TextBox33.BackColor = System.Drawing.Color.White
        TextBox33.Enabled = False
        TextBox33.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox33.ForeColor = System.Drawing.Color.Black
        TextBox33.Location = New System.Drawing.Point(108, 157)
        TextBox33.Name = "TextBox33"
        TextBox33.Size = New System.Drawing.Size(80, 26)
        TextBox33.TabIndex = 49
        TextBox33.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label40
        '
        Label40.AutoSize = True
        Label40.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label40.Location = New System.Drawing.Point(89, 162)
        Label40.Name = "Label40"
        Label40.Size = New System.Drawing.Size(12, 17)
        Label40.TabIndex = 48
        Label40.Text = "/"
        '
        'TextBox32
        '
        TextBox32.BackColor = System.Drawing.Color.White
        TextBox32.Dock = System.Windows.Forms.DockStyle.Top
        TextBox32.Enabled = False
        TextBox32.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox32.ForeColor = System.Drawing.Color.Black
        TextBox32.Location = New System.Drawing.Point(3, 157)
        TextBox32.MaximumSize = New System.Drawing.Size(80, 26)
        TextBox32.Name = "TextBox32"
        TextBox32.Size = New System.Drawing.Size(80, 26)
        TextBox32.TabIndex = 47
        TextBox32.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label43
        '
        Label43.AutoSize = True
        Label43.Dock = System.Windows.Forms.DockStyle.Top
        Label43.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label43.Location = New System.Drawing.Point(3, 140)
        Label43.Name = "Label43"
        Label43.Size = New System.Drawing.Size(264, 17)
        Label43.TabIndex = 46
        Label43.Text = "Длина подкоса №1, мм / подкоса №2, мм"
        '
        'TextBox31
        '
        TextBox31.BackColor = System.Drawing.Color.White
        TextBox31.Dock = System.Windows.Forms.DockStyle.Top
        TextBox31.Enabled = False
        TextBox31.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox31.ForeColor = System.Drawing.Color.Black
        TextBox31.Location = New System.Drawing.Point(3, 114)
        TextBox31.MaximumSize = New System.Drawing.Size(80, 26)
        TextBox31.Name = "TextBox31"
        TextBox31.Size = New System.Drawing.Size(80, 26)
        TextBox31.TabIndex = 44
        TextBox31.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label41
        '
        Label41.AutoSize = True
        Label41.Dock = System.Windows.Forms.DockStyle.Top
        Label41.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label41.Location = New System.Drawing.Point(3, 97)
        Label41.Name = "Label41"
        Label41.Size = New System.Drawing.Size(161, 17)
        Label41.TabIndex = 43
        Label41.Text = "Заглубление стойки, мм:"
        '
        'TextBox30
        '
        TextBox30.BackColor = System.Drawing.Color.White
        TextBox30.Dock = System.Windows.Forms.DockStyle.Top
        TextBox30.Enabled = False
        TextBox30.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox30.ForeColor = System.Drawing.Color.Black
        TextBox30.Location = New System.Drawing.Point(3, 71)
        TextBox30.MaximumSize = New System.Drawing.Size(80, 26)
        TextBox30.Name = "TextBox30"
        TextBox30.Size = New System.Drawing.Size(80, 26)
        TextBox30.TabIndex = 41
        TextBox30.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label39
        '
        Label39.AutoSize = True
        Label39.Dock = System.Windows.Forms.DockStyle.Top
        Label39.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label39.Location = New System.Drawing.Point(3, 54)
        Label39.Name = "Label39"
        Label39.Size = New System.Drawing.Size(249, 17)
        Label39.TabIndex = 40
        Label39.Text = "Высота подвеса нижнего провода, мм:"
        '
        'ComboBox30
        '
        ComboBox30.BackColor = System.Drawing.Color.White
        ComboBox30.Dock = System.Windows.Forms.DockStyle.Top
        ComboBox30.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox30.DropDownWidth = 400
        ComboBox30.ForeColor = System.Drawing.Color.Black
        ComboBox30.FormattingEnabled = True
        ComboBox30.Location = New System.Drawing.Point(3, 27)
        ComboBox30.Name = "ComboBox30"
        ComboBox30.Size = New System.Drawing.Size(286, 27)
        ComboBox30.TabIndex = 39
        '
        'Label38
        '
        Label38.AutoSize = True
        Label38.Dock = System.Windows.Forms.DockStyle.Top
        Label38.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label38.Location = New System.Drawing.Point(3, 0)
        Label38.Name = "Label38"
        Label38.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Label38.Size = New System.Drawing.Size(172, 27)
        Label38.TabIndex = 38
        Label38.Text = "Параметры стойки опоры:"
        '
        'DataGridView2
        '
        DataGridView2.AllowUserToAddRows = False
        DataGridView2.AllowUserToDeleteRows = False
        DataGridView2.AllowUserToResizeRows = False
        DataGridView2.BackgroundColor = System.Drawing.Color.White
        DataGridView2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridView2.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle18.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle18.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridView2.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle18
        DataGridView2.ColumnHeadersHeight = 25
        DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridView2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {DataGridViewTextBoxColumn2, DataGridViewTextBoxColumn3})
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridView2.DefaultCellStyle = DataGridViewCellStyle4
        DataGridView2.Dock = System.Windows.Forms.DockStyle.Top
        DataGridView2.Enabled = False
        DataGridView2.EnableHeadersVisualStyles = False
        DataGridView2.GridColor = System.Drawing.Color.Black
        DataGridView2.Location = New System.Drawing.Point(0, 0)
        DataGridView2.Name = "DataGridView2"
        DataGridView2.RowHeadersVisible = False
        DataGridView2.RowHeadersWidth = 10
        DataGridView2.Size = New System.Drawing.Size(896, 163)
        DataGridView2.TabIndex = 12
        '
        'DataGridViewTextBoxColumn2
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle5
        DataGridViewTextBoxColumn2.HeaderText = "Параметр"
        DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        DataGridViewTextBoxColumn2.ReadOnly = True
        DataGridViewTextBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn2.Width = 250
        '
        'DataGridViewTextBoxColumn3
        '
        DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle10.ForeColor = System.Drawing.Color.Black
        DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle10
        DataGridViewTextBoxColumn3.HeaderText = "Значение"
        DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        DataGridViewTextBoxColumn3.ReadOnly = True
        DataGridViewTextBoxColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Button2
        '
        Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Button2.BackColor = System.Drawing.Color.White
        Button2.BackgroundImage = CType(resources.GetObject("Button2.BackgroundImage"), System.Drawing.Image)
        Button2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Button2.Location = New System.Drawing.Point(3, 452)
        Button2.Name = "Button2"
        Button2.Size = New System.Drawing.Size(25, 25)
        Button2.TabIndex = 38
        ToolTip1.SetToolTip(Button2, "Добавить картинку")
        Button2.UseVisualStyleBackColor = False
        Button2.Visible = False
        '
        'Button1
        '
        Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Button1.BackColor = System.Drawing.Color.White
        Button1.BackgroundImage = CType(resources.GetObject("Button1.BackgroundImage"), System.Drawing.Image)
        Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Button1.Location = New System.Drawing.Point(31, 452)
        Button1.Name = "Button1"
        Button1.Size = New System.Drawing.Size(25, 25)
        Button1.TabIndex = 37
        ToolTip1.SetToolTip(Button1, "Удалить картинку")
        Button1.UseVisualStyleBackColor = False
        Button1.Visible = False
        '
        'Button3
        '
        Button3.BackColor = System.Drawing.Color.White
        Button3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Button3.Location = New System.Drawing.Point(3, 3)
        Button3.Name = "Button3"
        Button3.Size = New System.Drawing.Size(60, 25)
        Button3.TabIndex = 36
        Button3.Text = "DWG"
        ToolTip1.SetToolTip(Button3, "Открыть чертеж dwg!")
        Button3.UseVisualStyleBackColor = False
        Button3.Visible = False
        '
        'PictureBox2
        '
        PictureBox2.BackColor = System.Drawing.Color.White
        PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        PictureBox2.Dock = System.Windows.Forms.DockStyle.Fill
        PictureBox2.Location = New System.Drawing.Point(0, 0)
        PictureBox2.Name = "PictureBox2"
        PictureBox2.Size = New System.Drawing.Size(302, 483)
        PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        PictureBox2.TabIndex = 13
        PictureBox2.TabStop = False
        '
        'TabPage7
        '
        TabPage7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        TabPage7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        TabPage7.Controls.Add(SplitContainer8)
        TabPage7.Location = New System.Drawing.Point(4, 28)
        TabPage7.Name = "TabPage7"
        TabPage7.Size = New System.Drawing.Size(1213, 491)
        TabPage7.TabIndex = 1
        TabPage7.Text = "и спецификация опоры"
        '
        'SplitContainer8
        '
        SplitContainer8.BackColor = System.Drawing.Color.White
        SplitContainer8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        SplitContainer8.Dock = System.Windows.Forms.DockStyle.Fill
        SplitContainer8.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        SplitContainer8.Location = New System.Drawing.Point(0, 0)
        SplitContainer8.Name = "SplitContainer8"
        '
        'SplitContainer8.Panel1
        '
        SplitContainer8.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        SplitContainer8.Panel1.Controls.Add(DataGridView4)
        SplitContainer8.Panel1.Controls.Add(ComboBox3)
        SplitContainer8.Panel1.Controls.Add(ToolStrip7)
        SplitContainer8.Panel1Collapsed = True
        SplitContainer8.Panel1MinSize = 300
        '
        'SplitContainer8.Panel2
        '
        SplitContainer8.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        SplitContainer8.Panel2.Controls.Add(TabControl2)
        SplitContainer8.Panel2MinSize = 300
        SplitContainer8.Size = New System.Drawing.Size(1209, 487)
        SplitContainer8.SplitterDistance = 345
        SplitContainer8.SplitterWidth = 3
        SplitContainer8.TabIndex = 12
        '
        'DataGridView4
        '
        DataGridView4.AllowUserToAddRows = False
        DataGridView4.AllowUserToDeleteRows = False
        DataGridView4.AllowUserToResizeRows = False
        DataGridView4.BackgroundColor = System.Drawing.Color.White
        DataGridView4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridView4.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridView4.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle11
        DataGridView4.ColumnHeadersHeight = 25
        DataGridView4.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridView4.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {DataGridViewTextBoxColumn1})
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridView4.DefaultCellStyle = DataGridViewCellStyle6
        DataGridView4.Dock = System.Windows.Forms.DockStyle.Fill
        DataGridView4.EnableHeadersVisualStyles = False
        DataGridView4.GridColor = System.Drawing.Color.Black
        DataGridView4.Location = New System.Drawing.Point(0, 27)
        DataGridView4.Name = "DataGridView4"
        DataGridView4.RowHeadersVisible = False
        DataGridView4.RowHeadersWidth = 10
        DataGridView4.Size = New System.Drawing.Size(341, 44)
        DataGridView4.TabIndex = 13
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.Black
        DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle7
        DataGridViewTextBoxColumn1.HeaderText = "Параметры стойки"
        DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        DataGridViewTextBoxColumn1.ReadOnly = True
        DataGridViewTextBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ComboBox3
        '
        ComboBox3.BackColor = System.Drawing.Color.White
        ComboBox3.Dock = System.Windows.Forms.DockStyle.Top
        ComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox3.ForeColor = System.Drawing.Color.Black
        ComboBox3.FormattingEnabled = True
        ComboBox3.Location = New System.Drawing.Point(0, 0)
        ComboBox3.Name = "ComboBox3"
        ComboBox3.Size = New System.Drawing.Size(341, 27)
        ComboBox3.TabIndex = 12
        '
        'ToolStrip7
        '
        ToolStrip7.BackColor = System.Drawing.Color.Green
        ToolStrip7.Dock = System.Windows.Forms.DockStyle.Bottom
        ToolStrip7.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        ToolStrip7.Items.AddRange(New System.Windows.Forms.ToolStripItem() {ToolStripButton2, ToolStripSeparator11, ToolStripButton6})
        ToolStrip7.Location = New System.Drawing.Point(0, 71)
        ToolStrip7.Name = "ToolStrip7"
        ToolStrip7.Size = New System.Drawing.Size(341, 25)
        ToolStrip7.TabIndex = 4
        ToolStrip7.Text = "ToolStrip7"
        '
        'ToolStripButton2
        '
        ToolStripButton2.AutoSize = False
        ToolStripButton2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton2.Margin = New System.Windows.Forms.Padding(5, 1, 0, 2)
        ToolStripButton2.Name = "ToolStripButton2"
        ToolStripButton2.Size = New System.Drawing.Size(79, 22)
        ToolStripButton2.Text = "Добавить"
        '
        'ToolStripSeparator11
        '
        ToolStripSeparator11.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        ToolStripSeparator11.Name = "ToolStripSeparator11"
        ToolStripSeparator11.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton6
        '
        ToolStripButton6.AutoSize = False
        ToolStripButton6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        ToolStripButton6.Image = CType(resources.GetObject("ToolStripButton6.Image"), System.Drawing.Image)
        ToolStripButton6.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton6.Margin = New System.Windows.Forms.Padding(2, 1, 0, 2)
        ToolStripButton6.Name = "ToolStripButton6"
        ToolStripButton6.Size = New System.Drawing.Size(71, 22)
        ToolStripButton6.Text = "Удалить"
        '
        'TabControl2
        '
        TabControl2.Controls.Add(TabPage1)
        TabControl2.Controls.Add(TabPage2)
        TabControl2.Controls.Add(TabPage8)
        TabControl2.Controls.Add(TabPage9)
        TabControl2.Dock = System.Windows.Forms.DockStyle.Fill
        TabControl2.Location = New System.Drawing.Point(0, 0)
        TabControl2.Name = "TabControl2"
        TabControl2.SelectedIndex = 0
        TabControl2.Size = New System.Drawing.Size(1205, 483)
        TabControl2.TabIndex = 21
        '
        'TabPage1
        '
        TabPage1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        TabPage1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        TabPage1.Controls.Add(SplitContainer10)
        TabPage1.Location = New System.Drawing.Point(4, 28)
        TabPage1.Name = "TabPage1"
        TabPage1.Size = New System.Drawing.Size(1197, 451)
        TabPage1.TabIndex = 0
        TabPage1.Text = "Основная спецификация"
        '
        'SplitContainer10
        '
        SplitContainer10.BackColor = System.Drawing.Color.White
        SplitContainer10.Dock = System.Windows.Forms.DockStyle.Fill
        SplitContainer10.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        SplitContainer10.IsSplitterFixed = True
        SplitContainer10.Location = New System.Drawing.Point(0, 0)
        SplitContainer10.Name = "SplitContainer10"
        '
        'SplitContainer10.Panel1
        '
        SplitContainer10.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        SplitContainer10.Panel1.Controls.Add(DataGridView1)
        SplitContainer10.Panel1.Controls.Add(ToolStrip9)
        SplitContainer10.Panel1.Controls.Add(ComboBox4)
        SplitContainer10.Panel1.ForeColor = System.Drawing.Color.Black
        '
        'SplitContainer10.Panel2
        '
        SplitContainer10.Panel2.BackColor = System.Drawing.Color.White
        SplitContainer10.Panel2.Controls.Add(Panel4)
        SplitContainer10.Panel2.ForeColor = System.Drawing.Color.Black
        SplitContainer10.Size = New System.Drawing.Size(1193, 447)
        SplitContainer10.SplitterDistance = 982
        SplitContainer10.SplitterWidth = 3
        SplitContainer10.TabIndex = 19
        '
        'DataGridView1
        '
        DataGridView1.AllowUserToAddRows = False
        DataGridView1.AllowUserToDeleteRows = False
        DataGridView1.AllowUserToResizeRows = False
        DataGridView1.BackgroundColor = System.Drawing.Color.White
        DataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridView1.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        DataGridView1.ColumnHeadersHeight = 25
        DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {DataGridViewTextBoxColumn7, DataGridViewTextBoxColumn8, DataGridViewComboBoxColumn1, Column7, DataGridViewImageColumn2, Column8})
        DataGridView1.ContextMenuStrip = ContextMenuStrip4
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridView1.DefaultCellStyle = DataGridViewCellStyle2
        DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        DataGridView1.EnableHeadersVisualStyles = False
        DataGridView1.GridColor = System.Drawing.Color.Black
        DataGridView1.Location = New System.Drawing.Point(0, 27)
        DataGridView1.Name = "DataGridView1"
        DataGridView1.RowHeadersVisible = False
        DataGridView1.RowHeadersWidth = 10
        DataGridView1.Size = New System.Drawing.Size(982, 395)
        DataGridView1.TabIndex = 18
        '
        'DataGridViewTextBoxColumn7
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.Black
        DataGridViewTextBoxColumn7.DefaultCellStyle = DataGridViewCellStyle9
        DataGridViewTextBoxColumn7.HeaderText = "Позиция"
        DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        DataGridViewTextBoxColumn7.ReadOnly = True
        DataGridViewTextBoxColumn7.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridViewTextBoxColumn7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn7.ToolTipText = "Наименование элемента"
        DataGridViewTextBoxColumn7.Width = 400
        '
        'DataGridViewTextBoxColumn8
        '
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle12.ForeColor = System.Drawing.Color.Black
        DataGridViewTextBoxColumn8.DefaultCellStyle = DataGridViewCellStyle12
        DataGridViewTextBoxColumn8.HeaderText = "Количество"
        DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        DataGridViewTextBoxColumn8.ReadOnly = True
        DataGridViewTextBoxColumn8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn8.ToolTipText = "Количество"
        '
        'DataGridViewComboBoxColumn1
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewComboBoxColumn1.DefaultCellStyle = DataGridViewCellStyle1
        DataGridViewComboBoxColumn1.HeaderText = "Ед. изм."
        DataGridViewComboBoxColumn1.Name = "DataGridViewComboBoxColumn1"
        DataGridViewComboBoxColumn1.ReadOnly = True
        DataGridViewComboBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridViewComboBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewComboBoxColumn1.ToolTipText = "Единица измерения"
        DataGridViewComboBoxColumn1.Width = 80
        '
        'Column7
        '
        Column7.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        Column7.DefaultCellStyle = DataGridViewCellStyle3
        Column7.HeaderText = "Раздел спецификации"
        Column7.Name = "Column7"
        Column7.ReadOnly = True
        Column7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Column7.ToolTipText = "Раздел спецификации"
        '
        'DataGridViewImageColumn2
        '
        DataGridViewImageColumn2.HeaderText = ""
        DataGridViewImageColumn2.Image = CType(resources.GetObject("DataGridViewImageColumn2.Image"), System.Drawing.Image)
        DataGridViewImageColumn2.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        DataGridViewImageColumn2.Name = "DataGridViewImageColumn2"
        DataGridViewImageColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewImageColumn2.ToolTipText = "Информация"
        DataGridViewImageColumn2.Width = 30
        '
        'Column8
        '
        Column8.HeaderText = ""
        Column8.Image = CType(resources.GetObject("Column8.Image"), System.Drawing.Image)
        Column8.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Column8.Name = "Column8"
        Column8.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Column8.ToolTipText = "Удалить позицию"
        Column8.Visible = False
        Column8.Width = 30
        '
        'ContextMenuStrip4
        '
        ContextMenuStrip4.BackColor = System.Drawing.Color.White
        ContextMenuStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {ToolStripMenuItem8})
        ContextMenuStrip4.Name = "ContextMenuStrip1"
        ContextMenuStrip4.Size = New System.Drawing.Size(235, 26)
        '
        'ToolStripMenuItem8
        '
        ToolStripMenuItem8.Image = CType(resources.GetObject("ToolStripMenuItem8.Image"), System.Drawing.Image)
        ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        ToolStripMenuItem8.Size = New System.Drawing.Size(234, 22)
        ToolStripMenuItem8.Text = "Скопировать спецификацию"
        '
        'ToolStrip9
        '
        ToolStrip9.BackColor = System.Drawing.Color.Green
        ToolStrip9.Dock = System.Windows.Forms.DockStyle.Bottom
        ToolStrip9.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        ToolStrip9.Items.AddRange(New System.Windows.Forms.ToolStripItem() {ToolStripButton23, ToolStripSeparator12, ToolStripButton30, ToolStripSeparator19, ToolStripButton24})
        ToolStrip9.Location = New System.Drawing.Point(0, 422)
        ToolStrip9.Name = "ToolStrip9"
        ToolStrip9.Size = New System.Drawing.Size(982, 25)
        ToolStrip9.TabIndex = 17
        ToolStrip9.Text = "ToolStrip9"
        '
        'ToolStripButton23
        '
        ToolStripButton23.AutoSize = False
        ToolStripButton23.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        ToolStripButton23.Image = CType(resources.GetObject("ToolStripButton23.Image"), System.Drawing.Image)
        ToolStripButton23.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton23.Margin = New System.Windows.Forms.Padding(5, 1, 0, 2)
        ToolStripButton23.Name = "ToolStripButton23"
        ToolStripButton23.Size = New System.Drawing.Size(79, 22)
        ToolStripButton23.Text = "Добавить"
        ToolStripButton23.ToolTipText = "Добавить элемент из каталога"
        '
        'ToolStripSeparator12
        '
        ToolStripSeparator12.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        ToolStripSeparator12.Name = "ToolStripSeparator12"
        ToolStripSeparator12.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton30
        '
        ToolStripButton30.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        ToolStripButton30.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButton30.Image = CType(resources.GetObject("ToolStripButton30.Image"), System.Drawing.Image)
        ToolStripButton30.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton30.Margin = New System.Windows.Forms.Padding(3, 1, 0, 2)
        ToolStripButton30.Name = "ToolStripButton30"
        ToolStripButton30.Size = New System.Drawing.Size(23, 22)
        ToolStripButton30.Text = "Вставить/заменить скопированную спецификацию"
        '
        'ToolStripSeparator19
        '
        ToolStripSeparator19.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        ToolStripSeparator19.Name = "ToolStripSeparator19"
        ToolStripSeparator19.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton24
        '
        ToolStripButton24.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        ToolStripButton24.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButton24.Image = CType(resources.GetObject("ToolStripButton24.Image"), System.Drawing.Image)
        ToolStripButton24.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton24.Margin = New System.Windows.Forms.Padding(3, 1, 5, 2)
        ToolStripButton24.Name = "ToolStripButton24"
        ToolStripButton24.Size = New System.Drawing.Size(23, 22)
        ToolStripButton24.Text = "Очистить спецификацию"
        '
        'ComboBox4
        '
        ComboBox4.BackColor = System.Drawing.Color.White
        ComboBox4.ContextMenuStrip = ContextMenuStrip4
        ComboBox4.Dock = System.Windows.Forms.DockStyle.Top
        ComboBox4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox4.ForeColor = System.Drawing.Color.Black
        ComboBox4.FormattingEnabled = True
        ComboBox4.Items.AddRange(New Object() {"Спецификация (без ответвления)", "Спецификация (абонентское ответвление (1-фазное))", "Спецификация (абонентское ответвление (3-фазное))", "Спецификация (магистральное ответвление)"})
        ComboBox4.Location = New System.Drawing.Point(0, 0)
        ComboBox4.Name = "ComboBox4"
        ComboBox4.Size = New System.Drawing.Size(982, 27)
        ComboBox4.TabIndex = 13
        '
        'Panel4
        '
        Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Panel4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Panel4.Controls.Add(CheckBox107)
        Panel4.Controls.Add(CheckBox106)
        Panel4.Controls.Add(CheckBox105)
        Panel4.Controls.Add(CheckBox104)
        Panel4.Controls.Add(CheckBox103)
        Panel4.Controls.Add(CheckBox102)
        Panel4.Controls.Add(CheckBox101)
        Panel4.Controls.Add(CheckBox100)
        Panel4.Controls.Add(Label36)
        Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Panel4.Location = New System.Drawing.Point(0, 0)
        Panel4.Margin = New System.Windows.Forms.Padding(0)
        Panel4.Name = "Panel4"
        Panel4.Padding = New System.Windows.Forms.Padding(5, 0, 3, 3)
        Panel4.Size = New System.Drawing.Size(208, 447)
        Panel4.TabIndex = 5
        '
        'CheckBox107
        '
        CheckBox107.AutoSize = True
        CheckBox107.Dock = System.Windows.Forms.DockStyle.Top
        CheckBox107.Enabled = False
        CheckBox107.Location = New System.Drawing.Point(5, 180)
        CheckBox107.Name = "CheckBox107"
        CheckBox107.Size = New System.Drawing.Size(196, 23)
        CheckBox107.TabIndex = 12
        CheckBox107.Text = "- ОПН."
        CheckBox107.UseVisualStyleBackColor = True
        '
        'CheckBox106
        '
        CheckBox106.AutoSize = True
        CheckBox106.Dock = System.Windows.Forms.DockStyle.Top
        CheckBox106.Enabled = False
        CheckBox106.Location = New System.Drawing.Point(5, 157)
        CheckBox106.Name = "CheckBox106"
        CheckBox106.Size = New System.Drawing.Size(196, 23)
        CheckBox106.TabIndex = 11
        CheckBox106.Text = "- разрядник;"
        CheckBox106.UseVisualStyleBackColor = True
        '
        'CheckBox105
        '
        CheckBox105.AutoSize = True
        CheckBox105.Dock = System.Windows.Forms.DockStyle.Top
        CheckBox105.Enabled = False
        CheckBox105.Location = New System.Drawing.Point(5, 134)
        CheckBox105.Name = "CheckBox105"
        CheckBox105.Size = New System.Drawing.Size(196, 23)
        CheckBox105.TabIndex = 10
        CheckBox105.Text = "- заземление;"
        CheckBox105.UseVisualStyleBackColor = True
        '
        'CheckBox104
        '
        CheckBox104.AutoSize = True
        CheckBox104.Dock = System.Windows.Forms.DockStyle.Top
        CheckBox104.Enabled = False
        CheckBox104.Location = New System.Drawing.Point(5, 111)
        CheckBox104.Name = "CheckBox104"
        CheckBox104.Size = New System.Drawing.Size(196, 23)
        CheckBox104.TabIndex = 9
        CheckBox104.Text = "- светильник LED;"
        CheckBox104.UseVisualStyleBackColor = True
        '
        'CheckBox103
        '
        CheckBox103.AutoSize = True
        CheckBox103.Dock = System.Windows.Forms.DockStyle.Top
        CheckBox103.Enabled = False
        CheckBox103.Location = New System.Drawing.Point(5, 88)
        CheckBox103.Name = "CheckBox103"
        CheckBox103.Size = New System.Drawing.Size(196, 23)
        CheckBox103.TabIndex = 8
        CheckBox103.Text = "- светильник;"
        CheckBox103.UseVisualStyleBackColor = True
        '
        'CheckBox102
        '
        CheckBox102.AutoSize = True
        CheckBox102.Dock = System.Windows.Forms.DockStyle.Top
        CheckBox102.Enabled = False
        CheckBox102.Location = New System.Drawing.Point(5, 65)
        CheckBox102.Name = "CheckBox102"
        CheckBox102.Size = New System.Drawing.Size(196, 23)
        CheckBox102.TabIndex = 7
        CheckBox102.Text = "- ТП, КТП и т.д.;"
        CheckBox102.UseVisualStyleBackColor = True
        '
        'CheckBox101
        '
        CheckBox101.AutoSize = True
        CheckBox101.Dock = System.Windows.Forms.DockStyle.Top
        CheckBox101.Enabled = False
        CheckBox101.Location = New System.Drawing.Point(5, 42)
        CheckBox101.Name = "CheckBox101"
        CheckBox101.Size = New System.Drawing.Size(196, 23)
        CheckBox101.TabIndex = 6
        CheckBox101.Text = "- кабельная муфта;"
        CheckBox101.UseVisualStyleBackColor = True
        '
        'CheckBox100
        '
        CheckBox100.AutoSize = True
        CheckBox100.Dock = System.Windows.Forms.DockStyle.Top
        CheckBox100.Enabled = False
        CheckBox100.Location = New System.Drawing.Point(5, 19)
        CheckBox100.Name = "CheckBox100"
        CheckBox100.Size = New System.Drawing.Size(196, 23)
        CheckBox100.TabIndex = 5
        CheckBox100.Text = "- разъединитель;"
        CheckBox100.UseVisualStyleBackColor = True
        '
        'Label36
        '
        Label36.AutoSize = True
        Label36.Dock = System.Windows.Forms.DockStyle.Top
        Label36.Enabled = False
        Label36.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label36.Location = New System.Drawing.Point(5, 0)
        Label36.Name = "Label36"
        Label36.Size = New System.Drawing.Size(161, 19)
        Label36.TabIndex = 0
    End Sub

End Class
