Partial Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
   
    <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Редактор_траншеи))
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
        Me.DataGridViewTextBoxColumn55.Name = "DataGridViewTextBoxColumn55"
        Me.DataGridViewTextBoxColumn55.Visible = False
        Me.Column9.HeaderText = "Column9"
        Me.Column9.Name = "Column9"
        Me.Column9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column9.Visible = False
        Me.DataGridViewImageColumn9.HeaderText = ""
        Me.DataGridViewImageColumn9.Image = CType(resources.GetObject("DataGridViewImageColumn9.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn9.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn9.Name = "DataGridViewImageColumn9"
        Me.DataGridViewImageColumn9.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn9.ToolTipText = "Информация по позиции"
        Me.DataGridViewImageColumn9.Width = 30
        Me.SplitContainer1.BackColor = System.Drawing.Color.White
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SplitContainer1.Panel1.Controls.Add(Me.TableLayoutPanel77)
        Me.SplitContainer1.Panel1.Controls.Add(Me.TableLayoutPanel76)
        Me.SplitContainer1.Panel1.Controls.Add(Me.TableLayoutPanel75)
        Me.SplitContainer1.Panel1.Controls.Add(Me.TableLayoutPanel74)
        Me.SplitContainer1.Panel1.Controls.Add(Me.TableLayoutPanel73)
        Me.SplitContainer1.Panel1.Padding = New System.Windows.Forms.Padding(5)
        Me.SplitContainer1.Panel1MinSize = 250
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SplitContainer1.Panel2.Controls.Add(Me.TabControl2)
        Me.SplitContainer1.Panel2MinSize = 250
        Me.SplitContainer1.Size = New System.Drawing.Size(1642, 384)
        Me.SplitContainer1.SplitterDistance = 799
        Me.SplitContainer1.SplitterWidth = 3
        Me.SplitContainer1.TabIndex = 0
        '
        'TableLayoutPanel77
        '
        Me.TableLayoutPanel77.ColumnCount = 2
        Me.TableLayoutPanel77.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 350.0!))
        Me.TableLayoutPanel77.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel77.Controls.Add(Me.TextBox34, 0, 0)
        Me.TableLayoutPanel77.Controls.Add(Me.Label80, 0, 0)
        Me.TableLayoutPanel77.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel77.Location = New System.Drawing.Point(5, 125)
        Me.TableLayoutPanel77.Name = "TableLayoutPanel77"
        Me.TableLayoutPanel77.RowCount = 1
        Me.TableLayoutPanel77.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel77.Size = New System.Drawing.Size(785, 30)
        Me.TableLayoutPanel77.TabIndex = 147
        '
        'TextBox34
        '
        Me.TextBox34.BackColor = System.Drawing.Color.White
        Me.TextBox34.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox34.ForeColor = System.Drawing.Color.Black
        Me.TextBox34.Location = New System.Drawing.Point(351, 1)
        Me.TextBox34.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox34.Name = "TextBox34"
        Me.TextBox34.Size = New System.Drawing.Size(433, 26)
        Me.TextBox34.TabIndex = 119
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label80.ForeColor = System.Drawing.Color.White
        Me.Label80.Location = New System.Drawing.Point(1, 1)
        Me.Label80.Margin = New System.Windows.Forms.Padding(1)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(161, 28)
        Me.Label80.TabIndex = 116
        Me.Label80.Text = "5. Описание и прочее:"
        Me.Label80.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel76
        '
        Me.TableLayoutPanel76.ColumnCount = 2
        Me.TableLayoutPanel76.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 350.0!))
        Me.TableLayoutPanel76.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel76.Controls.Add(Me.TextBox33, 0, 0)
        Me.TableLayoutPanel76.Controls.Add(Me.Label79, 0, 0)
        Me.TableLayoutPanel76.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel76.Location = New System.Drawing.Point(5, 95)
        Me.TableLayoutPanel76.Name = "TableLayoutPanel76"
        Me.TableLayoutPanel76.RowCount = 1
        Me.TableLayoutPanel76.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel76.Size = New System.Drawing.Size(785, 30)
        Me.TableLayoutPanel76.TabIndex = 146
        '
        'TextBox33
        '
        Me.TextBox33.BackColor = System.Drawing.Color.White
        Me.TextBox33.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox33.ForeColor = System.Drawing.Color.Black
        Me.TextBox33.Location = New System.Drawing.Point(351, 1)
        Me.TextBox33.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox33.Name = "TextBox33"
        Me.TextBox33.Size = New System.Drawing.Size(433, 26)
        Me.TextBox33.TabIndex = 119
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label79.ForeColor = System.Drawing.Color.White
        Me.Label79.Location = New System.Drawing.Point(1, 1)
        Me.Label79.Margin = New System.Windows.Forms.Padding(1)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(190, 28)
        Me.Label79.TabIndex = 116
        Me.Label79.Text = "4. Типовой альбом/проект:"
        Me.Label79.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel75
        '
        Me.TableLayoutPanel75.ColumnCount = 2
        Me.TableLayoutPanel75.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 350.0!))
        Me.TableLayoutPanel75.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel75.Controls.Add(Me.TextBox32, 0, 0)
        Me.TableLayoutPanel75.Controls.Add(Me.Label78, 0, 0)
        Me.TableLayoutPanel75.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel75.Location = New System.Drawing.Point(5, 65)
        Me.TableLayoutPanel75.Name = "TableLayoutPanel75"
        Me.TableLayoutPanel75.RowCount = 1
        Me.TableLayoutPanel75.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel75.Size = New System.Drawing.Size(785, 30)
        Me.TableLayoutPanel75.TabIndex = 145
        '
        'TextBox32
        '
        Me.TextBox32.BackColor = System.Drawing.Color.White
        Me.TextBox32.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox32.ForeColor = System.Drawing.Color.Black
        Me.TextBox32.Location = New System.Drawing.Point(351, 1)
        Me.TextBox32.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox32.Name = "TextBox32"
        Me.TextBox32.Size = New System.Drawing.Size(433, 26)
        Me.TextBox32.TabIndex = 119
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label78.ForeColor = System.Drawing.Color.White
        Me.Label78.Location = New System.Drawing.Point(1, 1)
        Me.Label78.Margin = New System.Windows.Forms.Padding(1)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(301, 28)
        Me.Label78.TabIndex = 116
        Me.Label78.Text = "3. Наименование траншеи для ведомостей:"
        Me.Label78.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel74
        '
        Me.TableLayoutPanel74.ColumnCount = 2
        Me.TableLayoutPanel74.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 350.0!))
        Me.TableLayoutPanel74.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel74.Controls.Add(Me.ComboBox31, 0, 0)
        Me.TableLayoutPanel74.Controls.Add(Me.Label77, 0, 0)
        Me.TableLayoutPanel74.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel74.Location = New System.Drawing.Point(5, 35)
        Me.TableLayoutPanel74.Name = "TableLayoutPanel74"
        Me.TableLayoutPanel74.RowCount = 1
        Me.TableLayoutPanel74.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel74.Size = New System.Drawing.Size(785, 30)
        Me.TableLayoutPanel74.TabIndex = 144
        '
        'ComboBox31
        '
        Me.ComboBox31.BackColor = System.Drawing.Color.White
        Me.ComboBox31.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox31.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox31.ForeColor = System.Drawing.Color.Black
        Me.ComboBox31.FormattingEnabled = True
        Me.ComboBox31.Items.AddRange(New Object() {"0,4 кВ", "6-10 кВ", "20 кВ", "35 кВ", "110 кВ", "220 кВ", "500 кВ", "Наружное освещение"})
        Me.ComboBox31.Location = New System.Drawing.Point(351, 1)
        Me.ComboBox31.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox31.Name = "ComboBox31"
        Me.ComboBox31.Size = New System.Drawing.Size(433, 27)
        Me.ComboBox31.TabIndex = 117
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label77.ForeColor = System.Drawing.Color.White
        Me.Label77.Location = New System.Drawing.Point(1, 1)
        Me.Label77.Margin = New System.Windows.Forms.Padding(1)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(247, 28)
        Me.Label77.TabIndex = 116
        Me.Label77.Text = "2. Категория/напряжение траншеи:"
        Me.Label77.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel73
        '
        Me.TableLayoutPanel73.ColumnCount = 2
        Me.TableLayoutPanel73.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 350.0!))
        Me.TableLayoutPanel73.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel73.Controls.Add(Me.TextBox30, 0, 0)
        Me.TableLayoutPanel73.Controls.Add(Me.Label76, 0, 0)
        Me.TableLayoutPanel73.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel73.Location = New System.Drawing.Point(5, 5)
        Me.TableLayoutPanel73.Name = "TableLayoutPanel73"
        Me.TableLayoutPanel73.RowCount = 1
        Me.TableLayoutPanel73.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel73.Size = New System.Drawing.Size(785, 30)
        Me.TableLayoutPanel73.TabIndex = 143
        '
        'TextBox30
        '
        Me.TextBox30.BackColor = System.Drawing.Color.White
        Me.TextBox30.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox30.ForeColor = System.Drawing.Color.Black
        Me.TextBox30.Location = New System.Drawing.Point(351, 1)
        Me.TextBox30.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox30.Name = "TextBox30"
        Me.TextBox30.Size = New System.Drawing.Size(433, 26)
        Me.TextBox30.TabIndex = 119
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label76.ForeColor = System.Drawing.Color.White
        Me.Label76.Location = New System.Drawing.Point(1, 1)
        Me.Label76.Margin = New System.Windows.Forms.Padding(1)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(191, 28)
        Me.Label76.TabIndex = 116
        Me.Label76.Text = "1. Наименование траншеи:"
        Me.Label76.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage10)
        Me.TabControl2.Controls.Add(Me.TabPage11)
        Me.TabControl2.Controls.Add(Me.TabPage12)
        Me.TabControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl2.Location = New System.Drawing.Point(0, 0)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(836, 380)
        Me.TabControl2.TabIndex = 0
        '
        'TabPage10
        '
        Me.TabPage10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage10.Controls.Add(Me.PictureBox1)
        Me.TabPage10.Controls.Add(Me.TableLayoutPanel68)
        Me.TabPage10.Location = New System.Drawing.Point(4, 28)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Size = New System.Drawing.Size(828, 348)
        Me.TabPage10.TabIndex = 0
        Me.TabPage10.Text = "Изображение траншеи"
        Me.TabPage10.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(794, 344)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 15
        Me.PictureBox1.TabStop = False
        '
        'TableLayoutPanel68
        '
        Me.TableLayoutPanel68.ColumnCount = 1
        Me.TableLayoutPanel68.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel68.Controls.Add(Me.Button12, 0, 4)
        Me.TableLayoutPanel68.Controls.Add(Me.Button15, 0, 0)
        Me.TableLayoutPanel68.Controls.Add(Me.Button10, 0, 3)
        Me.TableLayoutPanel68.Controls.Add(Me.Button11, 0, 2)
        Me.TableLayoutPanel68.Dock = System.Windows.Forms.DockStyle.Right
        Me.TableLayoutPanel68.Location = New System.Drawing.Point(794, 0)
        Me.TableLayoutPanel68.Name = "TableLayoutPanel68"
        Me.TableLayoutPanel68.RowCount = 5
        Me.TableLayoutPanel68.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel68.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel68.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel68.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel68.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel68.Size = New System.Drawing.Size(30, 344)
        Me.TableLayoutPanel68.TabIndex = 0
        '
        'Button12
        '
        Me.Button12.BackColor = System.Drawing.Color.White
        Me.Button12.BackgroundImage = CType(resources.GetObject("Button12.BackgroundImage"), System.Drawing.Image)
        Me.Button12.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button12.Location = New System.Drawing.Point(1, 315)
        Me.Button12.Margin = New System.Windows.Forms.Padding(1)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(28, 28)
        Me.Button12.TabIndex = 115
        Me.Button12.UseVisualStyleBackColor = False
        '
        'Button15
        '
        Me.Button15.BackColor = System.Drawing.Color.White
        Me.Button15.BackgroundImage = CType(resources.GetObject("Button15.BackgroundImage"), System.Drawing.Image)
        Me.Button15.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button15.Location = New System.Drawing.Point(1, 1)
        Me.Button15.Margin = New System.Windows.Forms.Padding(1)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(28, 28)
        Me.Button15.TabIndex = 116
        Me.ToolTip1.SetToolTip(Me.Button15, "Открыть чертеж dwg!")
        Me.Button15.UseVisualStyleBackColor = False
        Me.Button15.Visible = False
        '
        'Button10
        '
        Me.Button10.BackColor = System.Drawing.Color.White
        Me.Button10.BackgroundImage = CType(resources.GetObject("Button10.BackgroundImage"), System.Drawing.Image)
        Me.Button10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button10.Location = New System.Drawing.Point(1, 285)
        Me.Button10.Margin = New System.Windows.Forms.Padding(1)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(28, 28)
        Me.Button10.TabIndex = 113
        Me.Button10.UseVisualStyleBackColor = False
        '
        'Button11
        '
        Me.Button11.BackColor = System.Drawing.Color.White
        Me.Button11.BackgroundImage = CType(resources.GetObject("Button11.BackgroundImage"), System.Drawing.Image)
        Me.Button11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button11.Location = New System.Drawing.Point(1, 255)
        Me.Button11.Margin = New System.Windows.Forms.Padding(1)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(28, 28)
        Me.Button11.TabIndex = 114
        Me.Button11.UseVisualStyleBackColor = False
        '
        'TabPage11
        '
        Me.TabPage11.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TabPage11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage11.Controls.Add(Me.GroupBox14)
        Me.TabPage11.Controls.Add(Me.GroupBox3)
        Me.TabPage11.Location = New System.Drawing.Point(4, 22)
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage11.Size = New System.Drawing.Size(828, 360)
        Me.TabPage11.TabIndex = 1
        Me.TabPage11.Text = "Настройки построения"
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.TableLayoutPanel70)
        Me.GroupBox14.Controls.Add(Me.TableLayoutPanel69)
        Me.GroupBox14.Controls.Add(Me.TableLayoutPanel57)
        Me.GroupBox14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox14.ForeColor = System.Drawing.Color.White
        Me.GroupBox14.Location = New System.Drawing.Point(5, 145)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(814, 206)
        Me.GroupBox14.TabIndex = 121
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "Параметры построения профиля:"
        '
        'TableLayoutPanel70
        '
        Me.TableLayoutPanel70.ColumnCount = 2
        Me.TableLayoutPanel70.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 260.0!))
        Me.TableLayoutPanel70.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel70.Controls.Add(Me.TextBox10, 1, 0)
        Me.TableLayoutPanel70.Controls.Add(Me.Label18, 0, 0)
        Me.TableLayoutPanel70.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel70.Location = New System.Drawing.Point(3, 82)
        Me.TableLayoutPanel70.Name = "TableLayoutPanel70"
        Me.TableLayoutPanel70.RowCount = 1
        Me.TableLayoutPanel70.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel70.Size = New System.Drawing.Size(808, 30)
        Me.TableLayoutPanel70.TabIndex = 122
        '
        'TextBox10
        '
        Me.TextBox10.BackColor = System.Drawing.Color.White
        Me.TextBox10.Dock = System.Windows.Forms.DockStyle.Left
        Me.TextBox10.ForeColor = System.Drawing.Color.Black
        Me.TextBox10.Location = New System.Drawing.Point(262, 2)
        Me.TextBox10.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBox10.MaximumSize = New System.Drawing.Size(150, 26)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(100, 26)
        Me.TextBox10.TabIndex = 127
        Me.TextBox10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label18.ForeColor = System.Drawing.Color.White
        Me.Label18.Location = New System.Drawing.Point(1, 1)
        Me.Label18.Margin = New System.Windows.Forms.Padding(1)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(230, 28)
        Me.Label18.TabIndex = 126
        Me.Label18.Text = "Высота ""песчаной подсыпки"", м:"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel69
        '
        Me.TableLayoutPanel69.ColumnCount = 2
        Me.TableLayoutPanel69.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 260.0!))
        Me.TableLayoutPanel69.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel69.Controls.Add(Me.Label17, 0, 0)
        Me.TableLayoutPanel69.Controls.Add(Me.TextBox9, 1, 0)
        Me.TableLayoutPanel69.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel69.Location = New System.Drawing.Point(3, 52)
        Me.TableLayoutPanel69.Name = "TableLayoutPanel69"
        Me.TableLayoutPanel69.RowCount = 1
        Me.TableLayoutPanel69.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel69.Size = New System.Drawing.Size(808, 30)
        Me.TableLayoutPanel69.TabIndex = 121
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label17.ForeColor = System.Drawing.Color.White
        Me.Label17.Location = New System.Drawing.Point(1, 1)
        Me.Label17.Margin = New System.Windows.Forms.Padding(1)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(208, 28)
        Me.Label17.TabIndex = 124
        Me.Label17.Text = "Глубина кабельной линии, м:"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox9
        '
        Me.TextBox9.BackColor = System.Drawing.Color.White
        Me.TextBox9.Dock = System.Windows.Forms.DockStyle.Left
        Me.TextBox9.ForeColor = System.Drawing.Color.Black
        Me.TextBox9.Location = New System.Drawing.Point(262, 2)
        Me.TextBox9.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBox9.MaximumSize = New System.Drawing.Size(150, 26)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(100, 26)
        Me.TextBox9.TabIndex = 125
        Me.TextBox9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TableLayoutPanel57
        '
        Me.TableLayoutPanel57.ColumnCount = 2
        Me.TableLayoutPanel57.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 260.0!))
        Me.TableLayoutPanel57.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel57.Controls.Add(Me.Label16, 0, 0)
        Me.TableLayoutPanel57.Controls.Add(Me.TextBox8, 1, 0)
        Me.TableLayoutPanel57.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel57.Location = New System.Drawing.Point(3, 22)
        Me.TableLayoutPanel57.Name = "TableLayoutPanel57"
        Me.TableLayoutPanel57.RowCount = 1
        Me.TableLayoutPanel57.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel57.Size = New System.Drawing.Size(808, 30)
        Me.TableLayoutPanel57.TabIndex = 120
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label16.ForeColor = System.Drawing.Color.White
        Me.Label16.Location = New System.Drawing.Point(1, 1)
        Me.Label16.Margin = New System.Windows.Forms.Padding(1)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(201, 28)
        Me.Label16.TabIndex = 122
        Me.Label16.Text = "Высота кабельного блока, м:"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox8
        '
        Me.TextBox8.BackColor = System.Drawing.Color.White
        Me.TextBox8.Dock = System.Windows.Forms.DockStyle.Left
        Me.TextBox8.ForeColor = System.Drawing.Color.Black
        Me.TextBox8.Location = New System.Drawing.Point(262, 2)
        Me.TextBox8.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBox8.MaximumSize = New System.Drawing.Size(150, 26)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(100, 26)
        Me.TextBox8.TabIndex = 123
        Me.TextBox8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.GroupBox3.Controls.Add(Me.Button3M)
        Me.GroupBox3.Controls.Add(Me.Button2M)
        Me.GroupBox3.Controls.Add(Me.Button1M)
        Me.GroupBox3.Controls.Add(Me.TextBox8M)
        Me.GroupBox3.Controls.Add(Me.TextBox7M)
        Me.GroupBox3.Controls.Add(Me.TextBox6M)
        Me.GroupBox3.Controls.Add(Me.CheckBox6M)
        Me.GroupBox3.Controls.Add(Me.TextBox5M)
        Me.GroupBox3.Controls.Add(Me.CheckBox5M)
        Me.GroupBox3.Controls.Add(Me.CheckBox4M)
        Me.GroupBox3.Controls.Add(Me.TextBox4M)
        Me.GroupBox3.Controls.Add(Me.CheckBox3M)
        Me.GroupBox3.Controls.Add(Me.CheckBox1M)
        Me.GroupBox3.Controls.Add(Me.CheckBox2M)
        Me.GroupBox3.Controls.Add(Me.PictureBox2)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox3.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox3.ForeColor = System.Drawing.Color.White
        Me.GroupBox3.Location = New System.Drawing.Point(5, 5)
        Me.GroupBox3.MaximumSize = New System.Drawing.Size(260, 140)
        Me.GroupBox3.MinimumSize = New System.Drawing.Size(260, 140)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(260, 140)
        Me.GroupBox3.TabIndex = 119
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Параметры построения трассы:"
        '
        'Button3M
        '
        Me.Button3M.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Button3M.BackColor = System.Drawing.Color.White
        Me.Button3M.BackgroundImage = CType(resources.GetObject("Button3M.BackgroundImage"), System.Drawing.Image)
        Me.Button3M.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button3M.Location = New System.Drawing.Point(219, 82)
        Me.Button3M.Name = "Button3M"
        Me.Button3M.Size = New System.Drawing.Size(30, 20)
        Me.Button3M.TabIndex = 55
        Me.Button3M.Tag = "1"
        Me.Button3M.UseVisualStyleBackColor = False
        Me.Button3M.Visible = False
        '
        'Button2M
        '
        Me.Button2M.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Button2M.BackColor = System.Drawing.Color.White
        Me.Button2M.BackgroundImage = CType(resources.GetObject("Button2M.BackgroundImage"), System.Drawing.Image)
        Me.Button2M.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button2M.Location = New System.Drawing.Point(138, 82)
        Me.Button2M.Name = "Button2M"
        Me.Button2M.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Button2M.Size = New System.Drawing.Size(30, 20)
        Me.Button2M.TabIndex = 55
        Me.Button2M.Tag = "1"
        Me.Button2M.UseVisualStyleBackColor = False
        Me.Button2M.Visible = False
        '
        'Button1M
        '
        Me.Button1M.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Button1M.BackColor = System.Drawing.Color.White
        Me.Button1M.BackgroundImage = CType(resources.GetObject("Button1M.BackgroundImage"), System.Drawing.Image)
        Me.Button1M.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button1M.Location = New System.Drawing.Point(56, 82)
        Me.Button1M.Name = "Button1M"
        Me.Button1M.Size = New System.Drawing.Size(30, 20)
        Me.Button1M.TabIndex = 54
        Me.Button1M.Tag = "1"
        Me.Button1M.UseVisualStyleBackColor = False
        Me.Button1M.Visible = False
        '
        'TextBox8M
        '
        Me.TextBox8M.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox8M.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TextBox8M.Font = New System.Drawing.Font("Times New Roman", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox8M.ForeColor = System.Drawing.Color.White
        Me.TextBox8M.Location = New System.Drawing.Point(195, 29)
        Me.TextBox8M.Name = "TextBox8M"
        Me.TextBox8M.Size = New System.Drawing.Size(34, 21)
        Me.TextBox8M.TabIndex = 56
        Me.TextBox8M.Text = "0,5"
        Me.TextBox8M.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox8M.Visible = False
        '
        'TextBox7M
        '
        Me.TextBox7M.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox7M.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TextBox7M.Font = New System.Drawing.Font("Times New Roman", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox7M.ForeColor = System.Drawing.Color.White
        Me.TextBox7M.Location = New System.Drawing.Point(114, 29)
        Me.TextBox7M.Name = "TextBox7M"
        Me.TextBox7M.Size = New System.Drawing.Size(34, 21)
        Me.TextBox7M.TabIndex = 56
        Me.TextBox7M.Text = "0,5"
        Me.TextBox7M.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox7M.Visible = False
        '
        'TextBox6M
        '
        Me.TextBox6M.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox6M.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TextBox6M.Font = New System.Drawing.Font("Times New Roman", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox6M.ForeColor = System.Drawing.Color.White
        Me.TextBox6M.Location = New System.Drawing.Point(32, 29)
        Me.TextBox6M.Name = "TextBox6M"
        Me.TextBox6M.Size = New System.Drawing.Size(34, 21)
        Me.TextBox6M.TabIndex = 55
        Me.TextBox6M.Text = "0,5"
        Me.TextBox6M.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox6M.Visible = False
        '
        'CheckBox6M
        '
        Me.CheckBox6M.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CheckBox6M.AutoSize = True
        Me.CheckBox6M.ForeColor = System.Drawing.Color.Black
        Me.CheckBox6M.Location = New System.Drawing.Point(185, 84)
        Me.CheckBox6M.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox6M.Name = "CheckBox6M"
        Me.CheckBox6M.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox6M.TabIndex = 58
        Me.CheckBox6M.UseVisualStyleBackColor = True
        Me.CheckBox6M.Visible = False
        '
        'TextBox5M
        '
        Me.TextBox5M.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox5M.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TextBox5M.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox5M.ForeColor = System.Drawing.Color.White
        Me.TextBox5M.Location = New System.Drawing.Point(168, 104)
        Me.TextBox5M.Name = "TextBox5M"
        Me.TextBox5M.Size = New System.Drawing.Size(50, 22)
        Me.TextBox5M.TabIndex = 59
        Me.TextBox5M.Text = "1"
        Me.TextBox5M.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox5M.Visible = False
        '
        'CheckBox5M
        '
        Me.CheckBox5M.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CheckBox5M.AutoSize = True
        Me.CheckBox5M.ForeColor = System.Drawing.Color.Black
        Me.CheckBox5M.Location = New System.Drawing.Point(21, 84)
        Me.CheckBox5M.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox5M.Name = "CheckBox5M"
        Me.CheckBox5M.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox5M.TabIndex = 57
        Me.CheckBox5M.UseVisualStyleBackColor = True
        Me.CheckBox5M.Visible = False
        '
        'CheckBox4M
        '
        Me.CheckBox4M.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CheckBox4M.AutoSize = True
        Me.CheckBox4M.ForeColor = System.Drawing.Color.Black
        Me.CheckBox4M.Location = New System.Drawing.Point(103, 84)
        Me.CheckBox4M.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox4M.Name = "CheckBox4M"
        Me.CheckBox4M.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox4M.TabIndex = 56
        Me.CheckBox4M.UseVisualStyleBackColor = True
        '
        'TextBox4M
        '
        Me.TextBox4M.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TextBox4M.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TextBox4M.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox4M.ForeColor = System.Drawing.Color.White
        Me.TextBox4M.Location = New System.Drawing.Point(86, 104)
        Me.TextBox4M.Name = "TextBox4M"
        Me.TextBox4M.Size = New System.Drawing.Size(50, 22)
        Me.TextBox4M.TabIndex = 54
        Me.TextBox4M.Text = "1"
        Me.TextBox4M.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBox4M.Visible = False
        '
        'CheckBox3M
        '
        Me.CheckBox3M.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CheckBox3M.AutoSize = True
        Me.CheckBox3M.ForeColor = System.Drawing.Color.Black
        Me.CheckBox3M.Location = New System.Drawing.Point(226, 108)
        Me.CheckBox3M.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox3M.Name = "CheckBox3M"
        Me.CheckBox3M.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox3M.TabIndex = 55
        Me.CheckBox3M.UseVisualStyleBackColor = True
        '
        'CheckBox1M
        '
        Me.CheckBox1M.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CheckBox1M.AutoSize = True
        Me.CheckBox1M.ForeColor = System.Drawing.Color.Black
        Me.CheckBox1M.Location = New System.Drawing.Point(63, 108)
        Me.CheckBox1M.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox1M.Name = "CheckBox1M"
        Me.CheckBox1M.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox1M.TabIndex = 55
        Me.CheckBox1M.UseVisualStyleBackColor = True
        '
        'CheckBox2M
        '
        Me.CheckBox2M.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CheckBox2M.AutoSize = True
        Me.CheckBox2M.Checked = True
        Me.CheckBox2M.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox2M.Enabled = False
        Me.CheckBox2M.ForeColor = System.Drawing.Color.Black
        Me.CheckBox2M.Location = New System.Drawing.Point(145, 108)
        Me.CheckBox2M.Margin = New System.Windows.Forms.Padding(0)
        Me.CheckBox2M.Name = "CheckBox2M"
        Me.CheckBox2M.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox2M.TabIndex = 54
        Me.CheckBox2M.UseVisualStyleBackColor = True
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(4, 17)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(254, 121)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 0
        Me.PictureBox2.TabStop = False
        '
        'TabPage12
        '
        Me.TabPage12.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TabPage12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage12.Controls.Add(Me.DataGridView4)
        Me.TabPage12.Controls.Add(Me.TableLayoutPanel71)
        Me.TabPage12.Location = New System.Drawing.Point(4, 22)
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage12.Size = New System.Drawing.Size(828, 360)
        Me.TabPage12.TabIndex = 2
        Me.TabPage12.Text = "Геометрия траншеи"
        '
        'DataGridView4
        '
        Me.DataGridView4.AllowUserToAddRows = False
        Me.DataGridView4.AllowUserToDeleteRows = False
        Me.DataGridView4.AllowUserToResizeRows = False
        Me.DataGridView4.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView4.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle31.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle31.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle31.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle31.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle31.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle31.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView4.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle31
        Me.DataGridView4.ColumnHeadersHeight = 25
        Me.DataGridView4.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView4.ColumnHeadersVisible = False
        Me.DataGridView4.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn109, Me.DataGridViewComboBoxColumn5, Me.Column16})
        Me.DataGridView4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView4.EnableHeadersVisualStyles = False
        Me.DataGridView4.GridColor = System.Drawing.Color.Black
        Me.DataGridView4.Location = New System.Drawing.Point(3, 33)
        Me.DataGridView4.Name = "DataGridView4"
        Me.DataGridView4.RowHeadersVisible = False
        Me.DataGridView4.RowHeadersWidth = 10
        Me.DataGridView4.Size = New System.Drawing.Size(818, 320)
        Me.DataGridView4.TabIndex = 122
        '
        'DataGridViewTextBoxColumn109
        '
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle32.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle32.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle32.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle32.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn109.DefaultCellStyle = DataGridViewCellStyle32
        Me.DataGridViewTextBoxColumn109.HeaderText = "Наименование"
        Me.DataGridViewTextBoxColumn109.Name = "DataGridViewTextBoxColumn109"
        Me.DataGridViewTextBoxColumn109.ReadOnly = True
        Me.DataGridViewTextBoxColumn109.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn109.ToolTipText = "Наименование"
        Me.DataGridViewTextBoxColumn109.Width = 200
        '
        'DataGridViewComboBoxColumn5
        '
        Me.DataGridViewComboBoxColumn5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle33.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle33.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewComboBoxColumn5.DefaultCellStyle = DataGridViewCellStyle33
        Me.DataGridViewComboBoxColumn5.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.DataGridViewComboBoxColumn5.HeaderText = "Марка провода"
        Me.DataGridViewComboBoxColumn5.Name = "DataGridViewComboBoxColumn5"
        Me.DataGridViewComboBoxColumn5.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewComboBoxColumn5.Sorted = True
        Me.DataGridViewComboBoxColumn5.ToolTipText = "Выбор из базы данных"
        '
        'Column16
        '
        DataGridViewCellStyle34.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Column16.DefaultCellStyle = DataGridViewCellStyle34
        Me.Column16.HeaderText = "L, м"
        Me.Column16.Name = "Column16"
        Me.Column16.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column16.ToolTipText = "Длина, м"
        Me.Column16.Width = 70
        '
        'TableLayoutPanel71
        '
        Me.TableLayoutPanel71.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TableLayoutPanel71.ColumnCount = 2
        Me.TableLayoutPanel71.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 260.0!))
        Me.TableLayoutPanel71.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel71.Controls.Add(Me.Label73, 0, 0)
        Me.TableLayoutPanel71.Controls.Add(Me.NumericUpDown1, 1, 0)
        Me.TableLayoutPanel71.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel71.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel71.Name = "TableLayoutPanel71"
        Me.TableLayoutPanel71.RowCount = 1
        Me.TableLayoutPanel71.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel71.Size = New System.Drawing.Size(818, 30)
        Me.TableLayoutPanel71.TabIndex = 121
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label73.ForeColor = System.Drawing.Color.White
        Me.Label73.Location = New System.Drawing.Point(1, 1)
        Me.Label73.Margin = New System.Windows.Forms.Padding(1)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(223, 28)
        Me.Label73.TabIndex = 122
        Me.Label73.Text = "Количество цепей/кабелей, шт.:"
        Me.Label73.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Dock = System.Windows.Forms.DockStyle.Left
        Me.NumericUpDown1.Location = New System.Drawing.Point(262, 2)
        Me.NumericUpDown1.Margin = New System.Windows.Forms.Padding(2)
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.ReadOnly = True
        Me.NumericUpDown1.Size = New System.Drawing.Size(70, 26)
        Me.NumericUpDown1.TabIndex = 123
        Me.NumericUpDown1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 8
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 180.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label75, 7, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button13, 6, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ComboBox1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button1, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button2, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button3, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button4, 5, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1654, 30)
        Me.TableLayoutPanel1.TabIndex = 117
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label75.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label75.ForeColor = System.Drawing.Color.White
        Me.Label75.Location = New System.Drawing.Point(860, 1)
        Me.Label75.Margin = New System.Windows.Forms.Padding(1)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(452, 28)
        Me.Label75.TabIndex = 118
        Me.Label75.Text = "- траншея для прокладки кабеля (для блока КЛ/ПЛ/МЛ на трассе)"
        Me.Label75.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label1.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) _
                        Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(1, 1)
        Me.Label1.Margin = New System.Windows.Forms.Padding(1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(150, 28)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Название траншеи:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button13
        '
        Me.Button13.BackgroundImage = CType(resources.GetObject("Button13.BackgroundImage"), System.Drawing.Image)
        Me.Button13.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button13.Location = New System.Drawing.Point(830, 1)
        Me.Button13.Margin = New System.Windows.Forms.Padding(1)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(28, 28)
        Me.Button13.TabIndex = 116
        Me.Button13.UseVisualStyleBackColor = True
        '
        'ComboBox1
        '
        Me.ComboBox1.BackColor = System.Drawing.Color.White
        Me.ComboBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.DropDownWidth = 450
        Me.ComboBox1.ForeColor = System.Drawing.Color.Black
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(181, 1)
        Me.ComboBox1.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(527, 27)
        Me.ComboBox1.Sorted = True
        Me.ComboBox1.TabIndex = 1
        '
        'Button1
        '
        Me.Button1.BackgroundImage = CType(resources.GetObject("Button1.BackgroundImage"), System.Drawing.Image)
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button1.Location = New System.Drawing.Point(710, 1)
        Me.Button1.Margin = New System.Windows.Forms.Padding(1)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(28, 28)
        Me.Button1.TabIndex = 112
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.BackgroundImage = CType(resources.GetObject("Button2.BackgroundImage"), System.Drawing.Image)
        Me.Button2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button2.Location = New System.Drawing.Point(740, 1)
        Me.Button2.Margin = New System.Windows.Forms.Padding(1)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(28, 28)
        Me.Button2.TabIndex = 109
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.BackgroundImage = CType(resources.GetObject("Button3.BackgroundImage"), System.Drawing.Image)
        Me.Button3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button3.Location = New System.Drawing.Point(770, 1)
        Me.Button3.Margin = New System.Windows.Forms.Padding(1)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(28, 28)
        Me.Button3.TabIndex = 110
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.BackgroundImage = CType(resources.GetObject("Button4.BackgroundImage"), System.Drawing.Image)
        Me.Button4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button4.Location = New System.Drawing.Point(800, 1)
        Me.Button4.Margin = New System.Windows.Forms.Padding(1)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(28, 28)
        Me.Button4.TabIndex = 111
        Me.Button4.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeRows = False
        DataGridViewCellStyle35.BackColor = System.Drawing.Color.White
        Me.DataGridView1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle35
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView1.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle36.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle36.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle36.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle36.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle36.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle36.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle36.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle36
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6, Me.Column2, Me.Column3, Me.Column1, Me.Column21, Me.Column4, Me.Column5})
        DataGridViewCellStyle37.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle37.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle37.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle37.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle37.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle37.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle37.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle37
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.EnableHeadersVisualStyles = False
        Me.DataGridView1.GridColor = System.Drawing.Color.Black
        Me.DataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowHeadersWidth = 10
        DataGridViewCellStyle38.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle38.BackColor = System.Drawing.Color.White
        Me.DataGridView1.RowsDefaultCellStyle = DataGridViewCellStyle38
        Me.DataGridView1.Size = New System.Drawing.Size(885, 350)
        Me.DataGridView1.TabIndex = 115
        '
        'DataGridViewTextBoxColumn3
        '
        DataGridViewCellStyle39.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle39.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle39.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle39
        Me.DataGridViewTextBoxColumn3.Frozen = True
        Me.DataGridViewTextBoxColumn3.HeaderText = "№"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn3.ToolTipText = "Номер"
        Me.DataGridViewTextBoxColumn3.Width = 40
        '
        'DataGridViewTextBoxColumn4
        '
        DataGridViewCellStyle40.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle40.NullValue = Nothing
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle40
        Me.DataGridViewTextBoxColumn4.Frozen = True
        Me.DataGridViewTextBoxColumn4.HeaderText = "Спецификация"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn4.ToolTipText = "Наименование позиции"
        Me.DataGridViewTextBoxColumn4.Width = 250
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.ContextMenuStrip = Me.ContextMenuStrip1S
        DataGridViewCellStyle41.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle41.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle41
        Me.DataGridViewTextBoxColumn5.HeaderText = "Sрасч, м2"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn5.ToolTipText = "Расчетная площадь"
        '
        'ContextMenuStrip1S
        '
        Me.ContextMenuStrip1S.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip1S.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem8, Me.ToolStripTextBox1, Me.ToolStripMenuItem9, Me.ToolStripTextBox2})
        Me.ContextMenuStrip1S.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1S.Size = New System.Drawing.Size(180, 98)
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(179, 22)
        Me.ToolStripMenuItem8.Text = "Высота участка, м"
        '
        'ToolStripTextBox1
        '
        Me.ToolStripTextBox1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStripTextBox1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ToolStripTextBox1.Name = "ToolStripTextBox1"
        Me.ToolStripTextBox1.Size = New System.Drawing.Size(100, 23)
        Me.ToolStripTextBox1.Text = "0"
        Me.ToolStripTextBox1.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(179, 22)
        Me.ToolStripMenuItem9.Text = "Ширина участка, м"
        '
        'ToolStripTextBox2
        '
        Me.ToolStripTextBox2.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStripTextBox2.Name = "ToolStripTextBox2"
        Me.ToolStripTextBox2.Size = New System.Drawing.Size(100, 23)
        Me.ToolStripTextBox2.Text = "0"
        Me.ToolStripTextBox2.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'DataGridViewTextBoxColumn6
        '
        DataGridViewCellStyle42.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle42.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle42
        Me.DataGridViewTextBoxColumn6.HeaderText = "N, шт."
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn6.ToolTipText = "Количество"
        Me.DataGridViewTextBoxColumn6.Width = 60
        '
        'Column2
        '
        DataGridViewCellStyle43.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle43
        Me.Column2.HeaderText = "Ед.изм."
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column2.ToolTipText = "Единица измерения"
        Me.Column2.Width = 80
        '
        'Column3
        '
        DataGridViewCellStyle44.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle44.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Column3.DefaultCellStyle = DataGridViewCellStyle44
        Me.Column3.HeaderText = "Через, м"
        Me.Column3.Name = "Column3"
    End Sub

End Class
