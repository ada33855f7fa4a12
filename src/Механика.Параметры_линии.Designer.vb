Partial Class Механика
    Inherits System.Windows.Forms.Form

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Механика))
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
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView9.DefaultCellStyle = DataGridViewCellStyle8
        Me.DataGridView9.EnableHeadersVisualStyles = False
        Me.DataGridView9.GridColor = System.Drawing.Color.Black
        Me.DataGridView9.Location = New System.Drawing.Point(263, 173)
        Me.DataGridView9.Name = "DataGridView9"
        Me.DataGridView9.RowHeadersVisible = False
        Me.DataGridView9.RowHeadersWidth = 10
        Me.DataGridView9.Size = New System.Drawing.Size(349, 234)
        Me.DataGridView9.TabIndex = 119
        Me.DataGridViewTextBoxColumn44.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn44.DefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridViewTextBoxColumn44.HeaderText = "Параметры провода"
        Me.DataGridViewTextBoxColumn44.Name = "DataGridViewTextBoxColumn44"
        Me.DataGridViewTextBoxColumn44.ReadOnly = True
        Me.DataGridViewTextBoxColumn44.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn44.ToolTipText = "Параметры провода/кабеля/троса"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle10.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle10.NullValue = Nothing
        Me.DataGridViewTextBoxColumn45.DefaultCellStyle = DataGridViewCellStyle10
        Me.DataGridViewTextBoxColumn45.HeaderText = "Значание"
        Me.DataGridViewTextBoxColumn45.Name = "DataGridViewTextBoxColumn45"
        Me.DataGridViewTextBoxColumn45.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn45.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridView51
        '
        Me.DataGridView51.AllowUserToAddRows = False
        Me.DataGridView51.AllowUserToDeleteRows = False
        Me.DataGridView51.AllowUserToResizeRows = False
        Me.DataGridView51.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView51.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView51.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView51.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView51.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.DataGridView51.ColumnHeadersHeight = 25
        Me.DataGridView51.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView51.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn59, Me.DataGridViewComboBoxColumn5, Me.DataGridViewTextBoxColumn60, Me.DataGridViewTextBoxColumn64})
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView51.DefaultCellStyle = DataGridViewCellStyle12
        Me.DataGridView51.EnableHeadersVisualStyles = False
        Me.DataGridView51.GridColor = System.Drawing.Color.Black
        Me.DataGridView51.Location = New System.Drawing.Point(432, 238)
        Me.DataGridView51.Name = "DataGridView51"
        Me.DataGridView51.RowHeadersVisible = False
        Me.DataGridView51.RowHeadersWidth = 10
        Me.DataGridView51.Size = New System.Drawing.Size(159, 137)
        Me.DataGridView51.TabIndex = 36
        Me.DataGridView51.Visible = False
        '
        'DataGridViewTextBoxColumn59
        '
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle13.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle13.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn59.DefaultCellStyle = DataGridViewCellStyle13
        Me.DataGridViewTextBoxColumn59.HeaderText = "№"
        Me.DataGridViewTextBoxColumn59.Name = "DataGridViewTextBoxColumn59"
        Me.DataGridViewTextBoxColumn59.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn59.ToolTipText = "Номер провода"
        Me.DataGridViewTextBoxColumn59.Width = 50
        '
        'DataGridViewComboBoxColumn5
        '
        Me.DataGridViewComboBoxColumn5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle14.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle14.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewComboBoxColumn5.DefaultCellStyle = DataGridViewCellStyle14
        Me.DataGridViewComboBoxColumn5.HeaderText = "Тип провода"
        Me.DataGridViewComboBoxColumn5.Name = "DataGridViewComboBoxColumn5"
        Me.DataGridViewComboBoxColumn5.ReadOnly = True
        Me.DataGridViewComboBoxColumn5.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewComboBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn60
        '
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle15.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle15.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn60.DefaultCellStyle = DataGridViewCellStyle15
        Me.DataGridViewTextBoxColumn60.HeaderText = "H , мм"
        Me.DataGridViewTextBoxColumn60.Name = "DataGridViewTextBoxColumn60"
        Me.DataGridViewTextBoxColumn60.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn60.ToolTipText = "Расстояние до нижнего провода, мм"
        Me.DataGridViewTextBoxColumn60.Width = 60
        '
        'DataGridViewTextBoxColumn64
        '
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle16.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle16.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn64.DefaultCellStyle = DataGridViewCellStyle16
        Me.DataGridViewTextBoxColumn64.HeaderText = "S, мм"
        Me.DataGridViewTextBoxColumn64.Name = "DataGridViewTextBoxColumn64"
        Me.DataGridViewTextBoxColumn64.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn64.ToolTipText = "Расстояние провода до оси опоры, мм"
        Me.DataGridViewTextBoxColumn64.Width = 60
        '
        'ComboBox10
        '
        Me.ComboBox10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox10.BackColor = System.Drawing.Color.White
        Me.ComboBox10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox10.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox10.ForeColor = System.Drawing.Color.Black
        Me.ComboBox10.FormattingEnabled = True
        Me.ComboBox10.Items.AddRange(New Object() {"Населенная местность", "Ненаселенная местность"})
        Me.ComboBox10.Location = New System.Drawing.Point(513, 51)
        Me.ComboBox10.Name = "ComboBox10"
        Me.ComboBox10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox10.Size = New System.Drawing.Size(99, 27)
        Me.ComboBox10.TabIndex = 123
        '
        'DataGridView50
        '
        Me.DataGridView50.AllowUserToAddRows = False
        Me.DataGridView50.AllowUserToDeleteRows = False
        Me.DataGridView50.AllowUserToResizeRows = False
        Me.DataGridView50.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DataGridView50.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView50.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView50.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle17.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle17.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView50.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle17
        Me.DataGridView50.ColumnHeadersHeight = 25
        Me.DataGridView50.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView50.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewComboBoxColumn6, Me.DataGridViewTextBoxColumn62, Me.DataGridViewTextBoxColumn63, Me.Column42})
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle18.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle18.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView50.DefaultCellStyle = DataGridViewCellStyle18
        Me.DataGridView50.EnableHeadersVisualStyles = False
        Me.DataGridView50.GridColor = System.Drawing.Color.Black
        Me.DataGridView50.Location = New System.Drawing.Point(315, 248)
        Me.DataGridView50.Name = "DataGridView50"
        Me.DataGridView50.RowHeadersVisible = False
        Me.DataGridView50.RowHeadersWidth = 10
        Me.DataGridView50.Size = New System.Drawing.Size(127, 117)
        Me.DataGridView50.TabIndex = 35
        Me.DataGridView50.Visible = False
        '
        'DataGridViewComboBoxColumn6
        '
        Me.DataGridViewComboBoxColumn6.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle19.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle19.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewComboBoxColumn6.DefaultCellStyle = DataGridViewCellStyle19
        Me.DataGridViewComboBoxColumn6.HeaderText = "Тип провода"
        Me.DataGridViewComboBoxColumn6.Name = "DataGridViewComboBoxColumn6"
        Me.DataGridViewComboBoxColumn6.ReadOnly = True
        Me.DataGridViewComboBoxColumn6.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewComboBoxColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn62
        '
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle20.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle20.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle20.Format = "N2"
        DataGridViewCellStyle20.NullValue = Nothing
        Me.DataGridViewTextBoxColumn62.DefaultCellStyle = DataGridViewCellStyle20
        Me.DataGridViewTextBoxColumn62.HeaderText = "H , мм"
        Me.DataGridViewTextBoxColumn62.Name = "DataGridViewTextBoxColumn62"
        Me.DataGridViewTextBoxColumn62.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn62.ToolTipText = "Расстояние до нижнего провода, мм"
        Me.DataGridViewTextBoxColumn62.Width = 60
        '
        'DataGridViewTextBoxColumn63
        '
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle21.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle21.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle21.Format = "N2"
        DataGridViewCellStyle21.NullValue = Nothing
        Me.DataGridViewTextBoxColumn63.DefaultCellStyle = DataGridViewCellStyle21
        Me.DataGridViewTextBoxColumn63.HeaderText = "S, мм"
        Me.DataGridViewTextBoxColumn63.Name = "DataGridViewTextBoxColumn63"
        Me.DataGridViewTextBoxColumn63.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn63.ToolTipText = "Расстояние провода до оси опоры, мм"
        Me.DataGridViewTextBoxColumn63.Width = 60
        '
        'Column42
        '
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle22.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle22.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle22.Format = "N0"
        DataGridViewCellStyle22.NullValue = Nothing
        Me.Column42.DefaultCellStyle = DataGridViewCellStyle22
        Me.Column42.HeaderText = "№"
        Me.Column42.Name = "Column42"
        Me.Column42.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column42.ToolTipText = "Номер провода"
        Me.Column42.Width = 50
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.BackgroundImage = CType(resources.GetObject("Button1.BackgroundImage"), System.Drawing.Image)
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button1.Location = New System.Drawing.Point(265, 87)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(25, 25)
        Me.Button1.TabIndex = 120
        Me.ToolTip1.SetToolTip(Me.Button1, "Добавить основной провод!")
        Me.Button1.UseVisualStyleBackColor = False
        '
        'TextBox16
        '
        Me.TextBox16.BackColor = System.Drawing.Color.White
        Me.TextBox16.Enabled = False
        Me.TextBox16.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox16.ForeColor = System.Drawing.Color.Black
        Me.TextBox16.Location = New System.Drawing.Point(182, 243)
        Me.TextBox16.MaximumSize = New System.Drawing.Size(200, 25)
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox16.ShortcutsEnabled = False
        Me.TextBox16.Size = New System.Drawing.Size(75, 26)
        Me.TextBox16.TabIndex = 117
        Me.TextBox16.Text = "0"
        Me.TextBox16.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox150
        '
        Me.TextBox150.BackColor = System.Drawing.Color.White
        Me.TextBox150.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox150.ForeColor = System.Drawing.Color.Black
        Me.TextBox150.Location = New System.Drawing.Point(182, 211)
        Me.TextBox150.MaximumSize = New System.Drawing.Size(200, 25)
        Me.TextBox150.Name = "TextBox150"
        Me.TextBox150.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox150.ShortcutsEnabled = False
        Me.TextBox150.Size = New System.Drawing.Size(75, 26)
        Me.TextBox150.TabIndex = 116
        Me.TextBox150.Text = "0"
        Me.TextBox150.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox14
        '
        Me.TextBox14.BackColor = System.Drawing.Color.White
        Me.TextBox14.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox14.ForeColor = System.Drawing.Color.Black
        Me.TextBox14.Location = New System.Drawing.Point(182, 179)
        Me.TextBox14.MaximumSize = New System.Drawing.Size(200, 25)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox14.ShortcutsEnabled = False
        Me.TextBox14.Size = New System.Drawing.Size(75, 26)
        Me.TextBox14.TabIndex = 115
        Me.TextBox14.Text = "0"
        Me.TextBox14.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label27.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label27.Location = New System.Drawing.Point(3, 278)
        Me.Label27.Name = "Label27"
        Me.Label27.Padding = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.Label27.Size = New System.Drawing.Size(130, 25)
        Me.Label27.TabIndex = 114
        Me.Label27.Text = "Вес гирлянды, кг:"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label26.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label26.Location = New System.Drawing.Point(3, 246)
        Me.Label26.Name = "Label26"
        Me.Label26.Padding = New System.Windows.Forms.Padding(3, 3, 0, 10)
        Me.Label26.Size = New System.Drawing.Size(147, 32)
        Me.Label26.TabIndex = 113
        Me.Label26.Text = "Длина гирлянды, м:"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label25.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label25.Location = New System.Drawing.Point(3, 214)
        Me.Label25.Name = "Label25"
        Me.Label25.Padding = New System.Windows.Forms.Padding(3, 3, 0, 10)
        Me.Label25.Size = New System.Drawing.Size(148, 32)
        Me.Label25.TabIndex = 112
        Me.Label25.Text = "Ветровой пролёт, м:"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label24.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label24.Location = New System.Drawing.Point(3, 182)
        Me.Label24.Name = "Label24"
        Me.Label24.Padding = New System.Windows.Forms.Padding(3, 3, 0, 10)
        Me.Label24.Size = New System.Drawing.Size(140, 32)
        Me.Label24.TabIndex = 111
        Me.Label24.Text = "Весовой пролёт, м:"
        '
        'TextBox13
        '
        Me.TextBox13.BackColor = System.Drawing.Color.White
        Me.TextBox13.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox13.ForeColor = System.Drawing.Color.Black
        Me.TextBox13.Location = New System.Drawing.Point(182, 148)
        Me.TextBox13.MaximumSize = New System.Drawing.Size(200, 25)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox13.ShortcutsEnabled = False
        Me.TextBox13.Size = New System.Drawing.Size(75, 26)
        Me.TextBox13.TabIndex = 110
        Me.TextBox13.Text = "0"
        Me.TextBox13.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label23.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label23.Location = New System.Drawing.Point(3, 150)
        Me.Label23.Name = "Label23"
        Me.Label23.Padding = New System.Windows.Forms.Padding(3, 3, 0, 10)
        Me.Label23.Size = New System.Drawing.Size(177, 32)
        Me.Label23.TabIndex = 109
        Me.Label23.Text = "Приращение пролёта, м:"
        '
        'TextBox12
        '
        Me.TextBox12.BackColor = System.Drawing.Color.White
        Me.TextBox12.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox12.ForeColor = System.Drawing.Color.Black
        Me.TextBox12.Location = New System.Drawing.Point(182, 117)
        Me.TextBox12.MaximumSize = New System.Drawing.Size(200, 25)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox12.ShortcutsEnabled = False
        Me.TextBox12.Size = New System.Drawing.Size(75, 26)
        Me.TextBox12.TabIndex = 108
        Me.TextBox12.Text = "0"
        Me.TextBox12.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label22.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label22.Location = New System.Drawing.Point(3, 118)
        Me.Label22.Name = "Label22"
        Me.Label22.Padding = New System.Windows.Forms.Padding(3, 3, 0, 10)
        Me.Label22.Size = New System.Drawing.Size(159, 32)
        Me.Label22.TabIndex = 107
        Me.Label22.Text = "Начальный пролёт, м:"
        '
        'TextBox32
        '
        Me.TextBox32.BackColor = System.Drawing.Color.White
        Me.TextBox32.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox32.ForeColor = System.Drawing.Color.Black
        Me.TextBox32.Location = New System.Drawing.Point(182, 86)
        Me.TextBox32.MaximumSize = New System.Drawing.Size(200, 25)
        Me.TextBox32.Name = "TextBox32"
        Me.TextBox32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox32.ShortcutsEnabled = False
        Me.TextBox32.Size = New System.Drawing.Size(75, 26)
        Me.TextBox32.TabIndex = 106
        Me.TextBox32.Text = "0"
        Me.TextBox32.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label21.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label21.Location = New System.Drawing.Point(3, 86)
        Me.Label21.Name = "Label21"
        Me.Label21.Padding = New System.Windows.Forms.Padding(3, 3, 0, 10)
        Me.Label21.Size = New System.Drawing.Size(157, 32)
        Me.Label21.TabIndex = 105
        Me.Label21.Text = "Расчетный пролёт, м:"
        '
        'TextBox10
        '
        Me.TextBox10.BackColor = System.Drawing.Color.White
        Me.TextBox10.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox10.ForeColor = System.Drawing.Color.Black
        Me.TextBox10.Location = New System.Drawing.Point(448, 51)
        Me.TextBox10.MaximumSize = New System.Drawing.Size(200, 25)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox10.ShortcutsEnabled = False
        Me.TextBox10.Size = New System.Drawing.Size(62, 26)
        Me.TextBox10.TabIndex = 104
        Me.TextBox10.Text = "5"
        Me.TextBox10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label15.Location = New System.Drawing.Point(290, 52)
        Me.Label15.Name = "Label15"
        Me.Label15.Padding = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.Label15.Size = New System.Drawing.Size(152, 25)
        Me.Label15.TabIndex = 103
        Me.Label15.Text = "Габарит до земли, м:"
        '
        'Button5
        '
        Me.Button5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Button5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button5.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button5.ForeColor = System.Drawing.Color.Black
        Me.Button5.Location = New System.Drawing.Point(502, 19)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(110, 27)
        Me.Button5.TabIndex = 102
        Me.Button5.Text = "ЗАПОЛНИТЬ"
        Me.ToolTip1.SetToolTip(Me.Button5, "Заполнить параметры пролёта!")
        Me.Button5.UseVisualStyleBackColor = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label20.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label20.Location = New System.Drawing.Point(3, 54)
        Me.Label20.Name = "Label20"
        Me.Label20.Padding = New System.Windows.Forms.Padding(3, 3, 0, 10)
        Me.Label20.Size = New System.Drawing.Size(125, 32)
        Me.Label20.TabIndex = 101
        Me.Label20.Text = "Напряжение, кВ:"
        '
        'DataGridView8
        '
        Me.DataGridView8.AllowUserToAddRows = False
        Me.DataGridView8.AllowUserToDeleteRows = False
        Me.DataGridView8.AllowUserToResizeRows = False
        Me.DataGridView8.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView8.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView8.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle23.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle23.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle23.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle23.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle23.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle23.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView8.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle23
        Me.DataGridView8.ColumnHeadersHeight = 25
        Me.DataGridView8.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView8.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.DataGridViewComboBoxColumn4, Me.DataGridViewImageColumn15, Me.DataGridViewTextBoxColumn43, Me.DataGridViewTextBoxColumn65, Me.Column2})
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle24.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle24.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle24.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle24.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle24.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle24.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView8.DefaultCellStyle = DataGridViewCellStyle24
        Me.DataGridView8.EnableHeadersVisualStyles = False
        Me.DataGridView8.GridColor = System.Drawing.Color.Black
        Me.DataGridView8.Location = New System.Drawing.Point(263, 86)
        Me.DataGridView8.Name = "DataGridView8"
        Me.DataGridView8.RowHeadersVisible = False
        Me.DataGridView8.RowHeadersWidth = 10
        Me.DataGridView8.Size = New System.Drawing.Size(349, 84)
        Me.DataGridView8.TabIndex = 100
        '
        'Column1
        '
        Me.Column1.HeaderText = ""
        Me.Column1.Image = CType(resources.GetObject("Column1.Image"), System.Drawing.Image)
        Me.Column1.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.Column1.Name = "Column1"
        Me.Column1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column1.ToolTipText = "Удалить провод"
        Me.Column1.Width = 27
        '
        'DataGridViewComboBoxColumn4
        '
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle25.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle25.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewComboBoxColumn4.DefaultCellStyle = DataGridViewCellStyle25
        Me.DataGridViewComboBoxColumn4.HeaderText = "Провод / Кабель / Трос"
        Me.DataGridViewComboBoxColumn4.Name = "DataGridViewComboBoxColumn4"
        Me.DataGridViewComboBoxColumn4.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewComboBoxColumn4.Width = 245
        '
        'DataGridViewImageColumn15
        '
        Me.DataGridViewImageColumn15.HeaderText = ""
        Me.DataGridViewImageColumn15.Image = CType(resources.GetObject("DataGridViewImageColumn15.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn15.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn15.Name = "DataGridViewImageColumn15"
        Me.DataGridViewImageColumn15.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn15.ToolTipText = "Информация провода"
        Me.DataGridViewImageColumn15.Visible = False
        Me.DataGridViewImageColumn15.Width = 27
        '
        'DataGridViewTextBoxColumn43
        '
        Me.DataGridViewTextBoxColumn43.HeaderText = ""
        Me.DataGridViewTextBoxColumn43.Name = "DataGridViewTextBoxColumn43"
        Me.DataGridViewTextBoxColumn43.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn43.Width = 30
        '
        'DataGridViewTextBoxColumn65
        '
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle26.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle26.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle26.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle26.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn65.DefaultCellStyle = DataGridViewCellStyle26
        Me.DataGridViewTextBoxColumn65.HeaderText = "№"
        Me.DataGridViewTextBoxColumn65.Name = "DataGridViewTextBoxColumn65"
        Me.DataGridViewTextBoxColumn65.ReadOnly = True
        Me.DataGridViewTextBoxColumn65.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn65.ToolTipText = "Номер провода"
        Me.DataGridViewTextBoxColumn65.Width = 50
        '
        'Column2
        '
        Me.Column2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle27.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle27.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle27.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle27.SelectionForeColor = System.Drawing.Color.Black
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle27
        Me.Column2.HeaderText = ""
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column2.ToolTipText = "Описание провода"
        '
        'ComboBox29
        '
        Me.ComboBox29.BackColor = System.Drawing.Color.White
        Me.ComboBox29.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox29.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox29.ForeColor = System.Drawing.Color.Black
        Me.ComboBox29.FormattingEnabled = True
        Me.ComboBox29.Items.AddRange(New Object() {"ВЛ 0,4кВ", "ВЛ 6-20кВ", "Совместная", "ВЛ 35кВ", "ВЛ 110кВ", "ВЛ 220кВ", "ВЛ 330кВ", "ВЛ 500кВ"})
        Me.ComboBox29.Location = New System.Drawing.Point(134, 51)
        Me.ComboBox29.Name = "ComboBox29"
        Me.ComboBox29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox29.Size = New System.Drawing.Size(150, 27)
        Me.ComboBox29.TabIndex = 99
        '
        'Button25
        '
        Me.Button25.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button25.BackgroundImage = CType(resources.GetObject("Button25.BackgroundImage"), System.Drawing.Image)
        Me.Button25.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button25.Location = New System.Drawing.Point(473, 19)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(27, 27)
        Me.Button25.TabIndex = 80
        Me.ToolTip1.SetToolTip(Me.Button25, "Обновить файл (список линий)!")
        Me.Button25.UseVisualStyleBackColor = True
        '
        'ComboBox9
        '
        Me.ComboBox9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox9.BackColor = System.Drawing.Color.White
        Me.ComboBox9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox9.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox9.ForeColor = System.Drawing.Color.Black
        Me.ComboBox9.FormattingEnabled = True
        Me.ComboBox9.Location = New System.Drawing.Point(103, 19)
        Me.ComboBox9.Name = "ComboBox9"
        Me.ComboBox9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox9.Size = New System.Drawing.Size(367, 27)
        Me.ComboBox9.Sorted = True
        Me.ComboBox9.TabIndex = 79
        Me.ToolTip1.SetToolTip(Me.ComboBox9, "Список линий в файле")
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label14.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label14.Location = New System.Drawing.Point(3, 22)
        Me.Label14.Name = "Label14"
        Me.Label14.Padding = New System.Windows.Forms.Padding(3, 3, 3, 10)
        Me.Label14.Size = New System.Drawing.Size(94, 32)
        Me.Label14.TabIndex = 69
        Me.Label14.Text = "Имя линии:"
        '
        'ToolStrip8
        '
        Me.ToolStrip8.AutoSize = False
        Me.ToolStrip8.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ToolStrip8.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip8.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton28, Me.ToolStripButton29, Me.ToolStripButton30, Me.ToolStripTextBox1})
        Me.ToolStrip8.Location = New System.Drawing.Point(253, 0)
        Me.ToolStrip8.Name = "ToolStrip8"
        Me.ToolStrip8.Size = New System.Drawing.Size(630, 30)
        Me.ToolStrip8.TabIndex = 18
        Me.ToolStrip8.Text = "ToolStrip8"
        '
        'ToolStripButton28
        '
        Me.ToolStripButton28.AutoSize = False
        Me.ToolStripButton28.BackColor = System.Drawing.Color.Yellow
        Me.ToolStripButton28.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripButton28.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButton28.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton28.Margin = New System.Windows.Forms.Padding(5, 1, 0, 2)
        Me.ToolStripButton28.Name = "ToolStripButton28"
        Me.ToolStripButton28.Size = New System.Drawing.Size(96, 23)
        Me.ToolStripButton28.Text = "РАСЧЕТ (F5)"
        '
        'ToolStripButton29
        '
        Me.ToolStripButton29.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton29.AutoSize = False
        Me.ToolStripButton29.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToolStripButton29.Image = CType(resources.GetObject("ToolStripButton29.Image"), System.Drawing.Image)
        Me.ToolStripButton29.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton29.Margin = New System.Windows.Forms.Padding(0, 1, 5, 2)
        Me.ToolStripButton29.Name = "ToolStripButton29"
        Me.ToolStripButton29.Size = New System.Drawing.Size(85, 23)
        Me.ToolStripButton29.Text = "Сохранить"
        Me.ToolStripButton29.ToolTipText = "Сохранить результат в Word"
        '
        'ToolStripButton30
        '
        Me.ToolStripButton30.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton30.AutoSize = False
        Me.ToolStripButton30.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToolStripButton30.Image = CType(resources.GetObject("ToolStripButton30.Image"), System.Drawing.Image)
        Me.ToolStripButton30.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton30.Margin = New System.Windows.Forms.Padding(0, 1, 5, 2)
        Me.ToolStripButton30.Name = "ToolStripButton30"
        Me.ToolStripButton30.Size = New System.Drawing.Size(85, 23)
        Me.ToolStripButton30.Text = "Загрузить"
        Me.ToolStripButton30.ToolTipText = "Загрузить результаты из файла"
        '
        'ToolStripTextBox1
        '
        Me.ToolStripTextBox1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripTextBox1.ForeColor = System.Drawing.Color.Red
        Me.ToolStripTextBox1.Name = "ToolStripTextBox1"
        Me.ToolStripTextBox1.Size = New System.Drawing.Size(300, 30)
        Me.ToolStripTextBox1.Text = "Идет процесс заполнения параметров пролёта..."
        Me.ToolStripTextBox1.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolStripTextBox1.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Button11)
        Me.GroupBox2.Controls.Add(Me.Button21)
        Me.GroupBox2.Controls.Add(Me.Button210)
        Me.GroupBox2.Controls.Add(Me.Button9)
        Me.GroupBox2.Controls.Add(Me.Button7)
        Me.GroupBox2.Controls.Add(Me.Button3)
        Me.GroupBox2.Controls.Add(Me.PictureBox10)
        Me.GroupBox2.Controls.Add(Me.Button2)
        Me.GroupBox2.Controls.Add(Me.PictureBox1)
        Me.GroupBox2.Controls.Add(Me.TextBox26)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.TextBox20)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.ComboBox21)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.ComboBox30)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.ComboBox11)
        Me.GroupBox2.Controls.Add(Me.TextBox30)
        Me.GroupBox2.Controls.Add(Me.Label49)
        Me.GroupBox2.Controls.Add(Me.Label51)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox2.ForeColor = System.Drawing.Color.White
        Me.GroupBox2.Location = New System.Drawing.Point(3, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(10, 3, 10, 3)
        Me.GroupBox2.Size = New System.Drawing.Size(250, 443)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Начальная опора:"
        '
        'Button11
        '
        Me.Button11.BackgroundImage = CType(resources.GetObject("Button11.BackgroundImage"), System.Drawing.Image)
        Me.Button11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button11.Location = New System.Drawing.Point(165, 362)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(25, 25)
        Me.Button11.TabIndex = 130
        Me.ToolTip1.SetToolTip(Me.Button11, "Найти опору на трассе!")
        Me.Button11.UseVisualStyleBackColor = True
        Me.Button11.Visible = False
        '
        'Button21
        '
        Me.Button21.BackgroundImage = CType(resources.GetObject("Button21.BackgroundImage"), System.Drawing.Image)
        Me.Button21.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button21.Location = New System.Drawing.Point(96, 50)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(32, 32)
        Me.Button21.TabIndex = 129
        Me.ToolTip1.SetToolTip(Me.Button21, "Заполнить/привязать опору!")
        Me.Button21.UseVisualStyleBackColor = True
        '
        'Button210
        '
        Me.Button210.BackgroundImage = CType(resources.GetObject("Button210.BackgroundImage"), System.Drawing.Image)
        Me.Button210.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button210.Location = New System.Drawing.Point(96, 50)
        Me.Button210.Name = "Button210"
        Me.Button210.Size = New System.Drawing.Size(32, 32)
        Me.Button210.TabIndex = 125
        Me.ToolTip1.SetToolTip(Me.Button210, "Заполнить/привязать опору!")
        Me.Button210.UseVisualStyleBackColor = True
        Me.Button210.Visible = False
        '
        'Button9
        '
        Me.Button9.BackgroundImage = CType(resources.GetObject("Button9.BackgroundImage"), System.Drawing.Image)
        Me.Button9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button9.Location = New System.Drawing.Point(215, 156)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(27, 27)
        Me.Button9.TabIndex = 124
        Me.ToolTip1.SetToolTip(Me.Button9, "НЕ ТИПОВОЙ ПРОЕКТ!")
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.AutoSize = True
        Me.Button7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button7.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button7.ForeColor = System.Drawing.Color.Black
        Me.Button7.Location = New System.Drawing.Point(152, 111)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(90, 29)
        Me.Button7.TabIndex = 123
        Me.Button7.Text = "Провода"
        Me.ToolTip1.SetToolTip(Me.Button7, "Расположение провода на опоре!")
        Me.Button7.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackgroundImage = CType(resources.GetObject("Button3.BackgroundImage"), System.Drawing.Image)
        Me.Button3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button3.Location = New System.Drawing.Point(139, 362)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(25, 25)
        Me.Button3.TabIndex = 122
        Me.ToolTip1.SetToolTip(Me.Button3, "Сохранить отметку!")
        Me.Button3.UseVisualStyleBackColor = True
        '
        'PictureBox10
        '
        Me.PictureBox10.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PictureBox10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PictureBox10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox10.ErrorImage = Nothing
        Me.PictureBox10.Image = CType(resources.GetObject("PictureBox10.Image"), System.Drawing.Image)
        Me.PictureBox10.Location = New System.Drawing.Point(152, 17)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(90, 90)
        Me.PictureBox10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox10.TabIndex = 101
        Me.PictureBox10.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox10, "Расположение провода на опоре")
        Me.PictureBox10.Visible = False
        '
        'Button2
        '
        Me.Button2.BackgroundImage = CType(resources.GetObject("Button2.BackgroundImage"), System.Drawing.Image)
        Me.Button2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button2.Location = New System.Drawing.Point(113, 362)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(25, 25)
        Me.Button2.TabIndex = 121
        Me.ToolTip1.SetToolTip(Me.Button2, "Расчет отметки земли!")
        Me.Button2.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PictureBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(152, 17)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(90, 90)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 87
        Me.PictureBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox1, "Расположение провода на опоре")
        '
        'TextBox26
        '
        Me.TextBox26.BackColor = System.Drawing.Color.White
        Me.TextBox26.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox26.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox26.ForeColor = System.Drawing.Color.Black
        Me.TextBox26.Location = New System.Drawing.Point(10, 362)
        Me.TextBox26.MaximumSize = New System.Drawing.Size(100, 25)
        Me.TextBox26.Name = "TextBox26"
        Me.TextBox26.Size = New System.Drawing.Size(100, 25)
        Me.TextBox26.TabIndex = 85
        Me.TextBox26.Text = "0"
        Me.TextBox26.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TextBox26, "Отметка земли левой опоры, м")
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label19.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label19.Location = New System.Drawing.Point(10, 337)
        Me.Label19.Name = "Label19"
        Me.Label19.Padding = New System.Windows.Forms.Padding(3)
        Me.Label19.Size = New System.Drawing.Size(134, 25)
        Me.Label19.TabIndex = 84
        Me.Label19.Text = "Отметка земли, м"
        '
        'TextBox20
        '
        Me.TextBox20.BackColor = System.Drawing.Color.White
        Me.TextBox20.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBox20.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox20.ForeColor = System.Drawing.Color.Black
        Me.TextBox20.Location = New System.Drawing.Point(10, 312)
        Me.TextBox20.MaximumSize = New System.Drawing.Size(100, 25)
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.Size = New System.Drawing.Size(100, 25)
        Me.TextBox20.TabIndex = 76
        Me.TextBox20.Text = "0"
        Me.TextBox20.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TextBox20, "Высота до нижнего провода, м")
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label18.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label18.Location = New System.Drawing.Point(10, 287)
        Me.Label18.Name = "Label18"
        Me.Label18.Padding = New System.Windows.Forms.Padding(3)
        Me.Label18.Size = New System.Drawing.Size(209, 25)
        Me.Label18.TabIndex = 83
        Me.Label18.Text = "Высота нижнего провода, м:"
        '
        'ComboBox21
        '
        Me.ComboBox21.BackColor = System.Drawing.Color.White
        Me.ComboBox21.Dock = System.Windows.Forms.DockStyle.Top
        Me.ComboBox21.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox21.DropDownWidth = 350
        Me.ComboBox21.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox21.ForeColor = System.Drawing.Color.Black
        Me.ComboBox21.FormattingEnabled = True
        Me.ComboBox21.Location = New System.Drawing.Point(10, 260)
        Me.ComboBox21.Name = "ComboBox21"
        Me.ComboBox21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox21.Size = New System.Drawing.Size(230, 27)
        Me.ComboBox21.TabIndex = 82
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label17.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label17.Location = New System.Drawing.Point(10, 235)
        Me.Label17.Name = "Label17"
        Me.Label17.Padding = New System.Windows.Forms.Padding(3)
        Me.Label17.Size = New System.Drawing.Size(67, 25)
        Me.Label17.TabIndex = 81
        Me.Label17.Text = "Стойка:"
        '
        'ComboBox30
        '
        Me.ComboBox30.BackColor = System.Drawing.Color.White
        Me.ComboBox30.Dock = System.Windows.Forms.DockStyle.Top
        Me.ComboBox30.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox30.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox30.ForeColor = System.Drawing.Color.Black
        Me.ComboBox30.FormattingEnabled = True
        Me.ComboBox30.Location = New System.Drawing.Point(10, 208)
        Me.ComboBox30.Name = "ComboBox30"
        Me.ComboBox30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox30.Size = New System.Drawing.Size(230, 27)
        Me.ComboBox30.TabIndex = 80
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label16.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label16.Location = New System.Drawing.Point(10, 183)
        Me.Label16.Name = "Label16"
        Me.Label16.Padding = New System.Windows.Forms.Padding(3)
        Me.Label16.Size = New System.Drawing.Size(109, 25)
        Me.Label16.TabIndex = 79
        Me.Label16.Text = "Марка опоры:"
        '
        'ComboBox11
        '
        Me.ComboBox11.BackColor = System.Drawing.Color.White
        Me.ComboBox11.ContextMenuStrip = Me.ContextMenuStrip5
        Me.ComboBox11.Dock = System.Windows.Forms.DockStyle.Top
        Me.ComboBox11.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox11.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox11.ForeColor = System.Drawing.Color.Black
        Me.ComboBox11.FormattingEnabled = True
        Me.ComboBox11.Location = New System.Drawing.Point(10, 156)
        Me.ComboBox11.MaximumSize = New System.Drawing.Size(200, 0)
        Me.ComboBox11.Name = "ComboBox11"
        Me.ComboBox11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox11.Size = New System.Drawing.Size(200, 27)
        Me.ComboBox11.TabIndex = 78
        '
        'ContextMenuStrip5
        '
        Me.ContextMenuStrip5.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem30, Me.ToolStripMenuItem31, Me.ToolStripMenuItem32, Me.ToolStripMenuItem33, Me.ToolStripMenuItem34, Me.ToolStripMenuItem35, Me.ToolStripMenuItem36, Me.ToolStripMenuItem37, Me.ToolStripMenuItem38, Me.ToolStripMenuItem39, Me.ToolStripMenuItem40, Me.ToolStripMenuItem41, Me.ToolStripMenuItem42})
        Me.ContextMenuStrip5.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip5.Size = New System.Drawing.Size(206, 290)
        '
        'ToolStripMenuItem30
        '
        Me.ToolStripMenuItem30.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem30.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem30.Image = CType(resources.GetObject("ToolStripMenuItem30.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem30.Name = "ToolStripMenuItem30"
        Me.ToolStripMenuItem30.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem30.Text = "1. НИЛЕД"
        '
        'ToolStripMenuItem31
        '
        Me.ToolStripMenuItem31.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem31.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem31.Image = CType(resources.GetObject("ToolStripMenuItem31.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem31.Name = "ToolStripMenuItem31"
        Me.ToolStripMenuItem31.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem31.Text = "2. ВЛ 0,4 кВ"
        '
        'ToolStripMenuItem32
        '
        Me.ToolStripMenuItem32.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem32.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem32.Image = CType(resources.GetObject("ToolStripMenuItem32.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem32.Name = "ToolStripMenuItem32"
        Me.ToolStripMenuItem32.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem32.Text = "3. ВЛН 0,4 кВ"
        '
        'ToolStripMenuItem33
        '
        Me.ToolStripMenuItem33.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem33.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem33.Image = CType(resources.GetObject("ToolStripMenuItem33.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem33.Name = "ToolStripMenuItem33"
        Me.ToolStripMenuItem33.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem33.Text = "4. ВЛ 6-20 кВ"
        '
        'ToolStripMenuItem34
        '
        Me.ToolStripMenuItem34.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem34.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem34.Image = CType(resources.GetObject("ToolStripMenuItem34.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem34.Name = "ToolStripMenuItem34"
        Me.ToolStripMenuItem34.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem34.Text = "5. ВЛ 35 кВ"
        '
        'ToolStripMenuItem35
        '
        Me.ToolStripMenuItem35.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem35.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem35.Image = CType(resources.GetObject("ToolStripMenuItem35.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem35.Name = "ToolStripMenuItem35"
        Me.ToolStripMenuItem35.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem35.Text = "6. ВЛ 110 кВ"
        '
        'ToolStripMenuItem36
        '
        Me.ToolStripMenuItem36.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem36.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem36.Image = CType(resources.GetObject("ToolStripMenuItem36.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem36.Name = "ToolStripMenuItem36"
        Me.ToolStripMenuItem36.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem36.Text = "7. ВЛ 220 кВ"
        '
        'ToolStripMenuItem37
        '
        Me.ToolStripMenuItem37.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem37.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem37.Image = CType(resources.GetObject("ToolStripMenuItem37.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem37.Name = "ToolStripMenuItem37"
        Me.ToolStripMenuItem37.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem37.Text = "8. Совместная подвеска"
        '
        'ToolStripMenuItem38
        '
        Me.ToolStripMenuItem38.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem38.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem38.Image = CType(resources.GetObject("ToolStripMenuItem38.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem38.Name = "ToolStripMenuItem38"
        Me.ToolStripMenuItem38.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem38.Text = "9. Освещение"
        '
        'ToolStripMenuItem39
        '
        Me.ToolStripMenuItem39.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem39.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem39.Image = CType(resources.GetObject("ToolStripMenuItem39.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem39.Name = "ToolStripMenuItem39"
        Me.ToolStripMenuItem39.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem39.Text = "10. СИП - 2"
        '
        'ToolStripMenuItem40
        '
        Me.ToolStripMenuItem40.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem40.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem40.Image = CType(resources.GetObject("ToolStripMenuItem40.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem40.Name = "ToolStripMenuItem40"
        Me.ToolStripMenuItem40.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem40.Text = "11. СИП - 3"
        '
        'ToolStripMenuItem41
        '
        Me.ToolStripMenuItem41.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem41.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem41.Image = CType(resources.GetObject("ToolStripMenuItem41.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem41.Name = "ToolStripMenuItem41"
        Me.ToolStripMenuItem41.Size = New System.Drawing.Size(205, 22)
        Me.ToolStripMenuItem41.Text = "12. СИП - 4"
        '
        'ToolStripMenuItem42
        '
        Me.ToolStripMenuItem42.BackColor = System.Drawing.Color.White

    End Sub

End Class
