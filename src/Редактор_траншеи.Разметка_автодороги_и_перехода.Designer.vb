Partial Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart9()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Редактор_траншеи))
        Dim DataGridViewCellStyle50 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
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
        Dim DataGridViewCellStyle67 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle68 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.GroupBox1D.ForeColor = System.Drawing.Color.White
        Me.GroupBox1D.Location = New System.Drawing.Point(5, 5)
        Me.GroupBox1D.Name = "GroupBox1D"
        Me.GroupBox1D.Size = New System.Drawing.Size(736, 120)
        Me.GroupBox1D.TabIndex = 113
        Me.GroupBox1D.TabStop = False
        Me.GroupBox1D.Text = "Участок траншеи:"
        '
        'TableLayoutPanel29
        '
        Me.TableLayoutPanel29.ColumnCount = 3
        Me.TableLayoutPanel29.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 270.0!))
        Me.TableLayoutPanel29.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel29.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel29.Controls.Add(Me.TextBox3D, 2, 2)
        Me.TableLayoutPanel29.Controls.Add(Me.Label5D, 1, 2)
        Me.TableLayoutPanel29.Controls.Add(Me.TextBox2D, 2, 1)
        Me.TableLayoutPanel29.Controls.Add(Me.TableLayoutPanel30, 0, 0)
        Me.TableLayoutPanel29.Controls.Add(Me.TextBox1D, 2, 0)
        Me.TableLayoutPanel29.Controls.Add(Me.Label4D, 1, 1)
        Me.TableLayoutPanel29.Controls.Add(Me.Label2D, 0, 1)
        Me.TableLayoutPanel29.Controls.Add(Me.ComboBox3D, 0, 2)
        Me.TableLayoutPanel29.Controls.Add(Me.Label3D, 1, 0)
        Me.TableLayoutPanel29.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel29.Location = New System.Drawing.Point(3, 22)
        Me.TableLayoutPanel29.Name = "TableLayoutPanel29"
        Me.TableLayoutPanel29.RowCount = 3
        Me.TableLayoutPanel29.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel29.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel29.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel29.Size = New System.Drawing.Size(730, 95)
        Me.TableLayoutPanel29.TabIndex = 120
        '
        'TextBox3D
        '
        Me.TextBox3D.BackColor = System.Drawing.Color.White
        Me.TextBox3D.Dock = System.Windows.Forms.DockStyle.Left
        Me.TextBox3D.ForeColor = System.Drawing.Color.Black
        Me.TextBox3D.Location = New System.Drawing.Point(421, 63)
        Me.TextBox3D.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox3D.Name = "TextBox3D"
        Me.TextBox3D.Size = New System.Drawing.Size(90, 26)
        Me.TextBox3D.TabIndex = 120
        Me.TextBox3D.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5D
        '
        Me.Label5D.AutoSize = True
        Me.Label5D.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label5D.ForeColor = System.Drawing.Color.White
        Me.Label5D.Location = New System.Drawing.Point(305, 63)
        Me.Label5D.Margin = New System.Windows.Forms.Padding(1)
        Me.Label5D.Name = "Label5D"
        Me.Label5D.Size = New System.Drawing.Size(114, 31)
        Me.Label5D.TabIndex = 122
        Me.Label5D.Text = "Ширина №2, м:"
        Me.Label5D.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label5D.Visible = False
        '
        'TextBox2D
        '
        Me.TextBox2D.BackColor = System.Drawing.Color.White
        Me.TextBox2D.Dock = System.Windows.Forms.DockStyle.Left
        Me.TextBox2D.ForeColor = System.Drawing.Color.Black
        Me.TextBox2D.Location = New System.Drawing.Point(421, 32)
        Me.TextBox2D.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox2D.Name = "TextBox2D"
        Me.TextBox2D.Size = New System.Drawing.Size(90, 26)
        Me.TextBox2D.TabIndex = 119
        Me.TextBox2D.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TableLayoutPanel30
        '
        Me.TableLayoutPanel30.ColumnCount = 3
        Me.TableLayoutPanel30.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel30.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel30.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel30.Controls.Add(Me.ComboBox2D, 0, 0)
        Me.TableLayoutPanel30.Controls.Add(Me.Button5D, 1, 0)
        Me.TableLayoutPanel30.Controls.Add(Me.Button6D, 2, 0)
        Me.TableLayoutPanel30.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel30.Location = New System.Drawing.Point(1, 1)
        Me.TableLayoutPanel30.Margin = New System.Windows.Forms.Padding(1)
        Me.TableLayoutPanel30.Name = "TableLayoutPanel30"
        Me.TableLayoutPanel30.RowCount = 1
        Me.TableLayoutPanel30.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel30.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.TableLayoutPanel30.Size = New System.Drawing.Size(268, 29)
        Me.TableLayoutPanel30.TabIndex = 119
        '
        'ComboBox2D
        '
        Me.ComboBox2D.BackColor = System.Drawing.Color.White
        Me.ComboBox2D.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox2D.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2D.ForeColor = System.Drawing.Color.Black
        Me.ComboBox2D.FormattingEnabled = True
        Me.ComboBox2D.Location = New System.Drawing.Point(1, 1)
        Me.ComboBox2D.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox2D.Name = "ComboBox2D"
        Me.ComboBox2D.Size = New System.Drawing.Size(206, 27)
        Me.ComboBox2D.TabIndex = 2
        '
        'Button5D
        '
        Me.Button5D.BackgroundImage = CType(resources.GetObject("Button5D.BackgroundImage"), System.Drawing.Image)
        Me.Button5D.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button5D.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button5D.Location = New System.Drawing.Point(209, 1)
        Me.Button5D.Margin = New System.Windows.Forms.Padding(1)
        Me.Button5D.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button5D.Name = "Button5D"
        Me.Button5D.Size = New System.Drawing.Size(27, 27)
        Me.Button5D.TabIndex = 113
        Me.ToolTip1.SetToolTip(Me.Button5D, "Добавить участок!")
        Me.Button5D.UseVisualStyleBackColor = True
        '
        'Button6D
        '
        Me.Button6D.BackgroundImage = CType(resources.GetObject("Button6D.BackgroundImage"), System.Drawing.Image)
        Me.Button6D.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button6D.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button6D.Location = New System.Drawing.Point(239, 1)
        Me.Button6D.Margin = New System.Windows.Forms.Padding(1)
        Me.Button6D.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button6D.Name = "Button6D"
        Me.Button6D.Size = New System.Drawing.Size(27, 27)
        Me.Button6D.TabIndex = 114
        Me.ToolTip1.SetToolTip(Me.Button6D, "Удалить участок!")
        Me.Button6D.UseVisualStyleBackColor = True
        '
        'TextBox1D
        '
        Me.TextBox1D.BackColor = System.Drawing.Color.White
        Me.TextBox1D.Dock = System.Windows.Forms.DockStyle.Left
        Me.TextBox1D.ForeColor = System.Drawing.Color.Black
        Me.TextBox1D.Location = New System.Drawing.Point(421, 1)
        Me.TextBox1D.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox1D.Name = "TextBox1D"
        Me.TextBox1D.Size = New System.Drawing.Size(90, 26)
        Me.TextBox1D.TabIndex = 118
        Me.TextBox1D.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4D
        '
        Me.Label4D.AutoSize = True
        Me.Label4D.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label4D.ForeColor = System.Drawing.Color.White
        Me.Label4D.Location = New System.Drawing.Point(332, 32)
        Me.Label4D.Margin = New System.Windows.Forms.Padding(1)
        Me.Label4D.Name = "Label4D"
        Me.Label4D.Size = New System.Drawing.Size(87, 29)
        Me.Label4D.TabIndex = 121
        Me.Label4D.Text = "Ширина, м:"
        Me.Label4D.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2D
        '
        Me.Label2D.AutoSize = True
        Me.Label2D.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label2D.ForeColor = System.Drawing.Color.White
        Me.Label2D.Location = New System.Drawing.Point(1, 32)
        Me.Label2D.Margin = New System.Windows.Forms.Padding(1)
        Me.Label2D.Name = "Label2D"
        Me.Label2D.Size = New System.Drawing.Size(93, 29)
        Me.Label2D.TabIndex = 115
        Me.Label2D.Text = "Вид участка:"
        Me.Label2D.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox3D
        '
        Me.ComboBox3D.BackColor = System.Drawing.Color.White
        Me.ComboBox3D.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox3D.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox3D.ForeColor = System.Drawing.Color.Black
        Me.ComboBox3D.FormattingEnabled = True
        Me.ComboBox3D.Items.AddRange(New Object() {"Прямоугольник", "Трапеция"})
        Me.ComboBox3D.Location = New System.Drawing.Point(1, 63)
        Me.ComboBox3D.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox3D.Name = "ComboBox3D"
        Me.ComboBox3D.Size = New System.Drawing.Size(268, 27)
        Me.ComboBox3D.TabIndex = 116
        '
        'Label3D
        '
        Me.Label3D.AutoSize = True
        Me.Label3D.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label3D.ForeColor = System.Drawing.Color.White
        Me.Label3D.Location = New System.Drawing.Point(339, 1)
        Me.Label3D.Margin = New System.Windows.Forms.Padding(1)
        Me.Label3D.Name = "Label3D"
        Me.Label3D.Size = New System.Drawing.Size(80, 29)
        Me.Label3D.TabIndex = 117
        Me.Label3D.Text = "Высота, м:"
        Me.Label3D.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PictureBox1D
        '
        Me.PictureBox1D.BackColor = System.Drawing.Color.White
        Me.PictureBox1D.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1D.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1D.Name = "PictureBox1D"
        Me.PictureBox1D.Size = New System.Drawing.Size(794, 344)
        Me.PictureBox1D.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1D.TabIndex = 15
        Me.PictureBox1D.TabStop = False
        '
        'Button17
        '
        Me.Button17.BackColor = System.Drawing.Color.White
        Me.Button17.BackgroundImage = CType(resources.GetObject("Button17.BackgroundImage"), System.Drawing.Image)
        Me.Button17.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button17.Location = New System.Drawing.Point(1, 1)
        Me.Button17.Margin = New System.Windows.Forms.Padding(1)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(28, 28)
        Me.Button17.TabIndex = 118
        Me.ToolTip1.SetToolTip(Me.Button17, "Открыть чертеж dwg!")
        Me.Button17.UseVisualStyleBackColor = False
        Me.Button17.Visible = False
        '
        'Button12D
        '
        Me.Button12D.BackColor = System.Drawing.Color.White
        Me.Button12D.BackgroundImage = CType(resources.GetObject("Button12D.BackgroundImage"), System.Drawing.Image)
        Me.Button12D.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button12D.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button12D.Location = New System.Drawing.Point(1, 315)
        Me.Button12D.Margin = New System.Windows.Forms.Padding(1)
        Me.Button12D.Name = "Button12D"
        Me.Button12D.Size = New System.Drawing.Size(28, 28)
        Me.Button12D.TabIndex = 115
        Me.Button12D.UseVisualStyleBackColor = False
        '
        'Button11D
        '
        Me.Button11D.BackColor = System.Drawing.Color.White
        Me.Button11D.BackgroundImage = CType(resources.GetObject("Button11D.BackgroundImage"), System.Drawing.Image)
        Me.Button11D.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button11D.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button11D.Location = New System.Drawing.Point(1, 255)
        Me.Button11D.Margin = New System.Windows.Forms.Padding(1)
        Me.Button11D.Name = "Button11D"
        Me.Button11D.Size = New System.Drawing.Size(28, 28)
        Me.Button11D.TabIndex = 114
        Me.ToolTip1.SetToolTip(Me.Button11D, "Добавить/обновить изображение траншеи!")
        Me.Button11D.UseVisualStyleBackColor = False
        '
        'Button10D
        '
        Me.Button10D.BackColor = System.Drawing.Color.White
        Me.Button10D.BackgroundImage = CType(resources.GetObject("Button10D.BackgroundImage"), System.Drawing.Image)
        Me.Button10D.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button10D.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button10D.Location = New System.Drawing.Point(1, 285)
        Me.Button10D.Margin = New System.Windows.Forms.Padding(1)
        Me.Button10D.Name = "Button10D"
        Me.Button10D.Size = New System.Drawing.Size(28, 28)
        Me.Button10D.TabIndex = 113
        Me.ToolTip1.SetToolTip(Me.Button10D, "Удалить изображение траншеи!")
        Me.Button10D.UseVisualStyleBackColor = False
        '
        'GroupBox7
        '
        Me.GroupBox7.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.GroupBox7.Controls.Add(Me.TextBox26D)
        Me.GroupBox7.Controls.Add(Me.Label22)
        Me.GroupBox7.Controls.Add(Me.TextBox25D)
        Me.GroupBox7.Controls.Add(Me.Label20)
        Me.GroupBox7.Controls.Add(Me.TextBox24D)
        Me.GroupBox7.Controls.Add(Me.Label39)
        Me.GroupBox7.Controls.Add(Me.TextBox22D)
        Me.GroupBox7.Controls.Add(Me.Label40)
        Me.GroupBox7.Controls.Add(Me.TextBox21D)
        Me.GroupBox7.Controls.Add(Me.Label41)
        Me.GroupBox7.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox7.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox7.ForeColor = System.Drawing.Color.White
        Me.GroupBox7.Location = New System.Drawing.Point(5, 5)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(300, 346)
        Me.GroupBox7.TabIndex = 119
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Параметры для построения трубы:"
        '
        'TextBox26D
        '
        Me.TextBox26D.BackColor = System.Drawing.Color.White
        Me.TextBox26D.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox26D.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox26D.ForeColor = System.Drawing.Color.Black
        Me.TextBox26D.Location = New System.Drawing.Point(3, 217)
        Me.TextBox26D.MaximumSize = New System.Drawing.Size(150, 26)
        Me.TextBox26D.Name = "TextBox26D"
        Me.TextBox26D.Size = New System.Drawing.Size(150, 26)
        Me.TextBox26D.TabIndex = 134
        Me.TextBox26D.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label22.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.White
        Me.Label22.Location = New System.Drawing.Point(3, 198)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(122, 19)
        Me.Label22.TabIndex = 133
        Me.Label22.Text = "Длина плиты, м:"
        '
        'TextBox25D
        '
        Me.TextBox25D.BackColor = System.Drawing.Color.White
        Me.TextBox25D.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox25D.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox25D.ForeColor = System.Drawing.Color.Black
        Me.TextBox25D.Location = New System.Drawing.Point(3, 172)
        Me.TextBox25D.MaximumSize = New System.Drawing.Size(150, 26)
        Me.TextBox25D.Name = "TextBox25D"
        Me.TextBox25D.Size = New System.Drawing.Size(150, 26)
        Me.TextBox25D.TabIndex = 132
        Me.TextBox25D.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label20.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.White
        Me.Label20.Location = New System.Drawing.Point(3, 153)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(128, 19)
        Me.Label20.TabIndex = 131
        Me.Label20.Text = "Высота плиты, м:"
        '
        'TextBox24D
        '
        Me.TextBox24D.BackColor = System.Drawing.Color.White
        Me.TextBox24D.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox24D.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox24D.ForeColor = System.Drawing.Color.Black
        Me.TextBox24D.Location = New System.Drawing.Point(3, 127)
        Me.TextBox24D.MaximumSize = New System.Drawing.Size(150, 26)
        Me.TextBox24D.Name = "TextBox24D"
        Me.TextBox24D.Size = New System.Drawing.Size(150, 26)
        Me.TextBox24D.TabIndex = 130
        Me.TextBox24D.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label39.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label39.ForeColor = System.Drawing.Color.White
        Me.Label39.Location = New System.Drawing.Point(3, 108)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(187, 19)
        Me.Label39.TabIndex = 129
        Me.Label39.Text = "Высота трубного блока, м:"
        '
        'TextBox22D
        '
        Me.TextBox22D.BackColor = System.Drawing.Color.White
        Me.TextBox22D.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox22D.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox22D.ForeColor = System.Drawing.Color.Black
        Me.TextBox22D.Location = New System.Drawing.Point(3, 82)
        Me.TextBox22D.MaximumSize = New System.Drawing.Size(150, 26)
        Me.TextBox22D.Name = "TextBox22D"
        Me.TextBox22D.Size = New System.Drawing.Size(150, 26)
        Me.TextBox22D.TabIndex = 126
        Me.TextBox22D.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label40.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label40.ForeColor = System.Drawing.Color.White
        Me.Label40.Location = New System.Drawing.Point(3, 63)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(133, 19)
        Me.Label40.TabIndex = 125
        Me.Label40.Text = "Выступ трубы, мм"
        '
        'TextBox21D
        '
        Me.TextBox21D.BackColor = System.Drawing.Color.White
        Me.TextBox21D.ContextMenuStrip = Me.ContextMenuStrip5
        Me.TextBox21D.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox21D.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox21D.ForeColor = System.Drawing.Color.Black
        Me.TextBox21D.Location = New System.Drawing.Point(3, 37)
        Me.TextBox21D.Name = "TextBox21D"
        Me.TextBox21D.Size = New System.Drawing.Size(294, 26)
        Me.TextBox21D.TabIndex = 124
        Me.TextBox21D.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label41.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label41.ForeColor = System.Drawing.Color.White
        Me.Label41.Location = New System.Drawing.Point(3, 18)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(220, 19)
        Me.Label41.TabIndex = 123
        Me.Label41.Text = "Наименование трубного блока:"
        '
        'DataGridView2D
        '
        Me.DataGridView2D.AllowUserToAddRows = False
        Me.DataGridView2D.AllowUserToDeleteRows = False
        Me.DataGridView2D.AllowUserToResizeRows = False
        DataGridViewCellStyle50.BackColor = System.Drawing.Color.White
        Me.DataGridView2D.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle50
        Me.DataGridView2D.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView2D.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView2D.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle51.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle51.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle51.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle51.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle51.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle51.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle51.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView2D.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle51
        Me.DataGridView2D.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2D.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn38, Me.DataGridViewTextBoxColumn39, Me.DataGridViewCheckBoxColumn3, Me.DataGridViewTextBoxColumn40, Me.DataGridViewTextBoxColumn41, Me.DataGridViewTextBoxColumn42, Me.DataGridViewTextBoxColumn43, Me.DataGridViewTextBoxColumn44, Me.DataGridViewCheckBoxColumn4, Me.DataGridViewImageColumn6, Me.DataGridViewTextBoxColumn45, Me.DataGridViewTextBoxColumn46, Me.Column12, Me.DataGridViewImageColumn7})
        DataGridViewCellStyle52.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle52.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle52.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle52.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle52.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle52.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle52.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView2D.DefaultCellStyle = DataGridViewCellStyle52
        Me.DataGridView2D.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView2D.EnableHeadersVisualStyles = False
        Me.DataGridView2D.GridColor = System.Drawing.Color.Black
        Me.DataGridView2D.Location = New System.Drawing.Point(3, 453)
        Me.DataGridView2D.Name = "DataGridView2D"
        Me.DataGridView2D.RowHeadersVisible = False
        Me.DataGridView2D.RowHeadersWidth = 10
        DataGridViewCellStyle53.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle53.BackColor = System.Drawing.Color.White
        Me.DataGridView2D.RowsDefaultCellStyle = DataGridViewCellStyle53
        Me.DataGridView2D.Size = New System.Drawing.Size(1654, 181)
        Me.DataGridView2D.TabIndex = 116
        '
        'DataGridViewTextBoxColumn38
        '
        DataGridViewCellStyle54.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle54.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle54.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn38.DefaultCellStyle = DataGridViewCellStyle54
        Me.DataGridViewTextBoxColumn38.Frozen = True
        Me.DataGridViewTextBoxColumn38.HeaderText = "№"
        Me.DataGridViewTextBoxColumn38.Name = "DataGridViewTextBoxColumn38"
        Me.DataGridViewTextBoxColumn38.ReadOnly = True
        Me.DataGridViewTextBoxColumn38.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn38.ToolTipText = "Номер участка"
        Me.DataGridViewTextBoxColumn38.Width = 40
        '
        'DataGridViewTextBoxColumn39
        '
        DataGridViewCellStyle55.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle55.NullValue = Nothing
        Me.DataGridViewTextBoxColumn39.DefaultCellStyle = DataGridViewCellStyle55
        Me.DataGridViewTextBoxColumn39.Frozen = True
        Me.DataGridViewTextBoxColumn39.HeaderText = "Итоговая спецификация"
        Me.DataGridViewTextBoxColumn39.Name = "DataGridViewTextBoxColumn39"
        Me.DataGridViewTextBoxColumn39.ReadOnly = True
        Me.DataGridViewTextBoxColumn39.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn39.ToolTipText = "Наименование позиции"
        Me.DataGridViewTextBoxColumn39.Width = 400
        '
        'DataGridViewCheckBoxColumn3
        '
        Me.DataGridViewCheckBoxColumn3.HeaderText = ""
        Me.DataGridViewCheckBoxColumn3.Name = "DataGridViewCheckBoxColumn3"
        Me.DataGridViewCheckBoxColumn3.ToolTipText = "Использование в спецификации"
        Me.DataGridViewCheckBoxColumn3.Width = 30
        '
        'DataGridViewTextBoxColumn40
        '
        DataGridViewCellStyle56.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn40.DefaultCellStyle = DataGridViewCellStyle56
        Me.DataGridViewTextBoxColumn40.HeaderText = "Sрасч, м2"
        Me.DataGridViewTextBoxColumn40.Name = "DataGridViewTextBoxColumn40"
        Me.DataGridViewTextBoxColumn40.ReadOnly = True
        Me.DataGridViewTextBoxColumn40.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn40.ToolTipText = "Расчетная площадь"
        Me.DataGridViewTextBoxColumn40.Width = 80
        '
        'DataGridViewTextBoxColumn41
        '
        DataGridViewCellStyle57.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn41.DefaultCellStyle = DataGridViewCellStyle57
        Me.DataGridViewTextBoxColumn41.HeaderText = "N, шт."
        Me.DataGridViewTextBoxColumn41.Name = "DataGridViewTextBoxColumn41"
        Me.DataGridViewTextBoxColumn41.ReadOnly = True
        Me.DataGridViewTextBoxColumn41.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn41.ToolTipText = "Количество"
        Me.DataGridViewTextBoxColumn41.Width = 60
        '
        'DataGridViewTextBoxColumn42
        '
        DataGridViewCellStyle58.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn42.DefaultCellStyle = DataGridViewCellStyle58
        Me.DataGridViewTextBoxColumn42.HeaderText = "Ед.изм."
        Me.DataGridViewTextBoxColumn42.Name = "DataGridViewTextBoxColumn42"
        Me.DataGridViewTextBoxColumn42.ReadOnly = True
        Me.DataGridViewTextBoxColumn42.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn42.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn42.ToolTipText = "Единица измерения"
        Me.DataGridViewTextBoxColumn42.Width = 80
        '
        'DataGridViewTextBoxColumn43
        '
        DataGridViewCellStyle59.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn43.DefaultCellStyle = DataGridViewCellStyle59
        Me.DataGridViewTextBoxColumn43.HeaderText = "Через, м"
        Me.DataGridViewTextBoxColumn43.Name = "DataGridViewTextBoxColumn43"
        Me.DataGridViewTextBoxColumn43.ReadOnly = True
        Me.DataGridViewTextBoxColumn43.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn43.ToolTipText = "Количество через определенный участок"
        Me.DataGridViewTextBoxColumn43.Width = 70
        '
        'DataGridViewTextBoxColumn44
        '
        Me.DataGridViewTextBoxColumn44.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle60.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.DataGridViewTextBoxColumn44.DefaultCellStyle = DataGridViewCellStyle60
        Me.DataGridViewTextBoxColumn44.HeaderText = "Объемы работ"
        Me.DataGridViewTextBoxColumn44.Name = "DataGridViewTextBoxColumn44"
        Me.DataGridViewTextBoxColumn44.ReadOnly = True
        Me.DataGridViewTextBoxColumn44.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn44.ToolTipText = "Наименование для объема работ"
        '
        'DataGridViewCheckBoxColumn4
        '
        Me.DataGridViewCheckBoxColumn4.HeaderText = ""
        Me.DataGridViewCheckBoxColumn4.Name = "DataGridViewCheckBoxColumn4"
        Me.DataGridViewCheckBoxColumn4.ToolTipText = "Использование в ведомости объемов"
        Me.DataGridViewCheckBoxColumn4.Width = 30
        '
        'DataGridViewImageColumn6
        '
        DataGridViewCellStyle61.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle61.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle61.NullValue = Nothing
        Me.DataGridViewImageColumn6.DefaultCellStyle = DataGridViewCellStyle61
        Me.DataGridViewImageColumn6.HeaderText = ""
        Me.DataGridViewImageColumn6.Image = CType(resources.GetObject("DataGridViewImageColumn6.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn6.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn6.Name = "DataGridViewImageColumn6"
        Me.DataGridViewImageColumn6.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn6.ToolTipText = "Удалить строку"
        Me.DataGridViewImageColumn6.Visible = False
        Me.DataGridViewImageColumn6.Width = 40
        '
        'DataGridViewTextBoxColumn45
        '
        Me.DataGridViewTextBoxColumn45.HeaderText = "Column4"
        Me.DataGridViewTextBoxColumn45.Name = "DataGridViewTextBoxColumn45"
        Me.DataGridViewTextBoxColumn45.Visible = False
        '
        'DataGridViewTextBoxColumn46
        '
        Me.DataGridViewTextBoxColumn46.HeaderText = "Column5"
        Me.DataGridViewTextBoxColumn46.Name = "DataGridViewTextBoxColumn46"
        Me.DataGridViewTextBoxColumn46.Visible = False
        '
        'Column12
        '
        DataGridViewCellStyle62.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle62.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle62.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle62.ForeColor = System.Drawing.Color.Black
        Me.Column12.DefaultCellStyle = DataGridViewCellStyle62
        Me.Column12.HeaderText = "Раздел"
        Me.Column12.Name = "Column12"
        Me.Column12.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column12.ToolTipText = "Раздел спецификации"
        Me.Column12.Width = 250
        '
        'DataGridViewImageColumn7
        '
        Me.DataGridViewImageColumn7.HeaderText = ""
        Me.DataGridViewImageColumn7.Image = CType(resources.GetObject("DataGridViewImageColumn7.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn7.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn7.Name = "DataGridViewImageColumn7"
        Me.DataGridViewImageColumn7.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn7.ToolTipText = "Информация по позиции"
        Me.DataGridViewImageColumn7.Width = 30
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.TableLayoutPanel43)
        Me.GroupBox8.Controls.Add(Me.DataGridView3G)
        Me.GroupBox8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox8.ForeColor = System.Drawing.Color.White
        Me.GroupBox8.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox8.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Padding = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.GroupBox8.Size = New System.Drawing.Size(885, 380)
        Me.GroupBox8.TabIndex = 124
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Расчет ""забутовки"" футляра:"
        '
        'TableLayoutPanel43
        '
        Me.TableLayoutPanel43.ColumnCount = 7
        Me.TableLayoutPanel43.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel43.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel43.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel43.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel43.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel43.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel43.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel43.Controls.Add(Me.Label46, 0, 0)
        Me.TableLayoutPanel43.Controls.Add(Me.Label49, 6, 0)
        Me.TableLayoutPanel43.Controls.Add(Me.TextBox12, 5, 0)
        Me.TableLayoutPanel43.Controls.Add(Me.ComboBox9, 1, 0)
        Me.TableLayoutPanel43.Controls.Add(Me.TextBox11, 3, 0)
        Me.TableLayoutPanel43.Controls.Add(Me.Label48, 4, 0)
        Me.TableLayoutPanel43.Controls.Add(Me.Label47, 2, 0)
        Me.TableLayoutPanel43.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel43.Location = New System.Drawing.Point(3, 19)
        Me.TableLayoutPanel43.Name = "TableLayoutPanel43"
        Me.TableLayoutPanel43.RowCount = 1
        Me.TableLayoutPanel43.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel43.Size = New System.Drawing.Size(879, 30)
        Me.TableLayoutPanel43.TabIndex = 126
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label46.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label46.ForeColor = System.Drawing.Color.White
        Me.Label46.Location = New System.Drawing.Point(1, 1)
        Me.Label46.Margin = New System.Windows.Forms.Padding(1)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(62, 28)
        Me.Label46.TabIndex = 143
        Me.Label46.Text = "Футляр:"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label49.ForeColor = System.Drawing.Color.White
        Me.Label49.Location = New System.Drawing.Point(840, 1)
        Me.Label49.Margin = New System.Windows.Forms.Padding(1)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(38, 28)
        Me.Label49.TabIndex = 149
        Me.Label49.Text = "мм;"
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox12
        '
        Me.TextBox12.BackColor = System.Drawing.Color.White
        Me.TextBox12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox12.ForeColor = System.Drawing.Color.Black
        Me.TextBox12.Location = New System.Drawing.Point(790, 1)
        Me.TextBox12.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(48, 26)
        Me.TextBox12.TabIndex = 148
        Me.TextBox12.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TextBox12, "Толщина стенки трубы, мм")
        '
        'ComboBox9
        '
        Me.ComboBox9.BackColor = System.Drawing.Color.White
        Me.ComboBox9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox9.ForeColor = System.Drawing.Color.Black
        Me.ComboBox9.FormattingEnabled = True
        Me.ComboBox9.Location = New System.Drawing.Point(71, 1)
        Me.ComboBox9.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox9.Name = "ComboBox9"
        Me.ComboBox9.Size = New System.Drawing.Size(587, 27)
        Me.ComboBox9.TabIndex = 144
        '
        'TextBox11
        '
        Me.TextBox11.BackColor = System.Drawing.Color.White
        Me.TextBox11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox11.ForeColor = System.Drawing.Color.Black
        Me.TextBox11.Location = New System.Drawing.Point(700, 1)
        Me.TextBox11.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(48, 26)
        Me.TextBox11.TabIndex = 146
        Me.TextBox11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TextBox11, "Диаметр трубы, мм")
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label48.ForeColor = System.Drawing.Color.White
        Me.Label48.Location = New System.Drawing.Point(750, 1)
        Me.Label48.Margin = New System.Windows.Forms.Padding(1)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(38, 28)
        Me.Label48.TabIndex = 147
        Me.Label48.Text = ";S="
        Me.Label48.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label47.ForeColor = System.Drawing.Color.White
        Me.Label47.Location = New System.Drawing.Point(660, 1)
        Me.Label47.Margin = New System.Windows.Forms.Padding(1)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(38, 28)
        Me.Label47.TabIndex = 145
        Me.Label47.Text = "D="
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DataGridView3G
        '
        Me.DataGridView3G.AllowUserToAddRows = False
        Me.DataGridView3G.AllowUserToDeleteRows = False
        Me.DataGridView3G.AllowUserToResizeRows = False
        Me.DataGridView3G.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView3G.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView3G.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView3G.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle63.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle63.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle63.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle63.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle63.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle63.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle63.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView3G.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle63
        Me.DataGridView3G.ColumnHeadersHeight = 25
        Me.DataGridView3G.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView3G.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column14, Me.DataGridViewComboBoxColumn4, Me.DataGridViewTextBoxColumn66, Me.Column13, Me.DataGridViewImageColumn12})
        Me.DataGridView3G.ContextMenuStrip = Me.ContextMenuStrip12
        DataGridViewCellStyle64.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle64.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle64.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle64.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle64.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle64.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle64.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView3G.DefaultCellStyle = DataGridViewCellStyle64
        Me.DataGridView3G.EnableHeadersVisualStyles = False
        Me.DataGridView3G.GridColor = System.Drawing.Color.Black
        Me.DataGridView3G.Location = New System.Drawing.Point(6, 52)
        Me.DataGridView3G.Name = "DataGridView3G"
        Me.DataGridView3G.RowHeadersVisible = False
        Me.DataGridView3G.RowHeadersWidth = 10
        Me.DataGridView3G.Size = New System.Drawing.Size(872, 322)
        Me.DataGridView3G.TabIndex = 150
        '
        'Column14
        '
        DataGridViewCellStyle65.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle65.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle65.ForeColor = System.Drawing.Color.Black
        Me.Column14.DefaultCellStyle = DataGridViewCellStyle65
        Me.Column14.HeaderText = "N, шт."
        Me.Column14.Name = "Column14"
        Me.Column14.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column14.ToolTipText = "Количество труб"
        Me.Column14.Width = 60
        '
        'DataGridViewComboBoxColumn4
        '
        Me.DataGridViewComboBoxColumn4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle66.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle66.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle66.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewComboBoxColumn4.DefaultCellStyle = DataGridViewCellStyle66
        Me.DataGridViewComboBoxColumn4.HeaderText = "Марка трубы"
        Me.DataGridViewComboBoxColumn4.Name = "DataGridViewComboBoxColumn4"
        Me.DataGridViewComboBoxColumn4.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'DataGridViewTextBoxColumn66
        '
        DataGridViewCellStyle67.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle67.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle67.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn66.DefaultCellStyle = DataGridViewCellStyle67
        Me.DataGridViewTextBoxColumn66.HeaderText = "D, мм"
        Me.DataGridViewTextBoxColumn66.Name = "DataGridViewTextBoxColumn66"
        Me.DataGridViewTextBoxColumn66.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn66.ToolTipText = "Диаметр трубы, мм"
        Me.DataGridViewTextBoxColumn66.Width = 70
        '
        'Column13
        '
        DataGridViewCellStyle68.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle68.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle68.ForeColor = System.Drawing.Color.Black
        Me.Column13.DefaultCellStyle = DataGridViewCellStyle68
        Me.Column13.HeaderText = "S, мм"
        Me.Column13.Name = "Column13"
        Me.Column13.ReadOnly = True
        Me.Column13.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column13.ToolTipText = "Толщина стенки трубы, мм"
        Me.Column13.Width = 70
        '
        'DataGridViewImageColumn12
        '
        Me.DataGridViewImageColumn12.HeaderText = ""
        Me.DataGridViewImageColumn12.Image = CType(resources.GetObject("DataGridViewImageColumn12.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn12.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn12.Name = "DataGridViewImageColumn12"
        Me.DataGridViewImageColumn12.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn12.ToolTipText = "Удалить трубу"
        Me.DataGridViewImageColumn12.Width = 30
        '
        'ContextMenuStrip12
        '
        Me.ContextMenuStrip12.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem7})
        Me.ContextMenuStrip12.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip12.Size = New System.Drawing.Size(161, 26)
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Image = CType(resources.GetObject("ToolStripMenuItem7.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(160, 22)
        Me.ToolStripMenuItem7.Text = "Добавить трубу"
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 8
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 180.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.Label88, 7, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.Label31, 0, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.ComboBox1G, 1, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.Button13G, 6, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.Button1G, 2, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.Button4G, 5, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.Button3G, 4, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.Button2G, 3, 0)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 1
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(1654, 30)
        Me.TableLayoutPanel6.TabIndex = 125
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label88.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label88.ForeColor = System.Drawing.Color.White
        Me.Label88.Location = New System.Drawing.Point(860, 1)
        Me.Label88.Margin = New System.Windows.Forms.Padding(1)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(407, 28)
        Me.Label88.TabIndex = 126
        Me.Label88.Text = "- траншея для прокладки кабеля в трубах (для блока ""ГНБ"")"
        Me.Label88.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label31.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.White
        Me.Label31.Location = New System.Drawing.Point(1, 1)
        Me.Label31.Margin = New System.Windows.Forms.Padding(1)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(147, 28)
        Me.Label31.TabIndex = 1
        Me.Label31.Text = "Название перехода:"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox1G
        '
        Me.ComboBox1G.BackColor = System.Drawing.Color.White
        Me.ComboBox1G.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox1G.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1G.DropDownWidth = 450
        Me.ComboBox1G.ForeColor = System.Drawing.Color.Black
        Me.ComboBox1G.FormattingEnabled = True
        Me.ComboBox1G.Location = New System.Drawing.Point(181, 1)
        Me.ComboBox1G.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox1G.Name = "ComboBox1G"
        Me.ComboBox1G.Size = New System.Drawing.Size(527, 27)
        Me.ComboBox1G.Sorted = True
        Me.ComboBox1G.TabIndex = 117
        '
        'Button13G
        '
        Me.Button13G.BackgroundImage = CType(resources.GetObject("Button13G.BackgroundImage"), System.Drawing.Image)
        Me.Button13G.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button13G.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button13G.Location = New System.Drawing.Point(830, 1)
        Me.Button13G.Margin = New System.Windows.Forms.Padding(1)
        Me.Button13G.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button13G.Name = "Button13G"
        Me.Button13G.Size = New System.Drawing.Size(27, 27)
        Me.Button13G.TabIndex = 122
        Me.ToolTip1.SetToolTip(Me.Button13G, "Первоначальное состояние перехода!")
        Me.Button13G.UseVisualStyleBackColor = True
        '
        'Button1G
        '
        Me.Button1G.BackgroundImage = CType(resources.GetObject("Button1G.BackgroundImage"), System.Drawing.Image)
        Me.Button1G.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button1G.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button1G.Location = New System.Drawing.Point(710, 1)
        Me.Button1G.Margin = New System.Windows.Forms.Padding(1)
        Me.Button1G.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button1G.Name = "Button1G"
        Me.Button1G.Size = New System.Drawing.Size(27, 27)
        Me.Button1G.TabIndex = 121
        Me.ToolTip1.SetToolTip(Me.Button1G, "Добавить новый переход!")
        Me.Button1G.UseVisualStyleBackColor = True
        '
        'Button4G
        '
        Me.Button4G.BackgroundImage = CType(resources.GetObject("Button4G.BackgroundImage"), System.Drawing.Image)
        Me.Button4G.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button4G.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button4G.Location = New System.Drawing.Point(800, 1)
        Me.Button4G.Margin = New System.Windows.Forms.Padding(1)
        Me.Button4G.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button4G.Name = "Button4G"
        Me.Button4G.Size = New System.Drawing.Size(27, 27)
        Me.Button4G.TabIndex = 120
        Me.ToolTip1.SetToolTip(Me.Button4G, "Удалить!")
        Me.Button4G.UseVisualStyleBackColor = True
        '
        'Button3G
        '
        Me.Button3G.BackgroundImage = CType(resources.GetObject("Button3G.BackgroundImage"), System.Drawing.Image)
        Me.Button3G.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button3G.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button3G.Location = New System.Drawing.Point(770, 1)
        Me.Button3G.Margin = New System.Windows.Forms.Padding(1)
        Me.Button3G.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button3G.Name = "Button3G"
        Me.Button3G.Size = New System.Drawing.Size(27, 27)
        Me.Button3G.TabIndex = 119
        Me.ToolTip1.SetToolTip(Me.Button3G, "Сохранить переход как!")
        Me.Button3G.UseVisualStyleBackColor = True
        '
        'Button2G
        '
        Me.Button2G.BackgroundImage = CType(resources.GetObject("Button2G.BackgroundImage"), System.Drawing.Image)
        Me.Button2G.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button2G.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button2G.Location = New System.Drawing.Point(740, 1)
        Me.Button2G.Margin = New System.Windows.Forms.Padding(1)
        Me.Button2G.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button2G.Name = "Button2G"
        Me.Button2G.Size = New System.Drawing.Size(27, 27)
        Me.Button2G.TabIndex = 118
        Me.ToolTip1.SetToolTip(Me.Button2G, "Сохранить изменения!")
        Me.Button2G.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.TableLayoutPanel42)
        Me.GroupBox4.Controls.Add(Me.TableLayoutPanel41)
        Me.GroupBox4.Controls.Add(Me.TableLayoutPanel40)
        Me.GroupBox4.Controls.Add(Me.TableLayoutPanel39)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox4.ForeColor = System.Drawing.Color.White
        Me.GroupBox4.Location = New System.Drawing.Point(5, 5)
        Me.GroupBox4.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(736, 121)
        Me.GroupBox4.TabIndex = 123
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Добавить к закрытому переходу:"
        '
        'TableLayoutPanel42
        '
        Me.TableLayoutPanel42.ColumnCount = 1
        Me.TableLayoutPanel42.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel42.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel42.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel42.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel42.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel42.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel42.Location = New System.Drawing.Point(3, 112)
        Me.TableLayoutPanel42.Name = "TableLayoutPanel42"
        Me.TableLayoutPanel42.RowCount = 1
        Me.TableLayoutPanel42.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel42.Size = New System.Drawing.Size(730, 6)
        Me.TableLayoutPanel42.TabIndex = 142
        '
        'TableLayoutPanel41
        '
        Me.TableLayoutPanel41.ColumnCount = 5
        Me.TableLayoutPanel41.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel41.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel41.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel41.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel41.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel41.Controls.Add(Me.Label42, 0, 0)
        Me.TableLayoutPanel41.Controls.Add(Me.ComboBox5G, 1, 0)
        Me.TableLayoutPanel41.Controls.Add(Me.Label9G, 2, 0)
        Me.TableLayoutPanel41.Controls.Add(Me.Button8G, 4, 0)
        Me.TableLayoutPanel41.Controls.Add(Me.TextBox5G, 3, 0)
        Me.TableLayoutPanel41.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel41.Location = New System.Drawing.Point(3, 82)
        Me.TableLayoutPanel41.Name = "TableLayoutPanel41"
        Me.TableLayoutPanel41.RowCount = 1
        Me.TableLayoutPanel41.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel41.Size = New System.Drawing.Size(730, 30)
        Me.TableLayoutPanel41.TabIndex = 126
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label42.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label42.ForeColor = System.Drawing.Color.White
        Me.Label42.Location = New System.Drawing.Point(1, 1)
        Me.Label42.Margin = New System.Windows.Forms.Padding(1)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(48, 28)
        Me.Label42.TabIndex = 123
        Me.Label42.Text = "Слой:"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox5G
        '
        Me.ComboBox5G.BackColor = System.Drawing.Color.White
        Me.ComboBox5G.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox5G.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox5G.ForeColor = System.Drawing.Color.Black
        Me.ComboBox5G.FormattingEnabled = True
        Me.ComboBox5G.Location = New System.Drawing.Point(71, 1)
        Me.ComboBox5G.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox5G.Name = "ComboBox5G"
        Me.ComboBox5G.Size = New System.Drawing.Size(478, 27)
        Me.ComboBox5G.Sorted = True
        Me.ComboBox5G.TabIndex = 124
        '
        'Label9G
        '
        Me.Label9G.AutoSize = True
        Me.Label9G.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label9G.ForeColor = System.Drawing.Color.White
        Me.Label9G.Location = New System.Drawing.Point(582, 1)
        Me.Label9G.Margin = New System.Windows.Forms.Padding(1)
        Me.Label9G.Name = "Label9G"
        Me.Label9G.Size = New System.Drawing.Size(47, 28)
        Me.Label9G.TabIndex = 125
        Me.Label9G.Text = "S, м2:"
        Me.Label9G.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Button8G
        '
        Me.Button8G.BackgroundImage = CType(resources.GetObject("Button8G.BackgroundImage"), System.Drawing.Image)
    End Sub

End Class
