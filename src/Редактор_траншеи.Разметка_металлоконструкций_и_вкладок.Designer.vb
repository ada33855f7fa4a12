Partial Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart11()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Редактор_траншеи))
        Dim DataGridViewCellStyle243 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle247 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle240 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle241 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle242 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle246 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle244 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle245 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle248 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle251 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle253 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle249 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle250 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label58.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TextBox16M.BackColor = System.Drawing.Color.White
        Me.TextBox16M.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox16M.ForeColor = System.Drawing.Color.Black
        Me.TextBox16M.Location = New System.Drawing.Point(631, 1)
        Me.TextBox16M.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox16M.Name = "TextBox16M"
        Me.TextBox16M.Size = New System.Drawing.Size(68, 26)
        Me.TextBox16M.TabIndex = 122
        Me.TextBox16M.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Button4M.BackgroundImage = CType(resources.GetObject("Button4M.BackgroundImage"), System.Drawing.Image)
        Me.Button4M.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button4M.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button4M.Location = New System.Drawing.Point(701, 1)
        Me.Button4M.Margin = New System.Windows.Forms.Padding(1)
        Me.Button4M.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button4M.Name = "Button4M"
        Me.Button4M.Size = New System.Drawing.Size(27, 27)
        Me.Button4M.TabIndex = 120
        Me.ToolTip1.SetToolTip(Me.Button4M, "Добавить кабель!")
        Me.Button4M.UseVisualStyleBackColor = True
        Me.TableLayoutPanel48.ColumnCount = 8
        Me.TableLayoutPanel48.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 180.0!))
        Me.TableLayoutPanel48.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel48.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel48.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel48.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel48.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel48.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel48.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel48.Controls.Add(Me.Label95, 7, 0)
        Me.TableLayoutPanel48.Controls.Add(Me.Label59, 0, 0)
        Me.TableLayoutPanel48.Controls.Add(Me.ComboBox1M, 1, 0)
        Me.TableLayoutPanel48.Controls.Add(Me.Button25, 6, 0)
        Me.TableLayoutPanel48.Controls.Add(Me.Button26, 2, 0)
        Me.TableLayoutPanel48.Controls.Add(Me.Button27, 5, 0)
        Me.TableLayoutPanel48.Controls.Add(Me.Button28, 4, 0)
        Me.TableLayoutPanel48.Controls.Add(Me.Button29, 3, 0)
        Me.TableLayoutPanel48.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel48.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel48.Name = "TableLayoutPanel48"
        Me.TableLayoutPanel48.RowCount = 1
        Me.TableLayoutPanel48.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel48.Size = New System.Drawing.Size(1654, 30)
        Me.TableLayoutPanel48.TabIndex = 123
        Me.Label95.AutoSize = True
        Me.Label95.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label95.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label95.ForeColor = System.Drawing.Color.White
        Me.Label95.Location = New System.Drawing.Point(860, 1)
        Me.Label95.Margin = New System.Windows.Forms.Padding(1)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(510, 28)
        Me.Label95.TabIndex = 127
        Me.Label95.Text = "- разрез прокладки кабеля по металлоконструкции (без привязки к трассе)"
        Me.Label95.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label59.AutoSize = True
        Me.Label59.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label59.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label59.ForeColor = System.Drawing.Color.White
        Me.Label59.Location = New System.Drawing.Point(1, 1)
        Me.Label59.Margin = New System.Windows.Forms.Padding(1)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(135, 28)
        Me.Label59.TabIndex = 1
        Me.Label59.Text = "Название разреза:"
        Me.Label59.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ComboBox1M.BackColor = System.Drawing.Color.White
        Me.ComboBox1M.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox1M.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1M.DropDownWidth = 450
        Me.ComboBox1M.ForeColor = System.Drawing.Color.Black
        Me.ComboBox1M.FormattingEnabled = True
        Me.ComboBox1M.Location = New System.Drawing.Point(181, 1)
        Me.ComboBox1M.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox1M.Name = "ComboBox1M"
        Me.ComboBox1M.Size = New System.Drawing.Size(527, 27)
        Me.ComboBox1M.Sorted = True
        Me.ComboBox1M.TabIndex = 117
        Me.Button25.BackgroundImage = CType(resources.GetObject("Button25.BackgroundImage"), System.Drawing.Image)
        Me.Button25.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button25.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button25.Location = New System.Drawing.Point(830, 1)
        Me.Button25.Margin = New System.Windows.Forms.Padding(1)
        Me.Button25.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(27, 27)
        Me.Button25.TabIndex = 122
        Me.ToolTip1.SetToolTip(Me.Button25, "Первоначальное состояние котлована!")
        Me.Button25.UseVisualStyleBackColor = True
        Me.Button26.BackgroundImage = CType(resources.GetObject("Button26.BackgroundImage"), System.Drawing.Image)
        Me.Button26.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button26.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button26.Location = New System.Drawing.Point(710, 1)
        Me.Button26.Margin = New System.Windows.Forms.Padding(1)
        Me.Button26.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(27, 27)
        Me.Button26.TabIndex = 121
        Me.ToolTip1.SetToolTip(Me.Button26, "Добавить новый котлован!")
        Me.Button26.UseVisualStyleBackColor = True
        Me.Button27.BackgroundImage = CType(resources.GetObject("Button27.BackgroundImage"), System.Drawing.Image)
        Me.Button27.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button27.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button27.Location = New System.Drawing.Point(800, 1)
        Me.Button27.Margin = New System.Windows.Forms.Padding(1)
        Me.Button27.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New System.Drawing.Size(27, 27)
        Me.Button27.TabIndex = 120
        Me.ToolTip1.SetToolTip(Me.Button27, "Удалить!")
        Me.Button27.UseVisualStyleBackColor = True
        Me.Button28.BackgroundImage = CType(resources.GetObject("Button28.BackgroundImage"), System.Drawing.Image)
        Me.Button28.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button28.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button28.Location = New System.Drawing.Point(770, 1)
        Me.Button28.Margin = New System.Windows.Forms.Padding(1)
        Me.Button28.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button28.Name = "Button28"
        Me.Button28.Size = New System.Drawing.Size(27, 27)
        Me.Button28.TabIndex = 119
        Me.ToolTip1.SetToolTip(Me.Button28, "Сохранить котлован как!")
        Me.Button28.UseVisualStyleBackColor = True
        Me.Button29.BackgroundImage = CType(resources.GetObject("Button29.BackgroundImage"), System.Drawing.Image)
        Me.Button29.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button29.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button29.Location = New System.Drawing.Point(740, 1)
        Me.Button29.Margin = New System.Windows.Forms.Padding(1)
        Me.Button29.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button29.Name = "Button29"
        Me.Button29.Size = New System.Drawing.Size(27, 27)
        Me.Button29.TabIndex = 118
        Me.ToolTip1.SetToolTip(Me.Button29, "Сохранить изменения!")
        Me.Button29.UseVisualStyleBackColor = True
        Me.GroupBox12.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.GroupBox12.Controls.Add(Me.Button3MM)
        Me.GroupBox12.Controls.Add(Me.Button2MM)
        Me.GroupBox12.Controls.Add(Me.Button1MM)
        Me.GroupBox12.Controls.Add(Me.TextBox8MM)
        Me.GroupBox12.Controls.Add(Me.TextBox7MM)
        Me.GroupBox12.Controls.Add(Me.TextBox6MM)
        Me.GroupBox12.Controls.Add(Me.CheckBox6MM)
        Me.GroupBox12.Controls.Add(Me.TextBox5MM)
        Me.GroupBox12.Controls.Add(Me.CheckBox5MM)
        Me.GroupBox12.Controls.Add(Me.CheckBox4MM)
        Me.GroupBox12.Controls.Add(Me.TextBox4MM)
        Me.GroupBox12.Controls.Add(Me.CheckBox3MM)
        Me.GroupBox12.Controls.Add(Me.CheckBox1MM)
        Me.GroupBox12.Controls.Add(Me.CheckBox2MM)
        Me.GroupBox12.Controls.Add(Me.PictureBox3)
        Me.GroupBox12.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox12.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox12.ForeColor = System.Drawing.Color.White
        Me.GroupBox12.Location = New System.Drawing.Point(5, 5)
        Me.GroupBox12.MaximumSize = New System.Drawing.Size(260, 140)
        Me.GroupBox12.MinimumSize = New System.Drawing.Size(260, 140)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(260, 140)
        Me.GroupBox12.TabIndex = 120
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Параметры для построения трассы:"
        Me.GroupBox12.Visible = False
        Me.Button3MM.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Button3MM.BackColor = System.Drawing.Color.White
        Me.Button3MM.BackgroundImage = CType(resources.GetObject("Button3MM.BackgroundImage"), System.Drawing.Image)
        Me.Button3MM.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button3MM.Location = New System.Drawing.Point(219, 82)
        Me.Button3MM.Name = "Button3MM"
        Me.Button3MM.Size = New System.Drawing.Size(30, 20)
        Me.Button3MM.TabIndex = 55
        Me.Button3MM.Tag = "1"
        Me.Button3MM.UseVisualStyleBackColor = False
        Me.Button3MM.Visible = False
        Me.Button2MM.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Button2MM.BackColor = System.Drawing.Color.White
        Me.Button2MM.BackgroundImage = CType(resources.GetObject("Button2MM.BackgroundImage"), System.Drawing.Image)
        Me.Button2MM.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button2MM.Location = New System.Drawing.Point(138, 82)
        Me.Button2MM.Name = "Button2MM"
        Me.Button2MM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Button2MM.Size = New System.Drawing.Size(30, 20)
        Me.Button2MM.TabIndex = 55
        Me.Button2MM.Tag = "1"
        Me.Button2MM.UseVisualStyleBackColor = False
        Me.Button2MM.Visible = False
        Me.Button1MM.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Button1MM.BackColor = System.Drawing.Color.White
        Me.Button1MM.BackgroundImage = CType(resources.GetObject("Button1MM.BackgroundImage"), System.Drawing.Image)
        Me.Button1MM.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button1MM.Location = New System.Drawing.Point(56, 82)
        Me.Button1MM.Name = "Button1MM"
        Me.Button1MM.Size = New System.Drawing.Size(30, 20)
        Me.Button1MM.TabIndex = 54
        Me.Button1MM.Tag = "1"
        Me.Button1MM.UseVisualStyleBackColor = False
        Me.Button1MM.Visible = False
        Me.TextBox8MM.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox8MM.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TextBox8MM.Font = New System.Drawing.Font("Times New Roman", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox8MM.ForeColor = System.Drawing.Color.White
        Me.TextBox8MM.Location = New System.Drawing.Point(195, 29)
        Me.TextBox8MM.Name = "TextBox8MM"
        Me.TextBox8MM.Size = New System.Drawing.Size(34, 21)
        Me.TextBox8MM.TabIndex = 56
        Me.TextBox8MM.Text = "0,5"
        Me.TextBox8MM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox8MM.Visible = False
        Me.TextBox7MM.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox7MM.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TextBox7MM.Font = New System.Drawing.Font("Times New Roman", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox7MM.ForeColor = System.Drawing.Color.White
        Me.TextBox7MM.Location = New System.Drawing.Point(113, 29)
        Me.TextBox7MM.Name = "TextBox7MM"
        Me.TextBox7MM.Size = New System.Drawing.Size(34, 21)
        Me.TextBox7MM.TabIndex = 56
        Me.TextBox7MM.Text = "0,5"
        Me.TextBox7MM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox7MM.Visible = False
        Me.TextBox6MM.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox6MM.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TextBox6MM.Font = New System.Drawing.Font("Times New Roman", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox6MM.ForeColor = System.Drawing.Color.White
        Me.TextBox6MM.Location = New System.Drawing.Point(32, 29)
        Me.TextBox6MM.Name = "TextBox6MM"
        Me.TextBox6MM.Size = New System.Drawing.Size(34, 21)
        Me.TextBox6MM.TabIndex = 55
        Me.TextBox6MM.Text = "0,5"
        Me.TextBox6MM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox6MM.Visible = False
        Me.CheckBox6MM.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CheckBox6MM.AutoSize = True
        Me.CheckBox6MM.ForeColor = System.Drawing.Color.Black
        Me.CheckBox6MM.Location = New System.Drawing.Point(185, 84)
        Me.CheckBox6MM.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox6MM.Name = "CheckBox6MM"
        Me.CheckBox6MM.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox6MM.TabIndex = 58
        Me.CheckBox6MM.UseVisualStyleBackColor = True
        Me.CheckBox6MM.Visible = False
        Me.TextBox5MM.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox5MM.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TextBox5MM.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox5MM.ForeColor = System.Drawing.Color.White
        Me.TextBox5MM.Location = New System.Drawing.Point(168, 104)
        Me.TextBox5MM.Name = "TextBox5MM"
        Me.TextBox5MM.Size = New System.Drawing.Size(50, 22)
        Me.TextBox5MM.TabIndex = 59
        Me.TextBox5MM.Text = "1"
        Me.TextBox5MM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox5MM.Visible = False
        Me.CheckBox5MM.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CheckBox5MM.AutoSize = True
        Me.CheckBox5MM.ForeColor = System.Drawing.Color.Black
        Me.CheckBox5MM.Location = New System.Drawing.Point(21, 84)
        Me.CheckBox5MM.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox5MM.Name = "CheckBox5MM"
        Me.CheckBox5MM.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox5MM.TabIndex = 57
        Me.CheckBox5MM.UseVisualStyleBackColor = True
        Me.CheckBox5MM.Visible = False
        Me.CheckBox4MM.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CheckBox4MM.AutoSize = True
        Me.CheckBox4MM.ForeColor = System.Drawing.Color.Black
        Me.CheckBox4MM.Location = New System.Drawing.Point(103, 84)
        Me.CheckBox4MM.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox4MM.Name = "CheckBox4MM"
        Me.CheckBox4MM.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox4MM.TabIndex = 56
        Me.CheckBox4MM.UseVisualStyleBackColor = True
        Me.TextBox4MM.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox4MM.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TextBox4MM.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox4MM.ForeColor = System.Drawing.Color.White
        Me.TextBox4MM.Location = New System.Drawing.Point(86, 104)
        Me.TextBox4MM.Name = "TextBox4MM"
        Me.TextBox4MM.Size = New System.Drawing.Size(50, 22)
        Me.TextBox4MM.TabIndex = 54
        Me.TextBox4MM.Text = "1"
        Me.TextBox4MM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox4MM.Visible = False
        Me.CheckBox3MM.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CheckBox3MM.AutoSize = True
        Me.CheckBox3MM.ForeColor = System.Drawing.Color.Black
        Me.CheckBox3MM.Location = New System.Drawing.Point(226, 108)
        Me.CheckBox3MM.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox3MM.Name = "CheckBox3MM"
        Me.CheckBox3MM.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox3MM.TabIndex = 55
        Me.CheckBox3MM.UseVisualStyleBackColor = True
        Me.CheckBox1MM.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CheckBox1MM.AutoSize = True
        Me.CheckBox1MM.ForeColor = System.Drawing.Color.Black
        Me.CheckBox1MM.Location = New System.Drawing.Point(63, 108)
        Me.CheckBox1MM.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox1MM.Name = "CheckBox1MM"
        Me.CheckBox1MM.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox1MM.TabIndex = 55
        Me.CheckBox1MM.UseVisualStyleBackColor = True
        Me.CheckBox2MM.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CheckBox2MM.AutoSize = True
        Me.CheckBox2MM.Checked = True
        Me.CheckBox2MM.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox2MM.Enabled = False
        Me.CheckBox2MM.ForeColor = System.Drawing.Color.Black
        Me.CheckBox2MM.Location = New System.Drawing.Point(144, 108)
        Me.CheckBox2MM.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox2MM.Name = "CheckBox2MM"
        Me.CheckBox2MM.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox2MM.TabIndex = 54
        Me.CheckBox2MM.UseVisualStyleBackColor = True
        Me.PictureBox3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PictureBox3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(4, 17)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(254, 121)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox3.TabIndex = 0
        Me.PictureBox3.TabStop = False
        Me.PictureBox1M.BackColor = System.Drawing.Color.White
        Me.PictureBox1M.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1M.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1M.Name = "PictureBox1M"
        Me.PictureBox1M.Size = New System.Drawing.Size(794, 344)
        Me.PictureBox1M.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1M.TabIndex = 16
        Me.PictureBox1M.TabStop = False
        Me.Button30.BackColor = System.Drawing.Color.White
        Me.Button30.BackgroundImage = CType(resources.GetObject("Button30.BackgroundImage"), System.Drawing.Image)
        Me.Button30.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button30.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button30.Location = New System.Drawing.Point(1, 1)
        Me.Button30.Margin = New System.Windows.Forms.Padding(1)
        Me.Button30.Name = "Button30"
        Me.Button30.Size = New System.Drawing.Size(28, 28)
        Me.Button30.TabIndex = 119
        Me.ToolTip1.SetToolTip(Me.Button30, "Открыть чертеж dwg!")
        Me.Button30.UseVisualStyleBackColor = False
        Me.Button30.Visible = False
        Me.Button11M.BackColor = System.Drawing.Color.White
        Me.Button11M.BackgroundImage = CType(resources.GetObject("Button11M.BackgroundImage"), System.Drawing.Image)
        Me.Button11M.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button11M.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button11M.Location = New System.Drawing.Point(1, 255)
        Me.Button11M.Margin = New System.Windows.Forms.Padding(1)
        Me.Button11M.Name = "Button11M"
        Me.Button11M.Size = New System.Drawing.Size(28, 28)
        Me.Button11M.TabIndex = 117
        Me.ToolTip1.SetToolTip(Me.Button11M, "Добавить/обновить изображение траншеи!")
        Me.Button11M.UseVisualStyleBackColor = False
        Me.Button12M.BackColor = System.Drawing.Color.White
        Me.Button12M.BackgroundImage = CType(resources.GetObject("Button12M.BackgroundImage"), System.Drawing.Image)
        Me.Button12M.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button12M.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button12M.Location = New System.Drawing.Point(1, 315)
        Me.Button12M.Margin = New System.Windows.Forms.Padding(1)
        Me.Button12M.Name = "Button12M"
        Me.Button12M.Size = New System.Drawing.Size(28, 28)
        Me.Button12M.TabIndex = 118
        Me.Button12M.UseVisualStyleBackColor = False
        Me.Button10M.BackColor = System.Drawing.Color.White
        Me.Button10M.BackgroundImage = CType(resources.GetObject("Button10M.BackgroundImage"), System.Drawing.Image)
        Me.Button10M.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button10M.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button10M.Location = New System.Drawing.Point(1, 285)
        Me.Button10M.Margin = New System.Windows.Forms.Padding(1)
        Me.Button10M.Name = "Button10M"
        Me.Button10M.Size = New System.Drawing.Size(28, 28)
        Me.Button10M.TabIndex = 116
        Me.ToolTip1.SetToolTip(Me.Button10M, "Удалить изображение траншеи!")
        Me.Button10M.UseVisualStyleBackColor = False
        Me.DataGridView2M.AllowUserToAddRows = False
        Me.DataGridView2M.AllowUserToDeleteRows = False
        Me.DataGridView2M.AllowUserToResizeRows = False
        DataGridViewCellStyle243.BackColor = System.Drawing.Color.White
        Me.DataGridView2M.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle243
        Me.DataGridView2M.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView2M.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView2M.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle247.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle247.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle247.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle247.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle247.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle247.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle247.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView2M.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle247
        Me.DataGridView2M.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2M.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn67, Me.DataGridViewTextBoxColumn68, Me.DataGridViewCheckBoxColumn11, Me.DataGridViewTextBoxColumn80, Me.DataGridViewTextBoxColumn81, Me.DataGridViewTextBoxColumn86, Me.DataGridViewTextBoxColumn82, Me.DataGridViewCheckBoxColumn12, Me.DataGridViewTextBoxColumn83, Me.DataGridViewImageColumn13, Me.DataGridViewTextBoxColumn84, Me.DataGridViewTextBoxColumn85, Me.DataGridViewTextBoxColumn69, Me.DataGridViewImageColumn16})
        DataGridViewCellStyle240.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle240.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle240.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle240.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle240.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle240.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle240.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView2M.DefaultCellStyle = DataGridViewCellStyle240
        Me.DataGridView2M.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView2M.EnableHeadersVisualStyles = False
        Me.DataGridView2M.GridColor = System.Drawing.Color.Black
        Me.DataGridView2M.Location = New System.Drawing.Point(3, 453)
        Me.DataGridView2M.Name = "DataGridView2M"
        Me.DataGridView2M.RowHeadersVisible = False
        Me.DataGridView2M.RowHeadersWidth = 10
        DataGridViewCellStyle241.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle241.BackColor = System.Drawing.Color.White
        Me.DataGridView2M.RowsDefaultCellStyle = DataGridViewCellStyle241
        Me.DataGridView2M.Size = New System.Drawing.Size(1654, 181)
        Me.DataGridView2M.TabIndex = 116
        DataGridViewCellStyle242.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle242.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle242.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn67.DefaultCellStyle = DataGridViewCellStyle242
        Me.DataGridViewTextBoxColumn67.Frozen = True
        Me.DataGridViewTextBoxColumn67.HeaderText = "№"
        Me.DataGridViewTextBoxColumn67.Name = "DataGridViewTextBoxColumn67"
        Me.DataGridViewTextBoxColumn67.ReadOnly = True
        Me.DataGridViewTextBoxColumn67.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn67.ToolTipText = "Номер участка"
        Me.DataGridViewTextBoxColumn67.Width = 40
        Me.DataGridViewTextBoxColumn68.ContextMenuStrip = Me.ContextMenuStrip17
        DataGridViewCellStyle246.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle246.NullValue = Nothing
        Me.DataGridViewTextBoxColumn68.DefaultCellStyle = DataGridViewCellStyle246
        Me.DataGridViewTextBoxColumn68.Frozen = True
        Me.DataGridViewTextBoxColumn68.HeaderText = "Итоговая спецификация"
        Me.DataGridViewTextBoxColumn68.Name = "DataGridViewTextBoxColumn68"
        Me.DataGridViewTextBoxColumn68.ReadOnly = True
        Me.DataGridViewTextBoxColumn68.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn68.ToolTipText = "Наименование позиции"
        Me.DataGridViewTextBoxColumn68.Width = 400
        Me.ContextMenuStrip17.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip17.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip17.Size = New System.Drawing.Size(61, 4)
        Me.DataGridViewCheckBoxColumn11.HeaderText = ""
        Me.DataGridViewCheckBoxColumn11.Name = "DataGridViewCheckBoxColumn11"
        Me.DataGridViewCheckBoxColumn11.ToolTipText = "Использование в спецификации"
        Me.DataGridViewCheckBoxColumn11.Width = 30
        DataGridViewCellStyle244.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle244.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.DataGridViewTextBoxColumn80.DefaultCellStyle = DataGridViewCellStyle244
        Me.DataGridViewTextBoxColumn80.HeaderText = "N"
        Me.DataGridViewTextBoxColumn80.Name = "DataGridViewTextBoxColumn80"
        Me.DataGridViewTextBoxColumn80.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn80.ToolTipText = "Количество"
        Me.DataGridViewTextBoxColumn80.Width = 60
        DataGridViewCellStyle245.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn81.DefaultCellStyle = DataGridViewCellStyle245
        Me.DataGridViewTextBoxColumn81.HeaderText = "Ед.изм."
        Me.DataGridViewTextBoxColumn81.Name = "DataGridViewTextBoxColumn81"
        Me.DataGridViewTextBoxColumn81.ReadOnly = True
        Me.DataGridViewTextBoxColumn81.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn81.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn81.ToolTipText = "Единица измерения"
        Me.DataGridViewTextBoxColumn81.Width = 70
        DataGridViewCellStyle248.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle248.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.DataGridViewTextBoxColumn86.DefaultCellStyle = DataGridViewCellStyle248
        Me.DataGridViewTextBoxColumn86.HeaderText = "Через, м"
        Me.DataGridViewTextBoxColumn86.Name = "DataGridViewTextBoxColumn86"
        Me.DataGridViewTextBoxColumn86.ReadOnly = True
        Me.DataGridViewTextBoxColumn86.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn82.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn82.ContextMenuStrip = Me.ContextMenuStrip16
        DataGridViewCellStyle251.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle251.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.DataGridViewTextBoxColumn82.DefaultCellStyle = DataGridViewCellStyle251
        Me.DataGridViewTextBoxColumn82.HeaderText = "Объемы работ"
        Me.DataGridViewTextBoxColumn82.Name = "DataGridViewTextBoxColumn82"
        Me.DataGridViewTextBoxColumn82.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn82.ToolTipText = "Наименование для объема работ"
        Me.ContextMenuStrip16.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip16.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip16.Size = New System.Drawing.Size(61, 4)
        Me.DataGridViewCheckBoxColumn12.HeaderText = ""
        Me.DataGridViewCheckBoxColumn12.Name = "DataGridViewCheckBoxColumn12"
        Me.DataGridViewCheckBoxColumn12.ToolTipText = "Использование в ведомости объемов"
        Me.DataGridViewCheckBoxColumn12.Width = 30
        DataGridViewCellStyle253.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle253.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.DataGridViewTextBoxColumn83.DefaultCellStyle = DataGridViewCellStyle253
        Me.DataGridViewTextBoxColumn83.HeaderText = "Раздел"
        Me.DataGridViewTextBoxColumn83.Name = "DataGridViewTextBoxColumn83"
        Me.DataGridViewTextBoxColumn83.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn83.ToolTipText = "Раздел спецификации"
        Me.DataGridViewTextBoxColumn83.Width = 250
        DataGridViewCellStyle249.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle249.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle249.NullValue = Nothing
        Me.DataGridViewImageColumn13.DefaultCellStyle = DataGridViewCellStyle249
        Me.DataGridViewImageColumn13.HeaderText = ""
        Me.DataGridViewImageColumn13.Image = CType(resources.GetObject("DataGridViewImageColumn13.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn13.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn13.Name = "DataGridViewImageColumn13"
        Me.DataGridViewImageColumn13.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn13.ToolTipText = "Удалить строку"
        Me.DataGridViewImageColumn13.Width = 30
        Me.DataGridViewTextBoxColumn84.HeaderText = "Тип"
        Me.DataGridViewTextBoxColumn84.Name = "DataGridViewTextBoxColumn84"
        Me.DataGridViewTextBoxColumn84.Visible = False
        Me.DataGridViewTextBoxColumn85.HeaderText = "Column5"
        Me.DataGridViewTextBoxColumn85.Name = "DataGridViewTextBoxColumn85"
        Me.DataGridViewTextBoxColumn85.Visible = False
        DataGridViewCellStyle250.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn69.DefaultCellStyle = DataGridViewCellStyle250
        Me.DataGridViewTextBoxColumn69.HeaderText = "Sрасч, мм2"
        Me.DataGridViewTextBoxColumn69.Name = "DataGridViewTextBoxColumn69"
        Me.DataGridViewTextBoxColumn69.ReadOnly = True
        Me.DataGridViewTextBoxColumn69.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn69.ToolTipText = "Расчетная площадь"
        Me.DataGridViewTextBoxColumn69.Visible = False
        Me.DataGridViewImageColumn16.HeaderText = ""
        Me.DataGridViewImageColumn16.Image = CType(resources.GetObject("DataGridViewImageColumn16.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn16.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn16.Name = "DataGridViewImageColumn16"
        Me.DataGridViewImageColumn16.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn16.ToolTipText = "Информация по позиции"
        Me.DataGridViewImageColumn16.Width = 30
        Me.ToolTip1.IsBalloon = True
        Me.TabControl100.Controls.Add(Me.TabPage13)
        Me.TabControl100.Controls.Add(Me.TabPage14)
        Me.TabControl100.Controls.Add(Me.TabPage15)
        Me.TabControl100.Controls.Add(Me.TabPage16)
        Me.TabControl100.Controls.Add(Me.TabPage17)
        Me.TabControl100.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl100.Location = New System.Drawing.Point(0, 30)
        Me.TabControl100.Name = "TabControl100"
        Me.TabControl100.SelectedIndex = 0
        Me.TabControl100.Size = New System.Drawing.Size(1684, 739)
        Me.TabControl100.TabIndex = 26
        Me.TabPage13.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TabPage13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage13.Controls.Add(Me.TabControl101)
        Me.TabPage13.Controls.Add(Me.ToolStrip3)
        Me.TabPage13.Location = New System.Drawing.Point(4, 28)
        Me.TabPage13.Name = "TabPage13"
        Me.TabPage13.Size = New System.Drawing.Size(1676, 707)
        Me.TabPage13.TabIndex = 0
        Me.TabPage13.Text = "Прокладка кабельной линии"
        Me.TabControl101.Controls.Add(Me.TabPage18)
        Me.TabControl101.Controls.Add(Me.TabPage19)
        Me.TabControl101.Controls.Add(Me.TabPage20)
        Me.TabControl101.Controls.Add(Me.TabPage21)
        Me.TabControl101.Controls.Add(Me.TabPage22)
        Me.TabControl101.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl101.Location = New System.Drawing.Point(0, 30)
        Me.TabControl101.Name = "TabControl101"
        Me.TabControl101.SelectedIndex = 0
        Me.TabControl101.Size = New System.Drawing.Size(1672, 673)
        Me.TabControl101.TabIndex = 27
        Me.TabPage18.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TabPage18.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage18.Controls.Add(Me.DataGridView2)
        Me.TabPage18.Controls.Add(Me.TabControl3)
        Me.TabPage18.Controls.Add(Me.TableLayoutPanel1)
        Me.TabPage18.Location = New System.Drawing.Point(4, 28)
        Me.TabPage18.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage18.Name = "TabPage18"
        Me.TabPage18.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage18.Size = New System.Drawing.Size(1664, 641)
        Me.TabPage18.TabIndex = 0
        Me.TabPage18.Text = "Открытая траншея"
        Me.TabControl3.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TabControl3.Controls.Add(Me.TabPage23)
        Me.TabControl3.Controls.Add(Me.TabPage24)
        Me.TabControl3.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabControl3.Location = New System.Drawing.Point(3, 33)
        Me.TabControl3.Name = "TabControl3"
        Me.TabControl3.SelectedIndex = 0
        Me.TabControl3.Size = New System.Drawing.Size(1654, 420)
        Me.TabControl3.TabIndex = 118
        Me.TabPage23.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TabPage23.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage23.Controls.Add(Me.SplitContainer1)
        Me.TabPage23.Location = New System.Drawing.Point(4, 4)
        Me.TabPage23.Name = "TabPage23"
        Me.TabPage23.Size = New System.Drawing.Size(1646, 388)
        Me.TabPage23.TabIndex = 0
        Me.TabPage23.Text = "Основные параметры"
        Me.TabPage24.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TabPage24.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage24.Controls.Add(Me.SplitContainer3)
        Me.TabPage24.Location = New System.Drawing.Point(4, 4)
        Me.TabPage24.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage24.Name = "TabPage24"
        Me.TabPage24.Size = New System.Drawing.Size(1646, 388)
        Me.TabPage24.TabIndex = 1
        Me.TabPage24.Text = "Заполнение/редактирование спецификации"
        Me.SplitContainer3.BackColor = System.Drawing.Color.White
        Me.SplitContainer3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SplitContainer3.Panel1.Controls.Add(Me.ToolStrip5)
        Me.SplitContainer3.Panel1.Controls.Add(Me.GroupBox2)
        Me.SplitContainer3.Panel1.Controls.Add(Me.GroupBox1)
        Me.SplitContainer3.Panel1.Padding = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.SplitContainer3.Panel1MinSize = 300
        Me.SplitContainer3.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SplitContainer3.Panel2.Controls.Add(Me.DataGridView1)
        Me.SplitContainer3.Panel2.Controls.Add(Me.ToolStrip6)
        Me.SplitContainer3.Panel2MinSize = 300
        Me.SplitContainer3.Size = New System.Drawing.Size(1642, 384)
        Me.SplitContainer3.SplitterDistance = 750
        Me.SplitContainer3.SplitterWidth = 3
        Me.SplitContainer3.TabIndex = 116
        Me.ToolStrip5.AutoSize = False
        Me.ToolStrip5.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ToolStrip5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip5.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip5.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton3, Me.ToolStripButton4})
        Me.ToolStrip5.Location = New System.Drawing.Point(5, 350)
        Me.ToolStrip5.Name = "ToolStrip5"
        Me.ToolStrip5.Size = New System.Drawing.Size(736, 30)
        Me.ToolStrip5.TabIndex = 130
        Me.ToolStrip5.Text = "ToolStrip5"
        Me.ToolStripButton3.AutoSize = False
        Me.ToolStripButton3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ToolStripButton3.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Margin = New System.Windows.Forms.Padding(3, 1, 2, 2)
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ToolStripButton3.Size = New System.Drawing.Size(90, 23)
        Me.ToolStripButton3.Text = "ДОБАВИТЬ"
        Me.ToolStripButton3.ToolTipText = "Добавить к спецификации!"
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), System.Drawing.Image)
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(23, 27)
        Me.ToolStripButton4.Text = "Очистить спецификацию выбранного участка!"
        Me.ToolStrip6.AutoSize = False
        Me.ToolStrip6.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ToolStrip6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip6.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip6.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton5, Me.ToolStripSeparator1, Me.ToolStripButton6})
        Me.ToolStrip6.Location = New System.Drawing.Point(0, 350)
        Me.ToolStrip6.Name = "ToolStrip6"
        Me.ToolStrip6.Size = New System.Drawing.Size(885, 30)
        Me.ToolStrip6.TabIndex = 131
        Me.ToolStrip6.Text = "ToolStrip6"
        Me.ToolStripButton5.AutoSize = False
        Me.ToolStripButton5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ToolStripButton5.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButton5.Image = CType(resources.GetObject("ToolStripButton5.Image"), System.Drawing.Image)
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton5.Margin = New System.Windows.Forms.Padding(3, 1, 2, 2)
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ToolStripButton5.Size = New System.Drawing.Size(65, 23)
        Me.ToolStripButton5.Text = "ВВЕРХ"
        Me.ToolStripButton5.ToolTipText = "Строка вверх!"
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Padding = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 30)
        Me.ToolStripButton6.AutoSize = False
        Me.ToolStripButton6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ToolStripButton6.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButton6.Image = CType(resources.GetObject("ToolStripButton6.Image"), System.Drawing.Image)
        Me.ToolStripButton6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton6.Margin = New System.Windows.Forms.Padding(3, 1, 2, 2)
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ToolStripButton6.Size = New System.Drawing.Size(65, 23)
        Me.ToolStripButton6.Text = "ВНИЗ"
        Me.ToolStripButton6.ToolTipText = "Строка вниз!"
        Me.TabPage19.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TabPage19.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage19.Controls.Add(Me.DataGridView2T)
        Me.TabPage19.Controls.Add(Me.TabControl4)
        Me.TabPage19.Controls.Add(Me.TableLayoutPanel3)
        Me.TabPage19.Location = New System.Drawing.Point(4, 28)
        Me.TabPage19.Name = "TabPage19"
        Me.TabPage19.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage19.Size = New System.Drawing.Size(1664, 641)
        Me.TabPage19.TabIndex = 1
        Me.TabPage19.Text = "Пересечение коммуникации"
        Me.TabControl4.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TabControl4.Controls.Add(Me.TabPage25)
        Me.TabControl4.Controls.Add(Me.TabPage29)
        Me.TabControl4.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabControl4.Location = New System.Drawing.Point(3, 33)
        Me.TabControl4.Name = "TabControl4"
        Me.TabControl4.SelectedIndex = 0
        Me.TabControl4.Size = New System.Drawing.Size(1654, 420)
        Me.TabControl4.TabIndex = 120
        Me.TabPage25.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TabPage25.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage25.Controls.Add(Me.SplitContainer10)
        Me.TabPage25.Location = New System.Drawing.Point(4, 4)
        Me.TabPage25.Name = "TabPage25"
        Me.TabPage25.Size = New System.Drawing.Size(1646, 388)
        Me.TabPage25.TabIndex = 0
        Me.TabPage25.Text = "Основные параметры"
        Me.SplitContainer10.BackColor = System.Drawing.Color.White
        Me.SplitContainer10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer10.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer10.Name = "SplitContainer10"
        Me.SplitContainer10.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SplitContainer10.Panel1.Controls.Add(Me.TableLayoutPanel78)
        Me.SplitContainer10.Panel1.Controls.Add(Me.TableLayoutPanel79)
        Me.SplitContainer10.Panel1.Controls.Add(Me.TableLayoutPanel80)
        Me.SplitContainer10.Panel1.Controls.Add(Me.TableLayoutPanel81)
        Me.SplitContainer10.Panel1.Controls.Add(Me.TableLayoutPanel82)
        Me.SplitContainer10.Panel1.Padding = New System.Windows.Forms.Padding(5)
        Me.SplitContainer10.Panel1MinSize = 250
        Me.SplitContainer10.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SplitContainer10.Panel2.Controls.Add(Me.TabControl5)
        Me.SplitContainer10.Panel2MinSize = 250
        Me.SplitContainer10.Size = New System.Drawing.Size(1642, 384)
        Me.SplitContainer10.SplitterDistance = 799
        Me.SplitContainer10.SplitterWidth = 3
        Me.SplitContainer10.TabIndex = 0
        Me.TableLayoutPanel78.ColumnCount = 2
        Me.TableLayoutPanel78.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 350.0!))
        Me.TableLayoutPanel78.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel78.Controls.Add(Me.TextBox34T, 0, 0)
        Me.TableLayoutPanel78.Controls.Add(Me.Label82, 0, 0)
        Me.TableLayoutPanel78.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel78.Location = New System.Drawing.Point(5, 125)
        Me.TableLayoutPanel78.Name = "TableLayoutPanel78"
        Me.TableLayoutPanel78.RowCount = 1
        Me.TableLayoutPanel78.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel78.Size = New System.Drawing.Size(785, 30)
        Me.TableLayoutPanel78.TabIndex = 147
        Me.TextBox34T.BackColor = System.Drawing.Color.White
        Me.TextBox34T.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox34T.ForeColor = System.Drawing.Color.Black
        Me.TextBox34T.Location = New System.Drawing.Point(351, 1)
        Me.TextBox34T.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox34T.Name = "TextBox34T"
        Me.TextBox34T.Size = New System.Drawing.Size(433, 26)
        Me.TextBox34T.TabIndex = 119
        Me.Label82.AutoSize = True
        Me.Label82.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label82.ForeColor = System.Drawing.Color.White
        Me.Label82.Location = New System.Drawing.Point(1, 1)
        Me.Label82.Margin = New System.Windows.Forms.Padding(1)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(161, 28)
        Me.Label82.TabIndex = 116
        Me.Label82.Text = "5. Описание и прочее:"
        Me.Label82.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.TableLayoutPanel79.ColumnCount = 2
        Me.TableLayoutPanel79.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 350.0!))
        Me.TableLayoutPanel79.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel79.Controls.Add(Me.TextBox33T, 0, 0)
        Me.TableLayoutPanel79.Controls.Add(Me.Label83, 0, 0)
        Me.TableLayoutPanel79.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel79.Location = New System.Drawing.Point(5, 95)
        Me.TableLayoutPanel79.Name = "TableLayoutPanel79"
        Me.TableLayoutPanel79.RowCount = 1
        Me.TableLayoutPanel79.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel79.Size = New System.Drawing.Size(785, 30)
        Me.TableLayoutPanel79.TabIndex = 146
        Me.TextBox33T.BackColor = System.Drawing.Color.White
        Me.TextBox33T.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox33T.ForeColor = System.Drawing.Color.Black
        Me.TextBox33T.Location = New System.Drawing.Point(351, 1)
        Me.TextBox33T.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox33T.Name = "TextBox33T"
        Me.TextBox33T.Size = New System.Drawing.Size(433, 26)
        Me.TextBox33T.TabIndex = 119
        Me.Label83.AutoSize = True
        Me.Label83.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label83.ForeColor = System.Drawing.Color.White
        Me.Label83.Location = New System.Drawing.Point(1, 1)
        Me.Label83.Margin = New System.Windows.Forms.Padding(1)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(190, 28)
        Me.Label83.TabIndex = 116
        Me.Label83.Text = "4. Типовой альбом/проект:"
        Me.Label83.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.TableLayoutPanel80.ColumnCount = 2
        Me.TableLayoutPanel80.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 350.0!))
        Me.TableLayoutPanel80.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel80.Controls.Add(Me.TextBox32T, 0, 0)
        Me.TableLayoutPanel80.Controls.Add(Me.Label84, 0, 0)
        Me.TableLayoutPanel80.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel80.Location = New System.Drawing.Point(5, 65)
        Me.TableLayoutPanel80.Name = "TableLayoutPanel80"
        Me.TableLayoutPanel80.RowCount = 1
        Me.TableLayoutPanel80.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel80.Size = New System.Drawing.Size(785, 30)
        Me.TableLayoutPanel80.TabIndex = 145
        Me.TextBox32T.BackColor = System.Drawing.Color.White
        Me.TextBox32T.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox32T.ForeColor = System.Drawing.Color.Black
        Me.TextBox32T.Location = New System.Drawing.Point(351, 1)
        Me.TextBox32T.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox32T.Name = "TextBox32T"
        Me.TextBox32T.Size = New System.Drawing.Size(433, 26)
        Me.TextBox32T.TabIndex = 119
        Me.Label84.AutoSize = True
        Me.Label84.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label84.ForeColor = System.Drawing.Color.White
        Me.Label84.Location = New System.Drawing.Point(1, 1)
        Me.Label84.Margin = New System.Windows.Forms.Padding(1)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(301, 28)
        Me.Label84.TabIndex = 116
        Me.Label84.Text = "3. Наименование траншеи для ведомостей:"
        Me.Label84.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.TableLayoutPanel81.ColumnCount = 2
        Me.TableLayoutPanel81.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 350.0!))
        Me.TableLayoutPanel81.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel81.Controls.Add(Me.ComboBox31T, 0, 0)
        Me.TableLayoutPanel81.Controls.Add(Me.Label85, 0, 0)
        Me.TableLayoutPanel81.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel81.Location = New System.Drawing.Point(5, 35)
        Me.TableLayoutPanel81.Name = "TableLayoutPanel81"
        Me.TableLayoutPanel81.RowCount = 1
        Me.TableLayoutPanel81.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel81.Size = New System.Drawing.Size(785, 30)
        Me.TableLayoutPanel81.TabIndex = 144
        Me.ComboBox31T.BackColor = System.Drawing.Color.White
        Me.ComboBox31T.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox31T.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox31T.ForeColor = System.Drawing.Color.Black
        Me.ComboBox31T.FormattingEnabled = True
        Me.ComboBox31T.Items.AddRange(New Object() {"0,4 кВ", "6-10 кВ", "20 кВ", "35 кВ", "110 кВ", "220 кВ", "500 кВ", "Наружное освещение"})
        Me.ComboBox31T.Location = New System.Drawing.Point(351, 1)
        Me.ComboBox31T.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox31T.Name = "ComboBox31T"
        Me.ComboBox31T.Size = New System.Drawing.Size(433, 27)
        Me.ComboBox31T.TabIndex = 117
        Me.Label85.AutoSize = True
        Me.Label85.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label85.ForeColor = System.Drawing.Color.White
        Me.Label85.Location = New System.Drawing.Point(1, 1)
        Me.Label85.Margin = New System.Windows.Forms.Padding(1)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(247, 28)
        Me.Label85.TabIndex = 116
        Me.Label85.Text = "2. Категория/напряжение траншеи:"
        Me.Label85.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.TableLayoutPanel82.ColumnCount = 2
        Me.TableLayoutPanel82.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 350.0!))
        Me.TableLayoutPanel82.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel82.Controls.Add(Me.TextBox30T, 0, 0)
        Me.TableLayoutPanel82.Controls.Add(Me.Label86, 0, 0)
        Me.TableLayoutPanel82.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel82.Location = New System.Drawing.Point(5, 5)
        Me.TableLayoutPanel82.Name = "TableLayoutPanel82"
        Me.TableLayoutPanel82.RowCount = 1
        Me.TableLayoutPanel82.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel82.Size = New System.Drawing.Size(785, 30)
        Me.TableLayoutPanel82.TabIndex = 143
        Me.TextBox30T.BackColor = System.Drawing.Color.White
        Me.TextBox30T.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox30T.ForeColor = System.Drawing.Color.Black
        Me.TextBox30T.Location = New System.Drawing.Point(351, 1)
        Me.TextBox30T.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox30T.Name = "TextBox30T"
        Me.TextBox30T.Size = New System.Drawing.Size(433, 26)
        Me.TextBox30T.TabIndex = 119
        Me.Label86.AutoSize = True
        Me.Label86.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label86.ForeColor = System.Drawing.Color.White
        Me.Label86.Location = New System.Drawing.Point(1, 1)
        Me.Label86.Margin = New System.Windows.Forms.Padding(1)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(191, 28)
        Me.Label86.TabIndex = 116
    End Sub
End Class
