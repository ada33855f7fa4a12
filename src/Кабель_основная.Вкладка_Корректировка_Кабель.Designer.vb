Partial Class Кабель_основная
    Inherits System.Windows.Forms.Form

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Кабель_основная))
        Dim DataGridViewCellStyle222 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle223 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle224 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle225 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle222.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle222.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle222.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle222.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle222.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle222.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle222.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView4.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle222
        Me.DataGridView4.ColumnHeadersHeight = 25
        Me.DataGridView4.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView4.ColumnHeadersVisible = False
        Me.DataGridView4.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewCheckBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.Column1, Me.DataGridViewImageColumn4})
        DataGridViewCellStyle223.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle223.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle223.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle223.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle223.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle223.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle223.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView4.DefaultCellStyle = DataGridViewCellStyle223
        Me.DataGridView4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.DataGridView4.EnableHeadersVisualStyles = False
        Me.DataGridView4.GridColor = System.Drawing.Color.Black
        Me.DataGridView4.Location = New System.Drawing.Point(3, 42)
        Me.DataGridView4.Name = "DataGridView4"
        Me.DataGridView4.RowHeadersVisible = False
        Me.DataGridView4.RowHeadersWidth = DISTANCE
        Me.DataGridView4.Size = New System.Drawing.Size(248, 71)
        Me.DataGridView4.TabIndex = 32
        '
        'DataGridViewCheckBoxColumn3
        '
        Me.DataGridViewCheckBoxColumn3.HeaderText = ""
        Me.DataGridViewCheckBoxColumn3.Name = "DataGridViewCheckBoxColumn3"
        Me.DataGridViewCheckBoxColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewCheckBoxColumn3.ToolTipText = "Выбор линии/цепи"
        Me.DataGridViewCheckBoxColumn3.Visible = False
        Me.DataGridViewCheckBoxColumn3.Width = 25
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle224.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle224.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle224.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle224.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle224
        Me.DataGridViewTextBoxColumn4.HeaderText = "Наименование линий/цепей"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column1
        '
        DataGridViewCellStyle225.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle225.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle225.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle225.ForeColor = System.Drawing.Color.Black
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle225
        Me.Column1.HeaderText = "L, м"
        Me.Column1.Name = "Column1"
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column1.ToolTipText = "Установленная длина линии/цепи, м"
        Me.Column1.Visible = False
        Me.Column1.Width = 50
        '
        'DataGridViewImageColumn4
        '
        Me.DataGridViewImageColumn4.HeaderText = "info"
        Me.DataGridViewImageColumn4.Image = CType(resources.GetObject("DataGridViewImageColumn4.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn4.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn4.Name = "DataGridViewImageColumn4"
        Me.DataGridViewImageColumn4.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn4.Visible = False
        Me.DataGridViewImageColumn4.Width = 30
        '
        'GroupBox10
        '
        Me.GroupBox10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox10.Controls.Add(Me.Label40)
        Me.GroupBox10.Controls.Add(Me.Label39)
        Me.GroupBox10.Controls.Add(Me.Label38)
        Me.GroupBox10.Controls.Add(Me.Label37)
        Me.GroupBox10.Controls.Add(Me.Label36)
        Me.GroupBox10.Controls.Add(Me.Label35)
        Me.GroupBox10.Controls.Add(Me.TextBox8G)
        Me.GroupBox10.Controls.Add(Me.TextBox7G)
        Me.GroupBox10.Controls.Add(Me.TextBox6G)
        Me.GroupBox10.Controls.Add(Me.TextBox5G)
        Me.GroupBox10.Controls.Add(Me.TextBox4G)
        Me.GroupBox10.Controls.Add(Me.CheckBox3G)
        Me.GroupBox10.Controls.Add(Me.CheckBox1G)
        Me.GroupBox10.Controls.Add(Me.CheckBox2G)
        Me.GroupBox10.Controls.Add(Me.PictureBox5)
        Me.GroupBox10.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox10.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox10.Location = New System.Drawing.Point(0, 96)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(254, 180)
        Me.GroupBox10.TabIndex = 74
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Параметры отображения трассы:"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.BackColor = System.Drawing.Color.White
        Me.Label40.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label40.Location = New System.Drawing.Point(220, 95)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(26, 15)
        Me.Label40.TabIndex = 80
        Me.Label40.Text = "мм."
        Me.Label40.Visible = False
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.BackColor = System.Drawing.Color.White
        Me.Label39.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label39.Location = New System.Drawing.Point(146, 56)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(26, 15)
        Me.Label39.TabIndex = 79
        Me.Label39.Text = "мм."
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.BackColor = System.Drawing.Color.White
        Me.Label38.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label38.Location = New System.Drawing.Point(69, 95)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(26, 15)
        Me.Label38.TabIndex = 78
        Me.Label38.Text = "мм."
        Me.Label38.Visible = False
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.BackColor = System.Drawing.Color.White
        Me.Label37.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label37.Location = New System.Drawing.Point(162, 95)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(23, 15)
        Me.Label37.TabIndex = 77
        Me.Label37.Text = "d="
        Me.Label37.Visible = False
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.BackColor = System.Drawing.Color.White
        Me.Label36.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label36.Location = New System.Drawing.Point(86, 56)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(23, 15)
        Me.Label36.TabIndex = 76
        Me.Label36.Text = "d="
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.BackColor = System.Drawing.Color.White
        Me.Label35.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label35.Location = New System.Drawing.Point(9, 95)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(23, 15)
        Me.Label35.TabIndex = 75
        Me.Label35.Text = "d="
        Me.Label35.Visible = False
        '
        'TextBox8G
        '
        Me.TextBox8G.BackColor = System.Drawing.Color.Green
        Me.TextBox8G.Font = New System.Drawing.Font("Times New Roman", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox8G.ForeColor = System.Drawing.Color.White
        Me.TextBox8G.Location = New System.Drawing.Point(184, 92)
        Me.TextBox8G.Name = "TextBox8G"
        Me.TextBox8G.Size = New System.Drawing.Size(35, 21)
        Me.TextBox8G.TabIndex = 56
        Me.TextBox8G.Text = "720"
        Me.TextBox8G.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox8G.Visible = False
        '
        'TextBox7G
        '
        Me.TextBox7G.BackColor = System.Drawing.Color.Green
        Me.TextBox7G.Font = New System.Drawing.Font("Times New Roman", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox7G.ForeColor = System.Drawing.Color.White
        Me.TextBox7G.Location = New System.Drawing.Point(109, 53)
        Me.TextBox7G.Name = "TextBox7G"
        Me.TextBox7G.Size = New System.Drawing.Size(35, 21)
        Me.TextBox7G.TabIndex = 56
        Me.TextBox7G.Text = "720"
        Me.TextBox7G.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox6G
        '
        Me.TextBox6G.BackColor = System.Drawing.Color.Green
        Me.TextBox6G.Font = New System.Drawing.Font("Times New Roman", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox6G.ForeColor = System.Drawing.Color.White
        Me.TextBox6G.Location = New System.Drawing.Point(32, 92)
        Me.TextBox6G.Name = "TextBox6G"
        Me.TextBox6G.Size = New System.Drawing.Size(35, 21)
        Me.TextBox6G.TabIndex = 55
        Me.TextBox6G.Text = "720"
        Me.TextBox6G.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox6G.Visible = False
        '
        'TextBox5G
        '
        Me.TextBox5G.BackColor = System.Drawing.Color.Green
        Me.TextBox5G.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox5G.ForeColor = System.Drawing.Color.White
        Me.TextBox5G.Location = New System.Drawing.Point(139, 148)
        Me.TextBox5G.Name = "TextBox5G"
        Me.TextBox5G.Size = New System.Drawing.Size(50, 22)
        Me.TextBox5G.TabIndex = 59
        Me.TextBox5G.Text = "3"
        Me.TextBox5G.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox5G.Visible = False
        '
        'TextBox4G
        '
        Me.TextBox4G.BackColor = System.Drawing.Color.Green
        Me.TextBox4G.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox4G.ForeColor = System.Drawing.Color.White
        Me.TextBox4G.Location = New System.Drawing.Point(61, 148)
        Me.TextBox4G.Name = "TextBox4G"
        Me.TextBox4G.Size = New System.Drawing.Size(50, 22)
        Me.TextBox4G.TabIndex = 54
        Me.TextBox4G.Text = "3"
        Me.TextBox4G.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox4G.Visible = False
        '
        'CheckBox3G
        '
        Me.CheckBox3G.AutoSize = True
        Me.CheckBox3G.ForeColor = System.Drawing.Color.Black
        Me.CheckBox3G.Location = New System.Drawing.Point(196, 152)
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
        Me.CheckBox1G.Location = New System.Drawing.Point(41, 152)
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
        Me.CheckBox2G.Location = New System.Drawing.Point(119, 152)
        Me.CheckBox2G.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox2G.Name = "CheckBox2G"
        Me.CheckBox2G.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox2G.TabIndex = 54
        Me.CheckBox2G.UseVisualStyleBackColor = True
        '
        'PictureBox5
        '
        Me.PictureBox5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.InitialImage = Nothing
        Me.PictureBox5.Location = New System.Drawing.Point(3, 18)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(248, 159)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox5.TabIndex = 0
        Me.PictureBox5.TabStop = False
        '
        'TextBox3G
        '
        Me.TextBox3G.BackColor = System.Drawing.Color.White
        Me.TextBox3G.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox3G.ForeColor = System.Drawing.Color.Black
        Me.TextBox3G.Location = New System.Drawing.Point(162, 74)
        Me.TextBox3G.Name = "TextBox3G"
        Me.TextBox3G.Size = New System.Drawing.Size(50, 22)
        Me.TextBox3G.TabIndex = 73
        Me.TextBox3G.Text = "1"
        Me.TextBox3G.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label32.Location = New System.Drawing.Point(137, 77)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(19, 15)
        Me.Label32.TabIndex = 72
        Me.Label32.Text = "№"
        '
        'TextBox2G
        '
        Me.TextBox2G.BackColor = System.Drawing.Color.White
        Me.TextBox2G.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox2G.ForeColor = System.Drawing.Color.Black
        Me.TextBox2G.Location = New System.Drawing.Point(81, 74)
        Me.TextBox2G.Name = "TextBox2G"
        Me.TextBox2G.Size = New System.Drawing.Size(50, 22)
        Me.TextBox2G.TabIndex = 71
        Me.TextBox2G.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label33.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label33.Location = New System.Drawing.Point(0, 71)
        Me.Label33.Name = "Label33"
        Me.Label33.Padding = New System.Windows.Forms.Padding(15, 5, 0, 5)
        Me.Label33.Size = New System.Drawing.Size(75, 25)
        Me.Label33.TabIndex = ALink_INTEGER
        Me.Label33.Text = "Префикс:"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label34.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label34.Location = New System.Drawing.Point(0, 56)
        Me.Label34.Name = "Label34"
        Me.Label34.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.Label34.Size = New System.Drawing.Size(88, 15)
        Me.Label34.TabIndex = 69
        Me.Label34.Text = "Номер точки:"
        '
        'TextBox1G
        '
        Me.TextBox1G.BackColor = System.Drawing.Color.White
        Me.TextBox1G.ContextMenuStrip = Me.ContextMenuStrip2
        Me.TextBox1G.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox1G.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox1G.ForeColor = System.Drawing.Color.Blue
        Me.TextBox1G.Location = New System.Drawing.Point(0, 34)
        Me.TextBox1G.Name = "TextBox1G"
        Me.TextBox1G.Size = New System.Drawing.Size(254, 22)
        Me.TextBox1G.TabIndex = 68
        Me.TextBox1G.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label31.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label31.Location = New System.Drawing.Point(0, 19)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(114, 15)
        Me.Label31.TabIndex = 67
        Me.Label31.Text = "Имя линии/трассы:"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label29.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) _
                        Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.Black
        Me.Label29.Location = New System.Drawing.Point(0, 0)
        Me.Label29.Name = "Label29"
        Me.Label29.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.Label29.Size = New System.Drawing.Size(252, 19)
        Me.Label29.TabIndex = 66
        Me.Label29.Text = "Построение закрытого перехода:"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabPage2
        '
        Me.TabPage2.AutoScroll = True
        Me.TabPage2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TabPage2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage2.Controls.Add(Me.TabControl3)
        Me.TabPage2.Controls.Add(Me.Label15)
        Me.TabPage2.Controls.Add(Me.Button130)
        Me.TabPage2.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(276, 619)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Корректировка"
        '
        'TabControl3
        '
        Me.TabControl3.Appearance = System.Windows.Forms.TabAppearance.Buttons
        Me.TabControl3.Controls.Add(Me.TabPage8)
        Me.TabControl3.Controls.Add(Me.TabPage9)
        Me.TabControl3.Controls.Add(Me.TabPage10)
        Me.TabControl3.Controls.Add(Me.TabPage11)
        Me.TabControl3.Controls.Add(Me.TabPage12)
        Me.TabControl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl3.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TabControl3.Location = New System.Drawing.Point(3, 3)
        Me.TabControl3.Name = "TabControl3"
        Me.TabControl3.SelectedIndex = 0
        Me.TabControl3.Size = New System.Drawing.Size(266, 579)
        Me.TabControl3.TabIndex = 14
        Me.TabControl3.Visible = False
        '
        'TabPage8
        '
        Me.TabPage8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TabPage8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage8.Controls.Add(Me.ToolStrip7)
        Me.TabPage8.Controls.Add(Me.ProgressBar1)
        Me.TabPage8.Controls.Add(Me.GroupBox22)
        Me.TabPage8.Controls.Add(Me.Button10)
        Me.TabPage8.Controls.Add(Me.Button9)
        Me.TabPage8.Controls.Add(Me.GroupBox3)
        Me.TabPage8.Controls.Add(Me.TextBox16)
        Me.TabPage8.Controls.Add(Me.Label14)
        Me.TabPage8.Controls.Add(Me.TextBox15)
        Me.TabPage8.Controls.Add(Me.Label13)
        Me.TabPage8.Controls.Add(Me.TextBox14)
        Me.TabPage8.Controls.Add(Me.Label12)
        Me.TabPage8.Controls.Add(Me.TextBox13)
        Me.TabPage8.Controls.Add(Me.Label11)
        Me.TabPage8.Controls.Add(Me.TextBox12)
        Me.TabPage8.Controls.Add(Me.Label10)
        Me.TabPage8.Controls.Add(Me.TextBox10)
        Me.TabPage8.Controls.Add(Me.Label9)
        Me.TabPage8.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TabPage8.Location = New System.Drawing.Point(4, 27)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Size = New System.Drawing.Size(258, 548)
        Me.TabPage8.TabIndex = 0
        Me.TabPage8.Text = "Кабель"
        '
        'ToolStrip7
        '
        Me.ToolStrip7.AllowItemReorder = True
        Me.ToolStrip7.AllowMerge = False
        Me.ToolStrip7.AutoSize = False
        Me.ToolStrip7.BackColor = System.Drawing.Color.Green
        Me.ToolStrip7.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip7.GripMargin = New System.Windows.Forms.Padding(0)
        Me.ToolStrip7.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip7.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton8, Me.ToolStripButton27, Me.ToolStripButton28, Me.ToolStripSplitButton8})
        Me.ToolStrip7.Location = New System.Drawing.Point(0, 491)
        Me.ToolStrip7.Name = "ToolStrip7"
        Me.ToolStrip7.Padding = New System.Windows.Forms.Padding(0)
        Me.ToolStrip7.Size = New System.Drawing.Size(254, 30)
        Me.ToolStrip7.TabIndex = 61
        Me.ToolStrip7.Text = "ToolStrip7"
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton8.AutoSize = False
        Me.ToolStripButton8.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ToolStripButton8.ForeColor = System.Drawing.Color.White
        Me.ToolStripButton8.Image = CType(resources.GetObject("ToolStripButton8.Image"), System.Drawing.Image)
        Me.ToolStripButton8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton8.Margin = New System.Windows.Forms.Padding(0, 1, 4, 2)
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Size = New System.Drawing.Size(81, 23)
        Me.ToolStripButton8.Text = "Отменить"
        Me.ToolStripButton8.ToolTipText = "Отменить изменения!"
        '
        'ToolStripButton27
        '
        Me.ToolStripButton27.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton27.Image = CType(resources.GetObject("ToolStripButton27.Image"), System.Drawing.Image)
        Me.ToolStripButton27.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton27.Name = "ToolStripButton27"
        Me.ToolStripButton27.Size = New System.Drawing.Size(23, 27)
        Me.ToolStripButton27.Text = "Предыдущий участок"
        '
        'ToolStripButton28
        '
        Me.ToolStripButton28.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton28.Image = CType(resources.GetObject("ToolStripButton28.Image"), System.Drawing.Image)
        Me.ToolStripButton28.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton28.Name = "ToolStripButton28"
        Me.ToolStripButton28.Size = New System.Drawing.Size(23, 27)
        Me.ToolStripButton28.Text = "Следующий участок"
        '
        'ToolStripSplitButton8
        '
        Me.ToolStripSplitButton8.AutoSize = False
        Me.ToolStripSplitButton8.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ToolStripSplitButton8.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem40, Me.ToolStripMenuItem41, Me.ToolStripMenuItem60, Me.ToolStripTextBox5, Me.ToolStripMenuItem61, Me.ToolStripTextBox6})
        Me.ToolStripSplitButton8.ForeColor = System.Drawing.Color.White
        Me.ToolStripSplitButton8.Image = CType(resources.GetObject("ToolStripSplitButton8.Image"), System.Drawing.Image)
        Me.ToolStripSplitButton8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSplitButton8.Margin = New System.Windows.Forms.Padding(4, 1, 0, 2)
        Me.ToolStripSplitButton8.Name = "ToolStripSplitButton8"
        Me.ToolStripSplitButton8.Size = New System.Drawing.Size(78, 23)
        Me.ToolStripSplitButton8.Text = "ВЫБОР"
        '
        'ToolStripMenuItem40
        '
        Me.ToolStripMenuItem40.BackColor = System.Drawing.Color.Green
        Me.ToolStripMenuItem40.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripMenuItem40.ForeColor = System.Drawing.Color.White
        Me.ToolStripMenuItem40.Image = CType(resources.GetObject("ToolStripMenuItem40.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem40.Name = "ToolStripMenuItem40"
        Me.ToolStripMenuItem40.Size = New System.Drawing.Size(279, 22)
        Me.ToolStripMenuItem40.Text = "1. Выбрать всю линию"
        '
        'ToolStripMenuItem41
        '
        Me.ToolStripMenuItem41.BackColor = System.Drawing.Color.Green
        Me.ToolStripMenuItem41.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripMenuItem41.ForeColor = System.Drawing.Color.White
        Me.ToolStripMenuItem41.Image = CType(resources.GetObject("ToolStripMenuItem41.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem41.Name = "ToolStripMenuItem41"
        Me.ToolStripMenuItem41.Size = New System.Drawing.Size(279, 22)
        Me.ToolStripMenuItem41.Text = "2. Выбрать линию одного варианта"
        '
        'ToolStripMenuItem60
        '
        Me.ToolStripMenuItem60.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToolStripMenuItem60.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripMenuItem60.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem60.Name = "ToolStripMenuItem60"
        Me.ToolStripMenuItem60.Size = New System.Drawing.Size(279, 22)
        Me.ToolStripMenuItem60.Text = "Номер начальной точки:"
        '
        'ToolStripTextBox5
        '
        Me.ToolStripTextBox5.BackColor = System.Drawing.Color.White
        Me.ToolStripTextBox5.Font = New System.Drawing.Font("Segoe UI", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripTextBox5.ForeColor = System.Drawing.Color.Black
        Me.ToolStripTextBox5.Name = "ToolStripTextBox5"
        Me.ToolStripTextBox5.Size = New System.Drawing.Size(100, 23)
        '
        'ToolStripMenuItem61
        '
        Me.ToolStripMenuItem61.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToolStripMenuItem61.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripMenuItem61.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem61.Name = "ToolStripMenuItem61"
        Me.ToolStripMenuItem61.Size = New System.Drawing.Size(279, 22)
        Me.ToolStripMenuItem61.Text = "Номер конечной точки:"
        '
        'ToolStripTextBox6
        '
        Me.ToolStripTextBox6.BackColor = System.Drawing.Color.White
        Me.ToolStripTextBox6.Font = New System.Drawing.Font("Segoe UI", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripTextBox6.ForeColor = System.Drawing.Color.Black
        Me.ToolStripTextBox6.Name = "ToolStripTextBox6"
        Me.ToolStripTextBox6.Size = New System.Drawing.Size(100, 23)
        '
        'ProgressBar1
        '
        Me.ProgressBar1.BackColor = System.Drawing.Color.Green
        Me.ProgressBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ProgressBar1.Location = New System.Drawing.Point(0, 521)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(254, 23)
        Me.ProgressBar1.TabIndex = 60
        Me.ProgressBar1.Visible = False
        '
        'GroupBox22
        '
        Me.GroupBox22.Controls.Add(Me.TableLayoutPanel7)
        Me.GroupBox22.Controls.Add(Me.TableLayoutPanel3)
        Me.GroupBox22.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox22.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox22.ForeColor = System.Drawing.Color.Black
        Me.GroupBox22.Location = New System.Drawing.Point(0, 387)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.Size = New System.Drawing.Size(254, 147)
        Me.GroupBox22.TabIndex = 62
        Me.GroupBox22.TabStop = False
        Me.GroupBox22.Text = "Параметры полилинии:"
        Me.GroupBox22.Visible = False
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.ColumnCount = 2
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 75.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.ComboBox15, 1, 2)
        Me.TableLayoutPanel7.Controls.Add(Me.TextBox55, 1, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.TextBox54, 1, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.Label7, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.Label78, 0, 1)
        Me.TableLayoutPanel7.Controls.Add(Me.Label79, 0, 3)
        Me.TableLayoutPanel7.Controls.Add(Me.Label80, 0, 2)
        Me.TableLayoutPanel7.Controls.Add(Me.ComboBox14, 1, 3)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(3, 43)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 4
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(248, 101)
        Me.TableLayoutPanel7.TabIndex = 68
        '
        'ComboBox15
        '
        Me.ComboBox15.BackColor = System.Drawing.Color.White
        Me.ComboBox15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox15.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox15.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox15.ForeColor = System.Drawing.Color.Black
        Me.ComboBox15.FormattingEnabled = True
        Me.ComboBox15.Items.AddRange(New Object() {"Полилиния", "Мультилиния"})
        Me.ComboBox15.Location = New System.Drawing.Point(63, 51)
        Me.ComboBox15.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox15.MaximumSize = New System.Drawing.Size(1000, 0)
        Me.ComboBox15.Name = "ComboBox15"
        Me.ComboBox15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox15.Size = New System.Drawing.Size(184, 23)
        Me.ComboBox15.TabIndex = 65
        '
        'TextBox55
        '
        Me.TextBox55.BackColor = System.Drawing.Color.White
        Me.TextBox55.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox55.Font = New System.Drawing.Font("Times New Roman", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox55.ForeColor = System.Drawing.Color.Black
        Me.TextBox55.Location = New System.Drawing.Point(63, 26)
        Me.TextBox55.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox55.Name = "TextBox55"
        Me.TextBox55.Size = New System.Drawing.Size(184, 22)
        Me.TextBox55.TabIndex = 64
        Me.TextBox55.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox54
        '
        Me.TextBox54.BackColor = System.Drawing.Color.White
        Me.TextBox54.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox54.Font = New System.Drawing.Font("Times New Roman", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox54.ForeColor = System.Drawing.Color.Black
        Me.TextBox54.Location = New System.Drawing.Point(63, 1)
        Me.TextBox54.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox54.Name = "TextBox54"
        Me.TextBox54.Size = New System.Drawing.Size(184, 22)
        Me.TextBox54.TabIndex = 63
        Me.TextBox54.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label7.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(1, 1)
        Me.Label7.Margin = New System.Windows.Forms.Padding(1)
        Me.Label7.Name = "Label7"
        Me.Label7.Padding = New System.Windows.Forms.Padding(5, 1, 1, 1)
        Me.Label7.Size = New System.Drawing.Size(56, 23)
        Me.Label7.TabIndex = 63
        Me.Label7.Text = "Начало:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label78.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label78.ForeColor = System.Drawing.Color.Black
        Me.Label78.Location = New System.Drawing.Point(1, 26)
        Me.Label78.Margin = New System.Windows.Forms.Padding(1)
        Me.Label78.Name = "Label78"
        Me.Label78.Padding = New System.Windows.Forms.Padding(5, 1, 1, 1)
        Me.Label78.Size = New System.Drawing.Size(50, 23)
        Me.Label78.TabIndex = 64
        Me.Label78.Text = "Конец:"
        Me.Label78.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label79.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label79.ForeColor = System.Drawing.Color.Black
        Me.Label79.Location = New System.Drawing.Point(1, 76)
        Me.Label79.Margin = New System.Windows.Forms.Padding(1)
        Me.Label79.Name = "Label79"
        Me.Label79.Padding = New System.Windows.Forms.Padding(5, 1, 1, 1)
        Me.Label79.Size = New System.Drawing.Size(60, 24)
        Me.Label79.TabIndex = 65
        Me.Label79.Text = "Стиль:"
        Me.Label79.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label80.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label80.ForeColor = System.Drawing.Color.Black
        Me.Label80.Location = New System.Drawing.Point(1, 51)
        Me.Label80.Margin = New System.Windows.Forms.Padding(1)
        Me.Label80.Name = "Label80"
        Me.Label80.Padding = New System.Windows.Forms.Padding(5, 1, 1, 1)
        Me.Label80.Size = New System.Drawing.Size(60, 23)
        Me.Label80.TabIndex = 67
        Me.Label80.Text = "Вид:"
        Me.Label80.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox14
        '
        Me.ComboBox14.BackColor = System.Drawing.Color.White
        Me.ComboBox14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox14.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox14.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox14.ForeColor = System.Drawing.Color.Black
        Me.ComboBox14.FormattingEnabled = True
        Me.ComboBox14.Location = New System.Drawing.Point(63, 76)
        Me.ComboBox14.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox14.MaximumSize = New System.Drawing.Size(1000, 0)
        Me.ComboBox14.Name = "ComboBox14"
        Me.ComboBox14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox14.Size = New System.Drawing.Size(184, 23)
        Me.ComboBox14.TabIndex = 64
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 5
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 17.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 19.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 19.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Label77, 4, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label75, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.TextBox520, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.TextBox530, 3, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label76, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 18)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(248, 25)
        Me.TableLayoutPanel3.TabIndex = 67
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label77.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label77.Location = New System.Drawing.Point(186, 1)
        Me.Label77.Margin = New System.Windows.Forms.Padding(1)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(35, 23)
        Me.Label77.TabIndex = 63
        Me.Label77.Text = "= 100"
        Me.Label77.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label75.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label75.Location = New System.Drawing.Point(90, 1)
        Me.Label75.Margin = New System.Windows.Forms.Padding(1)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(47, 23)
        Me.Label75.TabIndex = 3
        Me.Label75.Text = "x Lп +"
        Me.Label75.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox520
        '
        Me.TextBox520.BackColor = System.Drawing.Color.White
        Me.TextBox520.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox520.Font = New System.Drawing.Font("Times New Roman", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox520.ForeColor = System.Drawing.Color.Black
        Me.TextBox520.Location = New System.Drawing.Point(43, 1)
        Me.TextBox520.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox520.Name = "TextBox520"
        Me.TextBox520.Size = New System.Drawing.Size(45, 22)
        Me.TextBox520.TabIndex = 0
        Me.TextBox520.Text = "1"
        Me.TextBox520.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox530
        '
        Me.TextBox530.BackColor = System.Drawing.Color.White
        Me.TextBox530.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox530.Font = New System.Drawing.Font("Times New Roman", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox530.ForeColor = System.Drawing.Color.Black
        Me.TextBox530.Location = New System.Drawing.Point(139, 1)
        Me.TextBox530.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox530.Name = "TextBox530"
        Me.TextBox530.Size = New System.Drawing.Size(45, 22)
        Me.TextBox530.TabIndex = 1
        Me.TextBox530.Text = "0"
        Me.TextBox530.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label76.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label76.Location = New System.Drawing.Point(7, 1)
        Me.Label76.Margin = New System.Windows.Forms.Padding(1)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(34, 23)
        Me.Label76.TabIndex = 2
        Me.Label76.Text = "Lи = "
        Me.Label76.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Button10
        '
        Me.Button10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button10.BackgroundImage = CType(resources.GetObject("Button10.BackgroundImage"), System.Drawing.Image)
        Me.Button10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button10.Location = New System.Drawing.Point(229, 227)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(25, 25)
        Me.Button10.TabIndex = 59
        Me.ToolTip1.SetToolTip(Me.Button10, "Определить ""проектную"" отметку земли!")
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button9.BackgroundImage = CType(resources.GetObject("Button9.BackgroundImage"), System.Drawing.Image)
        Me.Button9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button9.Location = New System.Drawing.Point(229, 185)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(25, 25)
        Me.Button9.TabIndex = 58
        Me.ToolTip1.SetToolTip(Me.Button9, "Определить отметку земли")
        Me.Button9.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox3.Controls.Add(Me.Button4)
        Me.GroupBox3.Controls.Add(Me.Button5)
        Me.GroupBox3.Controls.Add(Me.Button6)
        Me.GroupBox3.Controls.Add(Me.TextBox17)
        Me.GroupBox3.Controls.Add(Me.TextBox18)
        Me.GroupBox3.Controls.Add(Me.TextBox19)
        Me.GroupBox3.Controls.Add(Me.CheckBox8)
        Me.GroupBox3.Controls.Add(Me.TextBox20)
        Me.GroupBox3.Controls.Add(Me.CheckBox9)
        Me.GroupBox3.Controls.Add(Me.CheckBox10)
        Me.GroupBox3.Controls.Add(Me.TextBox21)
        Me.GroupBox3.Controls.Add(Me.CheckBox11)
        Me.GroupBox3.Controls.Add(Me.CheckBox12)
        Me.GroupBox3.Controls.Add(Me.CheckBox13)
        Me.GroupBox3.Controls.Add(Me.PictureBox2)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox3.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(0, 252)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(254, 135)
        Me.GroupBox3.TabIndex = 54
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Параметры отображения трассы:"
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.White
        Me.Button4.BackgroundImage = CType(resources.GetObject("Button4.BackgroundImage"), System.Drawing.Image)
        Me.Button4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button4.Location = New System.Drawing.Point(210, 80)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(30, 20)
        Me.Button4.TabIndex = 55
        Me.Button4.Tag = "1"
        Me.ToolTip1.SetToolTip(Me.Button4, "Изменение расположения ВОЛС!")
        Me.Button4.UseVisualStyleBackColor = False
        Me.Button4.Visible = False
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.White
        Me.Button5.BackgroundImage = CType(resources.GetObject("Button5.BackgroundImage"), System.Drawing.Image)
        Me.Button5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button5.Location = New System.Drawing.Point(133, 80)
        Me.Button5.Name = "Button5"
        Me.Button5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Button5.Size = New System.Drawing.Size(30, 20)
        Me.Button5.TabIndex = 55
        Me.Button5.Tag = "1"
        Me.ToolTip1.SetToolTip(Me.Button5, "Изменение расположения ВОЛС!")
        Me.Button5.UseVisualStyleBackColor = False
        Me.Button5.Visible = False
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.White
        Me.Button6.BackgroundImage = CType(resources.GetObject("Button6.BackgroundImage"), System.Drawing.Image)
        Me.Button6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button6.Location = New System.Drawing.Point(54, 80)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(30, 20)
        Me.Button6.TabIndex = 54
        Me.Button6.Tag = "1"
        Me.ToolTip1.SetToolTip(Me.Button6, "Изменение расположения ВОЛС!")
        Me.Button6.UseVisualStyleBackColor = False
        Me.Button6.Visible = False
        '
        'TextBox17
        '
        Me.TextBox17.BackColor = System.Drawing.Color.Green
        Me.TextBox17.Font = New System.Drawing.Font("Times New Roman", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox17.ForeColor = System.Drawing.Color.White
        Me.TextBox17.Location = New System.Drawing.Point(189, 30)
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.Size = New System.Drawing.Size(35, 21)
        Me.TextBox17.TabIndex = 56
        Me.TextBox17.Text = "0,5"
        Me.TextBox17.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox17.Visible = False
        '
        'TextBox18
        '
        Me.TextBox18.BackColor = System.Drawing.Color.Green
        Me.TextBox18.Font = New System.Drawing.Font("Times New Roman", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox18.ForeColor = System.Drawing.Color.White
        Me.TextBox18.Location = New System.Drawing.Point(110, 30)
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Size = New System.Drawing.Size(35, 21)
        Me.TextBox18.TabIndex = 56
        Me.TextBox18.Text = "0,5"
        Me.TextBox18.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox18.Visible = False
        '
        'TextBox19
        '
        Me.TextBox19.BackColor = System.Drawing.Color.Green
        Me.TextBox19.Font = New System.Drawing.Font("Times New Roman", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox19.ForeColor = System.Drawing.Color.White
        Me.TextBox19.Location = New System.Drawing.Point(31, 30)
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.Size = New System.Drawing.Size(35, 21)
        Me.TextBox19.TabIndex = 55
        Me.TextBox19.Text = "0,5"
        Me.TextBox19.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox19.Visible = False
        '
        'CheckBox8
        '
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.ForeColor = System.Drawing.Color.Black
        Me.CheckBox8.Location = New System.Drawing.Point(180, 84)
        Me.CheckBox8.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox8.TabIndex = 58
        Me.CheckBox8.UseVisualStyleBackColor = True
        Me.CheckBox8.Visible = False
        '
        'TextBox20
        '
        Me.TextBox20.BackColor = System.Drawing.Color.Green
        Me.TextBox20.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox20.ForeColor = System.Drawing.Color.White
        Me.TextBox20.Location = New System.Drawing.Point(162, 102)
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.Size = New System.Drawing.Size(50, 22)
        Me.TextBox20.TabIndex = 59
        Me.TextBox20.Text = "1"
        Me.TextBox20.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox20.Visible = False
        '
        'CheckBox9
        '
        Me.CheckBox9.AutoSize = True
        Me.CheckBox9.ForeColor = System.Drawing.Color.Black
        Me.CheckBox9.Location = New System.Drawing.Point(21, 84)
        Me.CheckBox9.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox9.TabIndex = 57
        Me.CheckBox9.UseVisualStyleBackColor = True
        Me.CheckBox9.Visible = False
        '
        'CheckBox10
        '
        Me.CheckBox10.AutoSize = True
        Me.CheckBox10.ForeColor = System.Drawing.Color.Black
        Me.CheckBox10.Location = New System.Drawing.Point(101, 84)
        Me.CheckBox10.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox10.TabIndex = 56
        Me.CheckBox10.UseVisualStyleBackColor = True
        '
        'TextBox21
        '
        Me.TextBox21.BackColor = System.Drawing.Color.Green
        Me.TextBox21.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox21.ForeColor = System.Drawing.Color.White
        Me.TextBox21.Location = New System.Drawing.Point(83, 102)
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox21.Size = New System.Drawing.Size(50, 22)
        Me.TextBox21.TabIndex = 54
        Me.TextBox21.Text = "1"
        Me.TextBox21.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox21.Visible = False
        '
        'CheckBox11
        '
        Me.CheckBox11.AutoSize = True
        Me.CheckBox11.ForeColor = System.Drawing.Color.Black
        Me.CheckBox11.Location = New System.Drawing.Point(219, 106)
        Me.CheckBox11.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox11.TabIndex = 55
        Me.CheckBox11.UseVisualStyleBackColor = True
        '
        'CheckBox12
        '
        Me.CheckBox12.AutoSize = True
        Me.CheckBox12.ForeColor = System.Drawing.Color.Black
        Me.CheckBox12.Location = New System.Drawing.Point(62, 106)
        Me.CheckBox12.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox12.TabIndex = 55
        Me.CheckBox12.UseVisualStyleBackColor = True
        '
        'CheckBox13
        '
        Me.CheckBox13.AutoSize = True
        Me.CheckBox13.Checked = True
        Me.CheckBox13.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox13.Enabled = False
        Me.CheckBox13.ForeColor = System.Drawing.Color.Black
        Me.CheckBox13.Location = New System.Drawing.Point(141, 106)
        Me.CheckBox13.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox13.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox13.TabIndex = 54
        Me.CheckBox13.UseVisualStyleBackColor = True
        '
        'PictureBox2
        '
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(3, 18)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(248, 114)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 0
        Me.PictureBox2.TabStop = False
        '
        'TextBox16
        '
        Me.TextBox16.BackColor = System.Drawing.Color.White
        Me.TextBox16.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox16.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox16.ForeColor = System.Drawing.Color.Black
        Me.TextBox16.Location = New System.Drawing.Point(0, 227)
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Size = New System.Drawing.Size(254, 25)
        Me.TextBox16.TabIndex = 14
        Me.TextBox16.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label14.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(0, 210)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(190, 17)
        Me.Label14.TabIndex = 13
        Me.Label14.Text = """Красные"" отметки земли, м:"
        '
        'TextBox15
        '
        Me.TextBox15.BackColor = System.Drawing.Color.White
        Me.TextBox15.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox15.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox15.ForeColor = System.Drawing.Color.Black
        Me.TextBox15.Location = New System.Drawing.Point(0, 185)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Size = New System.Drawing.Size(254, 25)
        Me.TextBox15.TabIndex = 12
        Me.TextBox15.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label13.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(0, 168)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(125, 17)
        Me.Label13.TabIndex = 11
        Me.Label13.Text = "Отметка земли, м:"
        '
        'TextBox14
        '
        Me.TextBox14.BackColor = System.Drawing.Color.White
        Me.TextBox14.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox14.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox14.ForeColor = System.Drawing.Color.Black
        Me.TextBox14.Location = New System.Drawing.Point(0, 143)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Size = New System.Drawing.Size(254, 25)
        Me.TextBox14.TabIndex = DISTANCE
        Me.TextBox14.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label12.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(0, 126)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(242, 17)
        Me.Label12.TabIndex = 9
        Me.Label12.Text = "Длина участка КЛ, установленная, м:"
        '
        'TextBox13
        '
        Me.TextBox13.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextBox13.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox13.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox13.ForeColor = System.Drawing.Color.Black
        Me.TextBox13.Location = New System.Drawing.Point(0, 101)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.ReadOnly = True
        Me.TextBox13.Size = New System.Drawing.Size(254, 25)
        Me.TextBox13.TabIndex = 8
        Me.TextBox13.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Top
    End Sub

End Class
