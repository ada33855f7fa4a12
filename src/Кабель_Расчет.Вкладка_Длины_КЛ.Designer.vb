Partial Class Кабель_Расчет
    Inherits System.Windows.Forms.Form

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Кабель_Расчет))
        Dim DataGridViewCellStyle51 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle52 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle53 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle54 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle55 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle56 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle57 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle58 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle59 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle60 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle61 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle62 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle63 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle64 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle65 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle66 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle74 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle75 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle76 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        TableLayoutPanel13.Controls.Add(TextBox206, 1, 0)
        TableLayoutPanel13.Controls.Add(Label49, 0, 0)
        TableLayoutPanel13.Dock = System.Windows.Forms.DockStyle.Top
        TableLayoutPanel13.Location = New System.Drawing.Point(5, 52)
        TableLayoutPanel13.Name = "TableLayoutPanel13"
        TableLayoutPanel13.RowCount = 1
        TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel13.Size = New System.Drawing.Size(922, 30)
        TableLayoutPanel13.TabIndex = 30
        '
        'TextBox206
        '
        TextBox206.BackColor = System.Drawing.Color.White
        TextBox206.Dock = System.Windows.Forms.DockStyle.Fill
        TextBox206.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox206.ForeColor = System.Drawing.Color.Black
        TextBox206.Location = New System.Drawing.Point(844, 2)
        TextBox206.Margin = New System.Windows.Forms.Padding(2)
        TextBox206.Name = "TextBox206"
        TextBox206.Size = New System.Drawing.Size(76, 26)
        TextBox206.TabIndex = 6
        TextBox206.Text = "0"
        TextBox206.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label49
        '
        Label49.AutoSize = True
        Label49.Dock = System.Windows.Forms.DockStyle.Left
        Label49.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label49.ForeColor = System.Drawing.Color.White
        Label49.Location = New System.Drawing.Point(2, 2)
        Label49.Margin = New System.Windows.Forms.Padding(2)
        Label49.Name = "Label49"
        Label49.Size = New System.Drawing.Size(480, 26)
        Label49.TabIndex = 8
        Label49.Text = "Расстояние между осями кабелей по конструкциям (Sконст, мм):"
        Label49.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel12
        '
        TableLayoutPanel12.ColumnCount = 4
        TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        TableLayoutPanel12.Controls.Add(Label59, 0, 0)
        TableLayoutPanel12.Controls.Add(Label9, 2, 0)
        TableLayoutPanel12.Controls.Add(TextBox204, 1, 0)
        TableLayoutPanel12.Controls.Add(TextBox205, 3, 0)
        TableLayoutPanel12.Dock = System.Windows.Forms.DockStyle.Top
        TableLayoutPanel12.Location = New System.Drawing.Point(5, 22)
        TableLayoutPanel12.Name = "TableLayoutPanel12"
        TableLayoutPanel12.RowCount = 1
        TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel12.Size = New System.Drawing.Size(922, 30)
        TableLayoutPanel12.TabIndex = 29
        '
        'Label59
        '
        Label59.AutoSize = True
        Label59.Dock = System.Windows.Forms.DockStyle.Left
        Label59.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label59.ForeColor = System.Drawing.Color.White
        Label59.Location = New System.Drawing.Point(2, 2)
        Label59.Margin = New System.Windows.Forms.Padding(2)
        Label59.Name = "Label59"
        Label59.Size = New System.Drawing.Size(618, 26)
        Label59.TabIndex = 12
        Label59.Text = "Наружный диаметр ПЭ трубы (dтруб, мм) / толщина стенки ПЭ трубы (tтруб, мм):"
        Label59.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Label9.AutoSize = True
        Label9.Dock = System.Windows.Forms.DockStyle.Fill
        Label9.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label9.ForeColor = System.Drawing.Color.White
        Label9.Location = New System.Drawing.Point(814, 2)
        Label9.Margin = New System.Windows.Forms.Padding(2)
        Label9.Name = "Label9"
        Label9.Size = New System.Drawing.Size(26, 26)
        Label9.TabIndex = 11
        Label9.Text = "/"
        Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox204
        '
        TextBox204.BackColor = System.Drawing.Color.White
        TextBox204.Dock = System.Windows.Forms.DockStyle.Fill
        TextBox204.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox204.ForeColor = System.Drawing.Color.Black
        TextBox204.Location = New System.Drawing.Point(734, 2)
        TextBox204.Margin = New System.Windows.Forms.Padding(2)
        TextBox204.Name = "TextBox204"
        TextBox204.Size = New System.Drawing.Size(76, 26)
        TextBox204.TabIndex = 4
        TextBox204.Text = "0"
        TextBox204.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox205
        '
        TextBox205.BackColor = System.Drawing.Color.White
        TextBox205.Dock = System.Windows.Forms.DockStyle.Fill
        TextBox205.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox205.ForeColor = System.Drawing.Color.Black
        TextBox205.Location = New System.Drawing.Point(844, 2)
        TextBox205.Margin = New System.Windows.Forms.Padding(2)
        TextBox205.Name = "TextBox205"
        TextBox205.Size = New System.Drawing.Size(76, 26)
        TextBox205.TabIndex = 5
        TextBox205.Text = "0"
        TextBox205.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox4
        '
        GroupBox4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        GroupBox4.Controls.Add(ComboBox203)
        GroupBox4.Dock = System.Windows.Forms.DockStyle.Top
        GroupBox4.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) _
                    Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        GroupBox4.ForeColor = System.Drawing.Color.White
        GroupBox4.Location = New System.Drawing.Point(10, 105)
        GroupBox4.Name = "GroupBox4"
        GroupBox4.Padding = New System.Windows.Forms.Padding(10)
        GroupBox4.Size = New System.Drawing.Size(932, 66)
        GroupBox4.TabIndex = 9
        GroupBox4.TabStop = False
        GroupBox4.Text = "Способ заземления экранов:"
        '
        'ComboBox203
        '
        ComboBox203.BackColor = System.Drawing.Color.White
        ComboBox203.Dock = System.Windows.Forms.DockStyle.Top
        ComboBox203.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox203.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        ComboBox203.ForeColor = System.Drawing.Color.Black
        ComboBox203.FormattingEnabled = True
        ComboBox203.Items.AddRange(New Object() {"1. Двухстороннее заземление", "2. Заземление с одной стороны без заземляющего проводника, соединяющего ко" & _
                        "нцы КЛ", "3. Заземление с одной стороны с заземляющим проводником, соединяющим концы КЛ"})
        ComboBox203.Location = New System.Drawing.Point(10, 29)
        ComboBox203.Name = "ComboBox203"
        ComboBox203.RightToLeft = System.Windows.Forms.RightToLeft.No
        ComboBox203.Size = New System.Drawing.Size(912, 27)
        ComboBox203.TabIndex = 3
        '
        'GroupBox3
        '
        GroupBox3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        GroupBox3.Controls.Add(ComboBox202)
        GroupBox3.Controls.Add(ComboBox201)
        GroupBox3.Dock = System.Windows.Forms.DockStyle.Top
        GroupBox3.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) _
                    Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        GroupBox3.ForeColor = System.Drawing.Color.White
        GroupBox3.Location = New System.Drawing.Point(10, 5)
        GroupBox3.Name = "GroupBox3"
        GroupBox3.Padding = New System.Windows.Forms.Padding(10)
        GroupBox3.Size = New System.Drawing.Size(932, 100)
        GroupBox3.TabIndex = 8
        GroupBox3.TabStop = False
        GroupBox3.Text = "Конфигурация расположения кабелей для расчета ДДТ:"
        '
        'ComboBox202
        '
        ComboBox202.BackColor = System.Drawing.Color.White
        ComboBox202.Dock = System.Windows.Forms.DockStyle.Bottom
        ComboBox202.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox202.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        ComboBox202.FormattingEnabled = True
        ComboBox202.Items.AddRange(New Object() {"1) Кабели проложены треугольником не соприкасаясь, >=0.5D от стены и >=D между соб" & _
                        "ой", "2) Кабели проложены треугольником вплотную, >=0.5D от стены", "3) Кабели проложены в плоскости не соприкасаясь, >=0.3D от стены и >=0.75 D между" & _
                        " собой", "4) Кабели проложены в плоскости вплотную, >=0.5D от стены", "5) Кабели проложены вертикально вдоль стены, >=0.5D от стены и >=D между собой", "6" & _
                        ") Кабели проложены в трубах треугольником вплотную, >=0.5D от стены", "7) Кабели проложены треугольником вплотную без труб", "8) Кабели проложены в пло" & _
                        "скости вплотную без труб", "9) Кабели проложены треугольником в трубах", "10) Кабели проложены в плоскости в трубах", "11) Кабели проложены ромбом в труб" & _
                        "ах (резервная труба нижняя) на расстоянии друг от друга", "12) Кабели проложены равносторонним треугольником в трубах на расстоянии друг от друга", "1" & _
                        "3) Кабели проложены в плоскости в трубах на расстоянии друг от друга", "14) Кабели проложены в трубах в заполненном футляре, футляр в воздухе"})
        ComboBox202.Location = New System.Drawing.Point(10, 63)
        ComboBox202.Name = "ComboBox202"
        ComboBox202.RightToLeft = System.Windows.Forms.RightToLeft.No
        ComboBox202.Size = New System.Drawing.Size(912, 27)
        ComboBox202.TabIndex = 2
        '
        'ComboBox201
        '
        ComboBox201.BackColor = System.Drawing.Color.White
        ComboBox201.Dock = System.Windows.Forms.DockStyle.Top
        ComboBox201.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox201.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        ComboBox201.ForeColor = System.Drawing.Color.Black
        ComboBox201.FormattingEnabled = True
        ComboBox201.Items.AddRange(New Object() {"Кабели проложены в тоннеле", "Кабели проложены в земле (траншее, трубе или ГНБ)", "Кабели проложены в трубах в заполненном футляре, футляр в воздухе"})
        ComboBox201.Location = New System.Drawing.Point(10, 29)
        ComboBox201.Name = "ComboBox201"
        ComboBox201.RightToLeft = System.Windows.Forms.RightToLeft.No
        ComboBox201.Size = New System.Drawing.Size(912, 27)
        ComboBox201.TabIndex = 1
        '
        'TabPage6
        '
        TabPage6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        TabPage6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        TabPage6.Controls.Add(SplitContainer1)
        TabPage6.Location = New System.Drawing.Point(4, 28)
        TabPage6.Name = "TabPage6"
        TabPage6.Padding = New System.Windows.Forms.Padding(3)
        TabPage6.Size = New System.Drawing.Size(956, 601)
        TabPage6.TabIndex = 3
        TabPage6.Text = "Длины КЛ (транспозиции)"
        '
        'SplitContainer1
        '
        SplitContainer1.BackColor = System.Drawing.Color.White
        SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        SplitContainer1.Location = New System.Drawing.Point(3, 3)
        SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        SplitContainer1.Panel1.BackColor = System.Drawing.Color.Green
        SplitContainer1.Panel1.Controls.Add(TableLayoutPanel38)
        SplitContainer1.Panel1.Controls.Add(TableLayoutPanel37)
        SplitContainer1.Panel1.Controls.Add(TableLayoutPanel36)
        SplitContainer1.Panel1.Controls.Add(TableLayoutPanel35)
        SplitContainer1.Panel1.Controls.Add(TableLayoutPanel34)
        SplitContainer1.Panel1.Controls.Add(TableLayoutPanel33)
        SplitContainer1.Panel1.Controls.Add(TableLayoutPanel32)
        SplitContainer1.Panel1.Controls.Add(TableLayoutPanel31)
        SplitContainer1.Panel1.Controls.Add(TableLayoutPanel30)
        SplitContainer1.Panel1.Controls.Add(TableLayoutPanel29)
        SplitContainer1.Panel1.Controls.Add(GroupBox2)
        SplitContainer1.Panel1.Controls.Add(Button1)
        SplitContainer1.Panel1.Padding = New System.Windows.Forms.Padding(3)
        SplitContainer1.Panel1MinSize = 230
        '
        'SplitContainer1.Panel2
        '
        SplitContainer1.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        SplitContainer1.Panel2.Controls.Add(ProgressBar1)
        SplitContainer1.Panel2.Controls.Add(DataGridView10)
        SplitContainer1.Panel2.Controls.Add(ToolStrip3)
        SplitContainer1.Panel2.Controls.Add(DataGridView2)
        SplitContainer1.Panel2.Controls.Add(DataGridView22)
        SplitContainer1.Panel2MinSize = 400
        SplitContainer1.Size = New System.Drawing.Size(946, 591)
        SplitContainer1.SplitterDistance = 240
        SplitContainer1.SplitterWidth = 3
        SplitContainer1.TabIndex = 11
        '
        'TableLayoutPanel38
        '
        TableLayoutPanel38.ColumnCount = 2
        TableLayoutPanel38.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        TableLayoutPanel38.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        TableLayoutPanel38.Controls.Add(Label22, 0, 0)
        TableLayoutPanel38.Controls.Add(TextBox50, 1, 0)
        TableLayoutPanel38.Dock = System.Windows.Forms.DockStyle.Top
        TableLayoutPanel38.Location = New System.Drawing.Point(3, 273)
        TableLayoutPanel38.Name = "TableLayoutPanel38"
        TableLayoutPanel38.RowCount = 1
        TableLayoutPanel38.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel38.Size = New System.Drawing.Size(230, 30)
        TableLayoutPanel38.TabIndex = 79
        '
        'Label22
        '
        Label22.AutoSize = True
        Label22.BackColor = System.Drawing.Color.Green
        Label22.Dock = System.Windows.Forms.DockStyle.Left
        Label22.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label22.ForeColor = System.Drawing.Color.White
        Label22.Location = New System.Drawing.Point(1, 1)
        Label22.Margin = New System.Windows.Forms.Padding(1)
        Label22.Name = "Label22"
        Label22.Size = New System.Drawing.Size(100, 28)
        Label22.TabIndex = 66
        Label22.Text = "До точки №:"
        Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Label22.Visible = False
        '
        'TextBox50
        '
        TextBox50.BackColor = System.Drawing.Color.White
        TextBox50.Dock = System.Windows.Forms.DockStyle.Fill
        TextBox50.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox50.ForeColor = System.Drawing.Color.Black
        TextBox50.Location = New System.Drawing.Point(140, 2)
        TextBox50.Margin = New System.Windows.Forms.Padding(2)
        TextBox50.Name = "TextBox50"
        TextBox50.Size = New System.Drawing.Size(88, 26)
        TextBox50.TabIndex = 67
        TextBox50.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        TextBox50.Visible = False
        '
        'TableLayoutPanel37
        '
        TableLayoutPanel37.ColumnCount = 2
        TableLayoutPanel37.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        TableLayoutPanel37.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        TableLayoutPanel37.Controls.Add(Label21, 0, 0)
        TableLayoutPanel37.Controls.Add(TextBox49, 1, 0)
        TableLayoutPanel37.Dock = System.Windows.Forms.DockStyle.Top
        TableLayoutPanel37.Location = New System.Drawing.Point(3, 243)
        TableLayoutPanel37.Name = "TableLayoutPanel37"
        TableLayoutPanel37.RowCount = 1
        TableLayoutPanel37.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel37.Size = New System.Drawing.Size(230, 30)
        TableLayoutPanel37.TabIndex = 78
        '
        'Label21
        '
        Label21.AutoSize = True
        Label21.BackColor = System.Drawing.Color.Green
        Label21.Dock = System.Windows.Forms.DockStyle.Left
        Label21.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label21.ForeColor = System.Drawing.Color.White
        Label21.Location = New System.Drawing.Point(1, 1)
        Label21.Margin = New System.Windows.Forms.Padding(1)
        Label21.Name = "Label21"
        Label21.Size = New System.Drawing.Size(101, 28)
        Label21.TabIndex = 64
        Label21.Text = "От точки №:"
        Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Label21.Visible = False
        '
        'TextBox49
        '
        TextBox49.BackColor = System.Drawing.Color.White
        TextBox49.Dock = System.Windows.Forms.DockStyle.Fill
        TextBox49.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox49.ForeColor = System.Drawing.Color.Black
        TextBox49.Location = New System.Drawing.Point(140, 2)
        TextBox49.Margin = New System.Windows.Forms.Padding(2)
        TextBox49.Name = "TextBox49"
        TextBox49.Size = New System.Drawing.Size(88, 26)
        TextBox49.TabIndex = 65
        TextBox49.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        TextBox49.Visible = False
        '
        'TableLayoutPanel36
        '
        TableLayoutPanel36.ColumnCount = 1
        TableLayoutPanel36.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel36.Controls.Add(RadioButton3, 0, 0)
        TableLayoutPanel36.Dock = System.Windows.Forms.DockStyle.Top
        TableLayoutPanel36.Location = New System.Drawing.Point(3, 213)
        TableLayoutPanel36.Name = "TableLayoutPanel36"
        TableLayoutPanel36.RowCount = 1
        TableLayoutPanel36.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel36.Size = New System.Drawing.Size(230, 30)
        TableLayoutPanel36.TabIndex = 77
        '
        'RadioButton3
        '
        RadioButton3.AutoSize = True
        RadioButton3.Dock = System.Windows.Forms.DockStyle.Left
        RadioButton3.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        RadioButton3.ForeColor = System.Drawing.Color.White
        RadioButton3.Location = New System.Drawing.Point(1, 1)
        RadioButton3.Margin = New System.Windows.Forms.Padding(1)
        RadioButton3.Name = "RadioButton3"
        RadioButton3.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        RadioButton3.Size = New System.Drawing.Size(220, 28)
        RadioButton3.TabIndex = 63
        RadioButton3.Text = "Участок между муфтами"
        RadioButton3.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel35
        '
        TableLayoutPanel35.ColumnCount = 1
        TableLayoutPanel35.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel35.Controls.Add(RadioButton2, 0, 0)
        TableLayoutPanel35.Dock = System.Windows.Forms.DockStyle.Top
        TableLayoutPanel35.Location = New System.Drawing.Point(3, 183)
        TableLayoutPanel35.Name = "TableLayoutPanel35"
        TableLayoutPanel35.RowCount = 1
        TableLayoutPanel35.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel35.Size = New System.Drawing.Size(230, 30)
        TableLayoutPanel35.TabIndex = 76
        '
        'RadioButton2
        '
        RadioButton2.AutoSize = True
        RadioButton2.Dock = System.Windows.Forms.DockStyle.Left
        RadioButton2.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        RadioButton2.ForeColor = System.Drawing.Color.White
        RadioButton2.Location = New System.Drawing.Point(1, 1)
        RadioButton2.Margin = New System.Windows.Forms.Padding(1)
        RadioButton2.Name = "RadioButton2"
        RadioButton2.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        RadioButton2.Size = New System.Drawing.Size(215, 28)
        RadioButton2.TabIndex = 62
        RadioButton2.Text = "Участок между точками"
        RadioButton2.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel34
        '
        TableLayoutPanel34.ColumnCount = 1
        TableLayoutPanel34.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel34.Controls.Add(RadioButton4, 0, 0)
        TableLayoutPanel34.Dock = System.Windows.Forms.DockStyle.Top
        TableLayoutPanel34.Location = New System.Drawing.Point(3, 153)
        TableLayoutPanel34.Name = "TableLayoutPanel34"
        TableLayoutPanel34.RowCount = 1
        TableLayoutPanel34.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel34.Size = New System.Drawing.Size(230, 30)
        TableLayoutPanel34.TabIndex = 75
        '
        'RadioButton4
        '
        RadioButton4.AutoSize = True
        RadioButton4.Dock = System.Windows.Forms.DockStyle.Left
        RadioButton4.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        RadioButton4.ForeColor = System.Drawing.Color.White
        RadioButton4.Location = New System.Drawing.Point(1, 1)
        RadioButton4.Margin = New System.Windows.Forms.Padding(1)
        RadioButton4.Name = "RadioButton4"
        RadioButton4.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        RadioButton4.Size = New System.Drawing.Size(210, 28)
        RadioButton4.TabIndex = 61
        RadioButton4.Text = "Выбранные на экране..."
        RadioButton4.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel33
        '
        TableLayoutPanel33.ColumnCount = 1
        TableLayoutPanel33.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel33.Controls.Add(RadioButton1, 0, 0)
        TableLayoutPanel33.Dock = System.Windows.Forms.DockStyle.Top
        TableLayoutPanel33.Location = New System.Drawing.Point(3, 123)
        TableLayoutPanel33.Name = "TableLayoutPanel33"
        TableLayoutPanel33.RowCount = 1
        TableLayoutPanel33.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel33.Size = New System.Drawing.Size(230, 30)
        TableLayoutPanel33.TabIndex = 74
        '
        'RadioButton1
        '
        RadioButton1.AutoSize = True
        RadioButton1.Checked = True
        RadioButton1.Dock = System.Windows.Forms.DockStyle.Left
        RadioButton1.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        RadioButton1.ForeColor = System.Drawing.Color.White
        RadioButton1.Location = New System.Drawing.Point(1, 1)
        RadioButton1.Margin = New System.Windows.Forms.Padding(1)
        RadioButton1.Name = "RadioButton1"
        RadioButton1.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        RadioButton1.Size = New System.Drawing.Size(113, 28)
        RadioButton1.TabIndex = 60
        RadioButton1.TabStop = True
        RadioButton1.Text = "Вся линия"
        RadioButton1.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel32
        '
        TableLayoutPanel32.ColumnCount = 1
        TableLayoutPanel32.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel32.Controls.Add(ComboBox30, 0, 0)
        TableLayoutPanel32.Dock = System.Windows.Forms.DockStyle.Top
        TableLayoutPanel32.Location = New System.Drawing.Point(3, 93)
        TableLayoutPanel32.Name = "TableLayoutPanel32"
        TableLayoutPanel32.RowCount = 1
        TableLayoutPanel32.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel32.Size = New System.Drawing.Size(230, 30)
        TableLayoutPanel32.TabIndex = 73
        '
        'ComboBox30
        '
        ComboBox30.BackColor = System.Drawing.Color.White
        ComboBox30.Dock = System.Windows.Forms.DockStyle.Fill
        ComboBox30.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox30.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        ComboBox30.ForeColor = System.Drawing.Color.Black
        ComboBox30.FormattingEnabled = True
        ComboBox30.Location = New System.Drawing.Point(2, 2)
        ComboBox30.Margin = New System.Windows.Forms.Padding(2)
        ComboBox30.Name = "ComboBox30"
        ComboBox30.RightToLeft = System.Windows.Forms.RightToLeft.No
        ComboBox30.Size = New System.Drawing.Size(226, 26)
        ComboBox30.TabIndex = 56
        '
        'TableLayoutPanel31
        '
        TableLayoutPanel31.ColumnCount = 1
        TableLayoutPanel31.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel31.Controls.Add(Label70, 0, 0)
        TableLayoutPanel31.Dock = System.Windows.Forms.DockStyle.Top
        TableLayoutPanel31.Location = New System.Drawing.Point(3, 63)
        TableLayoutPanel31.Name = "TableLayoutPanel31"
        TableLayoutPanel31.RowCount = 1
        TableLayoutPanel31.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel31.Size = New System.Drawing.Size(230, 30)
        TableLayoutPanel31.TabIndex = 72
        '
        'Label70
        '
        Label70.AutoSize = True
        Label70.Dock = System.Windows.Forms.DockStyle.Left
        Label70.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label70.ForeColor = System.Drawing.Color.White
        Label70.Location = New System.Drawing.Point(1, 1)
        Label70.Margin = New System.Windows.Forms.Padding(1)
        Label70.Name = "Label70"
        Label70.Size = New System.Drawing.Size(218, 28)
        Label70.TabIndex = 55
        Label70.Text = "Наименование линий/цепей:"
        Label70.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel30
        '
        TableLayoutPanel30.ColumnCount = 1
        TableLayoutPanel30.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel30.Controls.Add(ComboBox6, 0, 0)
        TableLayoutPanel30.Dock = System.Windows.Forms.DockStyle.Top
        TableLayoutPanel30.Location = New System.Drawing.Point(3, 33)
        TableLayoutPanel30.Name = "TableLayoutPanel30"
        TableLayoutPanel30.RowCount = 1
        TableLayoutPanel30.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel30.Size = New System.Drawing.Size(230, 30)
        TableLayoutPanel30.TabIndex = 71
        '
        'ComboBox6
        '
        ComboBox6.BackColor = System.Drawing.Color.White
        ComboBox6.Dock = System.Windows.Forms.DockStyle.Fill
        ComboBox6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox6.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        ComboBox6.ForeColor = System.Drawing.Color.Black
        ComboBox6.FormattingEnabled = True
        ComboBox6.Location = New System.Drawing.Point(2, 2)
        ComboBox6.Margin = New System.Windows.Forms.Padding(2)
        ComboBox6.Name = "ComboBox6"
        ComboBox6.RightToLeft = System.Windows.Forms.RightToLeft.No
        ComboBox6.Size = New System.Drawing.Size(226, 26)
        ComboBox6.Sorted = True
        ComboBox6.TabIndex = 49
        '
        'TableLayoutPanel29
        '
        TableLayoutPanel29.ColumnCount = 2
        TableLayoutPanel29.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel29.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel29.Controls.Add(Label65, 0, 0)
        TableLayoutPanel29.Controls.Add(Button2, 1, 0)
        TableLayoutPanel29.Dock = System.Windows.Forms.DockStyle.Top
        TableLayoutPanel29.Location = New System.Drawing.Point(3, 3)
        TableLayoutPanel29.Name = "TableLayoutPanel29"
        TableLayoutPanel29.RowCount = 1
        TableLayoutPanel29.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel29.Size = New System.Drawing.Size(230, 30)
        TableLayoutPanel29.TabIndex = 70
        '
        'Label65
        '
        Label65.AutoSize = True
        Label65.Dock = System.Windows.Forms.DockStyle.Left
        Label65.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label65.ForeColor = System.Drawing.Color.White
        Label65.Location = New System.Drawing.Point(1, 1)
        Label65.Margin = New System.Windows.Forms.Padding(1)
        Label65.Name = "Label65"
        Label65.Padding = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Label65.Size = New System.Drawing.Size(95, 28)
        Label65.TabIndex = 48
        Label65.Text = "Имя линии:"
        Label65.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button2
        '
        Button2.BackgroundImage = CType(resources.GetObject("Button2.BackgroundImage"), System.Drawing.Image)
        Button2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Button2.Dock = System.Windows.Forms.DockStyle.Right
        Button2.Location = New System.Drawing.Point(201, 1)
        Button2.Margin = New System.Windows.Forms.Padding(1)
        Button2.Name = "Button2"
        Button2.Size = New System.Drawing.Size(28, 28)
        Button2.TabIndex = 68
        ToolTip1.SetToolTip(Button2, "Обновить файл!")
        Button2.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        GroupBox2.Controls.Add(TextBox9)
        GroupBox2.Controls.Add(Label24)
        GroupBox2.Controls.Add(TextBox3)
        GroupBox2.Controls.Add(Label23)
        GroupBox2.Controls.Add(CheckBox1)
        GroupBox2.Dock = System.Windows.Forms.DockStyle.Bottom
        GroupBox2.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        GroupBox2.ForeColor = System.Drawing.Color.White
        GroupBox2.Location = New System.Drawing.Point(3, 395)
        GroupBox2.Name = "GroupBox2"
        GroupBox2.Padding = New System.Windows.Forms.Padding(5, 3, 5, 3)
        GroupBox2.Size = New System.Drawing.Size(230, 154)
        GroupBox2.TabIndex = 69
        GroupBox2.TabStop = False
        GroupBox2.Text = "Муфты транспозиции:"
        ToolTip1.SetToolTip(GroupBox2, "Идентификатор муфт транспозиции!")
        '
        'TextBox9
        '
        TextBox9.BackColor = System.Drawing.Color.White
        TextBox9.Dock = System.Windows.Forms.DockStyle.Top
        TextBox9.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox9.ForeColor = System.Drawing.Color.Black
        TextBox9.Location = New System.Drawing.Point(5, 119)
        TextBox9.Name = "TextBox9"
        TextBox9.Size = New System.Drawing.Size(220, 26)
        TextBox9.TabIndex = 68
        TextBox9.Text = "МЗ"
        TextBox9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label24
        '
        Label24.AutoSize = True
        Label24.Dock = System.Windows.Forms.DockStyle.Top
        Label24.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label24.ForeColor = System.Drawing.Color.White
        Label24.Location = New System.Drawing.Point(5, 95)
        Label24.Name = "Label24"
        Label24.Padding = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Label24.Size = New System.Drawing.Size(41, 24)
        Label24.TabIndex = 67
        Label24.Text = "или:"
        '
        'TextBox3
        '
        TextBox3.BackColor = System.Drawing.Color.White
        TextBox3.Dock = System.Windows.Forms.DockStyle.Top
        TextBox3.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox3.ForeColor = System.Drawing.Color.Black
        TextBox3.Location = New System.Drawing.Point(5, 69)
        TextBox3.Name = "TextBox3"
        TextBox3.Size = New System.Drawing.Size(220, 26)
        TextBox3.TabIndex = 66
        TextBox3.Text = "МТ"
        TextBox3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label23
        '
        Label23.AutoSize = True
        Label23.Dock = System.Windows.Forms.DockStyle.Top
        Label23.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label23.ForeColor = System.Drawing.Color.White
        Label23.Location = New System.Drawing.Point(5, 45)
        Label23.Name = "Label23"
        Label23.Padding = New System.Windows.Forms.Padding(0, 0, 0, 5)
        Label23.Size = New System.Drawing.Size(127, 24)
        Label23.TabIndex = 49
        Label23.Text = "Текст на муфте:"
        '
        'CheckBox1
        '
        CheckBox1.AutoSize = True
        CheckBox1.Dock = System.Windows.Forms.DockStyle.Top
        CheckBox1.Location = New System.Drawing.Point(5, 22)
        CheckBox1.Name = "CheckBox1"
        CheckBox1.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        CheckBox1.Size = New System.Drawing.Size(220, 23)
        CheckBox1.TabIndex = 0
        CheckBox1.Text = "Наличие колодца;"
        CheckBox1.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Button1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Button1.BackColor = System.Drawing.Color.Yellow
        Button1.Dock = System.Windows.Forms.DockStyle.Bottom
        Button1.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Button1.ForeColor = System.Drawing.Color.Black
        Button1.Location = New System.Drawing.Point(3, 549)
        Button1.Margin = New System.Windows.Forms.Padding(10)
        Button1.Name = "Button1"
        Button1.Size = New System.Drawing.Size(230, 35)
        Button1.TabIndex = 47
        Button1.Text = "РАСЧЁТ"
        Button1.UseVisualStyleBackColor = False
        '
        'ProgressBar1
        '
        ProgressBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        ProgressBar1.Location = New System.Drawing.Point(0, 534)
        ProgressBar1.Name = "ProgressBar1"
        ProgressBar1.Size = New System.Drawing.Size(699, 23)
        ProgressBar1.TabIndex = 74
        ProgressBar1.Visible = False
        '
        'DataGridView10
        '
        DataGridView10.AllowUserToAddRows = False
        DataGridView10.AllowUserToDeleteRows = False
        DataGridView10.AllowUserToResizeColumns = False
        DataGridView10.AllowUserToResizeRows = False
        DataGridView10.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridView10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle51.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle51.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle51.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle51.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle51.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle51.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle51.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridView10.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle51
        DataGridView10.ColumnHeadersHeight = 30
        DataGridView10.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {DataGridViewTextBoxColumn1, DataGridViewTextBoxColumn2, Column3, Column4, Column5, Column6, Column7, Column8, Column9})
        DataGridView10.Dock = System.Windows.Forms.DockStyle.Fill
        DataGridView10.GridColor = System.Drawing.Color.Gray
        DataGridView10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        DataGridView10.Location = New System.Drawing.Point(0, 0)
        DataGridView10.Name = "DataGridView10"
        DataGridView10.RowHeadersVisible = False
        DataGridView10.RowHeadersWidth = 10
        DataGridView10.Size = New System.Drawing.Size(699, 557)
        DataGridView10.TabIndex = 73
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle52.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle52.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle52.ForeColor = System.Drawing.Color.Black
        DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle52
        DataGridViewTextBoxColumn1.DividerWidth = 1
        DataGridViewTextBoxColumn1.HeaderText = "№ т.т."
        DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        DataGridViewTextBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn1.ToolTipText = "Интервал точек между муфтами"
        '
        'DataGridViewTextBoxColumn2
        '
        DataGridViewCellStyle53.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle53.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle53.ForeColor = System.Drawing.Color.Black
        DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle53
        DataGridViewTextBoxColumn2.HeaderText = "Lоткр.тр"
        DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        DataGridViewTextBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn2.ToolTipText = "Длина прокладки в траншее (треугольником)"
        DataGridViewTextBoxColumn2.Width = 75
        '
        'Column3
        '
        DataGridViewCellStyle54.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle54.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle54.ForeColor = System.Drawing.Color.Black
        Column3.DefaultCellStyle = DataGridViewCellStyle54
        Column3.DividerWidth = 1
        Column3.HeaderText = "Lоткр.пл"
        Column3.Name = "Column3"
        Column3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Column3.ToolTipText = "Длина прокладки в траншее (в плоскости)"
        Column3.Width = 75
        '
        'Column4
        '
        DataGridViewCellStyle55.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle55.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle55.ForeColor = System.Drawing.Color.Black
        Column4.DefaultCellStyle = DataGridViewCellStyle55
        Column4.HeaderText = "Lтруб.тр"
        Column4.Name = "Column4"
        Column4.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Column4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Column4.ToolTipText = "Длина прокладки в трубах (треугольником)"
        Column4.Width = 75
        '
        'Column5
        '
        DataGridViewCellStyle56.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle56.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle56.ForeColor = System.Drawing.Color.Black
        Column5.DefaultCellStyle = DataGridViewCellStyle56
        Column5.DividerWidth = 1
        Column5.HeaderText = "Lтруб.пл"
        Column5.Name = "Column5"
        Column5.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Column5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Column5.ToolTipText = "Длина прокладки в трубах (в плоскости)"
        Column5.Width = 75
        '
        'Column6
        '
        DataGridViewCellStyle57.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle57.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle57.ForeColor = System.Drawing.Color.Black
        Column6.DefaultCellStyle = DataGridViewCellStyle57
        Column6.HeaderText = "Lконс.тр"
        Column6.Name = "Column6"
        Column6.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Column6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Column6.ToolTipText = "Длина прокладки по конструкциям (треугольником)"
        Column6.Width = 75
        '
        'Column7
        '
        DataGridViewCellStyle58.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle58.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle58.ForeColor = System.Drawing.Color.Black
        Column7.DefaultCellStyle = DataGridViewCellStyle58
        Column7.DividerWidth = 1
        Column7.HeaderText = "Lконс.пл"
        Column7.Name = "Column7"
        Column7.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Column7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Column7.ToolTipText = "Длина прокладки по конструкциям (в плоскости)"
        Column7.Width = 75
        '
        'Column8
        '
        DataGridViewCellStyle59.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle59.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle59.ForeColor = System.Drawing.Color.Black
        Column8.DefaultCellStyle = DataGridViewCellStyle59
        Column8.HeaderText = "Lдруг.тр"
        Column8.Name = "Column8"
        Column8.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Column8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Column8.ToolTipText = "Длина прокладки прочее (треугольником)"
        Column8.Width = 75
        '
        'Column9
        '
        DataGridViewCellStyle60.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle60.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle60.ForeColor = System.Drawing.Color.Black
        Column9.DefaultCellStyle = DataGridViewCellStyle60
        Column9.DividerWidth = 1
        Column9.HeaderText = "Lдруг.пл"
        Column9.Name = "Column9"
        Column9.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Column9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Column9.ToolTipText = "Длина прокладки прочее (в плоскости)"
        Column9.Width = 75
        '
        'ToolStrip3
        '
        ToolStrip3.AutoSize = False
        ToolStrip3.BackColor = System.Drawing.Color.Green
        ToolStrip3.Dock = System.Windows.Forms.DockStyle.Bottom
        ToolStrip3.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {ToolStripLabel2, ToolStripButton24, ToolStripButton25, ToolStripButton23, ToolStripButton22})
        ToolStrip3.Location = New System.Drawing.Point(0, 557)
        ToolStrip3.Name = "ToolStrip3"
        ToolStrip3.Padding = New System.Windows.Forms.Padding(0, 0, 2, 0)
        ToolStrip3.Size = New System.Drawing.Size(699, 30)
        ToolStrip3.TabIndex = 72
        ToolStrip3.Text = "ToolStrip3"
        '
        'ToolStripLabel2
        '
        ToolStripLabel2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        ToolStripLabel2.ForeColor = System.Drawing.Color.White
        ToolStripLabel2.Name = "ToolStripLabel2"
        ToolStripLabel2.Size = New System.Drawing.Size(0, 27)
        '
        'ToolStripButton24
        '
        ToolStripButton24.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        ToolStripButton24.AutoSize = False
        ToolStripButton24.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        ToolStripButton24.Image = CType(resources.GetObject("ToolStripButton24.Image"), System.Drawing.Image)
        ToolStripButton24.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton24.Margin = New System.Windows.Forms.Padding(0, 1, 3, 2)
        ToolStripButton24.Name = "ToolStripButton24"
        ToolStripButton24.Size = New System.Drawing.Size(71, 23)
        ToolStripButton24.Text = "Удалить"
        ToolStripButton24.ToolTipText = "Удалить секцию"
        '
        'ToolStripButton25
        '
        ToolStripButton25.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        ToolStripButton25.AutoSize = False
        ToolStripButton25.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        ToolStripButton25.Image = CType(resources.GetObject("ToolStripButton25.Image"), System.Drawing.Image)
        ToolStripButton25.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton25.Name = "ToolStripButton25"
        ToolStripButton25.Size = New System.Drawing.Size(79, 23)
        ToolStripButton25.Text = "Добавить"
        ToolStripButton25.ToolTipText = "Добавить секцию"
        '
        'ToolStripButton23
        '
        ToolStripButton23.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        ToolStripButton23.AutoSize = False
        ToolStripButton23.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        ToolStripButton23.Image = CType(resources.GetObject("ToolStripButton23.Image"), System.Drawing.Image)
        ToolStripButton23.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton23.Name = "ToolStripButton23"
        ToolStripButton23.Size = New System.Drawing.Size(58, 23)
        ToolStripButton23.Text = "Вверх"
        ToolStripButton23.ToolTipText = "Поднять секцию вверх"
        '
        'ToolStripButton22
        '
        ToolStripButton22.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        ToolStripButton22.AutoSize = False
        ToolStripButton22.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        ToolStripButton22.Image = CType(resources.GetObject("ToolStripButton22.Image"), System.Drawing.Image)
        ToolStripButton22.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton22.Margin = New System.Windows.Forms.Padding(2, 1, 0, 2)
        ToolStripButton22.Name = "ToolStripButton22"
        ToolStripButton22.Size = New System.Drawing.Size(53, 23)
        ToolStripButton22.Text = "Вниз"
        ToolStripButton22.ToolTipText = "Опустить секцию вниз"
        '
        'DataGridView2
        '
        DataGridView2.AllowUserToAddRows = False
        DataGridView2.AllowUserToDeleteRows = False
        DataGridView2.AllowUserToResizeRows = False
        DataGridViewCellStyle61.BackColor = System.Drawing.Color.White
        DataGridView2.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle61
        DataGridView2.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridView2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridView2.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle62.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle62.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle62.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle62.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle62.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle62.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle62.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridView2.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle62
        DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridView2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {DataGridViewTextBoxColumn30, DataGridViewCheckBoxColumn1, DataGridViewTextBoxColumn31, DataGridViewTextBoxColumn32, DataGridViewTextBoxColumn33, DataGridViewButtonColumn3, DataGridViewTextBoxColumn34, DataGridViewButtonColumn4, DataGridViewTextBoxColumn35, DataGridViewTextBoxColumn36, DataGridViewTextBoxColumn37, DataGridViewTextBoxColumn38, DataGridViewTextBoxColumn39, DataGridViewTextBoxColumn40, DataGridViewTextBoxColumn41, DataGridViewCheckBoxColumn7, DataGridViewTextBoxColumn42, DataGridViewTextBoxColumn43, DataGridViewTextBoxColumn44, DataGridViewTextBoxColumn45, DataGridViewImageColumn6, DataGridViewImageColumn7, DataGridViewImageColumn8, DataGridViewTextBoxColumn46, DataGridViewTextBoxColumn47, DataGridViewTextBoxColumn48, DataGridViewTextBoxColumn49, DataGridViewTextBoxColumn50, DataGridViewTextBoxColumn51, DataGridViewTextBoxColumn52, DataGridViewCheckBoxColumn8})
        DataGridViewCellStyle63.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle63.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle63.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle63.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle63.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle63.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle63.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridView2.DefaultCellStyle = DataGridViewCellStyle63
        DataGridView2.EnableHeadersVisualStyles = False
        DataGridView2.GridColor = System.Drawing.Color.Black
        DataGridView2.Location = New System.Drawing.Point(255, 252)
        DataGridView2.Name = "DataGridView2"
        DataGridView2.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Sunken
        DataGridViewCellStyle64.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle64.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle64.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle64.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle64.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle64.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle64.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridView2.RowHeadersDefaultCellStyle = DataGridViewCellStyle64
        DataGridView2.RowHeadersWidth = 30
        DataGridViewCellStyle65.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle65.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle65.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridView2.RowsDefaultCellStyle = DataGridViewCellStyle65
        DataGridView2.Size = New System.Drawing.Size(189, 89)
        DataGridView2.TabIndex = 70
        DataGridView2.Visible = False
        '
        'DataGridViewTextBoxColumn30
        '
        DataGridViewCellStyle66.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle66.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle66.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle66.ForeColor = System.Drawing.Color.Black
        DataGridViewTextBoxColumn30.DefaultCellStyle = DataGridViewCellStyle66
        DataGridViewTextBoxColumn30.Frozen = True
        DataGridViewTextBoxColumn30.HeaderText = "Handle"
        DataGridViewTextBoxColumn30.Name = "DataGridViewTextBoxColumn30"
        DataGridViewTextBoxColumn30.ReadOnly = True
        DataGridViewTextBoxColumn30.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewTextBoxColumn30.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn30.Visible = False
        '
        'DataGridViewCheckBoxColumn1
        '
        DataGridViewCheckBoxColumn1.Frozen = True
        DataGridViewCheckBoxColumn1.HeaderText = ""
        DataGridViewCheckBoxColumn1.Name = "DataGridViewCheckBoxColumn1"
        DataGridViewCheckBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewCheckBoxColumn1.ToolTipText = "Выбор"
        DataGridViewCheckBoxColumn1.Visible = False
        DataGridViewCheckBoxColumn1.Width = 30
        '
        'DataGridViewTextBoxColumn31
        '
        DataGridViewCellStyle74.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn31.DefaultCellStyle = DataGridViewCellStyle74
        DataGridViewTextBoxColumn31.Frozen = True
        DataGridViewTextBoxColumn31.HeaderText = "Префикс"
        DataGridViewTextBoxColumn31.Name = "DataGridViewTextBoxColumn31"
        DataGridViewTextBoxColumn31.ReadOnly = True
        DataGridViewTextBoxColumn31.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn31.ToolTipText = "Префикс точки"
        DataGridViewTextBoxColumn31.Width = 80
        '
        'DataGridViewTextBoxColumn32
        '
        DataGridViewCellStyle75.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle75.NullValue = Nothing
        DataGridViewTextBoxColumn32.DefaultCellStyle = DataGridViewCellStyle75
        DataGridViewTextBoxColumn32.Frozen = True
        DataGridViewTextBoxColumn32.HeaderText = "№ Точки"
        DataGridViewTextBoxColumn32.Name = "DataGridViewTextBoxColumn32"
        DataGridViewTextBoxColumn32.ReadOnly = True
        DataGridViewTextBoxColumn32.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn32.ToolTipText = "Номер точки"
        DataGridViewTextBoxColumn32.Width = 80
        '
        'DataGridViewTextBoxColumn33
        '
        DataGridViewCellStyle76.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn33.DefaultCellStyle = DataGridViewCellStyle76
        DataGridViewTextBoxColumn33.HeaderText = "Имя линии"
        DataGridViewTextBoxColumn33.Name = "DataGridViewTextBoxColumn33"
        DataGridViewTextBoxColumn33.ReadOnly = True
        DataGridViewTextBoxColumn33.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
    End Sub

End Class
