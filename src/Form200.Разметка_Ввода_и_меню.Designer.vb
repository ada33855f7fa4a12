Partial Class Form200
    Inherits System.Windows.Forms.Form

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form200))
        Me.TableLayoutPanel15.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel15.Location = New System.Drawing.Point(5, 379)
        Me.TableLayoutPanel15.Name = "TableLayoutPanel15"
        Me.TableLayoutPanel15.RowCount = 1
        Me.TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel15.Size = New System.Drawing.Size(270, 30)
        Me.TableLayoutPanel15.TabIndex = 86
        '
        'TextBox106
        '
        Me.TextBox106.BackColor = System.Drawing.Color.White
        Me.TextBox106.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox106.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox106.ForeColor = System.Drawing.Color.Black
        Me.TextBox106.Location = New System.Drawing.Point(1, 1)
        Me.TextBox106.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox106.MaximumSize = New System.Drawing.Size(1000, 30)
        Me.TextBox106.Name = "TextBox106"
        Me.TextBox106.Size = New System.Drawing.Size(106, 25)
        Me.TextBox106.TabIndex = 66
        Me.TextBox106.Text = "4,5"
        Me.TextBox106.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label24.Location = New System.Drawing.Point(109, 1)
        Me.Label24.Margin = New System.Windows.Forms.Padding(1)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(25, 28)
        Me.Label24.TabIndex = 63
        Me.Label24.Text = "%"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel14
        '
        Me.TableLayoutPanel14.ColumnCount = 1
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel14.Controls.Add(Me.Label195, 0, 0)
        Me.TableLayoutPanel14.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel14.Location = New System.Drawing.Point(5, 353)
        Me.TableLayoutPanel14.Name = "TableLayoutPanel14"
        Me.TableLayoutPanel14.RowCount = 1
        Me.TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel14.Size = New System.Drawing.Size(270, 26)
        Me.TableLayoutPanel14.TabIndex = 85
        '
        'Label195
        '
        Me.Label195.AutoSize = True
        Me.Label195.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label195.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label195.Location = New System.Drawing.Point(5, 1)
        Me.Label195.Margin = New System.Windows.Forms.Padding(5, 1, 1, 1)
        Me.Label195.Name = "Label195"
        Me.Label195.Size = New System.Drawing.Size(187, 24)
        Me.Label195.TabIndex = 67
        Me.Label195.Text = "7. Запас провода / кабеля:"
        Me.Label195.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel13
        '
        Me.TableLayoutPanel13.ColumnCount = 2
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel13.Controls.Add(Me.TextBox105, 0, 0)
        Me.TableLayoutPanel13.Controls.Add(Me.Label26, 1, 0)
        Me.TableLayoutPanel13.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel13.Location = New System.Drawing.Point(5, 325)
        Me.TableLayoutPanel13.Name = "TableLayoutPanel13"
        Me.TableLayoutPanel13.RowCount = 1
        Me.TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel13.Size = New System.Drawing.Size(270, 28)
        Me.TableLayoutPanel13.TabIndex = 84
        '
        'TextBox105
        '
        Me.TextBox105.BackColor = System.Drawing.Color.White
        Me.TextBox105.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox105.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox105.ForeColor = System.Drawing.Color.Black
        Me.TextBox105.Location = New System.Drawing.Point(1, 1)
        Me.TextBox105.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox105.MaximumSize = New System.Drawing.Size(1000, 30)
        Me.TextBox105.Name = "TextBox105"
        Me.TextBox105.Size = New System.Drawing.Size(106, 25)
        Me.TextBox105.TabIndex = 58
        Me.TextBox105.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label26.Location = New System.Drawing.Point(109, 1)
        Me.Label26.Margin = New System.Windows.Forms.Padding(1)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(32, 26)
        Me.Label26.TabIndex = 65
        Me.Label26.Text = "шт."
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel12
        '
        Me.TableLayoutPanel12.ColumnCount = 1
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel12.Controls.Add(Me.Label18, 0, 0)
        Me.TableLayoutPanel12.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel12.Location = New System.Drawing.Point(5, 299)
        Me.TableLayoutPanel12.Name = "TableLayoutPanel12"
        Me.TableLayoutPanel12.RowCount = 1
        Me.TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel12.Size = New System.Drawing.Size(270, 26)
        Me.TableLayoutPanel12.TabIndex = 83
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label18.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label18.Location = New System.Drawing.Point(5, 1)
        Me.Label18.Margin = New System.Windows.Forms.Padding(5, 1, 1, 1)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(187, 24)
        Me.Label18.TabIndex = 57
        Me.Label18.Text = "6. Количество переходов:"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel11
        '
        Me.TableLayoutPanel11.ColumnCount = 2
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel11.Controls.Add(Me.TextBox104, 0, 0)
        Me.TableLayoutPanel11.Controls.Add(Me.Label25, 1, 0)
        Me.TableLayoutPanel11.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel11.Location = New System.Drawing.Point(5, 269)
        Me.TableLayoutPanel11.Name = "TableLayoutPanel11"
        Me.TableLayoutPanel11.RowCount = 1
        Me.TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel11.Size = New System.Drawing.Size(270, 30)
        Me.TableLayoutPanel11.TabIndex = 82
        '
        'TextBox104
        '
        Me.TextBox104.BackColor = System.Drawing.Color.White
        Me.TextBox104.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox104.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox104.ForeColor = System.Drawing.Color.Black
        Me.TextBox104.Location = New System.Drawing.Point(1, 1)
        Me.TextBox104.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox104.MaximumSize = New System.Drawing.Size(1000, 30)
        Me.TextBox104.Name = "TextBox104"
        Me.TextBox104.Size = New System.Drawing.Size(106, 25)
        Me.TextBox104.TabIndex = 56
        Me.TextBox104.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label25.Location = New System.Drawing.Point(109, 1)
        Me.Label25.Margin = New System.Windows.Forms.Padding(1)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(32, 28)
        Me.Label25.TabIndex = 64
        Me.Label25.Text = "шт."
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.ColumnCount = 1
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel10.Controls.Add(Me.Label17, 0, 0)
        Me.TableLayoutPanel10.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(5, 243)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 1
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(270, 26)
        Me.TableLayoutPanel10.TabIndex = 81
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label17.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label17.Location = New System.Drawing.Point(5, 1)
        Me.Label17.Margin = New System.Windows.Forms.Padding(5, 1, 1, 1)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(226, 24)
        Me.Label17.TabIndex = 55
        Me.Label17.Text = "5. Количество анкерных углов:"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.ColumnCount = 1
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel9.Controls.Add(Me.ComboBox103, 0, 0)
        Me.TableLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(5, 213)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 1
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(270, 30)
        Me.TableLayoutPanel9.TabIndex = 80
        '
        'ComboBox103
        '
        Me.ComboBox103.BackColor = System.Drawing.Color.White
        Me.ComboBox103.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox103.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox103.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox103.ForeColor = System.Drawing.Color.Black
        Me.ComboBox103.FormattingEnabled = True
        Me.ComboBox103.Items.AddRange(New Object() {"Простая", "Средняя", "Сложная"})
        Me.ComboBox103.Location = New System.Drawing.Point(1, 1)
        Me.ComboBox103.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox103.Name = "ComboBox103"
        Me.ComboBox103.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox103.Size = New System.Drawing.Size(268, 26)
        Me.ComboBox103.TabIndex = 54
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.ColumnCount = 1
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel8.Controls.Add(Me.Label13, 0, 0)
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(5, 187)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 1
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(270, 26)
        Me.TableLayoutPanel8.TabIndex = 79
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label13.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label13.Location = New System.Drawing.Point(5, 1)
        Me.Label13.Margin = New System.Windows.Forms.Padding(5, 1, 1, 1)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(159, 24)
        Me.Label13.TabIndex = 53
        Me.Label13.Text = "4. Сложность трассы:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.ColumnCount = 2
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.TextBox102, 0, 0)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(5, 157)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 1
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(270, 30)
        Me.TableLayoutPanel7.TabIndex = 78
        '
        'TextBox102
        '
        Me.TextBox102.BackColor = System.Drawing.Color.White
        Me.TextBox102.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox102.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox102.ForeColor = System.Drawing.Color.Black
        Me.TextBox102.Location = New System.Drawing.Point(1, 1)
        Me.TextBox102.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox102.MaximumSize = New System.Drawing.Size(1000, 30)
        Me.TextBox102.Name = "TextBox102"
        Me.TextBox102.Size = New System.Drawing.Size(106, 25)
        Me.TextBox102.TabIndex = 44
        Me.TextBox102.Text = "50"
        Me.TextBox102.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.ColumnCount = 1
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel6.Controls.Add(Me.Label19, 0, 0)
        Me.TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(5, 131)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 1
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(270, 26)
        Me.TableLayoutPanel6.TabIndex = 77
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label19.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label19.Location = New System.Drawing.Point(5, 1)
        Me.Label19.Margin = New System.Windows.Forms.Padding(5, 1, 1, 1)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(212, 24)
        Me.Label19.TabIndex = 43
        Me.Label19.Text = "3. Средняя длина пролета, м:"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.TextBox101, 0, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(5, 101)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(270, 30)
        Me.TableLayoutPanel5.TabIndex = 76
        '
        'TextBox101
        '
        Me.TextBox101.BackColor = System.Drawing.Color.White
        Me.TextBox101.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox101.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox101.ForeColor = System.Drawing.Color.Black
        Me.TextBox101.Location = New System.Drawing.Point(1, 1)
        Me.TextBox101.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox101.MaximumSize = New System.Drawing.Size(1000, 30)
        Me.TextBox101.Name = "TextBox101"
        Me.TextBox101.Size = New System.Drawing.Size(106, 25)
        Me.TextBox101.TabIndex = 42
        Me.TextBox101.Text = "1000"
        Me.TextBox101.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 1
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.Label20, 0, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(5, 75)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(270, 26)
        Me.TableLayoutPanel4.TabIndex = 75
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label20.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label20.Location = New System.Drawing.Point(5, 1)
        Me.Label20.Margin = New System.Windows.Forms.Padding(5, 1, 1, 1)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(143, 24)
        Me.Label20.TabIndex = 41
        Me.Label20.Text = "2. Длина трассы, м:"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.ComboBox100, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(5, 45)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(270, 30)
        Me.TableLayoutPanel3.TabIndex = 74
        '
        'ComboBox100
        '
        Me.ComboBox100.BackColor = System.Drawing.Color.White
        Me.ComboBox100.ContextMenuStrip = Me.ContextMenuStrip50
        Me.ComboBox100.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox100.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox100.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox100.ForeColor = System.Drawing.Color.Black
        Me.ComboBox100.FormattingEnabled = True
        Me.ComboBox100.Location = New System.Drawing.Point(1, 1)
        Me.ComboBox100.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox100.Name = "ComboBox100"
        Me.ComboBox100.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox100.Size = New System.Drawing.Size(268, 26)
        Me.ComboBox100.Sorted = True
        Me.ComboBox100.TabIndex = 25
        '
        'ContextMenuStrip50
        '
        Me.ContextMenuStrip50.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem300, Me.ToolStripMenuItem310, Me.ToolStripMenuItem320, Me.ToolStripMenuItem330, Me.ToolStripMenuItem340, Me.ToolStripMenuItem350, Me.ToolStripMenuItem360, Me.ToolStripMenuItem370, Me.ToolStripMenuItem380, Me.ToolStripMenuItem390, Me.ToolStripMenuItem400, Me.ToolStripMenuItem410, Me.ToolStripMenuItem420, Me.ToolStripMenuItem490, Me.ToolStripMenuItem500, Me.ToolStripMenuItem520, Me.ToolStripMenuItem530})
        Me.ContextMenuStrip50.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip50.Size = New System.Drawing.Size(206, 378)
        '
        'ToolStripMenuItem300
        '
        Me.ToolStripMenuItem300.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem300.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem300.Image = CType(resources.GetObject("ToolStripMenuItem300.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem300.Name = "ToolStripMenuItem300"
        Me.ToolStripMenuItem300.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem300.Text = "1. НИЛЕД"
        '
        'ToolStripMenuItem310
        '
        Me.ToolStripMenuItem310.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem310.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem310.Image = CType(resources.GetObject("ToolStripMenuItem310.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem310.Name = "ToolStripMenuItem310"
        Me.ToolStripMenuItem310.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem310.Text = "2. ВЛ 0,4 кВ"
        '
        'ToolStripMenuItem320
        '
        Me.ToolStripMenuItem320.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem320.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem320.Image = CType(resources.GetObject("ToolStripMenuItem320.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem320.Name = "ToolStripMenuItem320"
        Me.ToolStripMenuItem320.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem320.Text = "3. ВЛН 0,4 кВ"
        '
        'ToolStripMenuItem330
        '
        Me.ToolStripMenuItem330.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem330.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem330.Image = CType(resources.GetObject("ToolStripMenuItem330.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem330.Name = "ToolStripMenuItem330"
        Me.ToolStripMenuItem330.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem330.Text = "4. ВЛ 6-20 кВ"
        '
        'ToolStripMenuItem340
        '
        Me.ToolStripMenuItem340.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem340.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem340.Image = CType(resources.GetObject("ToolStripMenuItem340.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem340.Name = "ToolStripMenuItem340"
        Me.ToolStripMenuItem340.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem340.Text = "5. ВЛ 35 кВ"
        '
        'ToolStripMenuItem350
        '
        Me.ToolStripMenuItem350.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem350.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem350.Image = CType(resources.GetObject("ToolStripMenuItem350.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem350.Name = "ToolStripMenuItem350"
        Me.ToolStripMenuItem350.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem350.Text = "6. ВЛ 110 кВ"
        '
        'ToolStripMenuItem360
        '
        Me.ToolStripMenuItem360.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem360.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem360.Image = CType(resources.GetObject("ToolStripMenuItem360.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem360.Name = "ToolStripMenuItem360"
        Me.ToolStripMenuItem360.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem360.Text = "7. ВЛ 220 кВ"
        '
        'ToolStripMenuItem370
        '
        Me.ToolStripMenuItem370.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem370.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem370.Image = CType(resources.GetObject("ToolStripMenuItem370.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem370.Name = "ToolStripMenuItem370"
        Me.ToolStripMenuItem370.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem370.Text = "8. Совместная подвеска"
        '
        'ToolStripMenuItem380
        '
        Me.ToolStripMenuItem380.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem380.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem380.Image = CType(resources.GetObject("ToolStripMenuItem380.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem380.Name = "ToolStripMenuItem380"
        Me.ToolStripMenuItem380.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem380.Text = "9. Освещение"
        '
        'ToolStripMenuItem390
        '
        Me.ToolStripMenuItem390.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem390.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem390.Image = CType(resources.GetObject("ToolStripMenuItem390.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem390.Name = "ToolStripMenuItem390"
        Me.ToolStripMenuItem390.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem390.Text = "10. СИП - 2"
        '
        'ToolStripMenuItem400
        '
        Me.ToolStripMenuItem400.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem400.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem400.Image = CType(resources.GetObject("ToolStripMenuItem400.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem400.Name = "ToolStripMenuItem400"
        Me.ToolStripMenuItem400.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem400.Text = "11. СИП - 3"
        '
        'ToolStripMenuItem410
        '
        Me.ToolStripMenuItem410.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem410.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem410.Image = CType(resources.GetObject("ToolStripMenuItem410.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem410.Name = "ToolStripMenuItem410"
        Me.ToolStripMenuItem410.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem410.Text = "12. СИП - 4"
        '
        'ToolStripMenuItem420
        '
        Me.ToolStripMenuItem420.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem420.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem420.Image = CType(resources.GetObject("ToolStripMenuItem420.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem420.Name = "ToolStripMenuItem420"
        Me.ToolStripMenuItem420.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem420.Text = "13. АС"
        '
        'ToolStripMenuItem490
        '
        Me.ToolStripMenuItem490.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem490.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem490.Image = CType(resources.GetObject("ToolStripMenuItem490.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem490.Name = "ToolStripMenuItem490"
        Me.ToolStripMenuItem490.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem490.Text = "14. Казахстан"
        '
        'ToolStripMenuItem500
        '
        Me.ToolStripMenuItem500.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem500.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem500.Image = CType(resources.GetObject("ToolStripMenuItem500.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem500.Name = "ToolStripMenuItem500"
        Me.ToolStripMenuItem500.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem500.Text = "15. Монголия"
        '
        'ToolStripMenuItem520
        '
        Me.ToolStripMenuItem520.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem520.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem520.Image = CType(resources.GetObject("ToolStripMenuItem520.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem520.Name = "ToolStripMenuItem520"
        Me.ToolStripMenuItem520.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem520.Text = "16. Беларусь"
        '
        'ToolStripMenuItem530
        '
        Me.ToolStripMenuItem530.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem530.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem530.Image = CType(resources.GetObject("ToolStripMenuItem530.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem530.Name = "ToolStripMenuItem530"
        Me.ToolStripMenuItem530.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem530.Text = "17. Украина"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label21, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Button25, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(5, 19)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(270, 26)
        Me.TableLayoutPanel1.TabIndex = 72
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label21.Font = New System.Drawing.Font("Times New Roman", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label21.Location = New System.Drawing.Point(5, 1)
        Me.Label21.Margin = New System.Windows.Forms.Padding(5, 1, 1, 1)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(144, 24)
        Me.Label21.TabIndex = 24
        Me.Label21.Text = "1. Типовой проект:"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button25
        '
        Me.Button25.BackgroundImage = CType(resources.GetObject("Button25.BackgroundImage"), System.Drawing.Image)
        Me.Button25.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button25.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button25.Location = New System.Drawing.Point(246, 1)
        Me.Button25.Margin = New System.Windows.Forms.Padding(1)
        Me.Button25.MaximumSize = New System.Drawing.Size(23, 23)
        Me.Button25.MinimumSize = New System.Drawing.Size(23, 23)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(23, 23)
        Me.Button25.TabIndex = 69
        Me.ToolTip1.SetToolTip(Me.Button25, "Добавить опоры")
        Me.Button25.UseVisualStyleBackColor = True
        Me.Button25.Visible = False
        '
        'ContextMenuStrip7
        '
        Me.ContextMenuStrip7.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip7.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem16, Me.ToolStripMenuItem17, Me.ToolStripMenuItem18})
        Me.ContextMenuStrip7.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip7.ShowImageMargin = False
        Me.ContextMenuStrip7.Size = New System.Drawing.Size(157, 70)
        '
        'ToolStripMenuItem16
        '
        Me.ToolStripMenuItem16.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem16.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem16.Name = "ToolStripMenuItem16"
        Me.ToolStripMenuItem16.Size = New System.Drawing.Size(156, 22)
        Me.ToolStripMenuItem16.Text = "1. Выбрать все"
        '
        'ToolStripMenuItem17
        '
        Me.ToolStripMenuItem17.BackColor = System.Drawing.Color.Green
        Me.ToolStripMenuItem17.ForeColor = System.Drawing.Color.White
        Me.ToolStripMenuItem17.Name = "ToolStripMenuItem17"
        Me.ToolStripMenuItem17.Size = New System.Drawing.Size(156, 22)
        Me.ToolStripMenuItem17.Text = "2. Снять выделение"
        '
        'ToolStripMenuItem18
        '
        Me.ToolStripMenuItem18.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem18.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem18.Name = "ToolStripMenuItem18"
        Me.ToolStripMenuItem18.Size = New System.Drawing.Size(156, 22)
        Me.ToolStripMenuItem18.Text = "3. Изолировать"
        '
        'ContextMenuStrip3
        '
        Me.ContextMenuStrip3.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem3, Me.ToolStripMenuItem4, Me.ToolStripMenuItem5, Me.ToolStripMenuItem6})
        Me.ContextMenuStrip3.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip3.ShowImageMargin = False
        Me.ContextMenuStrip3.Size = New System.Drawing.Size(190, 92)
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ToolStripMenuItem3.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(189, 22)
        Me.ToolStripMenuItem3.Text = "1. 3ф. нагрузка"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(189, 22)
        Me.ToolStripMenuItem4.Text = "2. 1ф. нагрузка (фаза №1)"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(189, 22)
        Me.ToolStripMenuItem5.Text = "3. 1ф. нагрузка (фаза №2)"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(189, 22)
        Me.ToolStripMenuItem6.Text = "4. 1ф. нагрузка (фаза №3)"
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(160, 26)
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Image = CType(resources.GetObject("ToolStripMenuItem2.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(159, 22)
        Me.ToolStripMenuItem2.Text = "Провод/кабель"
        '
        'ContextMenuStrip4
        '
        Me.ContextMenuStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem7, Me.ToolStripMenuItem8, Me.ToolStripMenuItem9, Me.ToolStripMenuItem10, Me.ToolStripMenuItem11, Me.ToolStripMenuItem12})
        Me.ContextMenuStrip4.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip4.ShowImageMargin = False
        Me.ContextMenuStrip4.Size = New System.Drawing.Size(126, 136)
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem7.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(125, 22)
        Me.ToolStripMenuItem7.Text = "1. Uном=230В"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(125, 22)
        Me.ToolStripMenuItem8.Text = "2. Uном=400В"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(125, 22)
        Me.ToolStripMenuItem9.Text = "3. Uном=6кВ"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(125, 22)
        Me.ToolStripMenuItem10.Text = "4. Uном=10кВ"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem11.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(125, 22)
        Me.ToolStripMenuItem11.Text = "5. Uном=20кВ"
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem12.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(125, 22)
        Me.ToolStripMenuItem12.Text = "6. Uном=35кВ"
        '
        'ContextMenuStrip8
        '
        Me.ContextMenuStrip8.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem19, Me.ToolStripMenuItem20})
        Me.ContextMenuStrip8.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip8.Size = New System.Drawing.Size(156, 48)
        '
        'ToolStripMenuItem19
        '
        Me.ToolStripMenuItem19.Image = CType(resources.GetObject("ToolStripMenuItem19.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem19.Name = "ToolStripMenuItem19"
        Me.ToolStripMenuItem19.Size = New System.Drawing.Size(155, 22)
        Me.ToolStripMenuItem19.Text = "Добавить цепь"
        '
        'ToolStripMenuItem20
        '
        Me.ToolStripMenuItem20.Image = CType(resources.GetObject("ToolStripMenuItem20.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem20.Name = "ToolStripMenuItem20"
        Me.ToolStripMenuItem20.Size = New System.Drawing.Size(155, 22)
        Me.ToolStripMenuItem20.Text = "Удалить цепь"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(149, 26)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Image = CType(resources.GetObject("ToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(148, 22)
        Me.ToolStripMenuItem1.Text = "Информация"
        '
        'ContextMenuStrip21
        '
        Me.ContextMenuStrip21.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip21.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem40, Me.ToolStripMenuItem41, Me.ToolStripMenuItem42, Me.ToolStripMenuItem43})
        Me.ContextMenuStrip21.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip21.Size = New System.Drawing.Size(162, 92)
        '
        'ToolStripMenuItem40
        '
        Me.ToolStripMenuItem40.Name = "ToolStripMenuItem40"
        Me.ToolStripMenuItem40.Size = New System.Drawing.Size(161, 22)
        Me.ToolStripMenuItem40.Text = "1. Зона I = 5.75"
        '
        'ToolStripMenuItem41
        '
        Me.ToolStripMenuItem41.Name = "ToolStripMenuItem41"
        Me.ToolStripMenuItem41.Size = New System.Drawing.Size(161, 22)
        Me.ToolStripMenuItem41.Text = "2. Зона II = 4.0"
        '
        'ToolStripMenuItem42
        '
        Me.ToolStripMenuItem42.Name = "ToolStripMenuItem42"
        Me.ToolStripMenuItem42.Size = New System.Drawing.Size(161, 22)
        Me.ToolStripMenuItem42.Text = "3. Зона III = 2.25"
        '
        'ToolStripMenuItem43
        '
        Me.ToolStripMenuItem43.Name = "ToolStripMenuItem43"
        Me.ToolStripMenuItem43.Size = New System.Drawing.Size(161, 22)
        Me.ToolStripMenuItem43.Text = "3. Зона IV = 1.75"
        '
        'ContextMenuStrip6
        '
        Me.ContextMenuStrip6.AutoSize = False
        Me.ContextMenuStrip6.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ContextMenuStrip6.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem15})
        Me.ContextMenuStrip6.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Table
        Me.ContextMenuStrip6.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip6.ShowImageMargin = False
        Me.ContextMenuStrip6.Size = New System.Drawing.Size(150, 27)
        '
        'ToolStripMenuItem15
        '
        Me.ToolStripMenuItem15.AutoSize = False
        Me.ToolStripMenuItem15.BackColor = System.Drawing.Color.Green
        Me.ToolStripMenuItem15.ForeColor = System.Drawing.Color.White
        Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        Me.ToolStripMenuItem15.Size = New System.Drawing.Size(150, 22)
        Me.ToolStripMenuItem15.Text = "     ПРОНУМЕРОВАТЬ"
        Me.ToolStripMenuItem15.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.ToolStripMenuItem15.ToolTipText = "Заменить"
        '
        'ContextMenuStrip12
        '
        Me.ContextMenuStrip12.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem22, Me.ToolStripMenuItem23})
        Me.ContextMenuStrip12.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip12.Size = New System.Drawing.Size(411, 52)
        '
        'ToolStripMenuItem22
        '
        Me.ToolStripMenuItem22.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToolStripMenuItem22.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripMenuItem22.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem22.Name = "ToolStripMenuItem22"
        Me.ToolStripMenuItem22.Size = New System.Drawing.Size(410, 24)
        Me.ToolStripMenuItem22.Text = "I. Допустимое напряжение, МПа (ПУЭ т.2.5.7)"
        '
        'ToolStripMenuItem23
        '
        Me.ToolStripMenuItem23.BackColor = System.Drawing.Color.Green
        Me.ToolStripMenuItem23.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripMenuItem23.ForeColor = System.Drawing.Color.White
        Me.ToolStripMenuItem23.Name = "ToolStripMenuItem23"
        Me.ToolStripMenuItem23.Size = New System.Drawing.Size(410, 24)
        Me.ToolStripMenuItem23.Text = "II. Тяжение провода, кН"
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'Form200
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.Green
        Me.ClientSize = New System.Drawing.Size(1484, 712)
        Me.Controls.Add(Me.TabControl2)
        Me.ForeColor = System.Drawing.Color.White
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "Form200"
        Me.Text = "Предварительная спецификация"
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TabControl9.ResumeLayout(False)
        Me.TabPage31.ResumeLayout(False)
        Me.SplitContainer5.Panel1.ResumeLayout(False)
        Me.SplitContainer5.Panel1.PerformLayout()
        Me.SplitContainer5.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer5.ResumeLayout(False)
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer4.ResumeLayout(False)
        CType(Me.DataGridView6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView23, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip9.ResumeLayout(False)
        Me.TabControl8.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip16.ResumeLayout(False)
        Me.TabPage29.ResumeLayout(False)
        Me.TabPage29.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.DataGridView60, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip14.ResumeLayout(False)
        Me.ToolStrip14.PerformLayout()
        CType(Me.DataGridView40, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage30.ResumeLayout(False)
        Me.TabPage30.PerformLayout()
        CType(Me.DataGridView400, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip17.ResumeLayout(False)
        Me.TabPage32.ResumeLayout(False)
        Me.SplitContainer14.Panel1.ResumeLayout(False)
        Me.SplitContainer14.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer14, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer14.ResumeLayout(False)
        CType(Me.DataGridView10K, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip10.ResumeLayout(False)
        Me.ToolStrip10.PerformLayout()
        Me.SplitContainer15.Panel1.ResumeLayout(False)
        Me.SplitContainer15.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer15, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer15.ResumeLayout(False)
        CType(Me.DataGridView30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView100K, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip13.ResumeLayout(False)
        Me.ContextMenuStrip14.ResumeLayout(False)
        Me.ContextMenuStrip15.ResumeLayout(False)
        CType(Me.PictureBox72, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip15.ResumeLayout(False)
        Me.ToolStrip15.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        CType(Me.DataGridView500, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip90.ResumeLayout(False)
        CType(Me.DataGridView5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip19.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.ToolStrip4.ResumeLayout(False)
        Me.ToolStrip4.PerformLayout()
        Me.TabPage33.ResumeLayout(False)
        CType(Me.DataGridView330, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip180.ResumeLayout(False)
        CType(Me.DataGridView33, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip18.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.ToolStrip16.ResumeLayout(False)
        Me.ToolStrip16.PerformLayout()
        Me.ToolStrip3.ResumeLayout(False)
        Me.ToolStrip3.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip5.ResumeLayout(False)
        Me.TableLayoutPanel16.ResumeLayout(False)
        Me.TableLayoutPanel16.PerformLayout()
        Me.TableLayoutPanel15.ResumeLayout(False)
        Me.TableLayoutPanel15.PerformLayout()
        Me.TableLayoutPanel14.ResumeLayout(False)
        Me.TableLayoutPanel14.PerformLayout()
        Me.TableLayoutPanel13.ResumeLayout(False)
        Me.TableLayoutPanel13.PerformLayout()
        Me.TableLayoutPanel12.ResumeLayout(False)
        Me.TableLayoutPanel12.PerformLayout()
        Me.TableLayoutPanel11.ResumeLayout(False)
        Me.TableLayoutPanel11.PerformLayout()
        Me.TableLayoutPanel10.ResumeLayout(False)
        Me.TableLayoutPanel10.PerformLayout()
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel8.PerformLayout()
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.ContextMenuStrip50.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ContextMenuStrip7.ResumeLayout(False)
        Me.ContextMenuStrip3.ResumeLayout(False)
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.ContextMenuStrip4.ResumeLayout(False)
        Me.ContextMenuStrip8.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ContextMenuStrip21.ResumeLayout(False)
        Me.ContextMenuStrip6.ResumeLayout(False)
        Me.ContextMenuStrip12.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
