Partial Class Механика
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Механика))
        Dim DataGridViewCellStyle83 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle84 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle85 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle86 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle87 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle88 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle89 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle90 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle91 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle92 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle93 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle94 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle95 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle96 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle97 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle98 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle99 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewTextBoxColumn57.Width = 120
        DataGridViewCellStyle83.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn58.DefaultCellStyle = DataGridViewCellStyle83
        DataGridViewTextBoxColumn58.HeaderText = "Начало XY"
        DataGridViewTextBoxColumn58.Name = "DataGridViewTextBoxColumn58"
        DataGridViewTextBoxColumn58.ReadOnly = True
        DataGridViewTextBoxColumn58.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn58.ToolTipText = "Координаты начала участка"
        DataGridViewTextBoxColumn58.Visible = False
        DataGridViewTextBoxColumn58.Width = 180
        DataGridViewCellStyle84.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn61.DefaultCellStyle = DataGridViewCellStyle84
        DataGridViewTextBoxColumn61.HeaderText = "Конец XY"
        DataGridViewTextBoxColumn61.Name = "DataGridViewTextBoxColumn61"
        DataGridViewTextBoxColumn61.ReadOnly = True
        DataGridViewTextBoxColumn61.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn61.ToolTipText = "Координаты конца участка"
        DataGridViewTextBoxColumn61.Visible = False
        DataGridViewTextBoxColumn61.Width = 180
        DataGridViewCellStyle85.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle85.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridViewTextBoxColumn66.DefaultCellStyle = DataGridViewCellStyle85
        DataGridViewTextBoxColumn66.HeaderText = "Выноска"
        DataGridViewTextBoxColumn66.Name = "DataGridViewTextBoxColumn66"
        DataGridViewTextBoxColumn66.ReadOnly = True
        DataGridViewTextBoxColumn66.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn66.ToolTipText = "Наименование закрытого перехода/муфты/трубы (выноска)"
        DataGridViewTextBoxColumn66.Width = 300
        DataGridViewCheckBoxColumn7.HeaderText = "Колодец"
        DataGridViewCheckBoxColumn7.Name = "DataGridViewCheckBoxColumn7"
        DataGridViewCheckBoxColumn7.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridViewCheckBoxColumn7.ToolTipText = "Наличие колодца транспозиции"
        DataGridViewCheckBoxColumn7.Visible = False
        DataGridViewCheckBoxColumn7.Width = 80
        DataGridViewCellStyle86.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn67.DefaultCellStyle = DataGridViewCellStyle86
        DataGridViewTextBoxColumn67.HeaderText = "Lдоп, м"
        DataGridViewTextBoxColumn67.Name = "DataGridViewTextBoxColumn67"
        DataGridViewTextBoxColumn67.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn67.ToolTipText = "Дополнительная длина (конструкции), м"
        DataGridViewTextBoxColumn67.Visible = False
        DataGridViewTextBoxColumn67.Width = 70
        DataGridViewTextBoxColumn68.HeaderText = "ГеометрияСВ"
        DataGridViewTextBoxColumn68.Name = "DataGridViewTextBoxColumn68"
        DataGridViewTextBoxColumn68.ToolTipText = "Геометрия свойства"
        DataGridViewTextBoxColumn68.Visible = False
        DataGridViewTextBoxColumn69.HeaderText = "Наименование"
        DataGridViewTextBoxColumn69.Name = "DataGridViewTextBoxColumn69"
        DataGridViewTextBoxColumn69.Visible = False
        DataGridViewCellStyle87.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle87.ForeColor = System.Drawing.Color.DarkRed
        DataGridViewTextBoxColumn70.DefaultCellStyle = DataGridViewCellStyle87
        DataGridViewTextBoxColumn70.HeaderText = "МУФТА"
        DataGridViewTextBoxColumn70.Name = "DataGridViewTextBoxColumn70"
        DataGridViewTextBoxColumn70.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn70.ToolTipText = "Место вставки трубы"
        DataGridViewTextBoxColumn70.Visible = False
        DataGridViewCellStyle88.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle88.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle88.NullValue = Nothing
        DataGridViewImageColumn6.DefaultCellStyle = DataGridViewCellStyle88
        DataGridViewImageColumn6.HeaderText = ""
        DataGridViewImageColumn6.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        DataGridViewImageColumn6.Name = "DataGridViewImageColumn6"
        DataGridViewImageColumn6.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewImageColumn6.ToolTipText = "Удалить"
        DataGridViewImageColumn6.Width = 45
        DataGridViewCellStyle89.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle89.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle89.NullValue = Nothing
        DataGridViewImageColumn7.DefaultCellStyle = DataGridViewCellStyle89
        DataGridViewImageColumn7.HeaderText = ""
        DataGridViewImageColumn7.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        DataGridViewImageColumn7.Name = "DataGridViewImageColumn7"
        DataGridViewImageColumn7.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewImageColumn7.ToolTipText = "Обновить"
        DataGridViewImageColumn7.Width = 45
        DataGridViewCellStyle90.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle90.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle90.NullValue = Nothing
        DataGridViewImageColumn8.DefaultCellStyle = DataGridViewCellStyle90
        DataGridViewImageColumn8.HeaderText = ""
        DataGridViewImageColumn8.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        DataGridViewImageColumn8.Name = "DataGridViewImageColumn8"
        DataGridViewImageColumn8.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewImageColumn8.ToolTipText = "Показать элемент трассы"
        DataGridViewImageColumn8.Width = 45
        DataGridViewTextBoxColumn71.HeaderText = "Выноска муфты"
        DataGridViewTextBoxColumn71.Name = "DataGridViewTextBoxColumn71"
        DataGridViewTextBoxColumn71.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn71.Visible = False
        DataGridViewTextBoxColumn72.HeaderText = "Труба1"
        DataGridViewTextBoxColumn72.Name = "DataGridViewTextBoxColumn72"
        DataGridViewTextBoxColumn72.Visible = False
        DataGridViewTextBoxColumn73.HeaderText = "Труба2"
        DataGridViewTextBoxColumn73.Name = "DataGridViewTextBoxColumn73"
        DataGridViewTextBoxColumn73.Visible = False
        DataGridViewTextBoxColumn74.HeaderText = "Труба3"
        DataGridViewTextBoxColumn74.Name = "DataGridViewTextBoxColumn74"
        DataGridViewTextBoxColumn74.Visible = False
        DataGridViewTextBoxColumn75.HeaderText = "Труба4"
        DataGridViewTextBoxColumn75.Name = "DataGridViewTextBoxColumn75"
        DataGridViewTextBoxColumn75.Visible = False
        DataGridViewTextBoxColumn76.HeaderText = "атрибут"
        DataGridViewTextBoxColumn76.Name = "DataGridViewTextBoxColumn76"
        DataGridViewTextBoxColumn76.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn76.Visible = False
        DataGridViewTextBoxColumn77.HeaderText = "Вардинамис"
        DataGridViewTextBoxColumn77.Name = "DataGridViewTextBoxColumn77"
        DataGridViewTextBoxColumn77.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn77.Visible = False
        DataGridViewCheckBoxColumn8.HeaderText = "Разрядник"
        DataGridViewCheckBoxColumn8.Name = "DataGridViewCheckBoxColumn8"
        DataGridViewCheckBoxColumn8.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridViewCheckBoxColumn8.ToolTipText = "Разрядник и пр..."
        DataGridViewCheckBoxColumn8.Visible = False
        Me.GroupBox6.Controls.Add(Me.GroupBox7)
        Me.GroupBox6.Controls.Add(Me.TextBox10P)
        Me.GroupBox6.Controls.Add(Me.Label45)
        Me.GroupBox6.Controls.Add(Me.ComboBox29P)
        Me.GroupBox6.Controls.Add(Me.Label44)
        Me.GroupBox6.Controls.Add(Me.ComboBox5P)
        Me.GroupBox6.Controls.Add(Me.Label43)
        Me.GroupBox6.Controls.Add(Me.Label42)
        Me.GroupBox6.Controls.Add(Me.TextBox2P)
        Me.GroupBox6.Controls.Add(Me.TextBox1P)
        Me.GroupBox6.Controls.Add(Me.Label41)
        Me.GroupBox6.Controls.Add(Me.ComboBox9P)
        Me.GroupBox6.Controls.Add(Me.Label55)
        Me.GroupBox6.Controls.Add(Me.ToolStrip3)
        Me.GroupBox6.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox6.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox6.ForeColor = System.Drawing.Color.White
        Me.GroupBox6.Location = New System.Drawing.Point(3, 0)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Padding = New System.Windows.Forms.Padding(5, 0, 5, 5)
        Me.GroupBox6.Size = New System.Drawing.Size(243, 532)
        Me.GroupBox6.TabIndex = 1
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Исходные данные: "
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.TextBox9)
        Me.GroupBox7.Controls.Add(Me.Label53)
        Me.GroupBox7.Controls.Add(Me.Label52)
        Me.GroupBox7.Controls.Add(Me.TextBox22P)
        Me.GroupBox7.Controls.Add(Me.TextBox21P)
        Me.GroupBox7.Controls.Add(Me.Label50)
        Me.GroupBox7.Controls.Add(Me.TextBox44P)
        Me.GroupBox7.Controls.Add(Me.Label46)
        Me.GroupBox7.Controls.Add(Me.ComboBox26P)
        Me.GroupBox7.Controls.Add(Me.Label47)
        Me.GroupBox7.Controls.Add(Me.ComboBox27P)
        Me.GroupBox7.Controls.Add(Me.Label48)
        Me.GroupBox7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox7.ForeColor = System.Drawing.Color.White
        Me.GroupBox7.Location = New System.Drawing.Point(5, 280)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(233, 247)
        Me.GroupBox7.TabIndex = 106
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Параметры профиля:"
        Me.GroupBox7.Visible = False
        '
        'TextBox9
        '
        Me.TextBox9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox9.BackColor = System.Drawing.Color.White
        Me.TextBox9.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox9.ForeColor = System.Drawing.Color.Black
        Me.TextBox9.Location = New System.Drawing.Point(8, 195)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(217, 26)
        Me.TextBox9.TabIndex = 96
        Me.TextBox9.Text = "0000/00-00"
        Me.TextBox9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label53.ForeColor = System.Drawing.Color.White
        Me.Label53.Location = New System.Drawing.Point(6, 170)
        Me.Label53.Name = "Label53"
        Me.Label53.Padding = New System.Windows.Forms.Padding(3, 3, 3, 10)
        Me.Label53.Size = New System.Drawing.Size(116, 32)
        Me.Label53.TabIndex = 95
        Me.Label53.Text = "Шифр проекта:"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Font = New System.Drawing.Font("Times New Roman", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label52.Location = New System.Drawing.Point(106, 135)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(20, 26)
        Me.Label52.TabIndex = 94
        Me.Label52.Text = "-"
        '
        'TextBox22P
        '
        Me.TextBox22P.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextBox22P.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox22P.ForeColor = System.Drawing.Color.Black
        Me.TextBox22P.Location = New System.Drawing.Point(144, 140)
        Me.TextBox22P.MaximumSize = New System.Drawing.Size(80, 30)
        Me.TextBox22P.Name = "TextBox22P"
        Me.TextBox22P.Size = New System.Drawing.Size(80, 26)
        Me.TextBox22P.TabIndex = 93
        Me.TextBox22P.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TextBox22P, "Конечная опора")
        '
        'TextBox21P
        '
        Me.TextBox21P.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextBox21P.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox21P.ForeColor = System.Drawing.Color.Black
        Me.TextBox21P.Location = New System.Drawing.Point(8, 140)
        Me.TextBox21P.MaximumSize = New System.Drawing.Size(80, 30)
        Me.TextBox21P.Name = "TextBox21P"
        Me.TextBox21P.Size = New System.Drawing.Size(80, 26)
        Me.TextBox21P.TabIndex = 92
        Me.TextBox21P.Text = "1"
        Me.TextBox21P.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TextBox21P, "Начальная опора")
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label50.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label50.ForeColor = System.Drawing.Color.White
        Me.Label50.Location = New System.Drawing.Point(3, 113)
        Me.Label50.Name = "Label50"
        Me.Label50.Padding = New System.Windows.Forms.Padding(3, 3, 0, 5)
        Me.Label50.Size = New System.Drawing.Size(225, 27)
        Me.Label50.TabIndex = 82
        Me.Label50.Text = "Интервал построения профиля:"
        '
        'TextBox44P
        '
        Me.TextBox44P.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox44P.BackColor = System.Drawing.Color.White
        Me.TextBox44P.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox44P.ForeColor = System.Drawing.Color.Black
        Me.TextBox44P.Location = New System.Drawing.Point(169, 86)
        Me.TextBox44P.Name = "TextBox44P"
        Me.TextBox44P.Size = New System.Drawing.Size(56, 26)
        Me.TextBox44P.TabIndex = 81
        Me.TextBox44P.Text = "10"
        Me.TextBox44P.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label46.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label46.ForeColor = System.Drawing.Color.White
        Me.Label46.Location = New System.Drawing.Point(3, 86)
        Me.Label46.Name = "Label46"
        Me.Label46.Padding = New System.Windows.Forms.Padding(3, 3, 0, 5)
        Me.Label46.Size = New System.Drawing.Size(160, 27)
        Me.Label46.TabIndex = 80
        Me.Label46.Text = "Расстояние до опоры:"
        '
        'ComboBox26P
        '
        Me.ComboBox26P.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox26P.BackColor = System.Drawing.Color.White
        Me.ComboBox26P.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox26P.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox26P.ForeColor = System.Drawing.Color.Black
        Me.ComboBox26P.FormattingEnabled = True
        Me.ComboBox26P.Items.AddRange(New Object() {"M 1:100", "М 1:200", "М 1:500", "М 1:1000", "М 1:2000"})
        Me.ComboBox26P.Location = New System.Drawing.Point(136, 54)
        Me.ComboBox26P.Name = "ComboBox26P"
        Me.ComboBox26P.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox26P.Size = New System.Drawing.Size(89, 27)
        Me.ComboBox26P.TabIndex = 79
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label47.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label47.ForeColor = System.Drawing.Color.White
        Me.Label47.Location = New System.Drawing.Point(3, 54)
        Me.Label47.Name = "Label47"
        Me.Label47.Padding = New System.Windows.Forms.Padding(3, 3, 0, 10)
        Me.Label47.Size = New System.Drawing.Size(129, 32)
        Me.Label47.TabIndex = 78
        Me.Label47.Text = "Горизонтальный:"
        '
        'ComboBox27P
        '
        Me.ComboBox27P.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox27P.BackColor = System.Drawing.Color.White
        Me.ComboBox27P.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox27P.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox27P.ForeColor = System.Drawing.Color.Black
        Me.ComboBox27P.FormattingEnabled = True
        Me.ComboBox27P.Items.AddRange(New Object() {"M 1:100", "М 1:200"})
        Me.ComboBox27P.Location = New System.Drawing.Point(136, 22)
        Me.ComboBox27P.Name = "ComboBox27P"
        Me.ComboBox27P.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox27P.Size = New System.Drawing.Size(89, 27)
        Me.ComboBox27P.TabIndex = 77
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label48.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label48.ForeColor = System.Drawing.Color.White
        Me.Label48.Location = New System.Drawing.Point(3, 22)
        Me.Label48.Name = "Label48"
        Me.Label48.Padding = New System.Windows.Forms.Padding(3, 3, 3, 10)
        Me.Label48.Size = New System.Drawing.Size(117, 32)
        Me.Label48.TabIndex = 71
        Me.Label48.Text = "Вертикальный:"
        '
        'TextBox10P
        '
        Me.TextBox10P.BackColor = System.Drawing.Color.White
        Me.TextBox10P.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox10P.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox10P.ForeColor = System.Drawing.Color.Black
        Me.TextBox10P.Location = New System.Drawing.Point(5, 255)
        Me.TextBox10P.MaximumSize = New System.Drawing.Size(100, 25)
        Me.TextBox10P.Name = "TextBox10P"
        Me.TextBox10P.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox10P.ShortcutsEnabled = False
        Me.TextBox10P.Size = New System.Drawing.Size(100, 25)
        Me.TextBox10P.TabIndex = 105
        Me.TextBox10P.Text = "6"
        Me.TextBox10P.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TextBox10P, "Допустимый габарит до земли, м")
        Me.TextBox10P.Visible = False
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label45.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label45.Location = New System.Drawing.Point(5, 236)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(173, 19)
        Me.Label45.TabIndex = 101
        Me.Label45.Text = "Допустимый габарит, м:"
        Me.Label45.Visible = False
        '
        'ComboBox29P
        '
        Me.ComboBox29P.BackColor = System.Drawing.Color.White
        Me.ComboBox29P.Dock = System.Windows.Forms.DockStyle.Top
        Me.ComboBox29P.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox29P.Enabled = False
        Me.ComboBox29P.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox29P.ForeColor = System.Drawing.Color.Black
        Me.ComboBox29P.FormattingEnabled = True
        Me.ComboBox29P.Items.AddRange(New Object() {"ВЛ 0,4кВ", "ВЛ 6-20кВ", "Совместная", "ВЛ 35кВ", "ВЛ 110кВ", "ВЛ 220кВ", "ВЛ 330кВ", "ВЛ 500кВ"})
        Me.ComboBox29P.Location = New System.Drawing.Point(5, 209)
        Me.ComboBox29P.Name = "ComboBox29P"
        Me.ComboBox29P.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox29P.Size = New System.Drawing.Size(233, 27)
        Me.ComboBox29P.TabIndex = 100
        Me.ComboBox29P.Visible = False
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label44.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label44.Location = New System.Drawing.Point(5, 190)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(118, 19)
        Me.Label44.TabIndex = 96
        Me.Label44.Text = "Напряжение кВ:"
        Me.Label44.Visible = False
        '
        'ComboBox5P
        '
        Me.ComboBox5P.BackColor = System.Drawing.Color.White
        Me.ComboBox5P.Dock = System.Windows.Forms.DockStyle.Top
        Me.ComboBox5P.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox5P.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox5P.ForeColor = System.Drawing.Color.Black
        Me.ComboBox5P.FormattingEnabled = True
        Me.ComboBox5P.Items.AddRange(New Object() {"Гололёд", "Максимальная температура", "Минимальная температура", "t=+15 (без ветра)", "t=+70 (без ветра)", "Среднегодовая температура"})
        Me.ComboBox5P.Location = New System.Drawing.Point(5, 163)
        Me.ComboBox5P.Name = "ComboBox5P"
        Me.ComboBox5P.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox5P.Size = New System.Drawing.Size(233, 27)
        Me.ComboBox5P.TabIndex = 95
        Me.ToolTip1.SetToolTip(Me.ComboBox5P, "Выбор режима")
        Me.ComboBox5P.Visible = False
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label43.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label43.Location = New System.Drawing.Point(5, 144)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(113, 19)
        Me.Label43.TabIndex = 94
        Me.Label43.Text = "Выбор режима:"
        Me.Label43.Visible = False
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Times New Roman", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label42.Location = New System.Drawing.Point(111, 117)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(20, 26)
        Me.Label42.TabIndex = 93
        Me.Label42.Text = "-"
        '
        'TextBox2P
        '
        Me.TextBox2P.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextBox2P.Font = New System.Drawing.Font("Times New Roman", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox2P.ForeColor = System.Drawing.Color.Black
        Me.TextBox2P.Location = New System.Drawing.Point(138, 114)
        Me.TextBox2P.MaximumSize = New System.Drawing.Size(100, 30)
        Me.TextBox2P.Name = "TextBox2P"
        Me.TextBox2P.Size = New System.Drawing.Size(100, 32)
        Me.TextBox2P.TabIndex = 92
        Me.TextBox2P.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TextBox2P, "Конечная опора")
        '
        'TextBox1P
        '
        Me.TextBox1P.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextBox1P.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox1P.Font = New System.Drawing.Font("Times New Roman", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox1P.ForeColor = System.Drawing.Color.Black
        Me.TextBox1P.Location = New System.Drawing.Point(5, 114)
        Me.TextBox1P.MaximumSize = New System.Drawing.Size(100, 30)
        Me.TextBox1P.Name = "TextBox1P"
        Me.TextBox1P.Size = New System.Drawing.Size(100, 30)
        Me.TextBox1P.TabIndex = 91
        Me.TextBox1P.Text = "1"
        Me.TextBox1P.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TextBox1P, "Начальная опора")
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label41.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label41.Location = New System.Drawing.Point(5, 95)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(152, 19)
        Me.Label41.TabIndex = 90
        Me.Label41.Text = "Интервал трассы ВЛ:"
        '
        'ComboBox9P
        '
        Me.ComboBox9P.BackColor = System.Drawing.Color.White
        Me.ComboBox9P.Dock = System.Windows.Forms.DockStyle.Top
        Me.ComboBox9P.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox9P.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox9P.ForeColor = System.Drawing.Color.Black
        Me.ComboBox9P.FormattingEnabled = True
        Me.ComboBox9P.Location = New System.Drawing.Point(5, 68)
        Me.ComboBox9P.Name = "ComboBox9P"
        Me.ComboBox9P.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox9P.Size = New System.Drawing.Size(233, 27)
        Me.ComboBox9P.Sorted = True
        Me.ComboBox9P.TabIndex = 89
        Me.ToolTip1.SetToolTip(Me.ComboBox9P, "Список линий в файле")
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label55.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label55.Location = New System.Drawing.Point(5, 49)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(88, 19)
        Me.Label55.TabIndex = 88
        Me.Label55.Text = "Имя линии:"
        '
        'ToolStrip3
        '
        Me.ToolStrip3.AutoSize = False
        Me.ToolStrip3.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ToolStrip3.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton8, Me.ToolStripButton9, Me.ToolStripButton10})
        Me.ToolStrip3.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ToolStrip3.Location = New System.Drawing.Point(5, 19)
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.ToolStrip3.Size = New System.Drawing.Size(233, 30)
        Me.ToolStrip3.TabIndex = 87
        Me.ToolStrip3.Text = "ToolStrip3"
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.AutoSize = False
        Me.ToolStripButton8.BackColor = System.Drawing.Color.Yellow
        Me.ToolStripButton8.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripButton8.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButton8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton8.Margin = New System.Windows.Forms.Padding(5, 1, 0, 2)
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Size = New System.Drawing.Size(130, 23)
        Me.ToolStripButton8.Text = "РАСЧЕТ ЛИНИИ"
        '
        'ToolStripButton9
        '
        Me.ToolStripButton9.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton9.Image = CType(resources.GetObject("ToolStripButton9.Image"), System.Drawing.Image)
        Me.ToolStripButton9.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton9.Name = "ToolStripButton9"
        Me.ToolStripButton9.Size = New System.Drawing.Size(23, 27)
        Me.ToolStripButton9.Text = "Очистить расчёт"
        Me.ToolStripButton9.Visible = False
        '
        'ToolStripButton10
        '
        Me.ToolStripButton10.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton10.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton10.Image = CType(resources.GetObject("ToolStripButton10.Image"), System.Drawing.Image)
        Me.ToolStripButton10.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton10.Name = "ToolStripButton10"
        Me.ToolStripButton10.Size = New System.Drawing.Size(23, 27)
        Me.ToolStripButton10.Text = "Обновить файл!"
        '
        'TabPage18
        '
        Me.TabPage18.BackColor = System.Drawing.Color.Green
        Me.TabPage18.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage18.Controls.Add(Me.SplitContainer8)
        Me.TabPage18.Location = New System.Drawing.Point(4, 28)
        Me.TabPage18.Name = "TabPage18"
        Me.TabPage18.Size = New System.Drawing.Size(1128, 539)
        Me.TabPage18.TabIndex = 1
        Me.TabPage18.Text = "Файл профиля"
        '
        'SplitContainer8
        '
        Me.SplitContainer8.BackColor = System.Drawing.Color.White
        Me.SplitContainer8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer8.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer8.ForeColor = System.Drawing.Color.Black
        Me.SplitContainer8.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer8.Name = "SplitContainer8"
        '
        'SplitContainer8.Panel1
        '
        Me.SplitContainer8.Panel1.BackColor = System.Drawing.Color.Green
        Me.SplitContainer8.Panel1.Controls.Add(Me.GroupBox9)
        Me.SplitContainer8.Panel1.Controls.Add(Me.GroupBox8)
        Me.SplitContainer8.Panel1.Controls.Add(Me.DataGridView3)
        Me.SplitContainer8.Panel1MinSize = 200
        '
        'SplitContainer8.Panel2
        '
        Me.SplitContainer8.Panel2.BackColor = System.Drawing.Color.Green
        Me.SplitContainer8.Panel2.Controls.Add(Me.DataGridView2P)
        Me.SplitContainer8.Panel2.Controls.Add(Me.DataGridView11)
        Me.SplitContainer8.Panel2.Controls.Add(Me.ProgressBar2)
        Me.SplitContainer8.Panel2MinSize = 400
        Me.SplitContainer8.Size = New System.Drawing.Size(1124, 535)
        Me.SplitContainer8.SplitterDistance = 240
        Me.SplitContainer8.TabIndex = 127
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.DataGridView1)
        Me.GroupBox9.Controls.Add(Me.ToolStrip6)
        Me.GroupBox9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox9.ForeColor = System.Drawing.Color.White
        Me.GroupBox9.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(236, 321)
        Me.GroupBox9.TabIndex = 133
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Список профилей:"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView1.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle91.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle91.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle91.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle91.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle91.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle91.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle91.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle91
        Me.DataGridView1.ColumnHeadersHeight = 25
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView1.ColumnHeadersVisible = False
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Провод, Me.DataGridViewTextBoxColumn125, Me.DataGridViewTextBoxColumn129, Me.DataGridViewImageColumn12})
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.EnableHeadersVisualStyles = False
        Me.DataGridView1.GridColor = System.Drawing.Color.Black
        Me.DataGridView1.Location = New System.Drawing.Point(3, 52)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowHeadersWidth = 30
        Me.DataGridView1.Size = New System.Drawing.Size(230, 266)
        Me.DataGridView1.TabIndex = 132
        '
        'Провод
        '
        Me.Провод.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle92.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle92.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle92.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle92.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle92.Padding = New System.Windows.Forms.Padding(2)
        DataGridViewCellStyle92.SelectionBackColor = System.Drawing.Color.Green
        DataGridViewCellStyle92.SelectionForeColor = System.Drawing.Color.White
        Me.Провод.DefaultCellStyle = DataGridViewCellStyle92
        Me.Провод.HeaderText = "Выбор команды!"
        Me.Провод.Name = "Провод"
        Me.Провод.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'DataGridViewTextBoxColumn125
        '
        Me.DataGridViewTextBoxColumn125.HeaderText = "Column4"
        Me.DataGridViewTextBoxColumn125.Name = "DataGridViewTextBoxColumn125"
        Me.DataGridViewTextBoxColumn125.Visible = False
        '
        'DataGridViewTextBoxColumn129
        '
        Me.DataGridViewTextBoxColumn129.HeaderText = "Column5"
        Me.DataGridViewTextBoxColumn129.Name = "DataGridViewTextBoxColumn129"
        Me.DataGridViewTextBoxColumn129.Visible = False
        '
        'DataGridViewImageColumn12
        '
        Me.DataGridViewImageColumn12.HeaderText = ""
        Me.DataGridViewImageColumn12.Image = CType(resources.GetObject("DataGridViewImageColumn12.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn12.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn12.Name = "DataGridViewImageColumn12"
        Me.DataGridViewImageColumn12.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn12.ToolTipText = "Удалить профиль!"
        Me.DataGridViewImageColumn12.Visible = False
        Me.DataGridViewImageColumn12.Width = 27
        '
        'ToolStrip6
        '
        Me.ToolStrip6.AutoSize = False
        Me.ToolStrip6.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ToolStrip6.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip6.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton20})
        Me.ToolStrip6.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ToolStrip6.Location = New System.Drawing.Point(3, 22)
        Me.ToolStrip6.Name = "ToolStrip6"
        Me.ToolStrip6.Size = New System.Drawing.Size(230, 30)
        Me.ToolStrip6.TabIndex = 131
        Me.ToolStrip6.Text = "ToolStrip6"
        '
        'ToolStripButton20
        '
        Me.ToolStripButton20.Image = CType(resources.GetObject("ToolStripButton20.Image"), System.Drawing.Image)
        Me.ToolStripButton20.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton20.Name = "ToolStripButton20"
        Me.ToolStripButton20.Size = New System.Drawing.Size(132, 27)
        Me.ToolStripButton20.Text = "Добавить профиль"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.ComboBox50P)
        Me.GroupBox8.Controls.Add(Me.ToolStrip7)
        Me.GroupBox8.Controls.Add(Me.TextBox18)
        Me.GroupBox8.Controls.Add(Me.Label56)
        Me.GroupBox8.Controls.Add(Me.TextBox11)
        Me.GroupBox8.Controls.Add(Me.Label54)
        Me.GroupBox8.Controls.Add(Me.ComboBox7)
        Me.GroupBox8.Controls.Add(Me.Label59)
        Me.GroupBox8.Controls.Add(Me.ComboBox8)
        Me.GroupBox8.Controls.Add(Me.Label60)
        Me.GroupBox8.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox8.ForeColor = System.Drawing.Color.White
        Me.GroupBox8.Location = New System.Drawing.Point(0, 321)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.GroupBox8.Size = New System.Drawing.Size(236, 210)
        Me.GroupBox8.TabIndex = 132
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Параметры профиля:"
        Me.GroupBox8.Visible = False
        '
        'ComboBox50P
        '
        Me.ComboBox50P.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox50P.BackColor = System.Drawing.Color.White
        Me.ComboBox50P.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox50P.Enabled = False
        Me.ComboBox50P.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox50P.ForeColor = System.Drawing.Color.Black
        Me.ComboBox50P.FormattingEnabled = True
        Me.ComboBox50P.Items.AddRange(New Object() {"Гололёд", "Максимальная температура", "Минимальная температура", "t=+15 (без ветра)", "t=+70 (без ветра)", "Среднегодовая температура"})
        Me.ComboBox50P.Location = New System.Drawing.Point(7, 148)
        Me.ComboBox50P.Name = "ComboBox50P"
        Me.ComboBox50P.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox50P.Size = New System.Drawing.Size(221, 27)
        Me.ComboBox50P.TabIndex = 132
        Me.ToolTip1.SetToolTip(Me.ComboBox50P, "Режим построения профиля!")
        '
        'ToolStrip7
        '
        Me.ToolStrip7.AutoSize = False
        Me.ToolStrip7.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ToolStrip7.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip7.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip7.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton25, Me.ToolStripButton21, Me.ToolStripButton22, Me.ToolStripButton26, Me.ToolStripButton24, Me.ToolStripButton23})
        Me.ToolStrip7.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ToolStrip7.Location = New System.Drawing.Point(3, 180)
        Me.ToolStrip7.Name = "ToolStrip7"
        Me.ToolStrip7.Size = New System.Drawing.Size(230, 30)
        Me.ToolStrip7.TabIndex = 131
        Me.ToolStrip7.Text = "ToolStrip7"
        '
        'ToolStripButton25
        '
        Me.ToolStripButton25.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton25.Image = CType(resources.GetObject("ToolStripButton25.Image"), System.Drawing.Image)
        Me.ToolStripButton25.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton25.Name = "ToolStripButton25"
        Me.ToolStripButton25.Size = New System.Drawing.Size(23, 27)
        Me.ToolStripButton25.Text = "Редактор опоры!"
        '
        'ToolStripButton21
        '
        Me.ToolStripButton21.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton21.Image = CType(resources.GetObject("ToolStripButton21.Image"), System.Drawing.Image)
        Me.ToolStripButton21.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton21.Name = "ToolStripButton21"
        Me.ToolStripButton21.Size = New System.Drawing.Size(23, 27)
        Me.ToolStripButton21.Text = "Редактор профиля!"
        '
        'ToolStripButton22
        '
        Me.ToolStripButton22.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton22.Image = CType(resources.GetObject("ToolStripButton22.Image"), System.Drawing.Image)
        Me.ToolStripButton22.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton22.Name = "ToolStripButton22"
        Me.ToolStripButton22.Size = New System.Drawing.Size(23, 27)
        Me.ToolStripButton22.Text = "Обновить габаритную линию!"
        '
        'ToolStripButton26
        '
        Me.ToolStripButton26.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton26.Image = CType(resources.GetObject("ToolStripButton26.Image"), System.Drawing.Image)
        Me.ToolStripButton26.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton26.Name = "ToolStripButton26"
        Me.ToolStripButton26.Size = New System.Drawing.Size(23, 27)
        Me.ToolStripButton26.Text = "Редактор провода!"
        '
        'ToolStripButton24
        '
        Me.ToolStripButton24.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton24.Image = CType(resources.GetObject("ToolStripButton24.Image"), System.Drawing.Image)
        Me.ToolStripButton24.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton24.Name = "ToolStripButton24"
        Me.ToolStripButton24.Size = New System.Drawing.Size(23, 27)
        Me.ToolStripButton24.Text = "Оформить таблицу результатов!"
        '
        'ToolStripButton23
        '
        Me.ToolStripButton23.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton23.Image = CType(resources.GetObject("ToolStripButton23.Image"), System.Drawing.Image)
        Me.ToolStripButton23.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton23.Name = "ToolStripButton23"
        Me.ToolStripButton23.Size = New System.Drawing.Size(23, 27)
        Me.ToolStripButton23.Text = "Сохранить изменения в трассу!"
        '
        'TextBox18
        '
        Me.TextBox18.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox18.BackColor = System.Drawing.Color.White
        Me.TextBox18.Enabled = False
        Me.TextBox18.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox18.ForeColor = System.Drawing.Color.Black
        Me.TextBox18.Location = New System.Drawing.Point(136, 84)
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Size = New System.Drawing.Size(92, 26)
        Me.TextBox18.TabIndex = 98
        Me.TextBox18.Text = "100,00"
        Me.TextBox18.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label56.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label56.ForeColor = System.Drawing.Color.White
        Me.Label56.Location = New System.Drawing.Point(3, 115)
        Me.Label56.Name = "Label56"
        Me.Label56.Padding = New System.Windows.Forms.Padding(3, 3, 3, 10)
        Me.Label56.Size = New System.Drawing.Size(59, 32)
        Me.Label56.TabIndex = 97
        Me.Label56.Text = "Шифр:"
        '
        'TextBox11
        '
        Me.TextBox11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox11.BackColor = System.Drawing.Color.White
        Me.TextBox11.Enabled = False
        Me.TextBox11.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox11.ForeColor = System.Drawing.Color.Black
        Me.TextBox11.Location = New System.Drawing.Point(67, 116)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(161, 26)
        Me.TextBox11.TabIndex = 96
        Me.TextBox11.Text = "0000/00-00"
        Me.TextBox11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TextBox11, "Шифр проекта...")
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label54.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label54.ForeColor = System.Drawing.Color.White
        Me.Label54.Location = New System.Drawing.Point(3, 83)
        Me.Label54.Name = "Label54"
        Me.Label54.Padding = New System.Windows.Forms.Padding(3, 3, 3, 10)
        Me.Label54.Size = New System.Drawing.Size(111, 32)
        Me.Label54.TabIndex = 95
        Me.Label54.Text = "Точка отсчёта:"
        '
        'ComboBox7
        '
        Me.ComboBox7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox7.BackColor = System.Drawing.Color.White
        Me.ComboBox7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox7.Enabled = False
        Me.ComboBox7.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox7.ForeColor = System.Drawing.Color.Black
        Me.ComboBox7.FormattingEnabled = True
        Me.ComboBox7.Items.AddRange(New Object() {"M 1:100", "М 1:200", "М 1:500", "М 1:1000", "М 1:2000"})
        Me.ComboBox7.Location = New System.Drawing.Point(136, 51)
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox7.Size = New System.Drawing.Size(92, 27)
        Me.ComboBox7.TabIndex = 79
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label59.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label59.ForeColor = System.Drawing.Color.White
        Me.Label59.Location = New System.Drawing.Point(3, 51)
        Me.Label59.Name = "Label59"
        Me.Label59.Padding = New System.Windows.Forms.Padding(3, 3, 0, 10)
        Me.Label59.Size = New System.Drawing.Size(129, 32)
        Me.Label59.TabIndex = 78
        Me.Label59.Text = "Горизонтальный:"
        '
        'ComboBox8
        '
        Me.ComboBox8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox8.BackColor = System.Drawing.Color.White
        Me.ComboBox8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox8.Enabled = False
        Me.ComboBox8.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox8.ForeColor = System.Drawing.Color.Black
        Me.ComboBox8.FormattingEnabled = True
        Me.ComboBox8.Items.AddRange(New Object() {"M 1:100", "М 1:200"})
        Me.ComboBox8.Location = New System.Drawing.Point(136, 19)
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox8.Size = New System.Drawing.Size(92, 27)
        Me.ComboBox8.TabIndex = 77
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label60.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label60.ForeColor = System.Drawing.Color.White
        Me.Label60.Location = New System.Drawing.Point(3, 19)
        Me.Label60.Name = "Label60"
        Me.Label60.Padding = New System.Windows.Forms.Padding(3, 3, 3, 10)
        Me.Label60.Size = New System.Drawing.Size(117, 32)
        Me.Label60.TabIndex = 71
        Me.Label60.Text = "Вертикальный:"
        '
        'DataGridView3
        '
        Me.DataGridView3.AllowUserToAddRows = False
        Me.DataGridView3.AllowUserToDeleteRows = False
        Me.DataGridView3.AllowUserToResizeRows = False
        Me.DataGridView3.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView3.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle93.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle93.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle93.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle93.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle93.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle93.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle93.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView3.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle93
        Me.DataGridView3.ColumnHeadersHeight = 25
        Me.DataGridView3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView3.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewImageColumn13, Me.DataGridViewTextBoxColumn126, Me.DataGridViewImageColumn14, Me.DataGridViewCheckBoxColumn17, Me.DataGridViewTextBoxColumn127, Me.DataGridViewTextBoxColumn128})
        DataGridViewCellStyle94.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle94.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle94.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle94.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle94.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle94.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle94.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView3.DefaultCellStyle = DataGridViewCellStyle94
        Me.DataGridView3.EnableHeadersVisualStyles = False
        Me.DataGridView3.GridColor = System.Drawing.Color.Black
        Me.DataGridView3.Location = New System.Drawing.Point(610, 70)
        Me.DataGridView3.Name = "DataGridView3"
        Me.DataGridView3.RowHeadersVisible = False
        Me.DataGridView3.RowHeadersWidth = 10
        Me.DataGridView3.Size = New System.Drawing.Size(346, 99)
        Me.DataGridView3.TabIndex = 129
        Me.DataGridView3.Visible = False
        '
        'DataGridViewImageColumn13
        '
        Me.DataGridViewImageColumn13.HeaderText = ""
        Me.DataGridViewImageColumn13.Image = CType(resources.GetObject("DataGridViewImageColumn13.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn13.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn13.Name = "DataGridViewImageColumn13"
        Me.DataGridViewImageColumn13.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewImageColumn13.ToolTipText = "Удалить провод"
        Me.DataGridViewImageColumn13.Width = 27
        '
        'DataGridViewTextBoxColumn126
        '
        DataGridViewCellStyle95.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle95.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle95.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn126.DefaultCellStyle = DataGridViewCellStyle95
        Me.DataGridViewTextBoxColumn126.HeaderText = "Провод / Кабель / Трос"
        Me.DataGridViewTextBoxColumn126.Name = "DataGridViewTextBoxColumn126"
        Me.DataGridViewTextBoxColumn126.ReadOnly = True
        Me.DataGridViewTextBoxColumn126.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn126.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn126.Width = 400
        '
        'DataGridViewImageColumn14
        '
        Me.DataGridViewImageColumn14.HeaderText = ""
        Me.DataGridViewImageColumn14.Image = CType(resources.GetObject("DataGridViewImageColumn14.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn14.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn14.Name = "DataGridViewImageColumn14"
        Me.DataGridViewImageColumn14.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn14.ToolTipText = "Информация провода"
        Me.DataGridViewImageColumn14.Width = 27
        '
        'DataGridViewCheckBoxColumn17
        '
        Me.DataGridViewCheckBoxColumn17.HeaderText = ""
        Me.DataGridViewCheckBoxColumn17.Name = "DataGridViewCheckBoxColumn17"
        Me.DataGridViewCheckBoxColumn17.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewCheckBoxColumn17.Visible = False
        Me.DataGridViewCheckBoxColumn17.Width = 30
        '
        'DataGridViewTextBoxColumn127
        '
        DataGridViewCellStyle96.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle96.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle96.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle96.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle96.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn127.DefaultCellStyle = DataGridViewCellStyle96
        Me.DataGridViewTextBoxColumn127.HeaderText = "№"
        Me.DataGridViewTextBoxColumn127.Name = "DataGridViewTextBoxColumn127"
        Me.DataGridViewTextBoxColumn127.ReadOnly = True
        Me.DataGridViewTextBoxColumn127.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn127.ToolTipText = "Номер провода"
        Me.DataGridViewTextBoxColumn127.Width = 50
        '
        'DataGridViewTextBoxColumn128
        '
        Me.DataGridViewTextBoxColumn128.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle97.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle97.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle97.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle97.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle97.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn128.DefaultCellStyle = DataGridViewCellStyle97
        Me.DataGridViewTextBoxColumn128.HeaderText = ""
        Me.DataGridViewTextBoxColumn128.Name = "DataGridViewTextBoxColumn128"
        Me.DataGridViewTextBoxColumn128.ReadOnly = True
        Me.DataGridViewTextBoxColumn128.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn128.ToolTipText = "Описание провода"
        '
        'DataGridView2P
        '
        Me.DataGridView2P.AllowUserToAddRows = False
        Me.DataGridView2P.AllowUserToDeleteRows = False
        Me.DataGridView2P.AllowUserToResizeRows = False
        Me.DataGridView2P.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView2P.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView2P.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle98.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle98.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle98.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle98.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle98.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle98.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle98.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView2P.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle98
        Me.DataGridView2P.ColumnHeadersHeight = 30
        Me.DataGridView2P.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView2P.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn123, Me.DataGridViewTextBoxColumn124})
        DataGridViewCellStyle99.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle99.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle99.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle99.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle99.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle99.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle99.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView2P.DefaultCellStyle = DataGridViewCellStyle99
    End Sub

End Class
