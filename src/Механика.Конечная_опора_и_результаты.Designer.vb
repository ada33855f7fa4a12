Partial Class Механика
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Механика))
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
        ToolStripMenuItem42.ForeColor = Color.Black
        ToolStripMenuItem42.Image = CType(resources.GetObject("ToolStripMenuItem42.Image"), System.Drawing.Image)
        ToolStripMenuItem42.Name = "ToolStripMenuItem42"
        ToolStripMenuItem42.Size = New System.Drawing.Size(205, 22)
        ToolStripMenuItem42.Text = "13. АС"
        '
        'TextBox30
        '
        TextBox30.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        TextBox30.Font = New Font("Times New Roman", 15.75!, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        TextBox30.ForeColor = Color.Black
        TextBox30.Location = New Point(10, 50)
        TextBox30.MaximumSize = New Size(100, 30)
        TextBox30.Name = "TextBox30"
        TextBox30.Size = New Size(80, 32)
        TextBox30.TabIndex = 66
        TextBox30.Text = "1"
        TextBox30.TextAlign = HorizontalAlignment.Center
        '
        'Label49
        '
        Label49.AutoSize = True
        Label49.Dock = DockStyle.Top
        Label49.Font = New Font("Times New Roman", 12.0!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label49.Location = New Point(10, 131)
        Label49.Name = "Label49"
        Label49.Padding = New Padding(3)
        Label49.Size = New Size(128, 25)
        Label49.TabIndex = 68
        Label49.Text = "Типовой проект:"
        '
        'Label51
        '
        Label51.AutoSize = True
        Label51.Dock = DockStyle.Top
        Label51.Font = New Font("Times New Roman", 12.0!, CType((FontStyle.Bold Or FontStyle.Underline), FontStyle), GraphicsUnit.Point, CType(204, Byte))
        Label51.Location = New Point(10, 22)
        Label51.Name = "Label51"
        Label51.Padding = New Padding(5, 0, 0, 90)
        Label51.Size = New Size(85, 109)
        Label51.TabIndex = 65
        Label51.Text = "№ опоры:"
        '
        'GroupBox3
        '
        GroupBox3.Controls.Add(Button13)
        GroupBox3.Controls.Add(Button22)
        GroupBox3.Controls.Add(Button220)
        GroupBox3.Controls.Add(Button8)
        GroupBox3.Controls.Add(PictureBox20)
        GroupBox3.Controls.Add(PictureBox2)
        GroupBox3.Controls.Add(Button4)
        GroupBox3.Controls.Add(Button6)
        GroupBox3.Controls.Add(TextBox27)
        GroupBox3.Controls.Add(Label28)
        GroupBox3.Controls.Add(TextBox28)
        GroupBox3.Controls.Add(Label29)
        GroupBox3.Controls.Add(ComboBox22)
        GroupBox3.Controls.Add(Label30)
        GroupBox3.Controls.Add(ComboBox31)
        GroupBox3.Controls.Add(Label31)
        GroupBox3.Controls.Add(ComboBox110)
        GroupBox3.Controls.Add(TextBox31)
        GroupBox3.Controls.Add(Label32)
        GroupBox3.Controls.Add(Label33)
        GroupBox3.Dock = DockStyle.Right
        GroupBox3.ForeColor = Color.White
        GroupBox3.Location = New Point(883, 0)
        GroupBox3.Name = "GroupBox3"
        GroupBox3.Padding = New Padding(10, 3, 10, 3)
        GroupBox3.Size = New Size(250, 443)
        GroupBox3.TabIndex = 1
        GroupBox3.TabStop = False
        GroupBox3.Text = "Конечная опора:"
        '
        'Button13
        '
        Button13.BackgroundImage = CType(resources.GetObject("Button13.BackgroundImage"), System.Drawing.Image)
        Button13.BackgroundImageLayout = ImageLayout.Zoom
        Button13.Location = New Point(165, 362)
        Button13.Name = "Button13"
        Button13.Size = New Size(25, 25)
        Button13.TabIndex = 132
        ToolTip1.SetToolTip(Button13, "Найти опору на трассе!")
        Button13.UseVisualStyleBackColor = True
        Button13.Visible = False
        '
        'Button22
        '
        Button22.BackgroundImage = CType(resources.GetObject("Button22.BackgroundImage"), System.Drawing.Image)
        Button22.BackgroundImageLayout = ImageLayout.Zoom
        Button22.Location = New Point(122, 50)
        Button22.Name = "Button22"
        Button22.Size = New Size(32, 32)
        Button22.TabIndex = 128
        ToolTip1.SetToolTip(Button22, "Заполнить/привязать опору!")
        Button22.UseVisualStyleBackColor = True
        '
        'Button220
        '
        Button220.BackgroundImage = CType(resources.GetObject("Button220.BackgroundImage"), System.Drawing.Image)
        Button220.BackgroundImageLayout = ImageLayout.Zoom
        Button220.Location = New Point(122, 50)
        Button220.Name = "Button220"
        Button220.Size = New Size(32, 32)
        Button220.TabIndex = 129
        ToolTip1.SetToolTip(Button220, "Заполнить/привязать опору!")
        Button220.UseVisualStyleBackColor = True
        Button220.Visible = False
        '
        'Button8
        '
        Button8.AutoSize = True
        Button8.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Button8.BackgroundImageLayout = ImageLayout.Zoom
        Button8.Font = New Font("Times New Roman", 12.0!, FontStyle.Italic, GraphicsUnit.Point, CType(204, Byte))
        Button8.ForeColor = Color.Black
        Button8.Location = New Point(7, 111)
        Button8.Name = "Button8"
        Button8.Size = New Size(90, 29)
        Button8.TabIndex = 127
        Button8.Text = "Провода"
        ToolTip1.SetToolTip(Button8, "Расположение провода на опоре!")
        Button8.UseVisualStyleBackColor = False
        '
        'PictureBox20
        '
        PictureBox20.Anchor = AnchorStyles.Top
        PictureBox20.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        PictureBox20.BorderStyle = BorderStyle.Fixed3D
        PictureBox20.ErrorImage = Nothing
        PictureBox20.Image = CType(resources.GetObject("PictureBox20.Image"), System.Drawing.Image)
        PictureBox20.Location = New Point(7, 17)
        PictureBox20.Name = "PictureBox20"
        PictureBox20.Size = New Size(90, 90)
        PictureBox20.SizeMode = PictureBoxSizeMode.StretchImage
        PictureBox20.TabIndex = 126
        PictureBox20.TabStop = False
        ToolTip1.SetToolTip(PictureBox20, "Расположение провода на опоре")
        PictureBox20.Visible = False
        '
        'PictureBox2
        '
        PictureBox2.Anchor = AnchorStyles.Top
        PictureBox2.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        PictureBox2.BorderStyle = BorderStyle.Fixed3D
        PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        PictureBox2.Location = New Point(7, 17)
        PictureBox2.Name = "PictureBox2"
        PictureBox2.Size = New Size(90, 90)
        PictureBox2.SizeMode = PictureBoxSizeMode.StretchImage
        PictureBox2.TabIndex = 125
        PictureBox2.TabStop = False
        ToolTip1.SetToolTip(PictureBox2, "Расположение провода на опоре")
        '
        'Button4
        '
        Button4.BackgroundImage = CType(resources.GetObject("Button4.BackgroundImage"), System.Drawing.Image)
        Button4.BackgroundImageLayout = ImageLayout.Zoom
        Button4.Location = New Point(139, 362)
        Button4.Name = "Button4"
        Button4.Size = New Size(25, 25)
        Button4.TabIndex = 124
        ToolTip1.SetToolTip(Button4, "Сохранить отметку!")
        Button4.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Button6.BackgroundImage = CType(resources.GetObject("Button6.BackgroundImage"), System.Drawing.Image)
        Button6.BackgroundImageLayout = ImageLayout.Zoom
        Button6.Location = New Point(113, 362)
        Button6.Name = "Button6"
        Button6.Size = New Size(25, 25)
        Button6.TabIndex = 123
        ToolTip1.SetToolTip(Button6, "Расчет отметки земли!")
        Button6.UseVisualStyleBackColor = True
        '
        'TextBox27
        '
        TextBox27.BackColor = Color.White
        TextBox27.Dock = DockStyle.Top
        TextBox27.Font = New Font("Times New Roman", 12.0!, CType((FontStyle.Bold Or FontStyle.Italic), FontStyle), GraphicsUnit.Point, CType(204, Byte))
        TextBox27.ForeColor = Color.Black
        TextBox27.Location = New Point(10, 362)
        TextBox27.MaximumSize = New Size(100, 25)
        TextBox27.Name = "TextBox27"
        TextBox27.Size = New Size(100, 25)
        TextBox27.TabIndex = 99
        TextBox27.Text = "0"
        TextBox27.TextAlign = HorizontalAlignment.Center
        ToolTip1.SetToolTip(TextBox27, "Отметка земли правой опоры, м")
        '
        'Label28
        '
        Label28.AutoSize = True
        Label28.Dock = DockStyle.Top
        Label28.Font = New Font("Times New Roman", 12.0!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label28.Location = New Point(10, 337)
        Label28.Name = "Label28"
        Label28.Padding = New Padding(3)
        Label28.Size = New Size(134, 25)
        Label28.TabIndex = 98
        Label28.Text = "Отметка земли, м"
        '
        'TextBox28
        '
        TextBox28.BackColor = Color.White
        TextBox28.Dock = DockStyle.Top
        TextBox28.Font = New Font("Times New Roman", 12.0!, CType((FontStyle.Bold Or FontStyle.Italic), FontStyle), GraphicsUnit.Point, CType(204, Byte))
        TextBox28.ForeColor = Color.Black
        TextBox28.Location = New Point(10, 312)
        TextBox28.MaximumSize = New Size(100, 25)
        TextBox28.Name = "TextBox28"
        TextBox28.Size = New Size(100, 25)
        TextBox28.TabIndex = 91
        TextBox28.Text = "0"
        TextBox28.TextAlign = HorizontalAlignment.Center
        ToolTip1.SetToolTip(TextBox28, "Высота до нижнего провода, м")
        '
        'Label29
        '
        Label29.AutoSize = True
        Label29.Dock = DockStyle.Top
        Label29.Font = New Font("Times New Roman", 12.0!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label29.Location = New Point(10, 287)
        Label29.Name = "Label29"
        Label29.Padding = New Padding(3)
        Label29.Size = New Size(209, 25)
        Label29.TabIndex = 97
        Label29.Text = "Высота нижнего провода, м:"
        '
        'ComboBox22
        '
        ComboBox22.BackColor = Color.White
        ComboBox22.Dock = DockStyle.Top
        ComboBox22.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBox22.DropDownWidth = 350
        ComboBox22.Font = New Font("Times New Roman", 12.0!, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        ComboBox22.ForeColor = Color.Black
        ComboBox22.FormattingEnabled = True
        ComboBox22.Location = New Point(10, 260)
        ComboBox22.Name = "ComboBox22"
        ComboBox22.RightToLeft = RightToLeft.No
        ComboBox22.Size = New Size(230, 27)
        ComboBox22.TabIndex = 96
        '
        'Label30
        '
        Label30.AutoSize = True
        Label30.Dock = DockStyle.Top
        Label30.Font = New Font("Times New Roman", 12.0!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label30.Location = New Point(10, 235)
        Label30.Name = "Label30"
        Label30.Padding = New Padding(3)
        Label30.Size = New Size(67, 25)
        Label30.TabIndex = 95
        Label30.Text = "Стойка:"
        '
        'ComboBox31
        '
        ComboBox31.BackColor = Color.White
        ComboBox31.Dock = DockStyle.Top
        ComboBox31.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBox31.Font = New Font("Times New Roman", 12.0!, CType((FontStyle.Bold Or FontStyle.Italic), FontStyle), GraphicsUnit.Point, CType(204, Byte))
        ComboBox31.ForeColor = Color.Black
        ComboBox31.FormattingEnabled = True
        ComboBox31.Location = New Point(10, 208)
        ComboBox31.Name = "ComboBox31"
        ComboBox31.RightToLeft = RightToLeft.No
        ComboBox31.Size = New Size(230, 27)
        ComboBox31.TabIndex = 94
        '
        'Label31
        '
        Label31.AutoSize = True
        Label31.Dock = DockStyle.Top
        Label31.Font = New Font("Times New Roman", 12.0!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label31.Location = New Point(10, 183)
        Label31.Name = "Label31"
        Label31.Padding = New Padding(3)
        Label31.Size = New Size(109, 25)
        Label31.TabIndex = 93
        Label31.Text = "Марка опоры:"
        '
        'ComboBox110
        '
        ComboBox110.BackColor = Color.White
        ComboBox110.Dock = DockStyle.Top
        ComboBox110.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBox110.Font = New Font("Times New Roman", 12.0!, CType((FontStyle.Bold Or FontStyle.Italic), FontStyle), GraphicsUnit.Point, CType(204, Byte))
        ComboBox110.ForeColor = Color.Black
        ComboBox110.FormattingEnabled = True
        ComboBox110.Location = New Point(10, 156)
        ComboBox110.Name = "ComboBox110"
        ComboBox110.RightToLeft = RightToLeft.No
        ComboBox110.Size = New Size(230, 27)
        ComboBox110.TabIndex = 92
        '
        'TextBox31
        '
        TextBox31.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        TextBox31.Font = New Font("Times New Roman", 15.75!, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        TextBox31.ForeColor = Color.Black
        TextBox31.Location = New Point(160, 50)
        TextBox31.MaximumSize = New Size(100, 30)
        TextBox31.Name = "TextBox31"
        TextBox31.Size = New Size(80, 32)
        TextBox31.TabIndex = 89
        TextBox31.Text = "2"
        TextBox31.TextAlign = HorizontalAlignment.Center
        '
        'Label32
        '
        Label32.AutoSize = True
        Label32.Dock = DockStyle.Top
        Label32.Font = New Font("Times New Roman", 12.0!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label32.Location = New Point(10, 131)
        Label32.Name = "Label32"
        Label32.Padding = New Padding(110, 3, 0, 3)
        Label32.Size = New Size(232, 25)
        Label32.TabIndex = 90
        Label32.Text = "Типовой проект:"
        '
        'Label33
        '
        Label33.AutoSize = True
        Label33.Dock = DockStyle.Top
        Label33.Font = New Font("Times New Roman", 12.0!, CType((FontStyle.Bold Or FontStyle.Underline), FontStyle), GraphicsUnit.Point, CType(204, Byte))
        Label33.Location = New Point(10, 22)
        Label33.Name = "Label33"
        Label33.Padding = New Padding(150, 0, 5, 90)
        Label33.Size = New Size(235, 109)
        Label33.TabIndex = 88
        Label33.Text = "№ опоры:"
        '
        'TabControl2
        '
        TabControl2.Controls.Add(TabPage3)
        TabControl2.Controls.Add(TabPage4)
        TabControl2.Controls.Add(TabPage14)
        TabControl2.Controls.Add(TabPage5)
        TabControl2.Controls.Add(TabPage6)
        TabControl2.Controls.Add(TabPage7)
        TabControl2.Dock = DockStyle.Fill
        TabControl2.Location = New Point(0, 0)
        TabControl2.Name = "TabControl2"
        TabControl2.SelectedIndex = 0
        TabControl2.Size = New Size(1136, 264)
        TabControl2.TabIndex = 0
        '
        'TabPage3
        '
        TabPage3.BackColor = Color.Green
        TabPage3.BorderStyle = BorderStyle.Fixed3D
        TabPage3.Controls.Add(SplitContainer3)
        TabPage3.Location = New Point(4, 28)
        TabPage3.Name = "TabPage3"
        TabPage3.Padding = New Padding(3)
        TabPage3.Size = New Size(1128, 232)
        TabPage3.TabIndex = 0
        TabPage3.Text = "Результаты"
        '
        'SplitContainer3
        '
        SplitContainer3.BackColor = Color.White
        SplitContainer3.BorderStyle = BorderStyle.Fixed3D
        SplitContainer3.Dock = DockStyle.Fill
        SplitContainer3.ForeColor = Color.Black
        SplitContainer3.Location = New Point(3, 3)
        SplitContainer3.Name = "SplitContainer3"
        '
        'SplitContainer3.Panel1
        '
        SplitContainer3.Panel1.BackColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        SplitContainer3.Panel1.Controls.Add(DataGridView1R)
        SplitContainer3.Panel1MinSize = 150
        '
        'SplitContainer3.Panel2
        '
        SplitContainer3.Panel2.BackColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        SplitContainer3.Panel2.Controls.Add(DataGridView10R)
        SplitContainer3.Panel2MinSize = 150
        SplitContainer3.Size = New Size(1118, 222)
        SplitContainer3.SplitterDistance = 559
        SplitContainer3.TabIndex = 22
        '
        'DataGridView1R
        '
        DataGridView1R.AllowUserToAddRows = False
        DataGridView1R.AllowUserToDeleteRows = False
        DataGridView1R.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridView1R.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        DataGridView1R.BackgroundColor = Color.White
        DataGridView1R.BorderStyle = BorderStyle.Fixed3D
        DataGridView1R.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle2.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = Color.Green
        DataGridViewCellStyle2.Font = New Font("Times New Roman", 12.0!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle2.ForeColor = Color.White
        DataGridViewCellStyle2.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = DataGridViewTriState.[True]
        DataGridView1R.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        DataGridView1R.ColumnHeadersHeight = 25
        DataGridView1R.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridView1R.Columns.AddRange(New DataGridViewColumn() {DataGridViewTextBoxColumn46, DataGridViewTextBoxColumn47})
        DataGridViewCellStyle3.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = Color.White
        DataGridViewCellStyle3.Font = New Font("Times New Roman", 12.0!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle3.ForeColor = Color.Black
        DataGridViewCellStyle3.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = DataGridViewTriState.[False]
        DataGridView1R.DefaultCellStyle = DataGridViewCellStyle3
        DataGridView1R.Dock = DockStyle.Fill
        DataGridView1R.EnableHeadersVisualStyles = False
        DataGridView1R.GridColor = Color.Black
        DataGridView1R.Location = New Point(0, 0)
        DataGridView1R.Name = "DataGridView1R"
        DataGridView1R.RowHeadersVisible = False
        DataGridView1R.RowHeadersWidth = 10
        DataGridView1R.Size = New Size(555, 218)
        DataGridView1R.TabIndex = 21
        '
        'DataGridViewTextBoxColumn46
        '
        DataGridViewTextBoxColumn46.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle4.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = Color.White
        DataGridViewCellStyle4.ForeColor = Color.Black
        DataGridViewTextBoxColumn46.DefaultCellStyle = DataGridViewCellStyle4
        DataGridViewTextBoxColumn46.HeaderText = "Основные параметры"
        DataGridViewTextBoxColumn46.Name = "DataGridViewTextBoxColumn46"
        DataGridViewTextBoxColumn46.ReadOnly = True
        DataGridViewTextBoxColumn46.SortMode = DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn47
        '
        DataGridViewCellStyle5.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = Color.White
        DataGridViewCellStyle5.ForeColor = Color.Black
        DataGridViewCellStyle5.NullValue = Nothing
        DataGridViewTextBoxColumn47.DefaultCellStyle = DataGridViewCellStyle5
        DataGridViewTextBoxColumn47.HeaderText = "Значание"
        DataGridViewTextBoxColumn47.Name = "DataGridViewTextBoxColumn47"
        DataGridViewTextBoxColumn47.Resizable = DataGridViewTriState.[True]
        DataGridViewTextBoxColumn47.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn47.Width = 150
        '
        'DataGridView10R
        '
        DataGridView10R.AllowUserToAddRows = False
        DataGridView10R.AllowUserToDeleteRows = False
        DataGridView10R.AllowUserToResizeRows = False
        DataGridViewCellStyle6.BackColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridView10R.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle6
        DataGridView10R.BackgroundColor = Color.White
        DataGridView10R.BorderStyle = BorderStyle.Fixed3D
        DataGridView10R.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle7.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = Color.Green
        DataGridViewCellStyle7.Font = New Font("Times New Roman", 12.0!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle7.ForeColor = Color.White
        DataGridViewCellStyle7.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = DataGridViewTriState.[True]
        DataGridView10R.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        DataGridView10R.ColumnHeadersHeight = 25
        DataGridView10R.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridView10R.Columns.AddRange(New DataGridViewColumn() {DataGridViewTextBoxColumn5, DataGridViewTextBoxColumn6})
        DataGridViewCellStyle8.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = Color.White
        DataGridViewCellStyle8.Font = New Font("Times New Roman", 12.0!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle8.ForeColor = Color.Black
        DataGridViewCellStyle8.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = DataGridViewTriState.[False]
        DataGridView10R.DefaultCellStyle = DataGridViewCellStyle8
        DataGridView10R.Dock = DockStyle.Fill
        DataGridView10R.EnableHeadersVisualStyles = False
        DataGridView10R.GridColor = Color.Black
        DataGridView10R.Location = New Point(0, 0)
        DataGridView10R.Name = "DataGridView10R"
        DataGridView10R.RowHeadersVisible = False
        DataGridView10R.RowHeadersWidth = 10
        DataGridView10R.Size = New Size(551, 218)
        DataGridView10R.TabIndex = 22
        '
        'DataGridViewTextBoxColumn5
        '
        DataGridViewTextBoxColumn5.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle9.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = Color.White
        DataGridViewCellStyle9.ForeColor = Color.Black
        DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle9
        DataGridViewTextBoxColumn5.HeaderText = "Вспомогательные параметры"
        DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        DataGridViewTextBoxColumn5.ReadOnly = True
        DataGridViewTextBoxColumn5.SortMode = DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn6
        '
        DataGridViewCellStyle10.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.BackColor = Color.White
        DataGridViewCellStyle10.ForeColor = Color.Black
        DataGridViewCellStyle10.NullValue = Nothing
        DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle10
        DataGridViewTextBoxColumn6.HeaderText = "Значание"
        DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        DataGridViewTextBoxColumn6.Resizable = DataGridViewTriState.[True]
        DataGridViewTextBoxColumn6.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn6.Width = 200
        '
        'TabPage4
        '
        TabPage4.BackColor = Color.Green
        TabPage4.BorderStyle = BorderStyle.Fixed3D
        TabPage4.Controls.Add(DataGridView2R)
        TabPage4.Location = New Point(4, 28)
        TabPage4.Name = "TabPage4"
        TabPage4.Padding = New Padding(3)
        TabPage4.Size = New Size(1128, 232)
        TabPage4.TabIndex = 1
        TabPage4.Text = "Нагрузки на провод"
        '
        'DataGridView2R
        '
        DataGridView2R.AllowUserToAddRows = False
        DataGridView2R.AllowUserToDeleteRows = False
        DataGridView2R.AllowUserToResizeRows = False
        DataGridViewCellStyle11.BackColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridView2R.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle11
        DataGridView2R.BackgroundColor = Color.White
        DataGridView2R.BorderStyle = BorderStyle.Fixed3D
        DataGridView2R.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        DataGridView2R.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle12.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.BackColor = Color.Green
        DataGridViewCellStyle12.Font = New Font("Times New Roman", 12.0!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle12.ForeColor = Color.White
        DataGridViewCellStyle12.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = DataGridViewTriState.[True]
        DataGridView2R.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle12
        DataGridView2R.ColumnHeadersHeight = 25
        DataGridView2R.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridView2R.Columns.AddRange(New DataGridViewColumn() {DataGridViewTextBoxColumn1, DataGridViewTextBoxColumn2, Column3})
        DataGridViewCellStyle13.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = Color.White
        DataGridViewCellStyle13.Font = New Font("Times New Roman", 12.0!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle13.ForeColor = Color.Black
        DataGridViewCellStyle13.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = DataGridViewTriState.[False]
        DataGridView2R.DefaultCellStyle = DataGridViewCellStyle13
        DataGridView2R.Dock = DockStyle.Fill
        DataGridView2R.EnableHeadersVisualStyles = False
        DataGridView2R.GridColor = Color.Black
        DataGridView2R.Location = New Point(3, 3)
        DataGridView2R.Name = "DataGridView2R"
        DataGridView2R.RowHeadersBorderStyle = DataGridViewHeaderBorderStyle.Sunken
        DataGridViewCellStyle14.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = Color.Green
        DataGridViewCellStyle14.Font = New Font("Times New Roman", 12.0!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle14.ForeColor = Color.Black
        DataGridViewCellStyle14.SelectionBackColor = Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle14.SelectionForeColor = Color.Black
        DataGridViewCellStyle14.WrapMode = DataGridViewTriState.[True]
        DataGridView2R.RowHeadersDefaultCellStyle = DataGridViewCellStyle14
        DataGridView2R.RowHeadersWidth = 30
        DataGridView2R.Size = New Size(1118, 222)
        DataGridView2R.TabIndex = 22
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewTextBoxColumn1.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle15.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = Color.White
        DataGridViewCellStyle15.ForeColor = Color.Black
        DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle15
        DataGridViewTextBoxColumn1.DividerWidth = 2
        DataGridViewTextBoxColumn1.HeaderText = "Наименование нагрузок"
        DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        DataGridViewTextBoxColumn1.ReadOnly = True
        DataGridViewTextBoxColumn1.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn1.ToolTipText = "Наименование нагрузок"
        '
        'DataGridViewTextBoxColumn2
        '
        DataGridViewCellStyle16.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle16.BackColor = Color.White
        DataGridViewCellStyle16.ForeColor = Color.Black
        DataGridViewCellStyle16.NullValue = Nothing
        DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle16
        DataGridViewTextBoxColumn2.HeaderText = "Удельная нагрузка, Н/м*мм2"
        DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        DataGridViewTextBoxColumn2.ReadOnly = True
        DataGridViewTextBoxColumn2.Resizable = DataGridViewTriState.[True]
        DataGridViewTextBoxColumn2.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn2.Width = 250
        '
        'Column3
        '
        DataGridViewCellStyle17.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle17.BackColor = Color.White
        DataGridViewCellStyle17.ForeColor = Color.Black
        Column3.DefaultCellStyle = DataGridViewCellStyle17
        Column3.HeaderText = "Погонная нагрузка, Н/м"
        Column3.Name = "Column3"
        Column3.ReadOnly = True
        Column3.SortMode = DataGridViewColumnSortMode.NotSortable
        Column3.Width = 250
        '
        'TabPage14
        '
        TabPage14.BackColor = Color.Green
        TabPage14.BorderStyle = BorderStyle.Fixed3D
        TabPage14.Controls.Add(DataGridView7R)
        TabPage14.Location = New Point(4, 28)
        TabPage14.Name = "TabPage14"
        TabPage14.Size = New Size(1128, 232)
        TabPage14.TabIndex = 5
        TabPage14.Text = "Нагрузки на арматуру"
        '
        'DataGridView7R
        '
        DataGridView7R.AllowUserToAddRows = False
        DataGridView7R.AllowUserToDeleteRows = False
        DataGridView7R.AllowUserToResizeRows = False
        DataGridViewCellStyle18.BackColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridView7R.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle18
        DataGridView7R.BackgroundColor = Color.White
        DataGridView7R.BorderStyle = BorderStyle.Fixed3D
        DataGridView7R.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle19.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle19.BackColor = Color.Green
        DataGridViewCellStyle19.Font = New Font("Times New Roman", 12.0!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle19.ForeColor = Color.White
        DataGridViewCellStyle19.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle19.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle19.WrapMode = DataGridViewTriState.[True]
        DataGridView7R.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle19
        DataGridView7R.ColumnHeadersHeight = 25
        DataGridView7R.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridView7R.Columns.AddRange(New DataGridViewColumn() {DataGridViewTextBoxColumn38, DataGridViewTextBoxColumn39})
        DataGridViewCellStyle20.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle20.BackColor = Color.White
        DataGridViewCellStyle20.Font = New Font("Times New Roman", 12.0!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle20.ForeColor = Color.Black
        DataGridViewCellStyle20.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle20.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle20.WrapMode = DataGridViewTriState.[False]
        DataGridView7R.DefaultCellStyle = DataGridViewCellStyle20
        DataGridView7R.Dock = DockStyle.Fill
        DataGridView7R.EnableHeadersVisualStyles = False
        DataGridView7R.GridColor = Color.Black
        DataGridView7R.Location = New Point(0, 0)
        DataGridView7R.Name = "DataGridView7R"
        DataGridView7R.RowHeadersVisible = False
        DataGridView7R.RowHeadersWidth = 10
        DataGridView7R.Size = New Size(1124, 228)
        DataGridView7R.TabIndex = 22
        '
        'DataGridViewTextBoxColumn38
        '
        DataGridViewTextBoxColumn38.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle21.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle21.BackColor = Color.White
        DataGridViewCellStyle21.ForeColor = Color.Black
        DataGridViewTextBoxColumn38.DefaultCellStyle = DataGridViewCellStyle21
        DataGridViewTextBoxColumn38.HeaderText = "Расчетные параметры"
        DataGridViewTextBoxColumn38.Name = "DataGridViewTextBoxColumn38"
        DataGridViewTextBoxColumn38.ReadOnly = True
        DataGridViewTextBoxColumn38.SortMode = DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn39
        '
        DataGridViewCellStyle22.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle22.BackColor = Color.White
        DataGridViewCellStyle22.ForeColor = Color.Black
        DataGridViewCellStyle22.NullValue = Nothing
        DataGridViewTextBoxColumn39.DefaultCellStyle = DataGridViewCellStyle22
        DataGridViewTextBoxColumn39.HeaderText = "Значание"
        DataGridViewTextBoxColumn39.Name = "DataGridViewTextBoxColumn39"
        DataGridViewTextBoxColumn39.Resizable = DataGridViewTriState.[True]
        DataGridViewTextBoxColumn39.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn39.Width = 250
        '
        'TabPage5
        '
        TabPage5.BackColor = Color.Green
        TabPage5.BorderStyle = BorderStyle.Fixed3D
        TabPage5.Controls.Add(DataGridView3R)
        TabPage5.Controls.Add(Label34)
        TabPage5.Location = New Point(4, 28)
        TabPage5.Name = "TabPage5"
        TabPage5.Padding = New Padding(3)
        TabPage5.Size = New Size(1128, 232)
        TabPage5.TabIndex = 2
        TabPage5.Text = "Напряжения и стрелы провеса"
        '
        'DataGridView3R
        '
        DataGridView3R.AllowUserToAddRows = False
        DataGridView3R.AllowUserToDeleteRows = False
        DataGridView3R.AllowUserToResizeRows = False
        DataGridView3R.BackgroundColor = Color.White
        DataGridView3R.BorderStyle = BorderStyle.Fixed3D
        DataGridView3R.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        DataGridView3R.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle23.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle23.BackColor = Color.Green
        DataGridViewCellStyle23.Font = New Font("Times New Roman", 12.0!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle23.ForeColor = Color.White
        DataGridViewCellStyle23.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle23.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle23.WrapMode = DataGridViewTriState.[True]
        DataGridView3R.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle23
        DataGridView3R.ColumnHeadersHeight = 25
        DataGridView3R.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridView3R.Columns.AddRange(New DataGridViewColumn() {DataGridViewTextBoxColumn3, Column4, Column5, DataGridViewTextBoxColumn4})
        DataGridViewCellStyle24.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle24.BackColor = Color.White
        DataGridViewCellStyle24.Font = New Font("Times New Roman", 12.0!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle24.ForeColor = Color.Black
        DataGridViewCellStyle24.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle24.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle24.WrapMode = DataGridViewTriState.[False]
        DataGridView3R.DefaultCellStyle = DataGridViewCellStyle24
        DataGridView3R.Dock = DockStyle.Fill
        DataGridView3R.EnableHeadersVisualStyles = False
        DataGridView3R.GridColor = Color.Black
        DataGridView3R.Location = New Point(3, 22)
        DataGridView3R.Name = "DataGridView3R"
        DataGridView3R.RowHeadersBorderStyle = DataGridViewHeaderBorderStyle.Sunken
        DataGridViewCellStyle25.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle25.BackColor = Color.Green
        DataGridViewCellStyle25.Font = New Font("Times New Roman", 12.0!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle25.ForeColor = Color.Black
        DataGridViewCellStyle25.SelectionBackColor = Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle25.SelectionForeColor = Color.Black
        DataGridViewCellStyle25.WrapMode = DataGridViewTriState.[True]
        DataGridView3R.RowHeadersDefaultCellStyle = DataGridViewCellStyle25
        DataGridView3R.RowHeadersWidth = 30
        DataGridView3R.Size = New Size(1118, 203)
        DataGridView3R.TabIndex = 25
        '
        'DataGridViewTextBoxColumn3
        '
        DataGridViewCellStyle26.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle26.BackColor = Color.White
        DataGridViewCellStyle26.ForeColor = Color.Black
        DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle26
        DataGridViewTextBoxColumn3.DividerWidth = 2
        DataGridViewTextBoxColumn3.Frozen = True
        DataGridViewTextBoxColumn3.HeaderText = "Климатические режимы"
        DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        DataGridViewTextBoxColumn3.ReadOnly = True
        DataGridViewTextBoxColumn3.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn3.Width = 350
        '
        'Column4
        '
        DataGridViewCellStyle27.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle27.BackColor = Color.White
        DataGridViewCellStyle27.ForeColor = Color.Black
        Column4.DefaultCellStyle = DataGridViewCellStyle27
        Column4.HeaderText = "t, гр.C"
        Column4.Name = "Column4"
        Column4.SortMode = DataGridViewColumnSortMode.NotSortable
        Column4.ToolTipText = "Температура, гр.С"
        Column4.Width = 70
        '
        'Column5
        '
        DataGridViewCellStyle28.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle28.BackColor = Color.White
        DataGridViewCellStyle28.ForeColor = Color.Black
        Column5.DefaultCellStyle = DataGridViewCellStyle28
        Column5.HeaderText = "V, Н/м*мм2"
        Column5.Name = "Column5"
        Column5.SortMode = DataGridViewColumnSortMode.NotSortable
        Column5.ToolTipText = "Удельная нагрузка, Н/м*мм2"
        '
        'DataGridViewTextBoxColumn4
        '
        DataGridViewCellStyle29.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle29.BackColor = Color.White
        DataGridViewCellStyle29.ForeColor = Color.Black
        DataGridViewCellStyle29.NullValue = Nothing
        DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle29
        DataGridViewTextBoxColumn4.HeaderText = "Расчетный (приведённый) пролёт"
        DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        DataGridViewTextBoxColumn4.ReadOnly = True
        DataGridViewTextBoxColumn4.Resizable = DataGridViewTriState.[True]
        DataGridViewTextBoxColumn4.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn4.Width = 250
        '
        'Label34
        '
        Label34.AutoSize = True
        Label34.Dock = DockStyle.Top
        Label34.Font = New Font("Times New Roman", 12.0!, CType((FontStyle.Bold Or FontStyle.Italic Or FontStyle.Underline), FontStyle), GraphicsUnit.Point, CType(204, Byte))
        Label34.ForeColor = Color.White
        Label34.Location = New Point(3, 3)
        Label34.Name = "Label34"
        Label34.Size = New Size(346, 19)
        Label34.TabIndex = 24
        Label34.Text = "Сводная таблица напряжений и стрел провеса"
        '
        'TabPage6
        '
        TabPage6.BackColor = Color.Green
        TabPage6.BorderStyle = BorderStyle.Fixed3D
        TabPage6.Controls.Add(TabControl3)
        TabPage6.Location = New Point(4, 28)
        TabPage6.Margin = New Padding(0)
        TabPage6.Name = "TabPage6"
        TabPage6.Size = New Size(1128, 232)
        TabPage6.TabIndex = 3
        TabPage6.Text = "Монтажная таблица"
        '
        'TabControl3
        '
        TabControl3.Alignment = TabAlignment.Bottom
        TabControl3.Controls.Add(TabPage8)
        TabControl3.Controls.Add(TabPage9)
        TabControl3.Controls.Add(TabPage12)
        TabControl3.Dock = DockStyle.Fill
        TabControl3.Location = New Point(0, 0)
        TabControl3.Name = "TabControl3"
        TabControl3.SelectedIndex = 0
        TabControl3.Size = New Size(1124, 228)
        TabControl3.TabIndex = 27
        '
        'TabPage8
        '
        TabPage8.BackColor = Color.Green
        TabPage8.BorderStyle = BorderStyle.Fixed3D
        TabPage8.Controls.Add(DataGridView4R)
        TabPage8.Location = New Point(4, 4)
        TabPage8.Margin = New Padding(0)
        TabPage8.Name = "TabPage8"
        TabPage8.Size = New Size(1116, 196)
        TabPage8.TabIndex = 0
        TabPage8.Text = "Стрелы провеса провода, м"
        '
        'DataGridView4R
        '
        DataGridView4R.AllowUserToAddRows = False
        DataGridView4R.AllowUserToDeleteRows = False
        DataGridView4R.AllowUserToResizeRows = False
        DataGridView4R.BackgroundColor = Color.White
        DataGridView4R.BorderStyle = BorderStyle.Fixed3D
        DataGridView4R.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        DataGridView4R.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle30.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle30.BackColor = Color.Green
        DataGridViewCellStyle30.Font = New Font("Times New Roman", 12.0!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle30.ForeColor = Color.White
        DataGridViewCellStyle30.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle30.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle30.WrapMode = DataGridViewTriState.[True]
        DataGridView4R.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle30
        DataGridView4R.ColumnHeadersHeight = 25
        DataGridView4R.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridView4R.Columns.AddRange(New DataGridViewColumn() {DataGridViewTextBoxColumn7, DataGridViewTextBoxColumn8, Column6, Column7, Column8, Column9, Column10, Column11, Column12, Column13})
        DataGridViewCellStyle31.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle31.BackColor = Color.White
        DataGridViewCellStyle31.Font = New Font("Times New Roman", 12.0!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle31.ForeColor = Color.Black
        DataGridViewCellStyle31.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle31.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle31.WrapMode = DataGridViewTriState.[False]
        DataGridView4R.DefaultCellStyle = DataGridViewCellStyle31
        DataGridView4R.Dock = DockStyle.Fill
        DataGridView4R.EnableHeadersVisualStyles = False
        DataGridView4R.GridColor = Color.Black
        DataGridView4R.Location = New Point(0, 0)
        DataGridView4R.Name = "DataGridView4R"
        DataGridView4R.RowHeadersBorderStyle = DataGridViewHeaderBorderStyle.Sunken
        DataGridViewCellStyle32.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle32.BackColor = Color.Green
        DataGridViewCellStyle32.Font = New Font("Times New Roman", 12.0!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle32.ForeColor = Color.Black
        DataGridViewCellStyle32.SelectionBackColor = Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle32.SelectionForeColor = Color.Black
        DataGridViewCellStyle32.WrapMode = DataGridViewTriState.[True]
        DataGridView4R.RowHeadersDefaultCellStyle = DataGridViewCellStyle32
        DataGridView4R.RowHeadersWidth = 30
        DataGridView4R.Size = New Size(1112, 192)
        DataGridView4R.TabIndex = 26
        '
        'DataGridViewTextBoxColumn7
        '
        DataGridViewTextBoxColumn7.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle33.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle33.BackColor = Color.White
        DataGridViewCellStyle33.ForeColor = Color.Black
        DataGridViewTextBoxColumn7.DefaultCellStyle = DataGridViewCellStyle33
        DataGridViewTextBoxColumn7.DividerWidth = 2
        DataGridViewTextBoxColumn7.HeaderText = "Пролёт (приведённый), м"
        DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        DataGridViewTextBoxColumn7.ReadOnly = True
        DataGridViewTextBoxColumn7.SortMode = DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn8
        '
        DataGridViewCellStyle34.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle34.BackColor = Color.White
        DataGridViewCellStyle34.ForeColor = Color.Black
        DataGridViewTextBoxColumn8.DefaultCellStyle = DataGridViewCellStyle34
        DataGridViewTextBoxColumn8.HeaderText = "-40"
        DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        DataGridViewTextBoxColumn8.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn8.ToolTipText = "Температура, гр.С"
        DataGridViewTextBoxColumn8.Width = 90
        '
        'Column6
        '
        DataGridViewCellStyle35.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle35.BackColor = Color.White
        DataGridViewCellStyle35.ForeColor = Color.Black
        Column6.DefaultCellStyle = DataGridViewCellStyle35
        Column6.HeaderText = "-30"
        Column6.Name = "Column6"
        Column6.SortMode = DataGridViewColumnSortMode.NotSortable
        Column6.ToolTipText = "Температура, гр.С"
        Column6.Width = 90
        '
        'Column7
        '
        DataGridViewCellStyle36.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle36.BackColor = Color.White
        DataGridViewCellStyle36.ForeColor = Color.Black
        Column7.DefaultCellStyle = DataGridViewCellStyle36
        Column7.HeaderText = "-20"
        Column7.Name = "Column7"
        Column7.SortMode = DataGridViewColumnSortMode.NotSortable
        Column7.ToolTipText = "Температура, гр.С"
        Column7.Width = 90
        '
        'Column8
        '
        DataGridViewCellStyle37.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle37.BackColor = Color.White
        DataGridViewCellStyle37.ForeColor = Color.Black
        Column8.DefaultCellStyle = DataGridViewCellStyle37
        Column8.HeaderText = "-10"
        Column8.Name = "Column8"
        Column8.SortMode = DataGridViewColumnSortMode.NotSortable
        Column8.ToolTipText = "Температура, гр.С"
        Column8.Width = 90
        '
        'Column9
        '
        DataGridViewCellStyle38.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle38.BackColor = Color.White
        DataGridViewCellStyle38.ForeColor = Color.Black
        Column9.DefaultCellStyle = DataGridViewCellStyle38
        Column9.HeaderText = "0"
        Column9.Name = "Column9"
        Column9.SortMode = DataGridViewColumnSortMode.NotSortable
        Column9.ToolTipText = "Температура, гр.С"
        Column9.Width = 90
        '
        'Column10
        '
        DataGridViewCellStyle39.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle39.BackColor = Color.White
        DataGridViewCellStyle39.ForeColor = Color.Black
        Column10.DefaultCellStyle = DataGridViewCellStyle39
        Column10.HeaderText = "10"
        Column10.Name = "Column10"
        Column10.SortMode = DataGridViewColumnSortMode.NotSortable
        Column10.Width = 90
        '
        'Column11
        '
        DataGridViewCellStyle40.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle40.BackColor = Color.White
        DataGridViewCellStyle40.ForeColor = Color.Black
        Column11.DefaultCellStyle = DataGridViewCellStyle40
        Column11.HeaderText = "20"
        Column11.Name = "Column11"
        Column11.SortMode = DataGridViewColumnSortMode.NotSortable
        Column11.ToolTipText = "Температура, гр.С"
        Column11.Width = 90
        '
        'Column12
        '
        DataGridViewCellStyle41.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle41.BackColor = Color.White
        DataGridViewCellStyle41.ForeColor = Color.Black
        Column12.DefaultCellStyle = DataGridViewCellStyle41
        Column12.HeaderText = "30"
        Column12.Name = "Column12"
        Column12.SortMode = DataGridViewColumnSortMode.NotSortable
        Column12.ToolTipText = "Температура, гр.С"
        Column12.Width = 90
        '
        'Column13
        '
        DataGridViewCellStyle42.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle42.BackColor = Color.White
        DataGridViewCellStyle42.ForeColor = Color.Black
        Column13.DefaultCellStyle = DataGridViewCellStyle42
        Column13.HeaderText = "40"
        Column13.Name = "Column13"
        Column13.SortMode = DataGridViewColumnSortMode.NotSortable
        Column13.ToolTipText = "Температура, гр.С"
        Column13.Width = 90
        '
        'TabPage9
        '
        TabPage9.BackColor = Color.Green
        TabPage9.BorderStyle = BorderStyle.Fixed3D
        TabPage9.Controls.Add(DataGridView40R)
        TabPage9.Location = New Point(4, 4)
        TabPage9.Margin = New Padding(0)
    End Sub

End Class
