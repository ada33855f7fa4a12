Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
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
        Dim DataGridViewCellStyle49 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle50 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle51 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle52 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle53 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Label11.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label11.ForeColor = System.Drawing.Color.Black
        Label11.Location = New System.Drawing.Point(161, 3)
        Label11.Margin = New System.Windows.Forms.Padding(0)
        Label11.Name = "Label11"
        Label11.Size = New System.Drawing.Size(92, 17)
        Label11.TabIndex = 12
        Label11.Text = "Траверса, мм"
        '
        'Label9
        '
        Label9.AutoSize = True
        Label9.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label9.ForeColor = System.Drawing.Color.Black
        Label9.Location = New System.Drawing.Point(3, 3)
        Label9.Margin = New System.Windows.Forms.Padding(0)
        Label9.Name = "Label9"
        Label9.Size = New System.Drawing.Size(106, 17)
        Label9.TabIndex = 9
        Label9.Text = "Подкос №1, мм"
        '
        'TextBox5
        '
        TextBox5.BackColor = System.Drawing.Color.White
        TextBox5.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox5.ForeColor = System.Drawing.Color.Black
        TextBox5.Location = New System.Drawing.Point(2, 72)
        TextBox5.Margin = New System.Windows.Forms.Padding(0)
        TextBox5.Name = "TextBox5"
        TextBox5.Size = New System.Drawing.Size(100, 25)
        TextBox5.TabIndex = 6
        TextBox5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label10
        '
        Label10.AutoSize = True
        Label10.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label10.ForeColor = System.Drawing.Color.Black
        Label10.Location = New System.Drawing.Point(3, 52)
        Label10.Margin = New System.Windows.Forms.Padding(0)
        Label10.Name = "Label10"
        Label10.Size = New System.Drawing.Size(106, 17)
        Label10.TabIndex = 11
        Label10.Text = "Подкос №2, мм"
        '
        'TextBox4
        '
        TextBox4.BackColor = System.Drawing.Color.White
        TextBox4.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox4.ForeColor = System.Drawing.Color.Black
        TextBox4.Location = New System.Drawing.Point(2, 23)
        TextBox4.Margin = New System.Windows.Forms.Padding(0)
        TextBox4.Name = "TextBox4"
        TextBox4.Size = New System.Drawing.Size(100, 25)
        TextBox4.TabIndex = 5
        TextBox4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TabPage5
        '
        TabPage5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        TabPage5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        TabPage5.Controls.Add(TextBox17)
        TabPage5.Controls.Add(Label37)
        TabPage5.Controls.Add(ComboBox15)
        TabPage5.Controls.Add(Label34)
        TabPage5.Controls.Add(TextBox15)
        TabPage5.Controls.Add(Label33)
        TabPage5.Controls.Add(ComboBox12)
        TabPage5.Controls.Add(Label32)
        TabPage5.Location = New System.Drawing.Point(4, 24)
        TabPage5.Name = "TabPage5"
        TabPage5.Padding = New System.Windows.Forms.Padding(3)
        TabPage5.Size = New System.Drawing.Size(264, 106)
        TabPage5.TabIndex = 1
        TabPage5.Text = "Вид"
        '
        'TextBox17
        '
        TextBox17.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        TextBox17.BackColor = System.Drawing.Color.White
        TextBox17.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox17.ForeColor = System.Drawing.Color.Black
        TextBox17.Location = New System.Drawing.Point(172, 72)
        TextBox17.Margin = New System.Windows.Forms.Padding(0)
        TextBox17.Name = "TextBox17"
        TextBox17.Size = New System.Drawing.Size(85, 25)
        TextBox17.TabIndex = 18
        TextBox17.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label37
        '
        Label37.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Label37.AutoSize = True
        Label37.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label37.ForeColor = System.Drawing.Color.Black
        Label37.Location = New System.Drawing.Point(176, 52)
        Label37.Margin = New System.Windows.Forms.Padding(0)
        Label37.Name = "Label37"
        Label37.Size = New System.Drawing.Size(80, 17)
        Label37.TabIndex = 17
        Label37.Text = "Диаметр, м"
        '
        'ComboBox15
        '
        ComboBox15.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ComboBox15.BackColor = System.Drawing.Color.White
        ComboBox15.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox15.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        ComboBox15.ForeColor = System.Drawing.Color.Black
        ComboBox15.FormattingEnabled = True
        ComboBox15.Items.AddRange(New Object() {"Квадратная", "Круглая"})
        ComboBox15.Location = New System.Drawing.Point(6, 72)
        ComboBox15.Name = "ComboBox15"
        ComboBox15.RightToLeft = System.Windows.Forms.RightToLeft.No
        ComboBox15.Size = New System.Drawing.Size(160, 26)
        ComboBox15.TabIndex = 16
        '
        'Label34
        '
        Label34.AutoSize = True
        Label34.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label34.ForeColor = System.Drawing.Color.Black
        Label34.Location = New System.Drawing.Point(6, 52)
        Label34.Margin = New System.Windows.Forms.Padding(0)
        Label34.Name = "Label34"
        Label34.Size = New System.Drawing.Size(89, 17)
        Label34.TabIndex = 15
        Label34.Text = "Вид подкоса:"
        '
        'TextBox15
        '
        TextBox15.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        TextBox15.BackColor = System.Drawing.Color.White
        TextBox15.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox15.ForeColor = System.Drawing.Color.Black
        TextBox15.Location = New System.Drawing.Point(172, 23)
        TextBox15.Margin = New System.Windows.Forms.Padding(0)
        TextBox15.Name = "TextBox15"
        TextBox15.Size = New System.Drawing.Size(85, 25)
        TextBox15.TabIndex = 14
        TextBox15.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label33
        '
        Label33.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Label33.AutoSize = True
        Label33.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label33.ForeColor = System.Drawing.Color.Black
        Label33.Location = New System.Drawing.Point(176, 3)
        Label33.Margin = New System.Windows.Forms.Padding(0)
        Label33.Name = "Label33"
        Label33.Size = New System.Drawing.Size(75, 17)
        Label33.TabIndex = 13
        Label33.Text = "Ширина, м"
        '
        'ComboBox12
        '
        ComboBox12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ComboBox12.BackColor = System.Drawing.Color.White
        ComboBox12.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox12.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        ComboBox12.ForeColor = System.Drawing.Color.Black
        ComboBox12.FormattingEnabled = True
        ComboBox12.Items.AddRange(New Object() {"Квадратная", "Круглая", "Треугольная"})
        ComboBox12.Location = New System.Drawing.Point(6, 23)
        ComboBox12.Name = "ComboBox12"
        ComboBox12.RightToLeft = System.Windows.Forms.RightToLeft.No
        ComboBox12.Size = New System.Drawing.Size(160, 26)
        ComboBox12.TabIndex = 12
        '
        'Label32
        '
        Label32.AutoSize = True
        Label32.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label32.ForeColor = System.Drawing.Color.Black
        Label32.Location = New System.Drawing.Point(3, 3)
        Label32.Margin = New System.Windows.Forms.Padding(0)
        Label32.Name = "Label32"
        Label32.Size = New System.Drawing.Size(78, 17)
        Label32.TabIndex = 24
        Label32.Text = "Вид опоры:"
        '
        'TabPage10
        '
        TabPage10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        TabPage10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        TabPage10.Controls.Add(PictureBox7)
        TabPage10.Controls.Add(PictureBox6)
        TabPage10.Controls.Add(TextBox19)
        TabPage10.Controls.Add(Label41)
        TabPage10.Controls.Add(TextBox18)
        TabPage10.Controls.Add(Label40)
        TabPage10.Controls.Add(ComboBox17)
        TabPage10.Controls.Add(Label39)
        TabPage10.Controls.Add(ComboBox16)
        TabPage10.Controls.Add(Label38)
        TabPage10.Location = New System.Drawing.Point(4, 24)
        TabPage10.Name = "TabPage10"
        TabPage10.Padding = New System.Windows.Forms.Padding(3)
        TabPage10.Size = New System.Drawing.Size(264, 106)
        TabPage10.TabIndex = 2
        TabPage10.Text = "Электрика"
        '
        'PictureBox7
        '
        PictureBox7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        PictureBox7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        PictureBox7.BackgroundImage = CType(resources.GetObject("PictureBox7.BackgroundImage"), System.Drawing.Image)
        PictureBox7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        PictureBox7.Location = New System.Drawing.Point(232, 7)
        PictureBox7.Name = "PictureBox7"
        PictureBox7.Size = New System.Drawing.Size(26, 26)
        PictureBox7.TabIndex = 39
        PictureBox7.TabStop = False
        ToolTip1.SetToolTip(PictureBox7, "Нагрузка отсутствует!")
        '
        'PictureBox6
        '
        PictureBox6.BackgroundImage = CType(resources.GetObject("PictureBox6.BackgroundImage"), System.Drawing.Image)
        PictureBox6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        PictureBox6.Location = New System.Drawing.Point(231, 7)
        PictureBox6.Name = "PictureBox6"
        PictureBox6.Size = New System.Drawing.Size(26, 26)
        PictureBox6.TabIndex = 38
        PictureBox6.TabStop = False
        ToolTip1.SetToolTip(PictureBox6, "На опоре есть нагрузка!")
        PictureBox6.Visible = False
        '
        'TextBox19
        '
        TextBox19.BackColor = System.Drawing.Color.White
        TextBox19.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox19.ForeColor = System.Drawing.Color.Black
        TextBox19.Location = New System.Drawing.Point(208, 72)
        TextBox19.Margin = New System.Windows.Forms.Padding(0)
        TextBox19.Name = "TextBox19"
        TextBox19.Size = New System.Drawing.Size(50, 25)
        TextBox19.TabIndex = 19
        TextBox19.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label41
        '
        Label41.AutoSize = True
        Label41.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label41.ForeColor = System.Drawing.Color.Black
        Label41.Location = New System.Drawing.Point(166, 77)
        Label41.Margin = New System.Windows.Forms.Padding(0)
        Label41.Name = "Label41"
        Label41.Size = New System.Drawing.Size(39, 17)
        Label41.TabIndex = 18
        Label41.Text = "cosF:"
        '
        'TextBox18
        '
        TextBox18.BackColor = System.Drawing.Color.White
        TextBox18.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox18.ForeColor = System.Drawing.Color.Black
        TextBox18.Location = New System.Drawing.Point(114, 73)
        TextBox18.Margin = New System.Windows.Forms.Padding(0)
        TextBox18.Name = "TextBox18"
        TextBox18.Size = New System.Drawing.Size(50, 25)
        TextBox18.TabIndex = 17
        TextBox18.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label40
        '
        Label40.AutoSize = True
        Label40.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label40.ForeColor = System.Drawing.Color.Black
        Label40.Location = New System.Drawing.Point(3, 77)
        Label40.Margin = New System.Windows.Forms.Padding(0)
        Label40.Name = "Label40"
        Label40.Size = New System.Drawing.Size(108, 17)
        Label40.TabIndex = 16
        Label40.Text = "Мощность, кВт:"
        '
        'ComboBox17
        '
        ComboBox17.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ComboBox17.BackColor = System.Drawing.Color.White
        ComboBox17.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox17.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        ComboBox17.ForeColor = System.Drawing.Color.Black
        ComboBox17.FormattingEnabled = True
        ComboBox17.Items.AddRange(New Object() {"3-фазное", "1-фазное (фаза №1)", "1-фазное (фаза №2)", "1-фазное (фаза №3)"})
        ComboBox17.Location = New System.Drawing.Point(100, 40)
        ComboBox17.Name = "ComboBox17"
        ComboBox17.RightToLeft = System.Windows.Forms.RightToLeft.No
        ComboBox17.Size = New System.Drawing.Size(160, 26)
        ComboBox17.TabIndex = 15
        '
        'Label39
        '
        Label39.AutoSize = True
        Label39.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label39.ForeColor = System.Drawing.Color.Black
        Label39.Location = New System.Drawing.Point(3, 44)
        Label39.Margin = New System.Windows.Forms.Padding(0)
        Label39.Name = "Label39"
        Label39.Size = New System.Drawing.Size(94, 17)
        Label39.TabIndex = 14
        Label39.Text = "Вид нагрузки:"
        '
        'ComboBox16
        '
        ComboBox16.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ComboBox16.BackColor = System.Drawing.Color.White
        ComboBox16.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox16.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        ComboBox16.ForeColor = System.Drawing.Color.Black
        ComboBox16.FormattingEnabled = True
        ComboBox16.Location = New System.Drawing.Point(147, 7)
        ComboBox16.Name = "ComboBox16"
        ComboBox16.RightToLeft = System.Windows.Forms.RightToLeft.No
        ComboBox16.Size = New System.Drawing.Size(84, 26)
        ComboBox16.TabIndex = 13
        '
        'Label38
        '
        Label38.AutoSize = True
        Label38.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label38.ForeColor = System.Drawing.Color.Black
        Label38.Location = New System.Drawing.Point(3, 11)
        Label38.Margin = New System.Windows.Forms.Padding(0)
        Label38.Name = "Label38"
        Label38.Size = New System.Drawing.Size(141, 17)
        Label38.TabIndex = 11
        Label38.Text = "Выбор номера линии:"
        '
        'TabPage11
        '
        TabPage11.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        TabPage11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        TabPage11.Controls.Add(DataGridView3)
        TabPage11.Location = New System.Drawing.Point(4, 24)
        TabPage11.Name = "TabPage11"
        TabPage11.Padding = New System.Windows.Forms.Padding(1)
        TabPage11.Size = New System.Drawing.Size(264, 106)
        TabPage11.TabIndex = 3
        TabPage11.Text = "Магистраль"
        '
        'DataGridView3
        '
        DataGridView3.AllowUserToAddRows = False
        DataGridView3.AllowUserToDeleteRows = False
        DataGridView3.AllowUserToResizeRows = False
        DataGridView3.BackgroundColor = System.Drawing.Color.White
        DataGridView3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridView3.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle37.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle37.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle37.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle37.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle37.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle37.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle37.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridView3.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle37
        DataGridView3.ColumnHeadersHeight = 25
        DataGridView3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridView3.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {DataGridViewComboBoxColumn5, DataGridViewComboBoxColumn6, DataGridViewImageColumn6, DataGridViewTextBoxColumn5})
        DataGridView3.ContextMenuStrip = ContextMenuStrip6
        DataGridViewCellStyle38.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle38.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle38.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle38.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle38.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle38.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle38.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridView3.DefaultCellStyle = DataGridViewCellStyle38
        DataGridView3.Dock = System.Windows.Forms.DockStyle.Fill
        DataGridView3.EnableHeadersVisualStyles = False
        DataGridView3.GridColor = System.Drawing.Color.Black
        DataGridView3.Location = New System.Drawing.Point(1, 1)
        DataGridView3.Margin = New System.Windows.Forms.Padding(0)
        DataGridView3.Name = "DataGridView3"
        DataGridView3.RowHeadersVisible = False
        DataGridView3.RowHeadersWidth = 24
        DataGridView3.Size = New System.Drawing.Size(258, 100)
        DataGridView3.TabIndex = 8
        '
        'DataGridViewComboBoxColumn5
        '
        DataGridViewComboBoxColumn5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle39.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle39.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle39.ForeColor = System.Drawing.Color.Black
        DataGridViewComboBoxColumn5.DefaultCellStyle = DataGridViewCellStyle39
        DataGridViewComboBoxColumn5.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        DataGridViewComboBoxColumn5.HeaderText = "Провод/Кабель магистрали"
        DataGridViewComboBoxColumn5.Name = "DataGridViewComboBoxColumn5"
        DataGridViewComboBoxColumn5.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'DataGridViewComboBoxColumn6
        '
        DataGridViewCellStyle40.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle40.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle40.ForeColor = System.Drawing.Color.Black
        DataGridViewComboBoxColumn6.DefaultCellStyle = DataGridViewCellStyle40
        DataGridViewComboBoxColumn6.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        DataGridViewComboBoxColumn6.HeaderText = "N, шт."
        DataGridViewComboBoxColumn6.Name = "DataGridViewComboBoxColumn6"
        DataGridViewComboBoxColumn6.Sorted = True
        DataGridViewComboBoxColumn6.ToolTipText = "Количество проводов (для ВЛН)"
        DataGridViewComboBoxColumn6.Visible = False
        DataGridViewComboBoxColumn6.Width = 40
        '
        'DataGridViewImageColumn6
        '
        DataGridViewImageColumn6.HeaderText = ""
        DataGridViewImageColumn6.Image = CType(resources.GetObject("DataGridViewImageColumn6.Image"), System.Drawing.Image)
        DataGridViewImageColumn6.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        DataGridViewImageColumn6.Name = "DataGridViewImageColumn6"
        DataGridViewImageColumn6.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewImageColumn6.ToolTipText = "Информация о проводе!"
        DataGridViewImageColumn6.Visible = False
        DataGridViewImageColumn6.Width = 30
        '
        'DataGridViewTextBoxColumn5
        '
        DataGridViewTextBoxColumn5.HeaderText = "Column3"
        DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        DataGridViewTextBoxColumn5.Visible = False
        '
        'ContextMenuStrip6
        '
        ContextMenuStrip6.Items.AddRange(New System.Windows.Forms.ToolStripItem() {ToolStripMenuItem57, ToolStripMenuItem58})
        ContextMenuStrip6.Name = "ContextMenuStrip1"
        ContextMenuStrip6.Size = New System.Drawing.Size(156, 48)
        '
        'ToolStripMenuItem57
        '
        ToolStripMenuItem57.Image = CType(resources.GetObject("ToolStripMenuItem57.Image"), System.Drawing.Image)
        ToolStripMenuItem57.Name = "ToolStripMenuItem57"
        ToolStripMenuItem57.Size = New System.Drawing.Size(155, 22)
        ToolStripMenuItem57.Text = "Добавить цепь"
        '
        'ToolStripMenuItem58
        '
        ToolStripMenuItem58.Image = CType(resources.GetObject("ToolStripMenuItem58.Image"), System.Drawing.Image)
        ToolStripMenuItem58.Name = "ToolStripMenuItem58"
        ToolStripMenuItem58.Size = New System.Drawing.Size(155, 22)
        ToolStripMenuItem58.Text = "Удалить цепь"
        '
        'TabPage12
        '
        TabPage12.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        TabPage12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        TabPage12.Controls.Add(DataGridView4)
        TabPage12.Location = New System.Drawing.Point(4, 24)
        TabPage12.Name = "TabPage12"
        TabPage12.Padding = New System.Windows.Forms.Padding(1)
        TabPage12.Size = New System.Drawing.Size(264, 106)
        TabPage12.TabIndex = 4
        TabPage12.Text = "Нагрузки"
        '
        'DataGridView4
        '
        DataGridView4.AllowUserToAddRows = False
        DataGridView4.AllowUserToDeleteRows = False
        DataGridView4.AllowUserToResizeRows = False
        DataGridView4.BackgroundColor = System.Drawing.Color.White
        DataGridView4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridView4.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle41.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle41.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle41.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle41.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle41.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle41.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle41.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridView4.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle41
        DataGridView4.ColumnHeadersHeight = 25
        DataGridView4.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridView4.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {DataGridViewTextBoxColumn6, DataGridViewComboBoxColumn7, DataGridViewComboBoxColumn8, Column8, DataGridViewImageColumn7})
        DataGridViewCellStyle42.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle42.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle42.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle42.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle42.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle42.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle42.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridView4.DefaultCellStyle = DataGridViewCellStyle42
        DataGridView4.Dock = System.Windows.Forms.DockStyle.Fill
        DataGridView4.EnableHeadersVisualStyles = False
        DataGridView4.GridColor = System.Drawing.Color.Black
        DataGridView4.Location = New System.Drawing.Point(1, 1)
        DataGridView4.Margin = New System.Windows.Forms.Padding(0)
        DataGridView4.Name = "DataGridView4"
        DataGridView4.RowHeadersVisible = False
        DataGridView4.RowHeadersWidth = 24
        DataGridView4.Size = New System.Drawing.Size(258, 100)
        DataGridView4.TabIndex = 8
        '
        'DataGridViewTextBoxColumn6
        '
        DataGridViewCellStyle43.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle43.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle43.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle43.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle43.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle43
        DataGridViewTextBoxColumn6.HeaderText = "№"
        DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        DataGridViewTextBoxColumn6.ReadOnly = True
        DataGridViewTextBoxColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn6.ToolTipText = "Номер линии"
        DataGridViewTextBoxColumn6.Width = 25
        '
        'DataGridViewComboBoxColumn7
        '
        DataGridViewComboBoxColumn7.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle44.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle44.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle44.ForeColor = System.Drawing.Color.Black
        DataGridViewComboBoxColumn7.DefaultCellStyle = DataGridViewCellStyle44
        DataGridViewComboBoxColumn7.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        DataGridViewComboBoxColumn7.HeaderText = "Нагрузка"
        DataGridViewComboBoxColumn7.Items.AddRange(New Object() {"3-ф.", "1-ф. (ф. №1)", "1-ф. (ф. №2)", "1-ф. (ф. №3)"})
        DataGridViewComboBoxColumn7.Name = "DataGridViewComboBoxColumn7"
        DataGridViewComboBoxColumn7.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewComboBoxColumn7.ToolTipText = "Вид нагрузки"
        '
        'DataGridViewComboBoxColumn8
        '
        DataGridViewCellStyle45.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle45.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle45.ForeColor = System.Drawing.Color.Black
        DataGridViewComboBoxColumn8.DefaultCellStyle = DataGridViewCellStyle45
        DataGridViewComboBoxColumn8.HeaderText = "P, кВт"
        DataGridViewComboBoxColumn8.Name = "DataGridViewComboBoxColumn8"
        DataGridViewComboBoxColumn8.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridViewComboBoxColumn8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewComboBoxColumn8.ToolTipText = "Мощность, кВт"
        DataGridViewComboBoxColumn8.Width = 50
        '
        'Column8
        '
        DataGridViewCellStyle46.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle46.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle46.ForeColor = System.Drawing.Color.Black
        Column8.DefaultCellStyle = DataGridViewCellStyle46
        Column8.HeaderText = "Cos f"
        Column8.Name = "Column8"
        Column8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Column8.ToolTipText = "Коэффициент мощности"
        Column8.Width = 45
        '
        'DataGridViewImageColumn7
        '
        DataGridViewCellStyle47.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle47.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle47.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle47.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle47.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewImageColumn7.DefaultCellStyle = DataGridViewCellStyle47
        DataGridViewImageColumn7.HeaderText = ""
        DataGridViewImageColumn7.Name = "DataGridViewImageColumn7"
        DataGridViewImageColumn7.ReadOnly = True
        DataGridViewImageColumn7.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewImageColumn7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewImageColumn7.ToolTipText = "Наличие нагрузки на опоре!"
        DataGridViewImageColumn7.Width = 30
        '
        'TabPage13
        '
        TabPage13.BackColor = System.Drawing.Color.Green
        TabPage13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        TabPage13.Controls.Add(Button14)
        TabPage13.Controls.Add(DataGridView5)
        TabPage13.Location = New System.Drawing.Point(4, 24)
        TabPage13.Name = "TabPage13"
        TabPage13.Size = New System.Drawing.Size(264, 106)
        TabPage13.TabIndex = 5
        TabPage13.Text = "Ответвления"
        '
        'Button14
        '
        Button14.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Button14.BackgroundImage = CType(resources.GetObject("Button14.BackgroundImage"), System.Drawing.Image)
        Button14.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Button14.Location = New System.Drawing.Point(236, 2)
        Button14.Name = "Button14"
        Button14.Size = New System.Drawing.Size(23, 23)
        Button14.TabIndex = 38
        ToolTip1.SetToolTip(Button14, "Пронумеровать абонентские ответвления!")
        Button14.UseVisualStyleBackColor = True
        '
        'DataGridView5
        '
        DataGridView5.AllowUserToAddRows = False
        DataGridView5.AllowUserToDeleteRows = False
        DataGridView5.AllowUserToResizeRows = False
        DataGridView5.BackgroundColor = System.Drawing.Color.White
        DataGridView5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridView5.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle48.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle48.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle48.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle48.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle48.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle48.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle48.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridView5.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle48
        DataGridView5.ColumnHeadersHeight = 25
        DataGridView5.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridView5.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Column9, DataGridViewTextBoxColumn31, DataGridViewTextBoxColumn33, DataGridViewTextBoxColumn32, Column10, Column11})
        DataGridViewCellStyle49.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle49.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle49.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle49.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle49.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle49.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle49.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridView5.DefaultCellStyle = DataGridViewCellStyle49
        DataGridView5.Dock = System.Windows.Forms.DockStyle.Fill
        DataGridView5.EnableHeadersVisualStyles = False
        DataGridView5.GridColor = System.Drawing.Color.Black
        DataGridView5.Location = New System.Drawing.Point(0, 0)
        DataGridView5.Margin = New System.Windows.Forms.Padding(0)
        DataGridView5.Name = "DataGridView5"
        DataGridView5.RowHeadersVisible = False
        DataGridView5.RowHeadersWidth = 24
        DataGridView5.Size = New System.Drawing.Size(260, 102)
        DataGridView5.TabIndex = 9
        '
        'Column9
        '
        DataGridViewCellStyle50.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle50.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle50.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle50.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle50.SelectionForeColor = System.Drawing.Color.Black
        Column9.DefaultCellStyle = DataGridViewCellStyle50
        Column9.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Column9.HeaderText = "№"
        Column9.Name = "Column9"
        Column9.ToolTipText = "Номер линии магистрали"
        Column9.Width = 50
        '
        'DataGridViewTextBoxColumn31
        '
        DataGridViewCellStyle51.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle51.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle51.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle51.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle51.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewTextBoxColumn31.DefaultCellStyle = DataGridViewCellStyle51
        DataGridViewTextBoxColumn31.HeaderText = "Вид"
        DataGridViewTextBoxColumn31.Name = "DataGridViewTextBoxColumn31"
        DataGridViewTextBoxColumn31.ReadOnly = True
        DataGridViewTextBoxColumn31.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn31.ToolTipText = "Вид ответвления"
        DataGridViewTextBoxColumn31.Width = 85
        '
        'DataGridViewTextBoxColumn33
        '
        DataGridViewCellStyle52.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle52.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle52.ForeColor = System.Drawing.Color.Black
        DataGridViewTextBoxColumn33.DefaultCellStyle = DataGridViewCellStyle52
        DataGridViewTextBoxColumn33.HeaderText = "Handle"
        DataGridViewTextBoxColumn33.Name = "DataGridViewTextBoxColumn33"
        DataGridViewTextBoxColumn33.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn33.ToolTipText = "Handle"
        DataGridViewTextBoxColumn33.Visible = False
        DataGridViewTextBoxColumn33.Width = 45
        '
        'DataGridViewTextBoxColumn32
        '
        DataGridViewTextBoxColumn32.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle53.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle53.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle53.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle53.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle53.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewTextBoxColumn32.DefaultCellStyle = DataGridViewCellStyle53
        DataGridViewTextBoxColumn32.HeaderText = "Номер / имя"
        DataGridViewTextBoxColumn32.Name = "DataGridViewTextBoxColumn32"
        DataGridViewTextBoxColumn32.ReadOnly = True
        DataGridViewTextBoxColumn32.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridViewTextBoxColumn32.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn32.ToolTipText = "Номер/имя отвления"
        '
        'Column10
        '
        Column10.HeaderText = "Номер линии ответвления"
        Column10.Name = "Column10"
        Column10.Visible = False
        '
        'Column11
        '
        Column11.HeaderText = "Номер опоры магистрали"
        Column11.Name = "Column11"
        Column11.Visible = False
        '
        'TabPage15
        '
        TabPage15.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        TabPage15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        TabPage15.Controls.Add(ComboBox18)
        TabPage15.Controls.Add(Label42)
        TabPage15.Location = New System.Drawing.Point(4, 24)
        TabPage15.Name = "TabPage15"
        TabPage15.Padding = New System.Windows.Forms.Padding(3)
        TabPage15.Size = New System.Drawing.Size(264, 106)
        TabPage15.TabIndex = 6
        TabPage15.Text = "Трос"
        '
        'ComboBox18
        '
        ComboBox18.BackColor = System.Drawing.Color.White
        ComboBox18.Dock = System.Windows.Forms.DockStyle.Top
        ComboBox18.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox18.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        ComboBox18.ForeColor = System.Drawing.Color.Black
        ComboBox18.FormattingEnabled = True
        ComboBox18.Location = New System.Drawing.Point(3, 20)
        ComboBox18.Name = "ComboBox18"
        ComboBox18.RightToLeft = System.Windows.Forms.RightToLeft.No
        ComboBox18.Size = New System.Drawing.Size(254, 26)
        ComboBox18.TabIndex = 17
        '
        'Label42
        '
        Label42.AutoSize = True
        Label42.Dock = System.Windows.Forms.DockStyle.Top
        Label42.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label42.ForeColor = System.Drawing.Color.Black
        Label42.Location = New System.Drawing.Point(3, 3)
        Label42.Margin = New System.Windows.Forms.Padding(0)
        Label42.Name = "Label42"
        Label42.Size = New System.Drawing.Size(193, 17)
        Label42.TabIndex = 16
        Label42.Text = "Марка грозозащитного троса:"
        '
        'ToolStrip4
        '
        ToolStrip4.AllowItemReorder = True
        ToolStrip4.AllowMerge = False
        ToolStrip4.AutoSize = False
        ToolStrip4.BackColor = System.Drawing.Color.Green
        ToolStrip4.Dock = System.Windows.Forms.DockStyle.Bottom
        ToolStrip4.GripMargin = New System.Windows.Forms.Padding(0)
        ToolStrip4.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        ToolStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {ToolStripButton23, ToolStripButton24, ToolStripButton25, ToolStripSplitButton4, ToolStripSplitButton5})
        ToolStrip4.Location = New System.Drawing.Point(1, 556)
        ToolStrip4.Name = "ToolStrip4"
        ToolStrip4.Padding = New System.Windows.Forms.Padding(0)
        ToolStrip4.Size = New System.Drawing.Size(270, 30)
        ToolStrip4.TabIndex = 31
        ToolStrip4.Text = "ToolStrip4"
        '
        'ToolStripButton23
        '
        ToolStripButton23.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        ToolStripButton23.AutoSize = False
        ToolStripButton23.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        ToolStripButton23.ForeColor = System.Drawing.Color.White
        ToolStripButton23.Image = CType(resources.GetObject("ToolStripButton23.Image"), System.Drawing.Image)
        ToolStripButton23.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton23.Margin = New System.Windows.Forms.Padding(0, 1, 4, 2)
        ToolStripButton23.Name = "ToolStripButton23"
        ToolStripButton23.Size = New System.Drawing.Size(81, 23)
        ToolStripButton23.Text = "Отменить"
        ToolStripButton23.ToolTipText = "Отменить изменения!"
        '
        'ToolStripButton24
        '
        ToolStripButton24.AutoSize = False
        ToolStripButton24.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        ToolStripButton24.ForeColor = System.Drawing.Color.White
        ToolStripButton24.Image = CType(resources.GetObject("ToolStripButton24.Image"), System.Drawing.Image)
        ToolStripButton24.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton24.Margin = New System.Windows.Forms.Padding(2, 1, 0, 2)
        ToolStripButton24.Name = "ToolStripButton24"
        ToolStripButton24.Size = New System.Drawing.Size(45, 23)
        ToolStripButton24.Text = ".СО"
        ToolStripButton24.ToolTipText = "Спецификация"
        '
        'ToolStripButton25
        '
        ToolStripButton25.AutoSize = False
        ToolStripButton25.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        ToolStripButton25.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButton25.Image = CType(resources.GetObject("ToolStripButton25.Image"), System.Drawing.Image)
        ToolStripButton25.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton25.Margin = New System.Windows.Forms.Padding(3, 1, 0, 2)
        ToolStripButton25.Name = "ToolStripButton25"
        ToolStripButton25.Size = New System.Drawing.Size(23, 23)
        ToolStripButton25.Text = "Пересечение"
        '
        'ToolStripSplitButton4
        '
        ToolStripSplitButton4.AutoSize = False
        ToolStripSplitButton4.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        ToolStripSplitButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripSplitButton4.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {ToolStripMenuItem25, ToolStripMenuItem26, ToolStripMenuItem62, ToolStripMenuItem63, ToolStripMenuItem64})
        ToolStripSplitButton4.Image = CType(resources.GetObject("ToolStripSplitButton4.Image"), System.Drawing.Image)
        ToolStripSplitButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripSplitButton4.Margin = New System.Windows.Forms.Padding(3, 1, 0, 2)
        ToolStripSplitButton4.Name = "ToolStripSplitButton4"
        ToolStripSplitButton4.Size = New System.Drawing.Size(32, 27)
        ToolStripSplitButton4.Text = "Работа с выноской"
        '
        'ToolStripMenuItem25
        '
        ToolStripMenuItem25.BackColor = System.Drawing.Color.Green
        ToolStripMenuItem25.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        ToolStripMenuItem25.ForeColor = System.Drawing.Color.White
        ToolStripMenuItem25.Image = CType(resources.GetObject("ToolStripMenuItem25.Image"), System.Drawing.Image)
        ToolStripMenuItem25.Name = "ToolStripMenuItem25"
        ToolStripMenuItem25.Size = New System.Drawing.Size(227, 22)
        ToolStripMenuItem25.Text = "1. Обновить выноску"
        '
        'ToolStripMenuItem26
        '
        ToolStripMenuItem26.BackColor = System.Drawing.Color.Green
        ToolStripMenuItem26.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        ToolStripMenuItem26.ForeColor = System.Drawing.Color.White
        ToolStripMenuItem26.Image = CType(resources.GetObject("ToolStripMenuItem26.Image"), System.Drawing.Image)
        ToolStripMenuItem26.Name = "ToolStripMenuItem26"
        ToolStripMenuItem26.Size = New System.Drawing.Size(227, 22)
        ToolStripMenuItem26.Text = "2. Выноска вдоль проода"
        '
        'ToolStripMenuItem62
        '
        ToolStripMenuItem62.BackColor = System.Drawing.Color.Green
        ToolStripMenuItem62.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        ToolStripMenuItem62.ForeColor = System.Drawing.Color.White
        ToolStripMenuItem62.Image = CType(resources.GetObject("ToolStripMenuItem62.Image"), System.Drawing.Image)
        ToolStripMenuItem62.Name = "ToolStripMenuItem62"
        ToolStripMenuItem62.Size = New System.Drawing.Size(227, 22)
        ToolStripMenuItem62.Text = "3. Обновить/добавить У.О."
        '
        'ToolStripMenuItem63
        '
        ToolStripMenuItem63.BackColor = System.Drawing.Color.Green
        ToolStripMenuItem63.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        ToolStripMenuItem63.ForeColor = System.Drawing.Color.White
        ToolStripMenuItem63.Image = CType(resources.GetObject("ToolStripMenuItem63.Image"), System.Drawing.Image)
        ToolStripMenuItem63.Name = "ToolStripMenuItem63"
        ToolStripMenuItem63.Size = New System.Drawing.Size(227, 22)
        ToolStripMenuItem63.Text = "4. Удалить У.О."
        '
        'ToolStripMenuItem64
        '
        ToolStripMenuItem64.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        ToolStripMenuItem64.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {ToolStripMenuItem65, ToolStripTextBox7, ToolStripMenuItem66, ToolStripTextBox8, ToolStripMenuItem67, ToolStripTextBox9, ToolStripMenuItem68, ToolStripTextBox10, ToolStripMenuItem69, ToolStripTextBox11, ToolStripMenuItem70, ToolStripTextBox12, ToolStripMenuItem71, ToolStripTextBox13, ToolStripMenuItem72, ToolStripTextBox14, ToolStripMenuItem73, ToolStripTextBox15, ToolStripMenuItem74, ToolStripTextBox16})
        ToolStripMenuItem64.ForeColor = System.Drawing.Color.Black
        ToolStripMenuItem64.Name = "ToolStripMenuItem64"
        ToolStripMenuItem64.Size = New System.Drawing.Size(227, 22)
        ToolStripMenuItem64.Text = "Текст на У.О.:"
        '
        'ToolStripMenuItem65
        '
        ToolStripMenuItem65.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        ToolStripMenuItem65.ForeColor = System.Drawing.Color.Black
        ToolStripMenuItem65.Name = "ToolStripMenuItem65"
        ToolStripMenuItem65.Size = New System.Drawing.Size(261, 22)
        ToolStripMenuItem65.Text = "1. Заземление:"
        '
        'ToolStripTextBox7
        '
        ToolStripTextBox7.BackColor = System.Drawing.Color.White
        ToolStripTextBox7.ForeColor = System.Drawing.Color.Black
        ToolStripTextBox7.Name = "ToolStripTextBox7"
        ToolStripTextBox7.Size = New System.Drawing.Size(100, 23)
        ToolStripTextBox7.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ToolStripMenuItem66
        '
        ToolStripMenuItem66.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        ToolStripMenuItem66.ForeColor = System.Drawing.Color.Black
        ToolStripMenuItem66.Name = "ToolStripMenuItem66"
        ToolStripMenuItem66.Size = New System.Drawing.Size(261, 22)
        ToolStripMenuItem66.Text = "2. Разрядник:"
        '
        'ToolStripTextBox8
        '
        ToolStripTextBox8.BackColor = System.Drawing.Color.White
        ToolStripTextBox8.ForeColor = System.Drawing.Color.Black
        ToolStripTextBox8.Name = "ToolStripTextBox8"
        ToolStripTextBox8.Size = New System.Drawing.Size(100, 23)
        ToolStripTextBox8.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ToolStripMenuItem67
        '
        ToolStripMenuItem67.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        ToolStripMenuItem67.ForeColor = System.Drawing.Color.Black
        ToolStripMenuItem67.Name = "ToolStripMenuItem67"
        ToolStripMenuItem67.Size = New System.Drawing.Size(261, 22)
        ToolStripMenuItem67.Text = "3. Ограничиель перенапряжений:"
        '
        'ToolStripTextBox9
        '
        ToolStripTextBox9.BackColor = System.Drawing.Color.White
        ToolStripTextBox9.ForeColor = System.Drawing.Color.Black
        ToolStripTextBox9.Name = "ToolStripTextBox9"
        ToolStripTextBox9.Size = New System.Drawing.Size(100, 23)
        ToolStripTextBox9.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ToolStripMenuItem68
        '
        ToolStripMenuItem68.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        ToolStripMenuItem68.ForeColor = System.Drawing.Color.Black
        ToolStripMenuItem68.Name = "ToolStripMenuItem68"
        ToolStripMenuItem68.Size = New System.Drawing.Size(261, 22)
        ToolStripMenuItem68.Text = "4. Светильник:"
        '
        'ToolStripTextBox10
        '
        ToolStripTextBox10.BackColor = System.Drawing.Color.White
        ToolStripTextBox10.ForeColor = System.Drawing.Color.Black
        ToolStripTextBox10.Name = "ToolStripTextBox10"
        ToolStripTextBox10.Size = New System.Drawing.Size(100, 23)
        ToolStripTextBox10.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ToolStripMenuItem69
        '
        ToolStripMenuItem69.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        ToolStripMenuItem69.ForeColor = System.Drawing.Color.Black
        ToolStripMenuItem69.Name = "ToolStripMenuItem69"
        ToolStripMenuItem69.Size = New System.Drawing.Size(261, 22)
        ToolStripMenuItem69.Text = "5. Светильник LED:"
        '
        'ToolStripTextBox11
        '
        ToolStripTextBox11.BackColor = System.Drawing.Color.White
        ToolStripTextBox11.ForeColor = System.Drawing.Color.Black
        ToolStripTextBox11.Name = "ToolStripTextBox11"
        ToolStripTextBox11.Size = New System.Drawing.Size(100, 23)
        ToolStripTextBox11.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ToolStripMenuItem70
        '
        ToolStripMenuItem70.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        ToolStripMenuItem70.ForeColor = System.Drawing.Color.Black
        ToolStripMenuItem70.Name = "ToolStripMenuItem70"
        ToolStripMenuItem70.Size = New System.Drawing.Size(261, 22)
        ToolStripMenuItem70.Text = "6. Разъединитель:"
        '
        'ToolStripTextBox12
        '
        ToolStripTextBox12.BackColor = System.Drawing.Color.White
        ToolStripTextBox12.ForeColor = System.Drawing.Color.Black
        ToolStripTextBox12.Name = "ToolStripTextBox12"
        ToolStripTextBox12.Size = New System.Drawing.Size(100, 23)
        ToolStripTextBox12.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ToolStripMenuItem71
        '
        ToolStripMenuItem71.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        ToolStripMenuItem71.ForeColor = System.Drawing.Color.Black
        ToolStripMenuItem71.Name = "ToolStripMenuItem71"
        ToolStripMenuItem71.Size = New System.Drawing.Size(261, 22)
        ToolStripMenuItem71.Text = "7. Заземление переносное:"
        '
        'ToolStripTextBox13
        '
        ToolStripTextBox13.BackColor = System.Drawing.Color.White
        ToolStripTextBox13.ForeColor = System.Drawing.Color.Black
        ToolStripTextBox13.Name = "ToolStripTextBox13"
        ToolStripTextBox13.Size = New System.Drawing.Size(100, 23)
        ToolStripTextBox13.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ToolStripMenuItem72
        '
        ToolStripMenuItem72.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        ToolStripMenuItem72.ForeColor = System.Drawing.Color.Black
        ToolStripMenuItem72.Name = "ToolStripMenuItem72"
        ToolStripMenuItem72.Size = New System.Drawing.Size(261, 22)
        ToolStripMenuItem72.Text = "8. Муфта концевая:"
        '
        'ToolStripTextBox14
        '
        ToolStripTextBox14.BackColor = System.Drawing.Color.White
        ToolStripTextBox14.ForeColor = System.Drawing.Color.Black
        ToolStripTextBox14.Name = "ToolStripTextBox14"
        ToolStripTextBox14.Size = New System.Drawing.Size(100, 23)
        ToolStripTextBox14.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ToolStripMenuItem73
        '
        ToolStripMenuItem73.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        ToolStripMenuItem73.ForeColor = System.Drawing.Color.Black
        ToolStripMenuItem73.Name = "ToolStripMenuItem73"
        ToolStripMenuItem73.Size = New System.Drawing.Size(261, 22)
        ToolStripMenuItem73.Text = "9. Дополнительно №1"
        '
        'ToolStripTextBox15
        '
        ToolStripTextBox15.BackColor = System.Drawing.Color.White
        ToolStripTextBox15.ForeColor = System.Drawing.Color.Black
        ToolStripTextBox15.Name = "ToolStripTextBox15"
        ToolStripTextBox15.Size = New System.Drawing.Size(100, 23)
        ToolStripTextBox15.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ToolStripMenuItem74
        '
        ToolStripMenuItem74.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        ToolStripMenuItem74.ForeColor = System.Drawing.Color.Black
        ToolStripMenuItem74.Name = "ToolStripMenuItem74"
        ToolStripMenuItem74.Size = New System.Drawing.Size(261, 22)
        ToolStripMenuItem74.Text = "10. Дополнительно №2"
        '
        'ToolStripTextBox16
        '
        ToolStripTextBox16.BackColor = System.Drawing.Color.White
        ToolStripTextBox16.ForeColor = System.Drawing.Color.Black
        ToolStripTextBox16.Name = "ToolStripTextBox16"
        ToolStripTextBox16.Size = New System.Drawing.Size(100, 23)
        ToolStripTextBox16.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ToolStripSplitButton5
        '
        ToolStripSplitButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripSplitButton5.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {ToolStripMenuItem27, ToolStripMenuItem28, ToolStripMenuItem29, ToolStripMenuItem59, ToolStripMenuItem60, ToolStripTextBox5, ToolStripMenuItem61, ToolStripTextBox6})
        ToolStripSplitButton5.Image = CType(resources.GetObject("ToolStripSplitButton5.Image"), System.Drawing.Image)
        ToolStripSplitButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripSplitButton5.Name = "ToolStripSplitButton5"
        ToolStripSplitButton5.Size = New System.Drawing.Size(32, 27)
        ToolStripSplitButton5.Text = "Выбрать подобные"
        '
        'ToolStripMenuItem27
        '
        ToolStripMenuItem27.BackColor = System.Drawing.Color.Green
        ToolStripMenuItem27.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        ToolStripMenuItem27.ForeColor = System.Drawing.Color.White
        ToolStripMenuItem27.Image = CType(resources.GetObject("ToolStripMenuItem27.Image"), System.Drawing.Image)
        ToolStripMenuItem27.Name = "ToolStripMenuItem27"
        ToolStripMenuItem27.Size = New System.Drawing.Size(267, 22)
        ToolStripMenuItem27.Text = "1. Выбрать всю линию"
        '
        'ToolStripMenuItem28
        '
        ToolStripMenuItem28.BackColor = System.Drawing.Color.Green
        ToolStripMenuItem28.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        ToolStripMenuItem28.ForeColor = System.Drawing.Color.White
        ToolStripMenuItem28.Image = CType(resources.GetObject("ToolStripMenuItem28.Image"), System.Drawing.Image)
        ToolStripMenuItem28.Name = "ToolStripMenuItem28"
        ToolStripMenuItem28.Size = New System.Drawing.Size(267, 22)
        ToolStripMenuItem28.Text = "2. Выбрать опоры одной марки"
        '
        'ToolStripMenuItem29
        '
        ToolStripMenuItem29.BackColor = System.Drawing.Color.Green
        ToolStripMenuItem29.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        ToolStripMenuItem29.ForeColor = System.Drawing.Color.White
        ToolStripMenuItem29.Image = CType(resources.GetObject("ToolStripMenuItem29.Image"), System.Drawing.Image)
        ToolStripMenuItem29.Name = "ToolStripMenuItem29"
        ToolStripMenuItem29.Size = New System.Drawing.Size(267, 22)
        ToolStripMenuItem29.Text = "3. Выбрать провода одной марки"
        '
        'ToolStripMenuItem59
        '
        ToolStripMenuItem59.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        ToolStripMenuItem59.Checked = True
        ToolStripMenuItem59.CheckOnClick = True
        ToolStripMenuItem59.CheckState = System.Windows.Forms.CheckState.Checked
        ToolStripMenuItem59.Name = "ToolStripMenuItem59"
        ToolStripMenuItem59.Size = New System.Drawing.Size(267, 22)
        ToolStripMenuItem59.Text = "Выбор ответвлений!"
        '
        'ToolStripMenuItem60
        '
        ToolStripMenuItem60.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        ToolStripMenuItem60.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        ToolStripMenuItem60.ForeColor = System.Drawing.Color.Black
        ToolStripMenuItem60.Image = CType(resources.GetObject("ToolStripMenuItem60.Image"), System.Drawing.Image)
        ToolStripMenuItem60.Name = "ToolStripMenuItem60"
        ToolStripMenuItem60.Size = New System.Drawing.Size(267, 22)
        ToolStripMenuItem60.Text = "Номер начальной опоры:"
        '
        'ToolStripTextBox5
        '
        ToolStripTextBox5.BackColor = System.Drawing.Color.White
        ToolStripTextBox5.Font = New System.Drawing.Font("Segoe UI", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        ToolStripTextBox5.ForeColor = System.Drawing.Color.Black
        ToolStripTextBox5.Name = "ToolStripTextBox5"
        ToolStripTextBox5.Size = New System.Drawing.Size(100, 23)
    End Sub

End Class
