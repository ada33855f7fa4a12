Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        ToolStripMenuItem61.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        ToolStripMenuItem61.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        ToolStripMenuItem61.ForeColor = System.Drawing.Color.Black
        ToolStripMenuItem61.Image = CType(resources.GetObject("ToolStripMenuItem61.Image"), System.Drawing.Image)
        ToolStripMenuItem61.Name = "ToolStripMenuItem61"
        ToolStripMenuItem61.Size = New System.Drawing.Size(267, 22)
        ToolStripMenuItem61.Text = "Номер конечной опоры:"
        '
        'ToolStripTextBox6
        '
        ToolStripTextBox6.BackColor = System.Drawing.Color.White
        ToolStripTextBox6.Font = New System.Drawing.Font("Segoe UI", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        ToolStripTextBox6.ForeColor = System.Drawing.Color.Black
        ToolStripTextBox6.Name = "ToolStripTextBox6"
        ToolStripTextBox6.Size = New System.Drawing.Size(100, 23)
        '
        'Button4
        '
        Button4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Button4.BackgroundImage = CType(resources.GetObject("Button4.BackgroundImage"), System.Drawing.Image)
        Button4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Button4.Location = New System.Drawing.Point(248, 131)
        Button4.Name = "Button4"
        Button4.Size = New System.Drawing.Size(25, 25)
        Button4.TabIndex = 26
        ToolTip1.SetToolTip(Button4, "Определить отметку земли")
        Button4.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Button9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Button9.Font = New System.Drawing.Font("Times New Roman", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Button9.Location = New System.Drawing.Point(205, 527)
        Button9.Name = "Button9"
        Button9.Size = New System.Drawing.Size(63, 26)
        Button9.TabIndex = 32
        Button9.Text = "L"
        ToolTip1.SetToolTip(Button9, "Выноска длины")
        Button9.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Label5.AutoSize = True
        Label5.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label5.ForeColor = System.Drawing.Color.Black
        Label5.Location = New System.Drawing.Point(4, 4)
        Label5.Margin = New System.Windows.Forms.Padding(0)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(108, 17)
        Label5.TabIndex = 1
        Label5.Text = "Типовой проект:"
        '
        'Button8
        '
        Button8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Button8.Location = New System.Drawing.Point(101, 527)
        Button8.Name = "Button8"
        Button8.Size = New System.Drawing.Size(100, 26)
        Button8.TabIndex = 31
        Button8.Text = "Провод"
        ToolTip1.SetToolTip(Button8, "Выноска провода")
        Button8.UseVisualStyleBackColor = True
        '
        'ComboBox3
        '
        ComboBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ComboBox3.BackColor = System.Drawing.Color.White
        ComboBox3.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        ComboBox3.ForeColor = System.Drawing.Color.Black
        ComboBox3.FormattingEnabled = True
        ComboBox3.Location = New System.Drawing.Point(1, 24)
        ComboBox3.Name = "ComboBox3"
        ComboBox3.RightToLeft = System.Windows.Forms.RightToLeft.No
        ComboBox3.Size = New System.Drawing.Size(272, 26)
        ComboBox3.TabIndex = 1
        '
        'Label18
        '
        Label18.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Label18.AutoSize = True
        Label18.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label18.ForeColor = System.Drawing.Color.Black
        Label18.Location = New System.Drawing.Point(4, 509)
        Label18.Margin = New System.Windows.Forms.Padding(0)
        Label18.Name = "Label18"
        Label18.Size = New System.Drawing.Size(244, 17)
        Label18.TabIndex = 30
        Label18.Text = "Видимость выноски опоры и провода:"
        '
        'Button7
        '
        Button7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Button7.Location = New System.Drawing.Point(4, 527)
        Button7.Name = "Button7"
        Button7.Size = New System.Drawing.Size(93, 26)
        Button7.TabIndex = 29
        Button7.Text = "Опора"
        ToolTip1.SetToolTip(Button7, "Выноска опоры")
        Button7.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Label6.AutoSize = True
        Label6.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label6.ForeColor = System.Drawing.Color.Black
        Label6.Location = New System.Drawing.Point(4, 53)
        Label6.Margin = New System.Windows.Forms.Padding(0)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(94, 17)
        Label6.TabIndex = 3
        Label6.Text = "Марка опоры:"
        '
        'ComboBox4
        '
        ComboBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ComboBox4.BackColor = System.Drawing.Color.White
        ComboBox4.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        ComboBox4.ForeColor = System.Drawing.Color.Black
        ComboBox4.FormattingEnabled = True
        ComboBox4.Location = New System.Drawing.Point(1, 73)
        ComboBox4.Name = "ComboBox4"
        ComboBox4.RightToLeft = System.Windows.Forms.RightToLeft.No
        ComboBox4.Size = New System.Drawing.Size(272, 26)
        ComboBox4.TabIndex = 2
        '
        'Label7
        '
        Label7.AutoSize = True
        Label7.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label7.ForeColor = System.Drawing.Color.Black
        Label7.Location = New System.Drawing.Point(4, 105)
        Label7.Margin = New System.Windows.Forms.Padding(0)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(95, 17)
        Label7.TabIndex = 5
        Label7.Text = "Номер опоры:"
        ToolTip1.SetToolTip(Label7, "Префикс и номер опоры:")
        '
        'ComboBox9
        '
        ComboBox9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ComboBox9.BackColor = System.Drawing.Color.White
        ComboBox9.Enabled = False
        ComboBox9.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        ComboBox9.ForeColor = System.Drawing.Color.Black
        ComboBox9.FormattingEnabled = True
        ComboBox9.Items.AddRange(New Object() {"Магистральная линия", "Ответвительная линия", "*РАЗНЫЕ*"})
        ComboBox9.Location = New System.Drawing.Point(1, 479)
        ComboBox9.Name = "ComboBox9"
        ComboBox9.RightToLeft = System.Windows.Forms.RightToLeft.No
        ComboBox9.Size = New System.Drawing.Size(272, 26)
        ComboBox9.TabIndex = 11
        '
        'TextBox2
        '
        TextBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        TextBox2.BackColor = System.Drawing.Color.White
        TextBox2.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox2.ForeColor = System.Drawing.Color.Black
        TextBox2.Location = New System.Drawing.Point(151, 102)
        TextBox2.Margin = New System.Windows.Forms.Padding(0)
        TextBox2.Name = "TextBox2"
        TextBox2.Size = New System.Drawing.Size(120, 25)
        TextBox2.TabIndex = 3
        TextBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label19
        '
        Label19.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Label19.AutoSize = True
        Label19.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label19.ForeColor = System.Drawing.Color.Black
        Label19.Location = New System.Drawing.Point(4, 459)
        Label19.Margin = New System.Windows.Forms.Padding(0)
        Label19.Name = "Label19"
        Label19.Size = New System.Drawing.Size(73, 17)
        Label19.TabIndex = 27
        Label19.Text = "Тип линии:"
        '
        'Label8
        '
        Label8.AutoSize = True
        Label8.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label8.ForeColor = System.Drawing.Color.Black
        Label8.Location = New System.Drawing.Point(4, 135)
        Label8.Margin = New System.Windows.Forms.Padding(0)
        Label8.Name = "Label8"
        Label8.Size = New System.Drawing.Size(125, 17)
        Label8.TabIndex = 7
        Label8.Text = "Отметка земли, м:"
        '
        'ComboBox5
        '
        ComboBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ComboBox5.BackColor = System.Drawing.Color.White
        ComboBox5.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        ComboBox5.ForeColor = System.Drawing.Color.Black
        ComboBox5.FormattingEnabled = True
        ComboBox5.Items.AddRange(New Object() {"Новая/проектируемая опора", "Существующая опора", "Демонтируемая опора", "Замена опоры"})
        ComboBox5.Location = New System.Drawing.Point(1, 431)
        ComboBox5.Name = "ComboBox5"
        ComboBox5.RightToLeft = System.Windows.Forms.RightToLeft.No
        ComboBox5.Size = New System.Drawing.Size(272, 26)
        ComboBox5.TabIndex = 9
        '
        'TextBox3
        '
        TextBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        TextBox3.BackColor = System.Drawing.Color.White
        TextBox3.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox3.ForeColor = System.Drawing.Color.Black
        TextBox3.Location = New System.Drawing.Point(151, 131)
        TextBox3.Margin = New System.Windows.Forms.Padding(0)
        TextBox3.Name = "TextBox3"
        TextBox3.Size = New System.Drawing.Size(92, 25)
        TextBox3.TabIndex = 4
        TextBox3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label13
        '
        Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Label13.AutoSize = True
        Label13.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label13.ForeColor = System.Drawing.Color.Black
        Label13.Location = New System.Drawing.Point(4, 411)
        Label13.Margin = New System.Windows.Forms.Padding(0)
        Label13.Name = "Label13"
        Label13.Size = New System.Drawing.Size(78, 17)
        Label13.TabIndex = 17
        Label13.Text = "Вид опоры:"
        '
        'TextBox6
        '
        TextBox6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        TextBox6.BackColor = System.Drawing.Color.White
        TextBox6.ContextMenuStrip = ContextMenuStrip101
        TextBox6.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox6.ForeColor = System.Drawing.Color.Black
        TextBox6.Location = New System.Drawing.Point(1, 382)
        TextBox6.Name = "TextBox6"
        TextBox6.ReadOnly = True
        TextBox6.Size = New System.Drawing.Size(272, 25)
        TextBox6.TabIndex = 8
        ToolTip1.SetToolTip(TextBox6, "Выбор линии правой кнопкой мыши...!")
        '
        'ContextMenuStrip101
        '
        ContextMenuStrip101.BackColor = System.Drawing.Color.White
        ContextMenuStrip101.Name = "ContextMenuStrip100"
        ContextMenuStrip101.ShowImageMargin = False
        ContextMenuStrip101.Size = New System.Drawing.Size(36, 4)
        '
        'Label12
        '
        Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Label12.AutoSize = True
        Label12.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label12.ForeColor = System.Drawing.Color.Black
        Label12.Location = New System.Drawing.Point(4, 362)
        Label12.Margin = New System.Windows.Forms.Padding(0)
        Label12.Name = "Label12"
        Label12.Size = New System.Drawing.Size(78, 17)
        Label12.TabIndex = 15
        Label12.Text = "Имя линии:"
        '
        'DataGridView1
        '
        DataGridView1.AllowUserToAddRows = False
        DataGridView1.AllowUserToDeleteRows = False
        DataGridView1.AllowUserToResizeRows = False
        DataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridView1.BackgroundColor = System.Drawing.Color.White
        DataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridView1.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        DataGridView1.ColumnHeadersHeight = 25
        DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewComboBoxColumn1, Me.Column3, Me.DataGridViewImageColumn1, Me.DataGridViewTextBoxColumn1})
        DataGridView1.ContextMenuStrip = ContextMenuStrip1
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridView1.DefaultCellStyle = DataGridViewCellStyle2
        DataGridView1.EnableHeadersVisualStyles = False
        DataGridView1.GridColor = System.Drawing.Color.Black
        DataGridView1.Location = New System.Drawing.Point(1, 296)
        DataGridView1.Margin = New System.Windows.Forms.Padding(0)
        DataGridView1.Name = "DataGridView1"
        DataGridView1.RowHeadersVisible = False
        DataGridView1.RowHeadersWidth = DISTANCE
        DataGridView1.Size = New System.Drawing.Size(272, 64)
        DataGridView1.TabIndex = 7
        '
        'DataGridViewComboBoxColumn1
        '
        DataGridViewComboBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewComboBoxColumn1.DefaultCellStyle = DataGridViewCellStyle3
        DataGridViewComboBoxColumn1.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        DataGridViewComboBoxColumn1.HeaderText = "Провод/Кабель"
        DataGridViewComboBoxColumn1.Name = "DataGridViewComboBoxColumn1"
        DataGridViewComboBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'Column3
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        Column3.DefaultCellStyle = DataGridViewCellStyle4
        Column3.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Column3.HeaderText = "N, шт."
        Column3.Name = "Column3"
        Column3.Sorted = True
        Column3.ToolTipText = "Количество проводов (для ВЛН)"
        Column3.Visible = False
        Column3.Width = ALink_INTEGER
        '
        'DataGridViewImageColumn1
        '
        DataGridViewImageColumn1.HeaderText = ""
        DataGridViewImageColumn1.Image = CType(resources.GetObject("DataGridViewImageColumn1.Image"), System.Drawing.Image)
        DataGridViewImageColumn1.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        DataGridViewImageColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewImageColumn1.ToolTipText = "Информация о проводе!"
        DataGridViewImageColumn1.Visible = False
        DataGridViewImageColumn1.Width = 30
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewTextBoxColumn1.HeaderText = "Column3"
        DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        DataGridViewTextBoxColumn1.Visible = False
        '
        'ProgressBar1
        '
        ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ProgressBar1.BackColor = System.Drawing.Color.Green
        ProgressBar1.Location = New System.Drawing.Point(4, 559)
        ProgressBar1.Name = "ProgressBar1"
        ProgressBar1.Size = New System.Drawing.Size(264, 23)
        ProgressBar1.TabIndex = 35
        ProgressBar1.Visible = False
        '
        'Label30
        '
        Label30.AutoSize = True
        Label30.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label30.ForeColor = System.Drawing.Color.Blue
        Label30.Location = New System.Drawing.Point(12, 3)
        Label30.Margin = New System.Windows.Forms.Padding(0)
        Label30.Name = "Label30"
        Label30.Size = New System.Drawing.Size(245, 15)
        Label30.TabIndex = 34
        Label30.Text = "ВЫБЕРИТЕ НА ТРАССЕ ЭЛЕМЕНТ ВЛ!!!"
        '
        'Button13
        '
        Button13.Dock = System.Windows.Forms.DockStyle.Bottom
        Button13.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Button13.ForeColor = System.Drawing.Color.Blue
        Button13.Location = New System.Drawing.Point(0, 587)
        Button13.Name = "Button13"
        Button13.Size = New System.Drawing.Size(272, 30)
        Button13.TabIndex = 35
        Button13.Text = "ПОСЛЕДНИЙ НАБОР!"
        ToolTip1.SetToolTip(Button13, "Восстановить последний набор опор ВЛ!")
        Button13.UseVisualStyleBackColor = True
        Button13.Visible = False
        '
        'TabPage3
        '
        TabPage3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        TabPage3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        TabPage3.Controls.Add(GroupBox2)
        TabPage3.Controls.Add(StatusStrip1)
        TabPage3.Controls.Add(GroupBox3)
        TabPage3.Controls.Add(TextBox8)
        TabPage3.Controls.Add(Label16)
        TabPage3.Controls.Add(TextBox7)
        TabPage3.Controls.Add(Label15)
        TabPage3.Controls.Add(RadioButton4)
        TabPage3.Controls.Add(RadioButton2)
        TabPage3.Controls.Add(RadioButton1)
        TabPage3.Controls.Add(ComboBox6)
        TabPage3.Controls.Add(Label14)
        TabPage3.Controls.Add(ToolStrip3)
        TabPage3.Location = New System.Drawing.Point(4, 22)
        TabPage3.Name = "TabPage3"
        TabPage3.Size = New System.Drawing.Size(276, 621)
        TabPage3.TabIndex = 2
        TabPage3.Text = "Оформление"
        '
        'GroupBox2
        '
        GroupBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        GroupBox2.Controls.Add(DataGridView10)
        GroupBox2.Controls.Add(RichTextBox2)
        GroupBox2.Controls.Add(Label23)
        GroupBox2.Controls.Add(TextBox9)
        GroupBox2.Controls.Add(Label22)
        GroupBox2.Dock = System.Windows.Forms.DockStyle.Bottom
        GroupBox2.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        GroupBox2.Location = New System.Drawing.Point(0, 381)
        GroupBox2.Name = "GroupBox2"
        GroupBox2.Size = New System.Drawing.Size(272, 214)
        GroupBox2.TabIndex = 44
        GroupBox2.TabStop = False
        GroupBox2.Text = "Параметры трассы:"
        '
        'DataGridView10
        '
        DataGridView10.AllowUserToAddRows = False
        DataGridView10.AllowUserToDeleteRows = False
        DataGridView10.AllowUserToResizeRows = False
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.White
        DataGridView10.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        DataGridView10.BackgroundColor = System.Drawing.Color.White
        DataGridView10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridView10.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridView10.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        DataGridView10.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridView10.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn3, Me.DataGridViewCheckBoxColumn2, Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn8, Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn10, Me.DataGridViewTextBoxColumn11, Me.DataGridViewComboBoxColumn3, Me.DataGridViewTextBoxColumn12, Me.DataGridViewTextBoxColumn13, Me.DataGridViewTextBoxColumn14, Me.DataGridViewTextBoxColumn15, Me.DataGridViewTextBoxColumn16, Me.DataGridViewTextBoxColumn17, Me.DataGridViewTextBoxColumn18, Me.DataGridViewTextBoxColumn19, Me.DataGridViewTextBoxColumn20, Me.DataGridViewButtonColumn1, Me.DataGridViewTextBoxColumn21, Me.DataGridViewTextBoxColumn22, Me.DataGridViewTextBoxColumn23, Me.DataGridViewTextBoxColumn24, Me.DataGridViewTextBoxColumn25, Me.DataGridViewTextBoxColumn26, Me.DataGridViewTextBoxColumn27, Me.DataGridViewTextBoxColumn28, Me.DataGridViewImageColumn3, Me.DataGridViewImageColumn4, Me.DataGridViewTextBoxColumn29, Me.DataGridViewTextBoxColumn30, Me.DataGridViewCheckBoxColumn3, Me.DataGridViewCheckBoxColumn4, Me.DataGridViewCheckBoxColumn5, Me.DataGridViewCheckBoxColumn6, Me.DataGridViewCheckBoxColumn7, Me.DataGridViewCheckBoxColumn8, Me.DataGridViewCheckBoxColumn9, Me.DataGridViewCheckBoxColumn10, Me.Column33, Me.Column34, Me.Column1})
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridView10.DefaultCellStyle = DataGridViewCellStyle7
        DataGridView10.EnableHeadersVisualStyles = False
        DataGridView10.GridColor = System.Drawing.Color.Black
        DataGridView10.Location = New System.Drawing.Point(74, 111)
        DataGridView10.Name = "DataGridView10"
        DataGridView10.RowHeadersVisible = False
        DataGridView10.RowHeadersWidth = DISTANCE
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.White
        DataGridView10.RowsDefaultCellStyle = DataGridViewCellStyle8
        DataGridView10.Size = New System.Drawing.Size(117, 76)
        DataGridView10.TabIndex = 32
        DataGridView10.Visible = False
        '
        'DataGridViewTextBoxColumn3
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.Black
        DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle9
        DataGridViewTextBoxColumn3.Frozen = True
        DataGridViewTextBoxColumn3.HeaderText = "Handle"
        DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        DataGridViewTextBoxColumn3.ReadOnly = True
        DataGridViewTextBoxColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn3.Visible = False
        '
        'DataGridViewCheckBoxColumn2
        '
        DataGridViewCheckBoxColumn2.ContextMenuStrip = ContextMenuStrip1
        DataGridViewCheckBoxColumn2.Frozen = True
        DataGridViewCheckBoxColumn2.HeaderText = ""
        DataGridViewCheckBoxColumn2.Name = "DataGridViewCheckBoxColumn2"
        DataGridViewCheckBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewCheckBoxColumn2.ToolTipText = "Выбор"
        DataGridViewCheckBoxColumn2.Width = 30
        '
        'DataGridViewTextBoxColumn7
        '
        DataGridViewTextBoxColumn7.ContextMenuStrip = ContextMenuStrip2
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn7.DefaultCellStyle = DataGridViewCellStyle10
        DataGridViewTextBoxColumn7.Frozen = True
        DataGridViewTextBoxColumn7.HeaderText = "Префикс"
        DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        DataGridViewTextBoxColumn7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn7.ToolTipText = "Префикс опоры"
        '
        'DataGridViewTextBoxColumn8
        '
        DataGridViewTextBoxColumn8.ContextMenuStrip = ContextMenuStrip3
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.NullValue = Nothing
        DataGridViewTextBoxColumn8.DefaultCellStyle = DataGridViewCellStyle11
        DataGridViewTextBoxColumn8.Frozen = True
        DataGridViewTextBoxColumn8.HeaderText = "№ Опоры"
        DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        DataGridViewTextBoxColumn8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn8.ToolTipText = "Номер опоры"
        '
        'ContextMenuStrip3
        '
        ContextMenuStrip3.BackColor = System.Drawing.Color.White
        ContextMenuStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {ToolStripMenuItem11})
        ContextMenuStrip3.Name = "ContextMenuStrip1"
        ContextMenuStrip3.Size = New System.Drawing.Size(217, 26)
        '
        'ToolStripMenuItem11
        '
        ToolStripMenuItem11.ForeColor = System.Drawing.Color.Black
        ToolStripMenuItem11.Image = CType(resources.GetObject("ToolStripMenuItem11.Image"), System.Drawing.Image)
        ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        ToolStripMenuItem11.Size = New System.Drawing.Size(216, 22)
        ToolStripMenuItem11.Text = "Выбор нескольких линий"
        '
        'DataGridViewTextBoxColumn9
        '
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn9.DefaultCellStyle = DataGridViewCellStyle12
        DataGridViewTextBoxColumn9.HeaderText = "Имя линии"
        DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        DataGridViewTextBoxColumn9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn9.ToolTipText = "Имя линии (атрибут)"
        DataGridViewTextBoxColumn9.Width = 200
        '
        'DataGridViewTextBoxColumn10
        '
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn10.DefaultCellStyle = DataGridViewCellStyle13
        DataGridViewTextBoxColumn10.HeaderText = "Слой линии"
        DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        DataGridViewTextBoxColumn10.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn10.ToolTipText = "Слой линии"
        DataGridViewTextBoxColumn10.Width = 200
        '
        'DataGridViewTextBoxColumn11
        '
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn11.DefaultCellStyle = DataGridViewCellStyle14
        DataGridViewTextBoxColumn11.HeaderText = "Группа линии"
        DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        DataGridViewTextBoxColumn11.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn11.ToolTipText = "Группа линии"
        DataGridViewTextBoxColumn11.Width = 200
        '
        'DataGridViewComboBoxColumn3
        '
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewComboBoxColumn3.DefaultCellStyle = DataGridViewCellStyle15
        DataGridViewComboBoxColumn3.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        DataGridViewComboBoxColumn3.HeaderText = "Тип линии"
        DataGridViewComboBoxColumn3.Items.AddRange(New Object() {"Магистральная линия", "Ответвительная линия"})
        DataGridViewComboBoxColumn3.Name = "DataGridViewComboBoxColumn3"
        DataGridViewComboBoxColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridViewComboBoxColumn3.ToolTipText = "Тип линии"
        DataGridViewComboBoxColumn3.Width = 180
        '
        'DataGridViewTextBoxColumn12
        '
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn12.DefaultCellStyle = DataGridViewCellStyle16
        DataGridViewTextBoxColumn12.HeaderText = "Типовой проект"
        DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        DataGridViewTextBoxColumn12.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn12.ToolTipText = "Типовой проект"
        DataGridViewTextBoxColumn12.Width = 150
        '
        'DataGridViewTextBoxColumn13
        '
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn13.DefaultCellStyle = DataGridViewCellStyle17
        DataGridViewTextBoxColumn13.HeaderText = "Марка провода"
        DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        DataGridViewTextBoxColumn13.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn13.ToolTipText = "Марка провода"
        DataGridViewTextBoxColumn13.Width = 250
        '
        'DataGridViewTextBoxColumn14
        '
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn14.DefaultCellStyle = DataGridViewCellStyle18
        DataGridViewTextBoxColumn14.HeaderText = "Марка опоры"
        DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        DataGridViewTextBoxColumn14.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn14.ToolTipText = "Марка опоры"
        DataGridViewTextBoxColumn14.Width = 130
        '
        'DataGridViewTextBoxColumn15
        '
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn15.DefaultCellStyle = DataGridViewCellStyle19
        DataGridViewTextBoxColumn15.HeaderText = "Начало XY"
        DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        DataGridViewTextBoxColumn15.ReadOnly = True
        DataGridViewTextBoxColumn15.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn15.ToolTipText = "Координаты начала участка"
        DataGridViewTextBoxColumn15.Width = 180
        '
        'DataGridViewTextBoxColumn16
        '
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn16.DefaultCellStyle = DataGridViewCellStyle20
        DataGridViewTextBoxColumn16.HeaderText = "Конец XY"
        DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        DataGridViewTextBoxColumn16.ReadOnly = True
        DataGridViewTextBoxColumn16.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn16.ToolTipText = "Координаты конца участка"
        DataGridViewTextBoxColumn16.Width = 180
        '
        'DataGridViewTextBoxColumn17
        '
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn17.DefaultCellStyle = DataGridViewCellStyle21
        DataGridViewTextBoxColumn17.HeaderText = "Z (опора)"
        DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        DataGridViewTextBoxColumn17.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn17.ToolTipText = "Координата Z опоры"
        '
        'DataGridViewTextBoxColumn18
        '
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn18.DefaultCellStyle = DataGridViewCellStyle22
        DataGridViewTextBoxColumn18.HeaderText = "Подкос №1"
        DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        DataGridViewTextBoxColumn18.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn18.ToolTipText = "Длина подкоса №1"
        '
        'DataGridViewTextBoxColumn19
        '
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn19.DefaultCellStyle = DataGridViewCellStyle23
        DataGridViewTextBoxColumn19.HeaderText = "Подкос №2"
        DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        DataGridViewTextBoxColumn19.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn19.ToolTipText = "Длина подкоса №2"
        '
        'DataGridViewTextBoxColumn20
        '
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn20.DefaultCellStyle = DataGridViewCellStyle24
        DataGridViewTextBoxColumn20.HeaderText = "Длина, м"
        DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        DataGridViewTextBoxColumn20.ReadOnly = True
        DataGridViewTextBoxColumn20.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn20.ToolTipText = "Длина участка"
        DataGridViewTextBoxColumn20.Width = 80
        '
        'DataGridViewButtonColumn1
        '
        DataGridViewCellStyle25.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewButtonColumn1.DefaultCellStyle = DataGridViewCellStyle25
        DataGridViewButtonColumn1.HeaderText = "Атрибуты"
        DataGridViewButtonColumn1.Name = "DataGridViewButtonColumn1"
        DataGridViewButtonColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridViewButtonColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewButtonColumn1.ToolTipText = "Количество арматуры на опоре"
        DataGridViewButtonColumn1.Width = 120
        '
        'DataGridViewTextBoxColumn21
        '
        DataGridViewTextBoxColumn21.HeaderText = "Материалы"
        DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        DataGridViewTextBoxColumn21.Visible = False
        '
        'DataGridViewTextBoxColumn22
        '
        DataGridViewTextBoxColumn22.HeaderText = "Ответвление"
        DataGridViewTextBoxColumn22.Name = "DataGridViewTextBoxColumn22"
        DataGridViewTextBoxColumn22.Visible = False
        '
        'DataGridViewTextBoxColumn23
        '
        DataGridViewTextBoxColumn23.HeaderText = "Материалы1"
        DataGridViewTextBoxColumn23.Name = "DataGridViewTextBoxColumn23"
        DataGridViewTextBoxColumn23.Visible = False
        '
        'DataGridViewTextBoxColumn24
        '
        DataGridViewTextBoxColumn24.HeaderText = "Дополнение"
        DataGridViewTextBoxColumn24.Name = "DataGridViewTextBoxColumn24"
        DataGridViewTextBoxColumn24.Visible = False
        '
        'DataGridViewTextBoxColumn25
        '
        DataGridViewTextBoxColumn25.HeaderText = "Ответвление1"
        DataGridViewTextBoxColumn25.Name = "DataGridViewTextBoxColumn25"
        DataGridViewTextBoxColumn25.Visible = False
        '
        'DataGridViewTextBoxColumn26
        '
        DataGridViewTextBoxColumn26.HeaderText = "Дополнение1"
        DataGridViewTextBoxColumn26.Name = "DataGridViewTextBoxColumn26"
        DataGridViewTextBoxColumn26.Visible = False
        '
        'DataGridViewTextBoxColumn27
        '
        DataGridViewTextBoxColumn27.HeaderText = "Магистраль"
        DataGridViewTextBoxColumn27.Name = "DataGridViewTextBoxColumn27"
        DataGridViewTextBoxColumn27.Visible = False
        '
        'DataGridViewTextBoxColumn28
        '
        DataGridViewTextBoxColumn28.HeaderText = "Видимость"
        DataGridViewTextBoxColumn28.Name = "DataGridViewTextBoxColumn28"
        DataGridViewTextBoxColumn28.Visible = False
        '
        'DataGridViewImageColumn3
        '
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle26.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle26.NullValue = Nothing
        DataGridViewImageColumn3.DefaultCellStyle = DataGridViewCellStyle26
        DataGridViewImageColumn3.HeaderText = ""
        DataGridViewImageColumn3.Image = CType(resources.GetObject("DataGridViewImageColumn3.Image"), System.Drawing.Image)
        DataGridViewImageColumn3.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        DataGridViewImageColumn3.Name = "DataGridViewImageColumn3"
        DataGridViewImageColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewImageColumn3.ToolTipText = "Сохранить"
        DataGridViewImageColumn3.Width = 45
        '
        'DataGridViewImageColumn4
        '
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle27.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle27.NullValue = Nothing
        DataGridViewImageColumn4.DefaultCellStyle = DataGridViewCellStyle27
        DataGridViewImageColumn4.HeaderText = ""
        DataGridViewImageColumn4.Image = CType(resources.GetObject("DataGridViewImageColumn4.Image"), System.Drawing.Image)
        DataGridViewImageColumn4.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        DataGridViewImageColumn4.Name = "DataGridViewImageColumn4"
        DataGridViewImageColumn4.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewImageColumn4.ToolTipText = "Обновить"
        DataGridViewImageColumn4.Width = 45
        '
        'DataGridViewTextBoxColumn29
        '
        DataGridViewTextBoxColumn29.HeaderText = "Column23"
        DataGridViewTextBoxColumn29.Name = "DataGridViewTextBoxColumn29"
        DataGridViewTextBoxColumn29.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn29.Visible = False
        '
        'DataGridViewTextBoxColumn30
        '
        DataGridViewTextBoxColumn30.HeaderText = "Column24"
        DataGridViewTextBoxColumn30.Name = "DataGridViewTextBoxColumn30"
        DataGridViewTextBoxColumn30.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn30.Visible = False
        '
        'DataGridViewCheckBoxColumn3
        '
        DataGridViewCheckBoxColumn3.HeaderText = "Заземление"
        DataGridViewCheckBoxColumn3.Name = "DataGridViewCheckBoxColumn3"
        DataGridViewCheckBoxColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridViewCheckBoxColumn3.ToolTipText = "Заземление и пр..."
        DataGridViewCheckBoxColumn3.Visible = False
        '
        'DataGridViewCheckBoxColumn4
        '
        DataGridViewCheckBoxColumn4.HeaderText = "Разрядник"
        DataGridViewCheckBoxColumn4.Name = "DataGridViewCheckBoxColumn4"
        DataGridViewCheckBoxColumn4.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridViewCheckBoxColumn4.ToolTipText = "Разрядник и пр..."
        DataGridViewCheckBoxColumn4.Visible = False
        '
        'DataGridViewCheckBoxColumn5
        '
        DataGridViewCheckBoxColumn5.HeaderText = "ОПН"
        DataGridViewCheckBoxColumn5.Name = "DataGridViewCheckBoxColumn5"
        DataGridViewCheckBoxColumn5.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridViewCheckBoxColumn5.ToolTipText = "ОПН и пр..."
        DataGridViewCheckBoxColumn5.Visible = False
        '
        'DataGridViewCheckBoxColumn6
        '
        DataGridViewCheckBoxColumn6.HeaderText = "Светильник"
        DataGridViewCheckBoxColumn6.Name = "DataGridViewCheckBoxColumn6"
        DataGridViewCheckBoxColumn6.ToolTipText = "Светильник и пр..."
        DataGridViewCheckBoxColumn6.Visible = False
        '
        'DataGridViewCheckBoxColumn7
        '
        DataGridViewCheckBoxColumn7.HeaderText = "LED"
        DataGridViewCheckBoxColumn7.Name = "DataGridViewCheckBoxColumn7"
        DataGridViewCheckBoxColumn7.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridViewCheckBoxColumn7.ToolTipText = "Светильник LED и пр..."
        DataGridViewCheckBoxColumn7.Visible = False
        '
        'DataGridViewCheckBoxColumn8
        '
        DataGridViewCheckBoxColumn8.HeaderText = "Разъединитель"
        DataGridViewCheckBoxColumn8.Name = "DataGridViewCheckBoxColumn8"
        DataGridViewCheckBoxColumn8.ToolTipText = "Разъединитель, рубильник и пр..."
        DataGridViewCheckBoxColumn8.Visible = False
        DataGridViewCheckBoxColumn8.Width = 120
        '
        'DataGridViewCheckBoxColumn9
        '
        DataGridViewCheckBoxColumn9.HeaderText = "Переносное"
        DataGridViewCheckBoxColumn9.Name = "DataGridViewCheckBoxColumn9"
        DataGridViewCheckBoxColumn9.ToolTipText = "Переносное заземление"
        DataGridViewCheckBoxColumn9.Visible = False
        '
        'DataGridViewCheckBoxColumn10
        '
        DataGridViewCheckBoxColumn10.HeaderText = "Муфта"
        DataGridViewCheckBoxColumn10.Name = "DataGridViewCheckBoxColumn10"
        DataGridViewCheckBoxColumn10.ToolTipText = "Кабельная муфта"
        DataGridViewCheckBoxColumn10.Visible = False
        '
        'Column33
        '
        DataGridViewCellStyle28.Format = "N0"
        DataGridViewCellStyle28.NullValue = Nothing
        Column33.DefaultCellStyle = DataGridViewCellStyle28
        Column33.HeaderText = "Column33"
        Column33.Name = "Column33"
        Column33.Visible = False
        '
        'Column34
        '
        Column34.HeaderText = "Column34"
        Column34.Name = "Column34"
        '
        'Column1
        '
        Column1.HeaderText = "Column1"
        Column1.Name = "Column1"
        '
        'RichTextBox2
        '
        RichTextBox2.BackColor = System.Drawing.Color.White
        RichTextBox2.Dock = System.Windows.Forms.DockStyle.Fill
        RichTextBox2.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        RichTextBox2.ForeColor = System.Drawing.Color.Black
        RichTextBox2.Location = New System.Drawing.Point(3, 91)
        RichTextBox2.Name = "RichTextBox2"
        RichTextBox2.Size = New System.Drawing.Size(266, 120)
        RichTextBox2.TabIndex = 31
        RichTextBox2.Text = ""
        '
        'Label23
        '
        Label23.AutoSize = True
        Label23.Dock = System.Windows.Forms.DockStyle.Top
        Label23.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label23.Location = New System.Drawing.Point(3, 69)
        Label23.Name = "Label23"
        Label23.Padding = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Label23.Size = New System.Drawing.Size(188, 22)
        Label23.TabIndex = 30
        Label23.Text = "Дополнительные параметры:"
        '
        'TextBox9
        '
        TextBox9.BackColor = System.Drawing.Color.White
        TextBox9.Dock = System.Windows.Forms.DockStyle.Top
        TextBox9.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox9.ForeColor = System.Drawing.Color.Black
        TextBox9.Location = New System.Drawing.Point(3, 44)
        TextBox9.Name = "TextBox9"
        TextBox9.ReadOnly = True
        TextBox9.Size = New System.Drawing.Size(266, 25)
        TextBox9.TabIndex = 29
        TextBox9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label22
        '
        Label22.AutoSize = True
        Label22.Dock = System.Windows.Forms.DockStyle.Top
        Label22.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label22.Location = New System.Drawing.Point(3, 22)
        Label22.Name = "Label22"
        Label22.Padding = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Label22.Size = New System.Drawing.Size(229, 22)
        Label22.TabIndex = DISTANCE
        Label22.Text = "Длина участка трассы (в плане), м:"
        '
        'StatusStrip1
        '
        StatusStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {ToolStripStatusLabel1})
        StatusStrip1.Location = New System.Drawing.Point(0, 595)
        StatusStrip1.Name = "StatusStrip1"
        StatusStrip1.Size = New System.Drawing.Size(272, 22)
        StatusStrip1.TabIndex = 43
        StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        ToolStripStatusLabel1.ForeColor = System.Drawing.Color.Black
        ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 17)
        '
        'GroupBox3
        '
        GroupBox3.Controls.Add(ComboBox13)
        GroupBox3.Controls.Add(CheckBox9)
        GroupBox3.Controls.Add(CheckBox8)
        GroupBox3.Controls.Add(CheckBox2)
        GroupBox3.Controls.Add(CheckBox6)
        GroupBox3.Controls.Add(CheckBox5)
        GroupBox3.Controls.Add(CheckBox4)
        GroupBox3.Controls.Add(CheckBox3)
        GroupBox3.Dock = System.Windows.Forms.DockStyle.Top
        GroupBox3.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        GroupBox3.Location = New System.Drawing.Point(0, 220)
        GroupBox3.Name = "GroupBox3"
        GroupBox3.Size = New System.Drawing.Size(272, 155)
        GroupBox3.TabIndex = 42
        GroupBox3.TabStop = False
        GroupBox3.Text = "Оформление"
        '
        'ComboBox13
        '
        ComboBox13.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ComboBox13.BackColor = System.Drawing.Color.White
        ComboBox13.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox13.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        ComboBox13.ForeColor = System.Drawing.Color.Black
        ComboBox13.FormattingEnabled = True
        ComboBox13.Items.AddRange(New Object() {"НЕ меняем видимость выносок", "Меняем видимость выносок у всех...", "Меняем только у магистрали...", "Меняем только у абонентов..."})
        ComboBox13.Location = New System.Drawing.Point(6, 89)
        ComboBox13.Name = "ComboBox13"
        ComboBox13.RightToLeft = System.Windows.Forms.RightToLeft.No
        ComboBox13.Size = New System.Drawing.Size(260, 25)
        ComboBox13.TabIndex = 41
        ToolTip1.SetToolTip(ComboBox13, "Видимость выносок")
        '
        'CheckBox9
        '
        CheckBox9.AutoSize = True
        CheckBox9.Checked = True
        CheckBox9.CheckState = System.Windows.Forms.CheckState.Checked
        CheckBox9.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        CheckBox9.Location = New System.Drawing.Point(182, 116)
        CheckBox9.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        CheckBox9.Name = "CheckBox9"
        CheckBox9.Padding = New System.Windows.Forms.Padding(DISTANCE, 0, 0, 0)
        CheckBox9.Size = New System.Drawing.Size(86, 23)
        CheckBox9.TabIndex = 40
        CheckBox9.Text = "Длина."
        CheckBox9.UseVisualStyleBackColor = True
        CheckBox9.Visible = False
        '
        'CheckBox8
        '
        CheckBox8.AutoSize = True
        CheckBox8.Checked = True
        CheckBox8.CheckState = System.Windows.Forms.CheckState.Checked
        CheckBox8.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        CheckBox8.Location = New System.Drawing.Point(91, 116)
        CheckBox8.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        CheckBox8.Name = "CheckBox8"
        CheckBox8.Padding = New System.Windows.Forms.Padding(DISTANCE, 0, 0, 0)
        CheckBox8.Size = New System.Drawing.Size(93, 23)
        CheckBox8.TabIndex = 39
        CheckBox8.Text = "Провод;"
        CheckBox8.UseVisualStyleBackColor = True
        CheckBox8.Visible = False
        '
        'CheckBox2
        '
        CheckBox2.AutoSize = True
        CheckBox2.Checked = True
        CheckBox2.CheckState = System.Windows.Forms.CheckState.Checked
        CheckBox2.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        CheckBox2.Location = New System.Drawing.Point(3, 116)
        CheckBox2.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        CheckBox2.Name = "CheckBox2"
        CheckBox2.Padding = New System.Windows.Forms.Padding(DISTANCE, 0, 0, 0)
        CheckBox2.Size = New System.Drawing.Size(86, 23)
        CheckBox2.TabIndex = 38
        CheckBox2.Text = "Опора;"
        CheckBox2.UseVisualStyleBackColor = True
        CheckBox2.Visible = False
        '
        'CheckBox6
        '
        CheckBox6.AutoSize = True
        CheckBox6.Dock = System.Windows.Forms.DockStyle.Top
        CheckBox6.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        CheckBox6.Location = New System.Drawing.Point(3, 90)
        CheckBox6.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        CheckBox6.Name = "CheckBox6"
        CheckBox6.Padding = New System.Windows.Forms.Padding(DISTANCE, 0, 0, 0)
        CheckBox6.Size = New System.Drawing.Size(266, 23)
        CheckBox6.TabIndex = 37
        CheckBox6.Text = "Видимость выноски."
        CheckBox6.UseVisualStyleBackColor = True
        CheckBox6.Visible = False
        '
        'CheckBox5
        '
        CheckBox5.AutoSize = True
        CheckBox5.Dock = System.Windows.Forms.DockStyle.Top
        CheckBox5.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        CheckBox5.Location = New System.Drawing.Point(3, 67)
        CheckBox5.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        CheckBox5.Name = "CheckBox5"
        CheckBox5.Padding = New System.Windows.Forms.Padding(DISTANCE, 0, 0, 0)
        CheckBox5.Size = New System.Drawing.Size(266, 23)
        CheckBox5.TabIndex = 2
        CheckBox5.Text = "Угол поворота на чертеже;"
        CheckBox5.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        CheckBox4.AutoSize = True
        CheckBox4.Checked = True
        CheckBox4.CheckState = System.Windows.Forms.CheckState.Checked
        CheckBox4.Dock = System.Windows.Forms.DockStyle.Top
        CheckBox4.Enabled = False
        CheckBox4.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        CheckBox4.Location = New System.Drawing.Point(3, 44)
        CheckBox4.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        CheckBox4.Name = "CheckBox4"
        CheckBox4.Padding = New System.Windows.Forms.Padding(DISTANCE, 0, 0, 0)
        CheckBox4.Size = New System.Drawing.Size(266, 23)
        CheckBox4.TabIndex = 1
        CheckBox4.Text = "Обновить выноску провода;"
        CheckBox4.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        CheckBox3.AutoSize = True
        CheckBox3.Dock = System.Windows.Forms.DockStyle.Top
        CheckBox3.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        CheckBox3.Location = New System.Drawing.Point(3, 21)
        CheckBox3.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        CheckBox3.Name = "CheckBox3"
        CheckBox3.Padding = New System.Windows.Forms.Padding(DISTANCE, 0, 0, 0)
        CheckBox3.Size = New System.Drawing.Size(266, 23)
        CheckBox3.TabIndex = 0
        CheckBox3.Text = "Выноска провода вдоль трассы;"
        CheckBox3.UseVisualStyleBackColor = True
        '
        'TextBox8
        '
        TextBox8.BackColor = System.Drawing.Color.White
        TextBox8.Dock = System.Windows.Forms.DockStyle.Top
        TextBox8.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox8.ForeColor = System.Drawing.Color.Black
        TextBox8.Location = New System.Drawing.Point(0, 195)
        TextBox8.Name = "TextBox8"
        TextBox8.Size = New System.Drawing.Size(272, 25)
        TextBox8.TabIndex = 40
        TextBox8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        TextBox8.Visible = False
        '
        'Label16
        '
        Label16.AutoSize = True
        Label16.Dock = System.Windows.Forms.DockStyle.Top
        Label16.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label16.Location = New System.Drawing.Point(0, 178)
        Label16.Name = "Label16"
        Label16.Size = New System.Drawing.Size(88, 17)
        Label16.TabIndex = 39
        Label16.Text = "До опоры №:"
        '
        'TextBox7
        '
        TextBox7.BackColor = System.Drawing.Color.White
        TextBox7.Dock = System.Windows.Forms.DockStyle.Top
        TextBox7.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox7.ForeColor = System.Drawing.Color.Black
        TextBox7.Location = New System.Drawing.Point(0, 153)
        TextBox7.Name = "TextBox7"
    End Sub

End Class
