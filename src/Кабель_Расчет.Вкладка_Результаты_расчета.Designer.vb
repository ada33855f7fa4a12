Partial Class Кабель_Расчет
    Inherits System.Windows.Forms.Form

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim DataGridViewCellStyle301 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle302 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle303 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle304 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle305 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle306 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle307 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle308 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle309 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle310 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle311 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TableLayoutPanel24.Name = "TableLayoutPanel24"
        Me.TableLayoutPanel24.RowCount = 1
        Me.TableLayoutPanel24.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel24.Size = New System.Drawing.Size(936, 30)
        Me.TableLayoutPanel24.TabIndex = 37
        '
        'TextBox504
        '
        Me.TextBox504.BackColor = System.Drawing.Color.White
        Me.TextBox504.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox504.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox504.ForeColor = System.Drawing.Color.Black
        Me.TextBox504.Location = New System.Drawing.Point(858, 2)
        Me.TextBox504.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBox504.Name = "TextBox504"
        Me.TextBox504.Size = New System.Drawing.Size(76, 26)
        Me.TextBox504.TabIndex = 11
        Me.TextBox504.Text = "0"
        Me.TextBox504.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label27.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.White
        Me.Label27.Location = New System.Drawing.Point(2, 2)
        Me.Label27.Margin = New System.Windows.Forms.Padding(2)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(468, 26)
        Me.Label27.TabIndex = 10
        Me.Label27.Text = "Удельное термическое сопротивление грунта (ргрунт), К*м/Вт:"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel23
        '
        Me.TableLayoutPanel23.ColumnCount = 2
        Me.TableLayoutPanel23.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel23.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel23.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel23.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel23.Controls.Add(Me.TextBox503, 1, 0)
        Me.TableLayoutPanel23.Controls.Add(Me.Label26, 0, 0)
        Me.TableLayoutPanel23.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel23.Location = New System.Drawing.Point(5, 81)
        Me.TableLayoutPanel23.Name = "TableLayoutPanel23"
        Me.TableLayoutPanel23.RowCount = 1
        Me.TableLayoutPanel23.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel23.Size = New System.Drawing.Size(936, 30)
        Me.TableLayoutPanel23.TabIndex = 36
        '
        'TextBox503
        '
        Me.TextBox503.BackColor = System.Drawing.Color.White
        Me.TextBox503.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox503.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox503.ForeColor = System.Drawing.Color.Black
        Me.TextBox503.Location = New System.Drawing.Point(858, 2)
        Me.TextBox503.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBox503.Name = "TextBox503"
        Me.TextBox503.Size = New System.Drawing.Size(76, 26)
        Me.TextBox503.TabIndex = 9
        Me.TextBox503.Text = "0"
        Me.TextBox503.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label26.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.White
        Me.Label26.Location = New System.Drawing.Point(2, 2)
        Me.Label26.Margin = New System.Windows.Forms.Padding(2)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(744, 26)
        Me.Label26.TabIndex = 8
        Me.Label26.Text = "Удельное термическое сопротивление среды внутри футляра - бетон-0.8, ПГС-1.2 (рср" &
    ".футл), К*м/Вт:"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel22
        '
        Me.TableLayoutPanel22.ColumnCount = 2
        Me.TableLayoutPanel22.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel22.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel22.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel22.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel22.Controls.Add(Me.TextBox502, 1, 0)
        Me.TableLayoutPanel22.Controls.Add(Me.Label25, 0, 0)
        Me.TableLayoutPanel22.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel22.Location = New System.Drawing.Point(5, 51)
        Me.TableLayoutPanel22.Name = "TableLayoutPanel22"
        Me.TableLayoutPanel22.RowCount = 1
        Me.TableLayoutPanel22.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel22.Size = New System.Drawing.Size(936, 30)
        Me.TableLayoutPanel22.TabIndex = 35
        '
        'TextBox502
        '
        Me.TextBox502.BackColor = System.Drawing.Color.White
        Me.TextBox502.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox502.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox502.ForeColor = System.Drawing.Color.Black
        Me.TextBox502.Location = New System.Drawing.Point(858, 2)
        Me.TextBox502.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBox502.Name = "TextBox502"
        Me.TextBox502.Size = New System.Drawing.Size(76, 26)
        Me.TextBox502.TabIndex = 7
        Me.TextBox502.Text = "0"
        Me.TextBox502.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label25.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.White
        Me.Label25.Location = New System.Drawing.Point(2, 2)
        Me.Label25.Margin = New System.Windows.Forms.Padding(2)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(463, 26)
        Me.Label25.TabIndex = 6
        Me.Label25.Text = "Температура воздуха в тоннеле (Qвозд), (обычно +40 гр.С), гр.С:"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel21
        '
        Me.TableLayoutPanel21.ColumnCount = 2
        Me.TableLayoutPanel21.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel21.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel21.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel21.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel21.Controls.Add(Me.TextBox501, 1, 0)
        Me.TableLayoutPanel21.Controls.Add(Me.Label39, 0, 0)
        Me.TableLayoutPanel21.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel21.Location = New System.Drawing.Point(5, 21)
        Me.TableLayoutPanel21.Name = "TableLayoutPanel21"
        Me.TableLayoutPanel21.RowCount = 1
        Me.TableLayoutPanel21.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel21.Size = New System.Drawing.Size(936, 30)
        Me.TableLayoutPanel21.TabIndex = 34
        '
        'TextBox501
        '
        Me.TextBox501.BackColor = System.Drawing.Color.White
        Me.TextBox501.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox501.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox501.ForeColor = System.Drawing.Color.Black
        Me.TextBox501.Location = New System.Drawing.Point(858, 2)
        Me.TextBox501.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBox501.Name = "TextBox501"
        Me.TextBox501.Size = New System.Drawing.Size(76, 26)
        Me.TextBox501.TabIndex = 5
        Me.TextBox501.Text = "0"
        Me.TextBox501.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label39.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label39.ForeColor = System.Drawing.Color.White
        Me.Label39.Location = New System.Drawing.Point(2, 2)
        Me.Label39.Margin = New System.Windows.Forms.Padding(2)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(700, 26)
        Me.Label39.TabIndex = 4
        Me.Label39.Text = "Температура окружающей среды (Qокр.ср) (для Москвы +15, для теплосети прибавить +" &
    "5), гр.С:"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox8
        '
        Me.GroupBox8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.GroupBox8.Controls.Add(Me.ComboBox509)
        Me.GroupBox8.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox8.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) _
                Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox8.ForeColor = System.Drawing.Color.White
        Me.GroupBox8.Location = New System.Drawing.Point(3, 444)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Padding = New System.Windows.Forms.Padding(5)
        Me.GroupBox8.Size = New System.Drawing.Size(946, 60)
        Me.GroupBox8.TabIndex = 19
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Среда между кабелем и каналом (трубой):"
        '
        'ComboBox509
        '
        Me.ComboBox509.BackColor = System.Drawing.Color.White
        Me.ComboBox509.Dock = System.Windows.Forms.DockStyle.Top
        Me.ComboBox509.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox509.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox509.ForeColor = System.Drawing.Color.Black
        Me.ComboBox509.FormattingEnabled = True
        Me.ComboBox509.Items.AddRange(New Object() {"1. В металлическом трубопроводе", "2. В волокнистом канале в воздухе", "3. В волокнистом канале в бетоне", "4. В асбоцементе: канал в воздухе", "5. В асбоцементе: канал в бетоне", "6. Газонаполненный кабель в трубе", "7. Маслонаполненный кабель в трубе", "8. Пластмассовые каналы", "9. Керамические каналы"})
        Me.ComboBox509.Location = New System.Drawing.Point(5, 24)
        Me.ComboBox509.Name = "ComboBox509"
        Me.ComboBox509.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox509.Size = New System.Drawing.Size(936, 27)
        Me.ComboBox509.TabIndex = 3
        '
        'GroupBox9
        '
        Me.GroupBox9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.GroupBox9.Controls.Add(Me.TableLayoutPanel28)
        Me.GroupBox9.Controls.Add(Me.ComboBox510)
        Me.GroupBox9.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox9.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) _
                Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox9.ForeColor = System.Drawing.Color.White
        Me.GroupBox9.Location = New System.Drawing.Point(3, 504)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Padding = New System.Windows.Forms.Padding(5)
        Me.GroupBox9.Size = New System.Drawing.Size(946, 90)
        Me.GroupBox9.TabIndex = 18
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Для расчета неадиабатического кооффициента и заземление:"
        '
        'TableLayoutPanel28
        '
        Me.TableLayoutPanel28.ColumnCount = 4
        Me.TableLayoutPanel28.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel28.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel28.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel28.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel28.Controls.Add(Me.Label31, 0, 0)
        Me.TableLayoutPanel28.Controls.Add(Me.Label20, 2, 0)
        Me.TableLayoutPanel28.Controls.Add(Me.TextBox30, 1, 0)
        Me.TableLayoutPanel28.Controls.Add(Me.TextBox90, 3, 0)
        Me.TableLayoutPanel28.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel28.Location = New System.Drawing.Point(5, 51)
        Me.TableLayoutPanel28.Name = "TableLayoutPanel28"
        Me.TableLayoutPanel28.RowCount = 1
        Me.TableLayoutPanel28.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel28.Size = New System.Drawing.Size(936, 30)
        Me.TableLayoutPanel28.TabIndex = 30
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label31.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.White
        Me.Label31.Location = New System.Drawing.Point(2, 2)
        Me.Label31.Margin = New System.Windows.Forms.Padding(2)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(693, 26)
        Me.Label31.TabIndex = 17
        Me.Label31.Text = "Глубина заземлителя на ПС (по конструкциям) / глубина заземляющего провода (в тра" &
    "ншеи), м:"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label20.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.White
        Me.Label20.Location = New System.Drawing.Point(828, 2)
        Me.Label20.Margin = New System.Windows.Forms.Padding(2)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(26, 26)
        Me.Label20.TabIndex = 11
        Me.Label20.Text = "/"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox30
        '
        Me.TextBox30.BackColor = System.Drawing.Color.White
        Me.TextBox30.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox30.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox30.ForeColor = System.Drawing.Color.Black
        Me.TextBox30.Location = New System.Drawing.Point(748, 2)
        Me.TextBox30.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBox30.Name = "TextBox30"
        Me.TextBox30.Size = New System.Drawing.Size(76, 26)
        Me.TextBox30.TabIndex = 14
        Me.TextBox30.Text = "0"
        Me.TextBox30.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox90
        '
        Me.TextBox90.BackColor = System.Drawing.Color.White
        Me.TextBox90.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox90.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox90.ForeColor = System.Drawing.Color.Black
        Me.TextBox90.Location = New System.Drawing.Point(858, 2)
        Me.TextBox90.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBox90.Name = "TextBox90"
        Me.TextBox90.Size = New System.Drawing.Size(76, 26)
        Me.TextBox90.TabIndex = 16
        Me.TextBox90.Text = "0"
        Me.TextBox90.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ComboBox510
        '
        Me.ComboBox510.BackColor = System.Drawing.Color.White
        Me.ComboBox510.Dock = System.Windows.Forms.DockStyle.Top
        Me.ComboBox510.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox510.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox510.ForeColor = System.Drawing.Color.Black
        Me.ComboBox510.FormattingEnabled = True
        Me.ComboBox510.Items.AddRange(New Object() {"1. Для маслонаполненных кабелей", "2. Если провода(экрана) помещены в эструдированную трубку", "3. Для остальных случаев"})
        Me.ComboBox510.Location = New System.Drawing.Point(5, 24)
        Me.ComboBox510.Name = "ComboBox510"
        Me.ComboBox510.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox510.Size = New System.Drawing.Size(936, 27)
        Me.ComboBox510.TabIndex = 3
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.Green
        Me.TabPage2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage2.Controls.Add(Me.TabControl3)
        Me.TabPage2.Location = New System.Drawing.Point(4, 28)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage2.Size = New System.Drawing.Size(976, 645)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Результаты расчёта"
        '
        'TabControl3
        '
        Me.TabControl3.Controls.Add(Me.TabPage8)
        Me.TabControl3.Controls.Add(Me.TabPage9)
        Me.TabControl3.Controls.Add(Me.TabPage10)
        Me.TabControl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl3.Location = New System.Drawing.Point(4, 4)
        Me.TabControl3.Name = "TabControl3"
        Me.TabControl3.SelectedIndex = 0
        Me.TabControl3.Size = New System.Drawing.Size(964, 633)
        Me.TabControl3.TabIndex = 0
        '
        'TabPage8
        '
        Me.TabPage8.BackColor = System.Drawing.Color.Green
        Me.TabPage8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage8.Controls.Add(Me.GroupBox12)
        Me.TabPage8.Location = New System.Drawing.Point(4, 28)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(10)
        Me.TabPage8.Size = New System.Drawing.Size(956, 601)
        Me.TabPage8.TabIndex = 0
        Me.TabPage8.Text = "Основные результаты"
        '
        'GroupBox12
        '
        Me.GroupBox12.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.GroupBox12.Controls.Add(Me.TableLayoutPanel45)
        Me.GroupBox12.Controls.Add(Me.TableLayoutPanel44)
        Me.GroupBox12.Controls.Add(Me.TableLayoutPanel43)
        Me.GroupBox12.Controls.Add(Me.TableLayoutPanel42)
        Me.GroupBox12.Controls.Add(Me.TableLayoutPanel41)
        Me.GroupBox12.Controls.Add(Me.TableLayoutPanel40)
        Me.GroupBox12.Controls.Add(Me.TableLayoutPanel39)
        Me.GroupBox12.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox12.Font = New System.Drawing.Font("Times New Roman", 14.25!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) _
                Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox12.ForeColor = System.Drawing.Color.White
        Me.GroupBox12.Location = New System.Drawing.Point(10, 10)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Padding = New System.Windows.Forms.Padding(10, 3, 5, 5)
        Me.GroupBox12.Size = New System.Drawing.Size(932, 250)
        Me.GroupBox12.TabIndex = 21
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Основные результаты:"
        '
        'TableLayoutPanel45
        '
        Me.TableLayoutPanel45.ColumnCount = 2
        Me.TableLayoutPanel45.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel45.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel45.Controls.Add(Me.Label52, 0, 0)
        Me.TableLayoutPanel45.Controls.Add(Me.TextBox106, 1, 0)
        Me.TableLayoutPanel45.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel45.Location = New System.Drawing.Point(10, 205)
        Me.TableLayoutPanel45.Name = "TableLayoutPanel45"
        Me.TableLayoutPanel45.RowCount = 1
        Me.TableLayoutPanel45.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel45.Size = New System.Drawing.Size(917, 30)
        Me.TableLayoutPanel45.TabIndex = 24
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label52.Font = New System.Drawing.Font("Times New Roman", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label52.ForeColor = System.Drawing.Color.White
        Me.Label52.Location = New System.Drawing.Point(1, 1)
        Me.Label52.Margin = New System.Windows.Forms.Padding(1)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(525, 28)
        Me.Label52.TabIndex = 16
        Me.Label52.Text = "7. Результирующая ЭДС на экране в нормальном режиме, В"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox106
        '
        Me.TextBox106.BackColor = System.Drawing.Color.White
        Me.TextBox106.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox106.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox106.ForeColor = System.Drawing.Color.Black
        Me.TextBox106.Location = New System.Drawing.Point(819, 2)
        Me.TextBox106.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBox106.Name = "TextBox106"
        Me.TextBox106.ReadOnly = True
        Me.TextBox106.Size = New System.Drawing.Size(96, 26)
        Me.TextBox106.TabIndex = 17
        Me.TextBox106.Text = "0"
        Me.TextBox106.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TableLayoutPanel44
        '
        Me.TableLayoutPanel44.ColumnCount = 2
        Me.TableLayoutPanel44.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel44.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel44.Controls.Add(Me.Label53, 0, 0)
        Me.TableLayoutPanel44.Controls.Add(Me.TextBox105, 1, 0)
        Me.TableLayoutPanel44.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel44.Location = New System.Drawing.Point(10, 175)
        Me.TableLayoutPanel44.Name = "TableLayoutPanel44"
        Me.TableLayoutPanel44.RowCount = 1
        Me.TableLayoutPanel44.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel44.Size = New System.Drawing.Size(917, 30)
        Me.TableLayoutPanel44.TabIndex = 23
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label53.Font = New System.Drawing.Font("Times New Roman", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label53.ForeColor = System.Drawing.Color.White
        Me.Label53.Location = New System.Drawing.Point(1, 1)
        Me.Label53.Margin = New System.Windows.Forms.Padding(1)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(528, 28)
        Me.Label53.TabIndex = 14
        Me.Label53.Text = "6. Максимально допустимый ток КЗ для экрана кабеля, кА:"
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox105
        '
        Me.TextBox105.BackColor = System.Drawing.Color.White
        Me.TextBox105.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox105.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox105.ForeColor = System.Drawing.Color.Black
        Me.TextBox105.Location = New System.Drawing.Point(819, 2)
        Me.TextBox105.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBox105.Name = "TextBox105"
        Me.TextBox105.ReadOnly = True
        Me.TextBox105.Size = New System.Drawing.Size(96, 26)
        Me.TextBox105.TabIndex = 15
        Me.TextBox105.Text = "0"
        Me.TextBox105.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TableLayoutPanel43
        '
        Me.TableLayoutPanel43.ColumnCount = 2
        Me.TableLayoutPanel43.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel43.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel43.Controls.Add(Me.Label54, 0, 0)
        Me.TableLayoutPanel43.Controls.Add(Me.TextBox104, 1, 0)
        Me.TableLayoutPanel43.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel43.Location = New System.Drawing.Point(10, 145)
        Me.TableLayoutPanel43.Name = "TableLayoutPanel43"
        Me.TableLayoutPanel43.RowCount = 1
        Me.TableLayoutPanel43.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel43.Size = New System.Drawing.Size(917, 30)
        Me.TableLayoutPanel43.TabIndex = 22
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label54.Font = New System.Drawing.Font("Times New Roman", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label54.ForeColor = System.Drawing.Color.White
        Me.Label54.Location = New System.Drawing.Point(1, 1)
        Me.Label54.Margin = New System.Windows.Forms.Padding(1)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(521, 28)
        Me.Label54.TabIndex = 12
        Me.Label54.Text = "5. Максимально допустимый ток КЗ для жилы кабеля, кА:"
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox104
        '
        Me.TextBox104.BackColor = System.Drawing.Color.White
        Me.TextBox104.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox104.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox104.ForeColor = System.Drawing.Color.Black
        Me.TextBox104.Location = New System.Drawing.Point(819, 2)
        Me.TextBox104.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBox104.Name = "TextBox104"
        Me.TextBox104.ReadOnly = True
        Me.TextBox104.Size = New System.Drawing.Size(96, 26)
        Me.TextBox104.TabIndex = 13
        Me.TextBox104.Text = "0"
        Me.TextBox104.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TableLayoutPanel42
        '
        Me.TableLayoutPanel42.ColumnCount = 2
        Me.TableLayoutPanel42.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel42.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel42.Controls.Add(Me.Label55, 0, 0)
        Me.TableLayoutPanel42.Controls.Add(Me.TextBox103, 1, 0)
        Me.TableLayoutPanel42.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel42.Location = New System.Drawing.Point(10, 115)
        Me.TableLayoutPanel42.Name = "TableLayoutPanel42"
        Me.TableLayoutPanel42.RowCount = 1
        Me.TableLayoutPanel42.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel42.Size = New System.Drawing.Size(917, 30)
        Me.TableLayoutPanel42.TabIndex = 21
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label55.Font = New System.Drawing.Font("Times New Roman", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label55.ForeColor = System.Drawing.Color.White
        Me.Label55.Location = New System.Drawing.Point(1, 1)
        Me.Label55.Margin = New System.Windows.Forms.Padding(1)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(501, 28)
        Me.Label55.TabIndex = 10
        Me.Label55.Text = "4. Температура экрана кабеля при протекании Iж, гр.С:"
        Me.Label55.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox103
        '
        Me.TextBox103.BackColor = System.Drawing.Color.White
        Me.TextBox103.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox103.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox103.ForeColor = System.Drawing.Color.Black
        Me.TextBox103.Location = New System.Drawing.Point(819, 2)
        Me.TextBox103.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBox103.Name = "TextBox103"
        Me.TextBox103.ReadOnly = True
        Me.TextBox103.Size = New System.Drawing.Size(96, 26)
        Me.TextBox103.TabIndex = 11
        Me.TextBox103.Text = "0"
        Me.TextBox103.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TableLayoutPanel41
        '
        Me.TableLayoutPanel41.ColumnCount = 2
        Me.TableLayoutPanel41.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel41.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel41.Controls.Add(Me.Label56, 0, 0)
        Me.TableLayoutPanel41.Controls.Add(Me.TextBox102, 1, 0)
        Me.TableLayoutPanel41.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel41.Location = New System.Drawing.Point(10, 85)
        Me.TableLayoutPanel41.Name = "TableLayoutPanel41"
        Me.TableLayoutPanel41.RowCount = 1
        Me.TableLayoutPanel41.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel41.Size = New System.Drawing.Size(917, 30)
        Me.TableLayoutPanel41.TabIndex = 20
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label56.Font = New System.Drawing.Font("Times New Roman", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label56.ForeColor = System.Drawing.Color.White
        Me.Label56.Location = New System.Drawing.Point(1, 1)
        Me.Label56.Margin = New System.Windows.Forms.Padding(1)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(494, 28)
        Me.Label56.TabIndex = 8
        Me.Label56.Text = "3. Температура жилы кабеля при протекании Iж, гр.С:"
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox102
        '
        Me.TextBox102.BackColor = System.Drawing.Color.White
        Me.TextBox102.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox102.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox102.ForeColor = System.Drawing.Color.Black
        Me.TextBox102.Location = New System.Drawing.Point(819, 2)
        Me.TextBox102.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBox102.Name = "TextBox102"
        Me.TextBox102.ReadOnly = True
        Me.TextBox102.Size = New System.Drawing.Size(96, 26)
        Me.TextBox102.TabIndex = 9
        Me.TextBox102.Text = "0"
        Me.TextBox102.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TableLayoutPanel40
        '
        Me.TableLayoutPanel40.ColumnCount = 2
        Me.TableLayoutPanel40.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel40.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel40.Controls.Add(Me.Label57, 0, 0)
        Me.TableLayoutPanel40.Controls.Add(Me.TextBox101, 1, 0)
        Me.TableLayoutPanel40.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel40.Location = New System.Drawing.Point(10, 55)
        Me.TableLayoutPanel40.Name = "TableLayoutPanel40"
        Me.TableLayoutPanel40.RowCount = 1
        Me.TableLayoutPanel40.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel40.Size = New System.Drawing.Size(917, 30)
        Me.TableLayoutPanel40.TabIndex = 19
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label57.Font = New System.Drawing.Font("Times New Roman", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label57.ForeColor = System.Drawing.Color.White
        Me.Label57.Location = New System.Drawing.Point(1, 1)
        Me.Label57.Margin = New System.Windows.Forms.Padding(1)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(461, 28)
        Me.Label57.TabIndex = 6
        Me.Label57.Text = "2. Длительно допустимый ток кабельной линии, А:"
        Me.Label57.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox101
        '
        Me.TextBox101.BackColor = System.Drawing.Color.White
        Me.TextBox101.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox101.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox101.ForeColor = System.Drawing.Color.Black
        Me.TextBox101.Location = New System.Drawing.Point(819, 2)
        Me.TextBox101.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBox101.Name = "TextBox101"
        Me.TextBox101.ReadOnly = True
        Me.TextBox101.Size = New System.Drawing.Size(96, 26)
        Me.TextBox101.TabIndex = 7
        Me.TextBox101.Text = "0"
        Me.TextBox101.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TableLayoutPanel39
        '
        Me.TableLayoutPanel39.ColumnCount = 2
        Me.TableLayoutPanel39.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel39.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel39.Controls.Add(Me.Label58, 0, 0)
        Me.TableLayoutPanel39.Controls.Add(Me.TextBox100, 1, 0)
        Me.TableLayoutPanel39.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel39.Location = New System.Drawing.Point(10, 25)
        Me.TableLayoutPanel39.Name = "TableLayoutPanel39"
        Me.TableLayoutPanel39.RowCount = 1
        Me.TableLayoutPanel39.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel39.Size = New System.Drawing.Size(917, 30)
        Me.TableLayoutPanel39.TabIndex = 18
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label58.Font = New System.Drawing.Font("Times New Roman", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label58.ForeColor = System.Drawing.Color.White
        Me.Label58.Location = New System.Drawing.Point(1, 1)
        Me.Label58.Margin = New System.Windows.Forms.Padding(1)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(348, 28)
        Me.Label58.TabIndex = 4
        Me.Label58.Text = "1. Расчетный ток кабельной линии, А:"
        Me.Label58.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox100
        '
        Me.TextBox100.BackColor = System.Drawing.Color.White
        Me.TextBox100.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox100.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox100.ForeColor = System.Drawing.Color.Black
        Me.TextBox100.Location = New System.Drawing.Point(819, 2)
        Me.TextBox100.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBox100.Name = "TextBox100"
        Me.TextBox100.ReadOnly = True
        Me.TextBox100.Size = New System.Drawing.Size(96, 26)
        Me.TextBox100.TabIndex = 5
        Me.TextBox100.Text = "100"
        Me.TextBox100.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TabPage9
        '
        Me.TabPage9.BackColor = System.Drawing.Color.Green
        Me.TabPage9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage9.Controls.Add(Me.SplitContainer2)
        Me.TabPage9.Location = New System.Drawing.Point(4, 28)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage9.Size = New System.Drawing.Size(956, 601)
        Me.TabPage9.TabIndex = 1
        Me.TabPage9.Text = "Длины транспозиции и напряжение на экране"
        '
        'SplitContainer2
        '
        Me.SplitContainer2.BackColor = System.Drawing.Color.White
        Me.SplitContainer2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer2.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.BackColor = System.Drawing.Color.Green
        Me.SplitContainer2.Panel1.Controls.Add(Me.DataGridView100)
        Me.SplitContainer2.Panel1.Controls.Add(Me.ToolStrip6)
        Me.SplitContainer2.Panel1.Padding = New System.Windows.Forms.Padding(3)
        Me.SplitContainer2.Panel1MinSize = 230
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.BackColor = System.Drawing.Color.Green
        Me.SplitContainer2.Panel2.Controls.Add(Me.DataGridView101)
        Me.SplitContainer2.Panel2.Controls.Add(Me.ToolStrip5)
        Me.SplitContainer2.Panel2.Padding = New System.Windows.Forms.Padding(3)
        Me.SplitContainer2.Panel2MinSize = 300
        Me.SplitContainer2.Size = New System.Drawing.Size(946, 591)
        Me.SplitContainer2.SplitterDistance = 300
        Me.SplitContainer2.SplitterWidth = 3
        Me.SplitContainer2.TabIndex = 12
        '
        'DataGridView100
        '
        Me.DataGridView100.AllowUserToAddRows = False
        Me.DataGridView100.AllowUserToDeleteRows = False
        Me.DataGridView100.AllowUserToResizeColumns = False
        Me.DataGridView100.AllowUserToResizeRows = False
        Me.DataGridView100.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DataGridView100.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle301.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle301.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle301.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle301.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle301.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle301.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle301.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView100.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle301
        Me.DataGridView100.ColumnHeadersHeight = 27
        Me.DataGridView100.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView100.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn10})
        Me.DataGridView100.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView100.GridColor = System.Drawing.Color.Gray
        Me.DataGridView100.Location = New System.Drawing.Point(3, 3)
        Me.DataGridView100.Name = "DataGridView100"
        Me.DataGridView100.RowHeadersVisible = False
        Me.DataGridView100.RowHeadersWidth = 10
        Me.DataGridView100.Size = New System.Drawing.Size(290, 551)
        Me.DataGridView100.TabIndex = 74
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle302.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle302.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle302.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle302.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle302.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn7.DefaultCellStyle = DataGridViewCellStyle302
        Me.DataGridViewTextBoxColumn7.DividerWidth = 1
        Me.DataGridViewTextBoxColumn7.HeaderText = "N т.т."
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn7.ToolTipText = "L(Nтранспозиции/секции)"
        '
        'DataGridViewTextBoxColumn9
        '
        DataGridViewCellStyle303.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle303.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle303.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle303.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle303.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn9.DefaultCellStyle = DataGridViewCellStyle303
        Me.DataGridViewTextBoxColumn9.HeaderText = "Значение"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        Me.DataGridViewTextBoxColumn9.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn9.Width = 110
        '
        'DataGridViewTextBoxColumn10
        '
        DataGridViewCellStyle304.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle304.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle304.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle304.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle304.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn10.DefaultCellStyle = DataGridViewCellStyle304
        Me.DataGridViewTextBoxColumn10.DividerWidth = 1
        Me.DataGridViewTextBoxColumn10.HeaderText = "Ед.изм."
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.ReadOnly = True
        Me.DataGridViewTextBoxColumn10.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn10.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn10.ToolTipText = "Единица измерения"
        Me.DataGridViewTextBoxColumn10.Width = 75
        '
        'ToolStrip6
        '
        Me.ToolStrip6.AutoSize = False
        Me.ToolStrip6.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ToolStrip6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip6.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip6.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel5, Me.ToolStripLabel6})
        Me.ToolStrip6.Location = New System.Drawing.Point(3, 554)
        Me.ToolStrip6.Name = "ToolStrip6"
        Me.ToolStrip6.Padding = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.ToolStrip6.Size = New System.Drawing.Size(290, 30)
        Me.ToolStrip6.TabIndex = 73
        Me.ToolStrip6.Text = "ToolStrip6"
        '
        'ToolStripLabel5
        '
        Me.ToolStripLabel5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripLabel5.ForeColor = System.Drawing.Color.White
        Me.ToolStripLabel5.Name = "ToolStripLabel5"
        Me.ToolStripLabel5.Size = New System.Drawing.Size(0, 27)
        '
        'ToolStripLabel6
        '
        Me.ToolStripLabel6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripLabel6.ForeColor = System.Drawing.Color.White
        Me.ToolStripLabel6.Name = "ToolStripLabel6"
        Me.ToolStripLabel6.Size = New System.Drawing.Size(163, 27)
        Me.ToolStripLabel6.Text = "Суммарное значение = 0 м"
        '
        'DataGridView101
        '
        Me.DataGridView101.AllowUserToAddRows = False
        Me.DataGridView101.AllowUserToDeleteRows = False
        Me.DataGridView101.AllowUserToResizeColumns = False
        Me.DataGridView101.AllowUserToResizeRows = False
        Me.DataGridView101.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DataGridView101.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle305.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle305.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle305.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle305.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle305.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle305.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle305.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView101.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle305
        Me.DataGridView101.ColumnHeadersHeight = 27
        Me.DataGridView101.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView101.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn11, Me.DataGridViewTextBoxColumn12, Me.DataGridViewTextBoxColumn15, Me.DataGridViewTextBoxColumn16, Me.DataGridViewTextBoxColumn17, Me.DataGridViewTextBoxColumn18})
        Me.DataGridView101.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView101.GridColor = System.Drawing.Color.Gray
        Me.DataGridView101.Location = New System.Drawing.Point(3, 3)
        Me.DataGridView101.Name = "DataGridView101"
        Me.DataGridView101.RowHeadersVisible = False
        Me.DataGridView101.RowHeadersWidth = 10
        Me.DataGridView101.Size = New System.Drawing.Size(633, 551)
        Me.DataGridView101.TabIndex = 73
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle306.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle306.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn11.DefaultCellStyle = DataGridViewCellStyle306
        Me.DataGridViewTextBoxColumn11.DividerWidth = 1
        Me.DataGridViewTextBoxColumn11.HeaderText = "Uэкр(Nтрансп/секции)"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.ReadOnly = True
        Me.DataGridViewTextBoxColumn11.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn11.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn12
        '
        DataGridViewCellStyle307.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn12.DefaultCellStyle = DataGridViewCellStyle307
        Me.DataGridViewTextBoxColumn12.HeaderText = "Значение"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.ReadOnly = True
        Me.DataGridViewTextBoxColumn12.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn12.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn12.Width = 80
        '
        'DataGridViewTextBoxColumn15
        '
        DataGridViewCellStyle308.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn15.DefaultCellStyle = DataGridViewCellStyle308
        Me.DataGridViewTextBoxColumn15.DividerWidth = 1
        Me.DataGridViewTextBoxColumn15.HeaderText = "Ед.изм"
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.ReadOnly = True
        Me.DataGridViewTextBoxColumn15.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn15.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn15.Width = 65
        '
        'DataGridViewTextBoxColumn16
        '
        DataGridViewCellStyle309.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle309.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn16.DefaultCellStyle = DataGridViewCellStyle309
        Me.DataGridViewTextBoxColumn16.DividerWidth = 1
        Me.DataGridViewTextBoxColumn16.HeaderText = "UэкрКЗ(Nтр/сек)"
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.ReadOnly = True
        Me.DataGridViewTextBoxColumn16.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn16.Width = 170
        '
        'DataGridViewTextBoxColumn17
        '
        DataGridViewCellStyle310.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle310.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn17.DefaultCellStyle = DataGridViewCellStyle310
        Me.DataGridViewTextBoxColumn17.HeaderText = "Значение"
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.ReadOnly = True
        Me.DataGridViewTextBoxColumn17.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn17.Width = 80
        '
        'DataGridViewTextBoxColumn18
        '
        DataGridViewCellStyle311.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle311.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn18.DefaultCellStyle = DataGridViewCellStyle311
        Me.DataGridViewTextBoxColumn18.DividerWidth = 1
        Me.DataGridViewTextBoxColumn18.HeaderText = "Ед.изм"
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn18.ReadOnly = True
        Me.DataGridViewTextBoxColumn18.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn18.Width = 65
        '
        'ToolStrip5
        '
        Me.ToolStrip5.AutoSize = False
        Me.ToolStrip5.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ToolStrip5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip5.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip5.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel4})
        Me.ToolStrip5.Location = New System.Drawing.Point(3, 554)
        Me.ToolStrip5.Name = "ToolStrip5"
        Me.ToolStrip5.Padding = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.ToolStrip5.Size = New System.Drawing.Size(633, 30)
        Me.ToolStrip5.TabIndex = 72
        Me.ToolStrip5.Text = "ToolStrip5"
        '
        'ToolStripLabel4
        '
        Me.ToolStripLabel4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripLabel4.ForeColor = System.Drawing.Color.White
        Me.ToolStripLabel4.Name = "ToolStripLabel4"
        Me.ToolStripLabel4.Size = New System.Drawing.Size(0, 27)
        '
        'TabPage10
        '
        Me.TabPage10.BackColor = System.Drawing.Color.Green
        Me.TabPage10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage10.Controls.Add(Me.GroupBox10)
        Me.TabPage10.Controls.Add(Me.GroupBox11)
        Me.TabPage10.Controls.Add(Me.GroupBox13)
        Me.TabPage10.Location = New System.Drawing.Point(4, 28)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Padding = New System.Windows.Forms.Padding(10)
        Me.TabPage10.Size = New System.Drawing.Size(956, 601)
        Me.TabPage10.TabIndex = 2
        Me.TabPage10.Text = "Прочее"
        '
        'GroupBox10
        '
        Me.GroupBox10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.GroupBox10.Controls.Add(Me.TableLayoutPanel65)
        Me.GroupBox10.Controls.Add(Me.TableLayoutPanel63)
        Me.GroupBox10.Controls.Add(Me.TableLayoutPanel61)
        Me.GroupBox10.Controls.Add(Me.TableLayoutPanel59)
        Me.GroupBox10.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox10.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) _
                Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox10.ForeColor = System.Drawing.Color.White
        Me.GroupBox10.Location = New System.Drawing.Point(260, 195)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(250, 392)
        Me.GroupBox10.TabIndex = 24
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Прокладка в плоскости:"
        '
        'TableLayoutPanel65
        '
        Me.TableLayoutPanel65.ColumnCount = 2
        Me.TableLayoutPanel65.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel65.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.TableLayoutPanel65.Controls.Add(Me.TableLayoutPanel66, 0, 0)
        Me.TableLayoutPanel65.Controls.Add(Me.TextBox308, 1, 0)
        Me.TableLayoutPanel65.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel65.Location = New System.Drawing.Point(3, 196)
        Me.TableLayoutPanel65.Name = "TableLayoutPanel65"
        Me.TableLayoutPanel65.RowCount = 1
        Me.TableLayoutPanel65.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel65.Size = New System.Drawing.Size(244, 58)
        Me.TableLayoutPanel65.TabIndex = 19
        '
        'TableLayoutPanel66
        '
        Me.TableLayoutPanel66.ColumnCount = 1
        Me.TableLayoutPanel66.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel66.Controls.Add(Me.Label34, 0, 0)
        Me.TableLayoutPanel66.Controls.Add(Me.Label33, 0, 1)
        Me.TableLayoutPanel66.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel66.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel66.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel66.Name = "TableLayoutPanel66"
        Me.TableLayoutPanel66.RowCount = 2
        Me.TableLayoutPanel66.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel66.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel66.Size = New System.Drawing.Size(154, 58)
        Me.TableLayoutPanel66.TabIndex = 25
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label34.Font = New System.Drawing.Font("Times New Roman", 14.25!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) _
                Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label34.Location = New System.Drawing.Point(1, 1)
        Me.Label34.Margin = New System.Windows.Forms.Padding(1)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(152, 27)
        Me.Label34.TabIndex = 13
        Me.Label34.Text = "8. (Uэкр.друг)"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label33.Font = New System.Drawing.Font("Times New Roman", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label33.Location = New System.Drawing.Point(1, 30)
        Me.Label33.Margin = New System.Windows.Forms.Padding(1)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(152, 27)
        Me.Label33.TabIndex = 14
        Me.Label33.Text = "(Uэкр.откр)"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox308
        '
        Me.TextBox308.BackColor = System.Drawing.Color.White
    End Sub
End Class
