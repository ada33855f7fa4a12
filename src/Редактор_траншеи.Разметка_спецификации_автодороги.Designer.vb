Partial Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart8()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Редактор_траншеи))
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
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
        Dim DataGridViewCellStyle54 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle55 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle56 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle57 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle58 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle59 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle60 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle61 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle62 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle20.BackColor = System.Drawing.Color.White
        Me.DataGridView2T.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle20
        Me.DataGridView2T.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView2T.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView2T.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle39.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle39.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle39.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle39.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle39.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle39.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle39.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView2T.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle39
        Me.DataGridView2T.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2T.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn21, Me.DataGridViewTextBoxColumn22, Me.DataGridViewCheckBoxColumn1, Me.DataGridViewTextBoxColumn23, Me.DataGridViewTextBoxColumn24, Me.DataGridViewTextBoxColumn25, Me.DataGridViewTextBoxColumn26, Me.DataGridViewTextBoxColumn27, Me.DataGridViewCheckBoxColumn2, Me.DataGridViewImageColumn3, Me.DataGridViewTextBoxColumn28, Me.DataGridViewTextBoxColumn29, Me.Column11, Me.DataGridViewImageColumn4})
        DataGridViewCellStyle40.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle40.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle40.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle40.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle40.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle40.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle40.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView2T.DefaultCellStyle = DataGridViewCellStyle40
        Me.DataGridView2T.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView2T.EnableHeadersVisualStyles = False
        Me.DataGridView2T.GridColor = System.Drawing.Color.Black
        Me.DataGridView2T.Location = New System.Drawing.Point(3, 453)
        Me.DataGridView2T.Name = "DataGridView2T"
        Me.DataGridView2T.RowHeadersVisible = False
        Me.DataGridView2T.RowHeadersWidth = 10
        DataGridViewCellStyle41.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle41.BackColor = System.Drawing.Color.White
        Me.DataGridView2T.RowsDefaultCellStyle = DataGridViewCellStyle41
        Me.DataGridView2T.Size = New System.Drawing.Size(1654, 181)
        Me.DataGridView2T.TabIndex = 116
        '
        'DataGridViewTextBoxColumn21
        '
        DataGridViewCellStyle42.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle42.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle42.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn21.DefaultCellStyle = DataGridViewCellStyle42
        Me.DataGridViewTextBoxColumn21.Frozen = True
        Me.DataGridViewTextBoxColumn21.HeaderText = "№"
        Me.DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        Me.DataGridViewTextBoxColumn21.ReadOnly = True
        Me.DataGridViewTextBoxColumn21.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn21.ToolTipText = "Номер участка"
        Me.DataGridViewTextBoxColumn21.Width = 40
        '
        'DataGridViewTextBoxColumn22
        '
        DataGridViewCellStyle43.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle43.NullValue = Nothing
        Me.DataGridViewTextBoxColumn22.DefaultCellStyle = DataGridViewCellStyle43
        Me.DataGridViewTextBoxColumn22.Frozen = True
        Me.DataGridViewTextBoxColumn22.HeaderText = "Итоговая спецификация"
        Me.DataGridViewTextBoxColumn22.Name = "DataGridViewTextBoxColumn22"
        Me.DataGridViewTextBoxColumn22.ReadOnly = True
        Me.DataGridViewTextBoxColumn22.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn22.ToolTipText = "Наименование позиции"
        Me.DataGridViewTextBoxColumn22.Width = 400
        '
        'DataGridViewCheckBoxColumn1
        '
        Me.DataGridViewCheckBoxColumn1.HeaderText = ""
        Me.DataGridViewCheckBoxColumn1.Name = "DataGridViewCheckBoxColumn1"
        Me.DataGridViewCheckBoxColumn1.ToolTipText = "Использование в спецификации"
        Me.DataGridViewCheckBoxColumn1.Width = 30
        '
        'DataGridViewTextBoxColumn23
        '
        DataGridViewCellStyle44.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn23.DefaultCellStyle = DataGridViewCellStyle44
        Me.DataGridViewTextBoxColumn23.HeaderText = "Sрасч, м2"
        Me.DataGridViewTextBoxColumn23.Name = "DataGridViewTextBoxColumn23"
        Me.DataGridViewTextBoxColumn23.ReadOnly = True
        Me.DataGridViewTextBoxColumn23.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn23.ToolTipText = "Расчетная площадь"
        Me.DataGridViewTextBoxColumn23.Width = 80
        '
        'DataGridViewTextBoxColumn24
        '
        DataGridViewCellStyle45.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn24.DefaultCellStyle = DataGridViewCellStyle45
        Me.DataGridViewTextBoxColumn24.HeaderText = "N, шт."
        Me.DataGridViewTextBoxColumn24.Name = "DataGridViewTextBoxColumn24"
        Me.DataGridViewTextBoxColumn24.ReadOnly = True
        Me.DataGridViewTextBoxColumn24.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn24.ToolTipText = "Количество"
        Me.DataGridViewTextBoxColumn24.Width = 60
        '
        'DataGridViewTextBoxColumn25
        '
        DataGridViewCellStyle46.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn25.DefaultCellStyle = DataGridViewCellStyle46
        Me.DataGridViewTextBoxColumn25.HeaderText = "Ед.изм."
        Me.DataGridViewTextBoxColumn25.Name = "DataGridViewTextBoxColumn25"
        Me.DataGridViewTextBoxColumn25.ReadOnly = True
        Me.DataGridViewTextBoxColumn25.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn25.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn25.ToolTipText = "Единица измерения"
        Me.DataGridViewTextBoxColumn25.Width = 80
        '
        'DataGridViewTextBoxColumn26
        '
        DataGridViewCellStyle47.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn26.DefaultCellStyle = DataGridViewCellStyle47
        Me.DataGridViewTextBoxColumn26.HeaderText = "Через, м"
        Me.DataGridViewTextBoxColumn26.Name = "DataGridViewTextBoxColumn26"
        Me.DataGridViewTextBoxColumn26.ReadOnly = True
        Me.DataGridViewTextBoxColumn26.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn26.ToolTipText = "Количество через определенный участок"
        Me.DataGridViewTextBoxColumn26.Width = 70
        '
        'DataGridViewTextBoxColumn27
        '
        Me.DataGridViewTextBoxColumn27.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle48.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.DataGridViewTextBoxColumn27.DefaultCellStyle = DataGridViewCellStyle48
        Me.DataGridViewTextBoxColumn27.HeaderText = "Объемы работ"
        Me.DataGridViewTextBoxColumn27.Name = "DataGridViewTextBoxColumn27"
        Me.DataGridViewTextBoxColumn27.ReadOnly = True
        Me.DataGridViewTextBoxColumn27.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn27.ToolTipText = "Наименование для объема работ"
        '
        'DataGridViewCheckBoxColumn2
        '
        Me.DataGridViewCheckBoxColumn2.HeaderText = ""
        Me.DataGridViewCheckBoxColumn2.Name = "DataGridViewCheckBoxColumn2"
        Me.DataGridViewCheckBoxColumn2.ToolTipText = "Использование в ведомости объемов"
        Me.DataGridViewCheckBoxColumn2.Width = 30
        '
        'DataGridViewImageColumn3
        '
        DataGridViewCellStyle49.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle49.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle49.NullValue = Nothing
        Me.DataGridViewImageColumn3.DefaultCellStyle = DataGridViewCellStyle49
        Me.DataGridViewImageColumn3.HeaderText = ""
        Me.DataGridViewImageColumn3.Image = CType(resources.GetObject("DataGridViewImageColumn3.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn3.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn3.Name = "DataGridViewImageColumn3"
        Me.DataGridViewImageColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn3.ToolTipText = "Удалить строку"
        Me.DataGridViewImageColumn3.Visible = False
        Me.DataGridViewImageColumn3.Width = 30
        '
        'DataGridViewTextBoxColumn28
        '
        Me.DataGridViewTextBoxColumn28.HeaderText = "Column4"
        Me.DataGridViewTextBoxColumn28.Name = "DataGridViewTextBoxColumn28"
        Me.DataGridViewTextBoxColumn28.Visible = False
        '
        'DataGridViewTextBoxColumn29
        '
        Me.DataGridViewTextBoxColumn29.HeaderText = "Column5"
        Me.DataGridViewTextBoxColumn29.Name = "DataGridViewTextBoxColumn29"
        Me.DataGridViewTextBoxColumn29.Visible = False
        '
        'Column11
        '
        DataGridViewCellStyle50.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle50.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle50.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle50.ForeColor = System.Drawing.Color.Black
        Me.Column11.DefaultCellStyle = DataGridViewCellStyle50
        Me.Column11.HeaderText = "Раздел"
        Me.Column11.Name = "Column11"
        Me.Column11.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column11.ToolTipText = "Раздел спецификации"
        Me.Column11.Width = 250
        '
        'DataGridViewImageColumn4
        '
        Me.DataGridViewImageColumn4.HeaderText = ""
        Me.DataGridViewImageColumn4.Image = CType(resources.GetObject("DataGridViewImageColumn4.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn4.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn4.Name = "DataGridViewImageColumn4"
        Me.DataGridViewImageColumn4.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn4.ToolTipText = "Информация по позиции"
        Me.DataGridViewImageColumn4.Width = 30
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 8
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 180.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.Label87, 7, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label38, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.ComboBox1D, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Button13D, 6, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Button1D, 2, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Button2D, 3, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Button3D, 4, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Button4D, 5, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(1654, 30)
        Me.TableLayoutPanel4.TabIndex = 121
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label87.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label87.ForeColor = System.Drawing.Color.White
        Me.Label87.Location = New System.Drawing.Point(860, 1)
        Me.Label87.Margin = New System.Windows.Forms.Padding(1)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(478, 28)
        Me.Label87.TabIndex = 122
        Me.Label87.Text = "- траншея для прокладки кабеля в трубах (для блока ""Труба"" + дорога)"
        Me.Label87.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label38.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label38.ForeColor = System.Drawing.Color.White
        Me.Label38.Location = New System.Drawing.Point(1, 1)
        Me.Label38.Margin = New System.Windows.Forms.Padding(1)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(150, 28)
        Me.Label38.TabIndex = 0
        Me.Label38.Text = "Название траншеи:"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox1D
        '
        Me.ComboBox1D.BackColor = System.Drawing.Color.White
        Me.ComboBox1D.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox1D.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1D.DropDownWidth = 450
        Me.ComboBox1D.ForeColor = System.Drawing.Color.Black
        Me.ComboBox1D.FormattingEnabled = True
        Me.ComboBox1D.Location = New System.Drawing.Point(181, 1)
        Me.ComboBox1D.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox1D.Name = "ComboBox1D"
        Me.ComboBox1D.Size = New System.Drawing.Size(527, 27)
        Me.ComboBox1D.Sorted = True
        Me.ComboBox1D.TabIndex = 1
        '
        'Button13D
        '
        Me.Button13D.BackgroundImage = CType(resources.GetObject("Button13D.BackgroundImage"), System.Drawing.Image)
        Me.Button13D.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button13D.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button13D.Location = New System.Drawing.Point(830, 1)
        Me.Button13D.Margin = New System.Windows.Forms.Padding(1)
        Me.Button13D.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button13D.Name = "Button13D"
        Me.Button13D.Size = New System.Drawing.Size(27, 27)
        Me.Button13D.TabIndex = 116
        Me.ToolTip1.SetToolTip(Me.Button13D, "Первоначальное состояние траншеи!")
        Me.Button13D.UseVisualStyleBackColor = True
        '
        'Button1D
        '
        Me.Button1D.BackgroundImage = CType(resources.GetObject("Button1D.BackgroundImage"), System.Drawing.Image)
        Me.Button1D.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button1D.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button1D.Location = New System.Drawing.Point(710, 1)
        Me.Button1D.Margin = New System.Windows.Forms.Padding(1)
        Me.Button1D.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button1D.MinimumSize = New System.Drawing.Size(27, 27)
        Me.Button1D.Name = "Button1D"
        Me.Button1D.Size = New System.Drawing.Size(27, 27)
        Me.Button1D.TabIndex = 112
        Me.ToolTip1.SetToolTip(Me.Button1D, "Добавить траншею!")
        Me.Button1D.UseVisualStyleBackColor = True
        '
        'Button2D
        '
        Me.Button2D.BackgroundImage = CType(resources.GetObject("Button2D.BackgroundImage"), System.Drawing.Image)
        Me.Button2D.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button2D.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button2D.Location = New System.Drawing.Point(740, 1)
        Me.Button2D.Margin = New System.Windows.Forms.Padding(1)
        Me.Button2D.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button2D.Name = "Button2D"
        Me.Button2D.Size = New System.Drawing.Size(27, 27)
        Me.Button2D.TabIndex = 109
        Me.ToolTip1.SetToolTip(Me.Button2D, "Сохранить изменения в траншее!")
        Me.Button2D.UseVisualStyleBackColor = True
        '
        'Button3D
        '
        Me.Button3D.BackgroundImage = CType(resources.GetObject("Button3D.BackgroundImage"), System.Drawing.Image)
        Me.Button3D.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button3D.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button3D.Location = New System.Drawing.Point(770, 1)
        Me.Button3D.Margin = New System.Windows.Forms.Padding(1)
        Me.Button3D.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button3D.Name = "Button3D"
        Me.Button3D.Size = New System.Drawing.Size(27, 27)
        Me.Button3D.TabIndex = 110
        Me.ToolTip1.SetToolTip(Me.Button3D, "Сохранить траншею как!")
        Me.Button3D.UseVisualStyleBackColor = True
        '
        'Button4D
        '
        Me.Button4D.BackgroundImage = CType(resources.GetObject("Button4D.BackgroundImage"), System.Drawing.Image)
        Me.Button4D.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button4D.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button4D.Location = New System.Drawing.Point(800, 1)
        Me.Button4D.Margin = New System.Windows.Forms.Padding(1)
        Me.Button4D.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button4D.Name = "Button4D"
        Me.Button4D.Size = New System.Drawing.Size(27, 27)
        Me.Button4D.TabIndex = 111
        Me.ToolTip1.SetToolTip(Me.Button4D, "Удалить траншею!")
        Me.Button4D.UseVisualStyleBackColor = True
        '
        'DataGridView1D
        '
        Me.DataGridView1D.AllowUserToAddRows = False
        Me.DataGridView1D.AllowUserToDeleteRows = False
        Me.DataGridView1D.AllowUserToResizeRows = False
        DataGridViewCellStyle51.BackColor = System.Drawing.Color.White
        Me.DataGridView1D.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle51
        Me.DataGridView1D.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1D.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView1D.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle52.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle52.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle52.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle52.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle52.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle52.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle52.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1D.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle52
        Me.DataGridView1D.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1D.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn30, Me.DataGridViewTextBoxColumn31, Me.DataGridViewTextBoxColumn32, Me.DataGridViewTextBoxColumn33, Me.DataGridViewComboBoxColumn3, Me.DataGridViewTextBoxColumn34, Me.DataGridViewTextBoxColumn35, Me.DataGridViewImageColumn5, Me.DataGridViewTextBoxColumn36, Me.DataGridViewTextBoxColumn37})
        DataGridViewCellStyle53.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle53.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle53.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle53.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle53.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle53.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle53.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1D.DefaultCellStyle = DataGridViewCellStyle53
        Me.DataGridView1D.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1D.EnableHeadersVisualStyles = False
        Me.DataGridView1D.GridColor = System.Drawing.Color.Black
        Me.DataGridView1D.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView1D.Name = "DataGridView1D"
        Me.DataGridView1D.RowHeadersVisible = False
        Me.DataGridView1D.RowHeadersWidth = 10
        DataGridViewCellStyle54.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle54.BackColor = System.Drawing.Color.White
        Me.DataGridView1D.RowsDefaultCellStyle = DataGridViewCellStyle54
        Me.DataGridView1D.Size = New System.Drawing.Size(885, 350)
        Me.DataGridView1D.TabIndex = 115
        '
        'DataGridViewTextBoxColumn30
        '
        DataGridViewCellStyle55.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle55.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle55.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn30.DefaultCellStyle = DataGridViewCellStyle55
        Me.DataGridViewTextBoxColumn30.Frozen = True
        Me.DataGridViewTextBoxColumn30.HeaderText = "№"
        Me.DataGridViewTextBoxColumn30.Name = "DataGridViewTextBoxColumn30"
        Me.DataGridViewTextBoxColumn30.ReadOnly = True
        Me.DataGridViewTextBoxColumn30.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn30.ToolTipText = "Номер"
        Me.DataGridViewTextBoxColumn30.Width = 40
        '
        'DataGridViewTextBoxColumn31
        '
        DataGridViewCellStyle56.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle56.NullValue = Nothing
        Me.DataGridViewTextBoxColumn31.DefaultCellStyle = DataGridViewCellStyle56
        Me.DataGridViewTextBoxColumn31.Frozen = True
        Me.DataGridViewTextBoxColumn31.HeaderText = "Спецификация"
        Me.DataGridViewTextBoxColumn31.Name = "DataGridViewTextBoxColumn31"
        Me.DataGridViewTextBoxColumn31.ReadOnly = True
        Me.DataGridViewTextBoxColumn31.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn31.ToolTipText = "Наименование позиции"
        Me.DataGridViewTextBoxColumn31.Width = 250
        '
        'DataGridViewTextBoxColumn32
        '
        Me.DataGridViewTextBoxColumn32.ContextMenuStrip = Me.ContextMenuStrip3S
        DataGridViewCellStyle57.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle57.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.DataGridViewTextBoxColumn32.DefaultCellStyle = DataGridViewCellStyle57
        Me.DataGridViewTextBoxColumn32.HeaderText = "Sрасч, м2"
        Me.DataGridViewTextBoxColumn32.Name = "DataGridViewTextBoxColumn32"
        Me.DataGridViewTextBoxColumn32.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn32.ToolTipText = "Расчетная площадь"
        '
        'ContextMenuStrip3S
        '
        Me.ContextMenuStrip3S.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip3S.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem12, Me.ToolStripTextBox5, Me.ToolStripMenuItem13, Me.ToolStripTextBox6})
        Me.ContextMenuStrip3S.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip3S.Size = New System.Drawing.Size(180, 98)
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(179, 22)
        Me.ToolStripMenuItem12.Text = "Высота участка, м"
        '
        'ToolStripTextBox5
        '
        Me.ToolStripTextBox5.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStripTextBox5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ToolStripTextBox5.Name = "ToolStripTextBox5"
        Me.ToolStripTextBox5.Size = New System.Drawing.Size(100, 23)
        Me.ToolStripTextBox5.Text = "0"
        Me.ToolStripTextBox5.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(179, 22)
        Me.ToolStripMenuItem13.Text = "Ширина участка, м"
        '
        'ToolStripTextBox6
        '
        Me.ToolStripTextBox6.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStripTextBox6.Name = "ToolStripTextBox6"
        Me.ToolStripTextBox6.Size = New System.Drawing.Size(100, 23)
        Me.ToolStripTextBox6.Text = "0"
        Me.ToolStripTextBox6.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'DataGridViewTextBoxColumn33
        '
        DataGridViewCellStyle58.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle58.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.DataGridViewTextBoxColumn33.DefaultCellStyle = DataGridViewCellStyle58
        Me.DataGridViewTextBoxColumn33.HeaderText = "N, шт."
        Me.DataGridViewTextBoxColumn33.Name = "DataGridViewTextBoxColumn33"
        Me.DataGridViewTextBoxColumn33.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn33.ToolTipText = "Количество"
        Me.DataGridViewTextBoxColumn33.Width = 60
        '
        'DataGridViewComboBoxColumn3
        '
        Me.DataGridViewComboBoxColumn3.ContextMenuStrip = Me.ContextMenuStrip11
        DataGridViewCellStyle59.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewComboBoxColumn3.DefaultCellStyle = DataGridViewCellStyle59
        Me.DataGridViewComboBoxColumn3.HeaderText = "Ед.изм."
        Me.DataGridViewComboBoxColumn3.Name = "DataGridViewComboBoxColumn3"
        Me.DataGridViewComboBoxColumn3.ReadOnly = True
        Me.DataGridViewComboBoxColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewComboBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewComboBoxColumn3.ToolTipText = "Единица измерения"
        Me.DataGridViewComboBoxColumn3.Width = 80
        '
        'ContextMenuStrip11
        '
        Me.ContextMenuStrip11.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip11.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem4, Me.ToolStripMenuItem5})
        Me.ContextMenuStrip11.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip11.Size = New System.Drawing.Size(199, 48)
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToolStripMenuItem4.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(198, 22)
        Me.ToolStripMenuItem4.Text = "1. На погонные метры"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(198, 22)
        Me.ToolStripMenuItem5.Text = "2. На трубный блок"
        '
        'DataGridViewTextBoxColumn34
        '
        DataGridViewCellStyle60.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle60.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.DataGridViewTextBoxColumn34.DefaultCellStyle = DataGridViewCellStyle60
        Me.DataGridViewTextBoxColumn34.HeaderText = "Через, м"
        Me.DataGridViewTextBoxColumn34.Name = "DataGridViewTextBoxColumn34"
        Me.DataGridViewTextBoxColumn34.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn34.ToolTipText = "Количество через определенный участок"
        Me.DataGridViewTextBoxColumn34.Width = 70
        '
        'DataGridViewTextBoxColumn35
        '
        Me.DataGridViewTextBoxColumn35.ContextMenuStrip = Me.ContextMenuStrip3
        DataGridViewCellStyle61.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle61.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.DataGridViewTextBoxColumn35.DefaultCellStyle = DataGridViewCellStyle61
        Me.DataGridViewTextBoxColumn35.HeaderText = "Объемы работ"
        Me.DataGridViewTextBoxColumn35.Name = "DataGridViewTextBoxColumn35"
        Me.DataGridViewTextBoxColumn35.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn35.ToolTipText = "Наименование для объема работ"
        Me.DataGridViewTextBoxColumn35.Width = 200
        '
        'ContextMenuStrip3
        '
        Me.ContextMenuStrip3.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip3.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip3.Size = New System.Drawing.Size(61, 4)
        '
        'DataGridViewImageColumn5
        '
        DataGridViewCellStyle62.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle62.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle62.NullValue = Nothing
        Me.DataGridViewImageColumn5.DefaultCellStyle = DataGridViewCellStyle62
        Me.DataGridViewImageColumn5.HeaderText = ""
        Me.DataGridViewImageColumn5.Image = CType(resources.GetObject("DataGridViewImageColumn5.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn5.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn5.Name = "DataGridViewImageColumn5"
        Me.DataGridViewImageColumn5.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn5.ToolTipText = "Удалить строку"
        Me.DataGridViewImageColumn5.Width = 30
        '
        'DataGridViewTextBoxColumn36
        '
        Me.DataGridViewTextBoxColumn36.HeaderText = "Column4"
        Me.DataGridViewTextBoxColumn36.Name = "DataGridViewTextBoxColumn36"
        Me.DataGridViewTextBoxColumn36.Visible = False
        '
        'DataGridViewTextBoxColumn37
        '
        Me.DataGridViewTextBoxColumn37.HeaderText = "Column5"
        Me.DataGridViewTextBoxColumn37.Name = "DataGridViewTextBoxColumn37"
        Me.DataGridViewTextBoxColumn37.Visible = False
        '
        'GroupBox2D
        '
        Me.GroupBox2D.Controls.Add(Me.TableLayoutPanel28)
        Me.GroupBox2D.Controls.Add(Me.TableLayoutPanel27)
        Me.GroupBox2D.Controls.Add(Me.TableLayoutPanel26)
        Me.GroupBox2D.Controls.Add(Me.TableLayoutPanel25)
        Me.GroupBox2D.Controls.Add(Me.TableLayoutPanel24)
        Me.GroupBox2D.Controls.Add(Me.TableLayoutPanel23)
        Me.GroupBox2D.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox2D.ForeColor = System.Drawing.Color.White
        Me.GroupBox2D.Location = New System.Drawing.Point(5, 125)
        Me.GroupBox2D.Name = "GroupBox2D"
        Me.GroupBox2D.Padding = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.GroupBox2D.Size = New System.Drawing.Size(736, 205)
        Me.GroupBox2D.TabIndex = 114
        Me.GroupBox2D.TabStop = False
        Me.GroupBox2D.Text = "Добавить к участку:"
        '
        'TableLayoutPanel28
        '
        Me.TableLayoutPanel28.ColumnCount = 4
        Me.TableLayoutPanel28.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel28.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel28.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel28.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel28.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel28.Controls.Add(Me.Label15D, 0, 0)
        Me.TableLayoutPanel28.Controls.Add(Me.ComboBox8D, 1, 0)
        Me.TableLayoutPanel28.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel28.Location = New System.Drawing.Point(3, 169)
        Me.TableLayoutPanel28.Name = "TableLayoutPanel28"
        Me.TableLayoutPanel28.RowCount = 1
        Me.TableLayoutPanel28.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel28.Size = New System.Drawing.Size(730, 30)
        Me.TableLayoutPanel28.TabIndex = 123
        '
        'Label15D
        '
        Me.Label15D.AutoSize = True
        Me.Label15D.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label15D.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label15D.ForeColor = System.Drawing.Color.White
        Me.Label15D.Location = New System.Drawing.Point(1, 1)
        Me.Label15D.Margin = New System.Windows.Forms.Padding(1)
        Me.Label15D.Name = "Label15D"
        Me.Label15D.Size = New System.Drawing.Size(67, 28)
        Me.Label15D.TabIndex = 139
        Me.Label15D.Text = "Остаток:"
        Me.Label15D.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox8D
        '
        Me.ComboBox8D.BackColor = System.Drawing.Color.White
        Me.ComboBox8D.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox8D.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox8D.ForeColor = System.Drawing.Color.Black
        Me.ComboBox8D.FormattingEnabled = True
        Me.ComboBox8D.Location = New System.Drawing.Point(71, 1)
        Me.ComboBox8D.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox8D.Name = "ComboBox8D"
        Me.ComboBox8D.Size = New System.Drawing.Size(478, 27)
        Me.ComboBox8D.TabIndex = 140
        '
        'TableLayoutPanel27
        '
        Me.TableLayoutPanel27.ColumnCount = 5
        Me.TableLayoutPanel27.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 140.0!))
        Me.TableLayoutPanel27.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel27.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel27.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel27.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel27.Controls.Add(Me.Label12D, 0, 0)
        Me.TableLayoutPanel27.Controls.Add(Me.ComboBox7D, 1, 0)
        Me.TableLayoutPanel27.Controls.Add(Me.Label13D, 2, 0)
        Me.TableLayoutPanel27.Controls.Add(Me.Label14D, 3, 0)
        Me.TableLayoutPanel27.Controls.Add(Me.TextBox7D, 4, 0)
        Me.TableLayoutPanel27.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel27.Location = New System.Drawing.Point(3, 139)
        Me.TableLayoutPanel27.Name = "TableLayoutPanel27"
        Me.TableLayoutPanel27.RowCount = 1
        Me.TableLayoutPanel27.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel27.Size = New System.Drawing.Size(730, 30)
        Me.TableLayoutPanel27.TabIndex = 123
        '
        'Label12D
        '
        Me.Label12D.AutoSize = True
        Me.Label12D.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label12D.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label12D.ForeColor = System.Drawing.Color.White
        Me.Label12D.Location = New System.Drawing.Point(1, 1)
        Me.Label12D.Margin = New System.Windows.Forms.Padding(1)
        Me.Label12D.Name = "Label12D"
        Me.Label12D.Size = New System.Drawing.Size(138, 28)
        Me.Label12D.TabIndex = 133
        Me.Label12D.Text = "- вариант сечения:"
        Me.Label12D.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ComboBox7D
        '
        Me.ComboBox7D.BackColor = System.Drawing.Color.White
        Me.ComboBox7D.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox7D.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox7D.ForeColor = System.Drawing.Color.Black
        Me.ComboBox7D.FormattingEnabled = True
        Me.ComboBox7D.Items.AddRange(New Object() {"№1", "№2", "№3"})
        Me.ComboBox7D.Location = New System.Drawing.Point(141, 1)
        Me.ComboBox7D.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox7D.Name = "ComboBox7D"
        Me.ComboBox7D.Size = New System.Drawing.Size(68, 27)
        Me.ComboBox7D.TabIndex = 134
        '
        'Label13D
        '
        Me.Label13D.AutoSize = True
        Me.Label13D.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label13D.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label13D.ForeColor = System.Drawing.Color.White
        Me.Label13D.Location = New System.Drawing.Point(211, 1)
        Me.Label13D.Margin = New System.Windows.Forms.Padding(1)
        Me.Label13D.Name = "Label13D"
        Me.Label13D.Size = New System.Drawing.Size(54, 28)
        Me.Label13D.TabIndex = 135
        Me.Label13D.Text = "h x s x l"
        Me.Label13D.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label13D.Visible = False
        '
        'Label14D
        '
        Me.Label14D.AutoSize = True
        Me.Label14D.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label14D.ForeColor = System.Drawing.Color.White
        Me.Label14D.Location = New System.Drawing.Point(577, 1)
        Me.Label14D.Margin = New System.Windows.Forms.Padding(1)
        Me.Label14D.Name = "Label14D"
        Me.Label14D.Size = New System.Drawing.Size(82, 28)
        Me.Label14D.TabIndex = 136
        Me.Label14D.Text = "S 1-ой, м2:"
        Me.Label14D.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox7D
        '
        Me.TextBox7D.BackColor = System.Drawing.Color.White
        Me.TextBox7D.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox7D.ForeColor = System.Drawing.Color.Black
        Me.TextBox7D.Location = New System.Drawing.Point(661, 1)
        Me.TextBox7D.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox7D.Name = "TextBox7D"
        Me.TextBox7D.Size = New System.Drawing.Size(68, 26)
        Me.TextBox7D.TabIndex = 138
        Me.TextBox7D.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TableLayoutPanel26
        '
        Me.TableLayoutPanel26.ColumnCount = 5
        Me.TableLayoutPanel26.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel26.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel26.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel26.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel26.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel26.Controls.Add(Me.Label10D, 0, 0)
        Me.TableLayoutPanel26.Controls.Add(Me.ComboBox6D, 1, 0)
        Me.TableLayoutPanel26.Controls.Add(Me.Label11D, 2, 0)
        Me.TableLayoutPanel26.Controls.Add(Me.TextBox6D, 3, 0)
        Me.TableLayoutPanel26.Controls.Add(Me.Button9D, 4, 0)
        Me.TableLayoutPanel26.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel26.Location = New System.Drawing.Point(3, 109)
        Me.TableLayoutPanel26.Name = "TableLayoutPanel26"
        Me.TableLayoutPanel26.RowCount = 1
        Me.TableLayoutPanel26.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel26.Size = New System.Drawing.Size(730, 30)
        Me.TableLayoutPanel26.TabIndex = 124
        '
        'Label10D
        '
        Me.Label10D.AutoSize = True
        Me.Label10D.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label10D.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label10D.ForeColor = System.Drawing.Color.White
        Me.Label10D.Location = New System.Drawing.Point(1, 1)
        Me.Label10D.Margin = New System.Windows.Forms.Padding(1)
        Me.Label10D.Name = "Label10D"
        Me.Label10D.Size = New System.Drawing.Size(54, 28)
        Me.Label10D.TabIndex = 128
        Me.Label10D.Text = "Плита:"
        Me.Label10D.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox6D
        '
        Me.ComboBox6D.BackColor = System.Drawing.Color.White
        Me.ComboBox6D.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox6D.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox6D.ForeColor = System.Drawing.Color.Black
        Me.ComboBox6D.FormattingEnabled = True
        Me.ComboBox6D.Location = New System.Drawing.Point(71, 1)
        Me.ComboBox6D.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox6D.Name = "ComboBox6D"
        Me.ComboBox6D.Size = New System.Drawing.Size(478, 27)
        Me.ComboBox6D.Sorted = True
        Me.ComboBox6D.TabIndex = 129
        '
        'Label11D
        '
        Me.Label11D.AutoSize = True
        Me.Label11D.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label11D.ForeColor = System.Drawing.Color.White
        Me.Label11D.Location = New System.Drawing.Point(576, 1)
        Me.Label11D.Margin = New System.Windows.Forms.Padding(1)
        Me.Label11D.Name = "Label11D"
        Me.Label11D.Size = New System.Drawing.Size(53, 28)
        Me.Label11D.TabIndex = 131
        Me.Label11D.Text = "N, шт.:"
        Me.Label11D.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox6D
        '
        Me.TextBox6D.BackColor = System.Drawing.Color.White
        Me.TextBox6D.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox6D.ForeColor = System.Drawing.Color.Black
        Me.TextBox6D.Location = New System.Drawing.Point(631, 1)
        Me.TextBox6D.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox6D.Name = "TextBox6D"
        Me.TextBox6D.Size = New System.Drawing.Size(68, 26)
        Me.TextBox6D.TabIndex = 132
        Me.TextBox6D.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button9D
        '
        Me.Button9D.BackgroundImage = CType(resources.GetObject("Button9D.BackgroundImage"), System.Drawing.Image)
        Me.Button9D.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button9D.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button9D.Location = New System.Drawing.Point(701, 1)
        Me.Button9D.Margin = New System.Windows.Forms.Padding(1)
        Me.Button9D.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button9D.Name = "Button9D"
        Me.Button9D.Size = New System.Drawing.Size(27, 27)
        Me.Button9D.TabIndex = 130
        Me.ToolTip1.SetToolTip(Me.Button9D, "Добавить плиту!")
        Me.Button9D.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel25
        '
        Me.TableLayoutPanel25.ColumnCount = 5
        Me.TableLayoutPanel25.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel25.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel25.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel25.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel25.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel25.Controls.Add(Me.Label8D, 0, 0)
        Me.TableLayoutPanel25.Controls.Add(Me.ComboBox5D, 1, 0)
        Me.TableLayoutPanel25.Controls.Add(Me.Label9D, 2, 0)
        Me.TableLayoutPanel25.Controls.Add(Me.TextBox5D, 3, 0)
        Me.TableLayoutPanel25.Controls.Add(Me.Button8D, 4, 0)
        Me.TableLayoutPanel25.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel25.Location = New System.Drawing.Point(3, 79)
        Me.TableLayoutPanel25.Name = "TableLayoutPanel25"
        Me.TableLayoutPanel25.RowCount = 1
        Me.TableLayoutPanel25.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel25.Size = New System.Drawing.Size(730, 30)
        Me.TableLayoutPanel25.TabIndex = 124
        '
        'Label8D
        '
        Me.Label8D.AutoSize = True
        Me.Label8D.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label8D.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label8D.ForeColor = System.Drawing.Color.White
        Me.Label8D.Location = New System.Drawing.Point(1, 1)
        Me.Label8D.Margin = New System.Windows.Forms.Padding(1)
        Me.Label8D.Name = "Label8D"
        Me.Label8D.Size = New System.Drawing.Size(48, 28)
        Me.Label8D.TabIndex = 123
        Me.Label8D.Text = "Слой:"
        Me.Label8D.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox5D
        '
        Me.ComboBox5D.BackColor = System.Drawing.Color.White
        Me.ComboBox5D.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox5D.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox5D.ForeColor = System.Drawing.Color.Black
        Me.ComboBox5D.FormattingEnabled = True
        Me.ComboBox5D.Location = New System.Drawing.Point(71, 1)
        Me.ComboBox5D.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox5D.Name = "ComboBox5D"
        Me.ComboBox5D.Size = New System.Drawing.Size(478, 27)
        Me.ComboBox5D.Sorted = True
        Me.ComboBox5D.TabIndex = 124
        '
        'Label9D
        '
        Me.Label9D.AutoSize = True
        Me.Label9D.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label9D.ForeColor = System.Drawing.Color.White
        Me.Label9D.Location = New System.Drawing.Point(582, 1)
        Me.Label9D.Margin = New System.Windows.Forms.Padding(1)
        Me.Label9D.Name = "Label9D"
        Me.Label9D.Size = New System.Drawing.Size(47, 28)
        Me.Label9D.TabIndex = 125
        Me.Label9D.Text = "S, м2:"
        Me.Label9D.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox5D
        '
        Me.TextBox5D.BackColor = System.Drawing.Color.White
        Me.TextBox5D.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox5D.ForeColor = System.Drawing.Color.Black
        Me.TextBox5D.Location = New System.Drawing.Point(631, 1)
        Me.TextBox5D.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox5D.Name = "TextBox5D"
        Me.TextBox5D.Size = New System.Drawing.Size(68, 26)
        Me.TextBox5D.TabIndex = 127
        Me.TextBox5D.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button8D
        '
        Me.Button8D.BackgroundImage = CType(resources.GetObject("Button8D.BackgroundImage"), System.Drawing.Image)
        Me.Button8D.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button8D.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button8D.Location = New System.Drawing.Point(701, 1)
        Me.Button8D.Margin = New System.Windows.Forms.Padding(1)
        Me.Button8D.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button8D.Name = "Button8D"
        Me.Button8D.Size = New System.Drawing.Size(27, 27)
        Me.Button8D.TabIndex = 126
        Me.ToolTip1.SetToolTip(Me.Button8D, "Добавить слой!")
        Me.Button8D.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel24
        '
        Me.TableLayoutPanel24.ColumnCount = 5
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel24.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel24.Controls.Add(Me.Label21D, 0, 0)
        Me.TableLayoutPanel24.Controls.Add(Me.Button15D, 4, 0)
        Me.TableLayoutPanel24.Controls.Add(Me.TextBox11D, 3, 0)
        Me.TableLayoutPanel24.Controls.Add(Me.ComboBox9D, 1, 0)
        Me.TableLayoutPanel24.Controls.Add(Me.Label20D, 2, 0)
        Me.TableLayoutPanel24.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel24.Location = New System.Drawing.Point(3, 49)
        Me.TableLayoutPanel24.Name = "TableLayoutPanel24"
        Me.TableLayoutPanel24.RowCount = 1
        Me.TableLayoutPanel24.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel24.Size = New System.Drawing.Size(730, 30)
        Me.TableLayoutPanel24.TabIndex = 124
        '
        'Label21D
        '
        Me.Label21D.AutoSize = True
        Me.Label21D.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label21D.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label21D.ForeColor = System.Drawing.Color.White
        Me.Label21D.Location = New System.Drawing.Point(1, 1)
        Me.Label21D.Margin = New System.Windows.Forms.Padding(1)
        Me.Label21D.Name = "Label21D"
        Me.Label21D.Size = New System.Drawing.Size(50, 28)
        Me.Label21D.TabIndex = 143
        Me.Label21D.Text = "Труба:"
        Me.Label21D.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button15D
        '
        Me.Button15D.BackgroundImage = CType(resources.GetObject("Button15D.BackgroundImage"), System.Drawing.Image)
        Me.Button15D.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button15D.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button15D.Location = New System.Drawing.Point(701, 1)
        Me.Button15D.Margin = New System.Windows.Forms.Padding(1)
        Me.Button15D.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button15D.Name = "Button15D"
        Me.Button15D.Size = New System.Drawing.Size(27, 27)
        Me.Button15D.TabIndex = 145
        Me.ToolTip1.SetToolTip(Me.Button15D, "Добавить трубу!")
        Me.Button15D.UseVisualStyleBackColor = True
        '
        'TextBox11D
        '
        Me.TextBox11D.BackColor = System.Drawing.Color.White
        Me.TextBox11D.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox11D.ForeColor = System.Drawing.Color.Black
        Me.TextBox11D.Location = New System.Drawing.Point(631, 1)
        Me.TextBox11D.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox11D.Name = "TextBox11D"
        Me.TextBox11D.Size = New System.Drawing.Size(68, 26)
        Me.TextBox11D.TabIndex = 147
        Me.TextBox11D.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ComboBox9D
        '
        Me.ComboBox9D.BackColor = System.Drawing.Color.White
        Me.ComboBox9D.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox9D.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox9D.ForeColor = System.Drawing.Color.Black
        Me.ComboBox9D.FormattingEnabled = True
        Me.ComboBox9D.Location = New System.Drawing.Point(71, 1)
        Me.ComboBox9D.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox9D.Name = "ComboBox9D"
        Me.ComboBox9D.Size = New System.Drawing.Size(478, 27)
        Me.ComboBox9D.TabIndex = 144
        '
        'Label20D
        '
        Me.Label20D.AutoSize = True
        Me.Label20D.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label20D.ForeColor = System.Drawing.Color.White
        Me.Label20D.Location = New System.Drawing.Point(576, 1)
        Me.Label20D.Margin = New System.Windows.Forms.Padding(1)
        Me.Label20D.Name = "Label20D"
        Me.Label20D.Size = New System.Drawing.Size(53, 28)
        Me.Label20D.TabIndex = 146
        Me.Label20D.Text = "N, шт.:"
        Me.Label20D.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TableLayoutPanel23
        '
        Me.TableLayoutPanel23.ColumnCount = 5
        Me.TableLayoutPanel23.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel23.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel23.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel23.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel23.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel23.Controls.Add(Me.Label6D, 0, 0)
        Me.TableLayoutPanel23.Controls.Add(Me.ComboBox4D, 1, 0)
        Me.TableLayoutPanel23.Controls.Add(Me.Label7D, 2, 0)
        Me.TableLayoutPanel23.Controls.Add(Me.TextBox4D, 3, 0)
        Me.TableLayoutPanel23.Controls.Add(Me.Button7D, 4, 0)
        Me.TableLayoutPanel23.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel23.Location = New System.Drawing.Point(3, 19)
        Me.TableLayoutPanel23.Name = "TableLayoutPanel23"
        Me.TableLayoutPanel23.RowCount = 1
        Me.TableLayoutPanel23.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel23.Size = New System.Drawing.Size(730, 30)
        Me.TableLayoutPanel23.TabIndex = 124
        '
        'Label6D
        '
        Me.Label6D.AutoSize = True
        Me.Label6D.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label6D.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label6D.ForeColor = System.Drawing.Color.White
        Me.Label6D.Location = New System.Drawing.Point(1, 1)
        Me.Label6D.Margin = New System.Windows.Forms.Padding(1)
        Me.Label6D.Name = "Label6D"
        Me.Label6D.Size = New System.Drawing.Size(60, 28)
        Me.Label6D.TabIndex = 118
        Me.Label6D.Text = "Кабель:"
        Me.Label6D.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox4D
        '
        Me.ComboBox4D.BackColor = System.Drawing.Color.White
        Me.ComboBox4D.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox4D.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox4D.ForeColor = System.Drawing.Color.Black
        Me.ComboBox4D.FormattingEnabled = True
        Me.ComboBox4D.Location = New System.Drawing.Point(71, 1)
        Me.ComboBox4D.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox4D.Name = "ComboBox4D"
        Me.ComboBox4D.Size = New System.Drawing.Size(478, 27)
        Me.ComboBox4D.TabIndex = 119
        '
        'Label7D
        '
        Me.Label7D.AutoSize = True
        Me.Label7D.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label7D.ForeColor = System.Drawing.Color.White
        Me.Label7D.Location = New System.Drawing.Point(576, 1)
        Me.Label7D.Margin = New System.Windows.Forms.Padding(1)
        Me.Label7D.Name = "Label7D"
        Me.Label7D.Size = New System.Drawing.Size(53, 28)
        Me.Label7D.TabIndex = 121
        Me.Label7D.Text = "N, шт.:"
        Me.Label7D.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextBox4D
        '
        Me.TextBox4D.BackColor = System.Drawing.Color.White
        Me.TextBox4D.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox4D.ForeColor = System.Drawing.Color.Black
        Me.TextBox4D.Location = New System.Drawing.Point(631, 1)
        Me.TextBox4D.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox4D.Name = "TextBox4D"
        Me.TextBox4D.Size = New System.Drawing.Size(68, 26)
        Me.TextBox4D.TabIndex = 122
        Me.TextBox4D.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button7D
        '
        Me.Button7D.BackgroundImage = CType(resources.GetObject("Button7D.BackgroundImage"), System.Drawing.Image)
        Me.Button7D.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button7D.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button7D.Location = New System.Drawing.Point(701, 1)
        Me.Button7D.Margin = New System.Windows.Forms.Padding(1)
        Me.Button7D.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button7D.Name = "Button7D"
        Me.Button7D.Size = New System.Drawing.Size(27, 27)
        Me.Button7D.TabIndex = 120
        Me.ToolTip1.SetToolTip(Me.Button7D, "Добавить провод/кабель!")
        Me.Button7D.UseVisualStyleBackColor = True
        '
        'GroupBox1D
        '
        Me.GroupBox1D.Controls.Add(Me.TableLayoutPanel29)
        Me.GroupBox1D.Dock = System.Windows.Forms.DockStyle.Top
    End Sub

End Class
