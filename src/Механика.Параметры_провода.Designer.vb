Partial Class Механика
    Inherits System.Windows.Forms.Form

    'примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart7()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Механика))
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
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
        Dim DataGridViewCellStyle63 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle64 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle65 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle66 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle67 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle68 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle69 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        '
        'DataGridView2P
        '
        Me.DataGridView2P.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView2P.EnableHeadersVisualStyles = False
        Me.DataGridView2P.GridColor = System.Drawing.Color.Black
        Me.DataGridView2P.Location = New System.Drawing.Point(0, 30)
        Me.DataGridView2P.Name = "DataGridView2P"
        Me.DataGridView2P.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Sunken
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView2P.RowHeadersDefaultCellStyle = DataGridViewCellStyle16
        Me.DataGridView2P.RowHeadersWidth = 30
        Me.DataGridView2P.Size = New System.Drawing.Size(876, 501)
        Me.DataGridView2P.TabIndex = 36
        '
        'DataGridViewTextBoxColumn123
        '
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle17.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle17.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.Color.White
        Me.DataGridViewTextBoxColumn123.DefaultCellStyle = DataGridViewCellStyle17
        Me.DataGridViewTextBoxColumn123.DividerWidth = 5
        Me.DataGridViewTextBoxColumn123.Frozen = True
        Me.DataGridViewTextBoxColumn123.HeaderText = "Номер опоры"
        Me.DataGridViewTextBoxColumn123.Name = "DataGridViewTextBoxColumn123"
        Me.DataGridViewTextBoxColumn123.ReadOnly = True
        Me.DataGridViewTextBoxColumn123.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn123.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn123.ToolTipText = "Номер опоры"
        Me.DataGridViewTextBoxColumn123.Width = 250
        '
        'DataGridViewTextBoxColumn124
        '
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle18.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle18.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle18.NullValue = Nothing
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.Color.White
        Me.DataGridViewTextBoxColumn124.DefaultCellStyle = DataGridViewCellStyle18
        Me.DataGridViewTextBoxColumn124.DividerWidth = 5
        Me.DataGridViewTextBoxColumn124.HeaderText = ""
        Me.DataGridViewTextBoxColumn124.Name = "DataGridViewTextBoxColumn124"
        Me.DataGridViewTextBoxColumn124.ReadOnly = True
        Me.DataGridViewTextBoxColumn124.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn124.ToolTipText = "Номер точки"
        Me.DataGridViewTextBoxColumn124.Width = 150
        '
        'DataGridView11
        '
        Me.DataGridView11.AllowUserToAddRows = False
        Me.DataGridView11.AllowUserToDeleteRows = False
        Me.DataGridView11.AllowUserToResizeRows = False
        DataGridViewCellStyle22.BackColor = System.Drawing.Color.White
        Me.DataGridView11.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle22
        Me.DataGridView11.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView11.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle19.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle19.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView11.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle19
        Me.DataGridView11.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView11.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn130, Me.DataGridViewTextBoxColumn131, Me.DataGridViewTextBoxColumn132, Me.DataGridViewTextBoxColumn133, Me.DataGridViewTextBoxColumn134, Me.DataGridViewTextBoxColumn135, Me.DataGridViewTextBoxColumn136, Me.DataGridViewTextBoxColumn137, Me.DataGridViewTextBoxColumn138, Me.DataGridViewTextBoxColumn139, Me.DataGridViewTextBoxColumn140, Me.DataGridViewTextBoxColumn141, Me.DataGridViewTextBoxColumn142, Me.DataGridViewTextBoxColumn143, Me.DataGridViewTextBoxColumn144, Me.DataGridViewTextBoxColumn145, Me.DataGridViewTextBoxColumn146, Me.DataGridViewTextBoxColumn147, Me.DataGridViewTextBoxColumn148, Me.DataGridViewTextBoxColumn149, Me.DataGridViewTextBoxColumn150, Me.DataGridViewTextBoxColumn151, Me.DataGridViewTextBoxColumn152, Me.DataGridViewTextBoxColumn153, Me.DataGridViewTextBoxColumn154, Me.DataGridViewTextBoxColumn155, Me.DataGridViewTextBoxColumn156, Me.DataGridViewTextBoxColumn157, Me.DataGridViewTextBoxColumn158})
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle20.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle20.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle20.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle20.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle20.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView11.DefaultCellStyle = DataGridViewCellStyle20
        Me.DataGridView11.EnableHeadersVisualStyles = False
        Me.DataGridView11.GridColor = System.Drawing.Color.Black
        Me.DataGridView11.Location = New System.Drawing.Point(219, 350)
        Me.DataGridView11.Name = "DataGridView11"
        Me.DataGridView11.RowHeadersVisible = False
        Me.DataGridView11.RowHeadersWidth = 10
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle21.BackColor = System.Drawing.Color.White
        Me.DataGridView11.RowsDefaultCellStyle = DataGridViewCellStyle21
        Me.DataGridView11.Size = New System.Drawing.Size(362, 115)
        Me.DataGridView11.TabIndex = 37
        Me.DataGridView11.Visible = False
        '
        'DataGridViewTextBoxColumn130
        '
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle23.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle23.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle23.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn130.DefaultCellStyle = DataGridViewCellStyle23
        Me.DataGridViewTextBoxColumn130.Frozen = True
        Me.DataGridViewTextBoxColumn130.HeaderText = "Handle"
        Me.DataGridViewTextBoxColumn130.Name = "DataGridViewTextBoxColumn130"
        Me.DataGridViewTextBoxColumn130.ReadOnly = True
        Me.DataGridViewTextBoxColumn130.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn130.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn130.Visible = False
        '
        'DataGridViewTextBoxColumn131
        '
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn131.DefaultCellStyle = DataGridViewCellStyle24
        Me.DataGridViewTextBoxColumn131.Frozen = True
        Me.DataGridViewTextBoxColumn131.HeaderText = "Префикс"
        Me.DataGridViewTextBoxColumn131.Name = "DataGridViewTextBoxColumn131"
        Me.DataGridViewTextBoxColumn131.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn131.ToolTipText = "Префикс опоры"
        '
        'DataGridViewTextBoxColumn132
        '
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle25.NullValue = Nothing
        Me.DataGridViewTextBoxColumn132.DefaultCellStyle = DataGridViewCellStyle25
        Me.DataGridViewTextBoxColumn132.Frozen = True
        Me.DataGridViewTextBoxColumn132.HeaderText = "№ Опоры"
        Me.DataGridViewTextBoxColumn132.Name = "DataGridViewTextBoxColumn132"
        Me.DataGridViewTextBoxColumn132.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn132.ToolTipText = "Номер опоры"
        '
        'DataGridViewTextBoxColumn133
        '
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn133.DefaultCellStyle = DataGridViewCellStyle26
        Me.DataGridViewTextBoxColumn133.HeaderText = "Имя линии"
        Me.DataGridViewTextBoxColumn133.Name = "DataGridViewTextBoxColumn133"
        Me.DataGridViewTextBoxColumn133.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn133.ToolTipText = "Имя линии (атрибут)"
        Me.DataGridViewTextBoxColumn133.Width = 200
        '
        'DataGridViewTextBoxColumn134
        '
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn134.DefaultCellStyle = DataGridViewCellStyle27
        Me.DataGridViewTextBoxColumn134.HeaderText = "Слой линии"
        Me.DataGridViewTextBoxColumn134.Name = "DataGridViewTextBoxColumn134"
        Me.DataGridViewTextBoxColumn134.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn134.ToolTipText = "Слой линии"
        Me.DataGridViewTextBoxColumn134.Width = 200
        '
        'DataGridViewTextBoxColumn135
        '
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn135.DefaultCellStyle = DataGridViewCellStyle28
        Me.DataGridViewTextBoxColumn135.HeaderText = "Группа линии"
        Me.DataGridViewTextBoxColumn135.Name = "DataGridViewTextBoxColumn135"
        Me.DataGridViewTextBoxColumn135.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn135.ToolTipText = "Группа линии"
        Me.DataGridViewTextBoxColumn135.Width = 200
        '
        'DataGridViewTextBoxColumn136
        '
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn136.DefaultCellStyle = DataGridViewCellStyle29
        Me.DataGridViewTextBoxColumn136.HeaderText = "Типовой проект"
        Me.DataGridViewTextBoxColumn136.Name = "DataGridViewTextBoxColumn136"
        Me.DataGridViewTextBoxColumn136.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn136.ToolTipText = "Типовой проект"
        Me.DataGridViewTextBoxColumn136.Width = 150
        '
        'DataGridViewTextBoxColumn137
        '
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn137.DefaultCellStyle = DataGridViewCellStyle30
        Me.DataGridViewTextBoxColumn137.HeaderText = "Марка провода"
        Me.DataGridViewTextBoxColumn137.Name = "DataGridViewTextBoxColumn137"
        Me.DataGridViewTextBoxColumn137.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn137.ToolTipText = "Марка провода"
        Me.DataGridViewTextBoxColumn137.Width = 250
        '
        'DataGridViewTextBoxColumn138
        '
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn138.DefaultCellStyle = DataGridViewCellStyle31
        Me.DataGridViewTextBoxColumn138.HeaderText = "Марка опоры"
        Me.DataGridViewTextBoxColumn138.Name = "DataGridViewTextBoxColumn138"
        Me.DataGridViewTextBoxColumn138.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn138.ToolTipText = "Марка опоры"
        Me.DataGridViewTextBoxColumn138.Width = 130
        '
        'DataGridViewTextBoxColumn139
        '
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn139.DefaultCellStyle = DataGridViewCellStyle32
        Me.DataGridViewTextBoxColumn139.HeaderText = "Начало XY"
        Me.DataGridViewTextBoxColumn139.Name = "DataGridViewTextBoxColumn139"
        Me.DataGridViewTextBoxColumn139.ReadOnly = True
        Me.DataGridViewTextBoxColumn139.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn139.ToolTipText = "Координаты начала участка"
        Me.DataGridViewTextBoxColumn139.Width = 180
        '
        'DataGridViewTextBoxColumn140
        '
        DataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn140.DefaultCellStyle = DataGridViewCellStyle33
        Me.DataGridViewTextBoxColumn140.HeaderText = "Конец XY"
        Me.DataGridViewTextBoxColumn140.Name = "DataGridViewTextBoxColumn140"
        Me.DataGridViewTextBoxColumn140.ReadOnly = True
        Me.DataGridViewTextBoxColumn140.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn140.ToolTipText = "Координаты конца участка"
        Me.DataGridViewTextBoxColumn140.Width = 180
        '
        'DataGridViewTextBoxColumn141
        '
        DataGridViewCellStyle34.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn141.DefaultCellStyle = DataGridViewCellStyle34
        Me.DataGridViewTextBoxColumn141.HeaderText = "Z (опора)"
        Me.DataGridViewTextBoxColumn141.Name = "DataGridViewTextBoxColumn141"
        Me.DataGridViewTextBoxColumn141.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn141.ToolTipText = "Координата Z опоры"
        '
        'DataGridViewTextBoxColumn142
        '
        DataGridViewCellStyle35.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn142.DefaultCellStyle = DataGridViewCellStyle35
        Me.DataGridViewTextBoxColumn142.HeaderText = "Подкос №1"
        Me.DataGridViewTextBoxColumn142.Name = "DataGridViewTextBoxColumn142"
        Me.DataGridViewTextBoxColumn142.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn142.ToolTipText = "Длина подкоса №1"
        '
        'DataGridViewTextBoxColumn143
        '
        DataGridViewCellStyle36.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn143.DefaultCellStyle = DataGridViewCellStyle36
        Me.DataGridViewTextBoxColumn143.HeaderText = "Подкос №2"
        Me.DataGridViewTextBoxColumn143.Name = "DataGridViewTextBoxColumn143"
        Me.DataGridViewTextBoxColumn143.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn143.ToolTipText = "Длина подкоса №2"
        '
        'DataGridViewTextBoxColumn144
        '
        DataGridViewCellStyle37.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn144.DefaultCellStyle = DataGridViewCellStyle37
        Me.DataGridViewTextBoxColumn144.HeaderText = "Длина, м"
        Me.DataGridViewTextBoxColumn144.Name = "DataGridViewTextBoxColumn144"
        Me.DataGridViewTextBoxColumn144.ReadOnly = True
        Me.DataGridViewTextBoxColumn144.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn144.ToolTipText = "Длина участка"
        Me.DataGridViewTextBoxColumn144.Width = 80
        '
        'DataGridViewTextBoxColumn145
        '
        DataGridViewCellStyle38.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.DataGridViewTextBoxColumn145.DefaultCellStyle = DataGridViewCellStyle38
        Me.DataGridViewTextBoxColumn145.HeaderText = "Атрибуты"
        Me.DataGridViewTextBoxColumn145.Name = "DataGridViewTextBoxColumn145"
        Me.DataGridViewTextBoxColumn145.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn145.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn145.ToolTipText = "Количество арматуры на опоре"
        Me.DataGridViewTextBoxColumn145.Width = 120
        '
        'DataGridViewTextBoxColumn146
        '
        Me.DataGridViewTextBoxColumn146.HeaderText = "Материалы"
        Me.DataGridViewTextBoxColumn146.Name = "DataGridViewTextBoxColumn146"
        Me.DataGridViewTextBoxColumn146.Visible = False
        '
        'DataGridViewTextBoxColumn147
        '
        Me.DataGridViewTextBoxColumn147.HeaderText = "Ответвление"
        Me.DataGridViewTextBoxColumn147.Name = "DataGridViewTextBoxColumn147"
        Me.DataGridViewTextBoxColumn147.Visible = False
        '
        'DataGridViewTextBoxColumn148
        '
        Me.DataGridViewTextBoxColumn148.HeaderText = "Материалы1"
        Me.DataGridViewTextBoxColumn148.Name = "DataGridViewTextBoxColumn148"
        Me.DataGridViewTextBoxColumn148.Visible = False
        '
        'DataGridViewTextBoxColumn149
        '
        Me.DataGridViewTextBoxColumn149.HeaderText = "Дополнение"
        Me.DataGridViewTextBoxColumn149.Name = "DataGridViewTextBoxColumn149"
        Me.DataGridViewTextBoxColumn149.Visible = False
        '
        'DataGridViewTextBoxColumn150
        '
        Me.DataGridViewTextBoxColumn150.HeaderText = "Ответвление1"
        Me.DataGridViewTextBoxColumn150.Name = "DataGridViewTextBoxColumn150"
        Me.DataGridViewTextBoxColumn150.Visible = False
        '
        'DataGridViewTextBoxColumn151
        '
        Me.DataGridViewTextBoxColumn151.HeaderText = "Дополнение1"
        Me.DataGridViewTextBoxColumn151.Name = "DataGridViewTextBoxColumn151"
        Me.DataGridViewTextBoxColumn151.Visible = False
        '
        'DataGridViewTextBoxColumn152
        '
        Me.DataGridViewTextBoxColumn152.HeaderText = "Магистраль"
        Me.DataGridViewTextBoxColumn152.Name = "DataGridViewTextBoxColumn152"
        Me.DataGridViewTextBoxColumn152.Visible = False
        '
        'DataGridViewTextBoxColumn153
        '
        Me.DataGridViewTextBoxColumn153.HeaderText = "Видимость"
        Me.DataGridViewTextBoxColumn153.Name = "DataGridViewTextBoxColumn153"
        Me.DataGridViewTextBoxColumn153.Visible = False
        '
        'DataGridViewTextBoxColumn154
        '
        Me.DataGridViewTextBoxColumn154.HeaderText = "Column23"
        Me.DataGridViewTextBoxColumn154.Name = "DataGridViewTextBoxColumn154"
        Me.DataGridViewTextBoxColumn154.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn154.Visible = False
        '
        'DataGridViewTextBoxColumn155
        '
        Me.DataGridViewTextBoxColumn155.HeaderText = "Column24"
        Me.DataGridViewTextBoxColumn155.Name = "DataGridViewTextBoxColumn155"
        Me.DataGridViewTextBoxColumn155.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn155.Visible = False
        '
        'DataGridViewTextBoxColumn156
        '
        DataGridViewCellStyle39.Format = "N0"
        DataGridViewCellStyle39.NullValue = Nothing
        Me.DataGridViewTextBoxColumn156.DefaultCellStyle = DataGridViewCellStyle39
        Me.DataGridViewTextBoxColumn156.HeaderText = "Column33"
        Me.DataGridViewTextBoxColumn156.Name = "DataGridViewTextBoxColumn156"
        Me.DataGridViewTextBoxColumn156.Visible = False
        '
        'DataGridViewTextBoxColumn157
        '
        Me.DataGridViewTextBoxColumn157.HeaderText = "Column34"
        Me.DataGridViewTextBoxColumn157.Name = "DataGridViewTextBoxColumn157"
        '
        'DataGridViewTextBoxColumn158
        '
        Me.DataGridViewTextBoxColumn158.HeaderText = "Column1"
        Me.DataGridViewTextBoxColumn158.Name = "DataGridViewTextBoxColumn158"
        '
        'ProgressBar2
        '
        Me.ProgressBar2.Dock = System.Windows.Forms.DockStyle.Top
        Me.ProgressBar2.Location = New System.Drawing.Point(0, 0)
        Me.ProgressBar2.Name = "ProgressBar2"
        Me.ProgressBar2.Size = New System.Drawing.Size(876, 30)
        Me.ProgressBar2.TabIndex = 1
        Me.ProgressBar2.Visible = False
        '
        'TabControl5
        '
        Me.TabControl5.Controls.Add(Me.TabPage15)
        Me.TabControl5.Controls.Add(Me.TabPage17)
        Me.TabControl5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl5.Location = New System.Drawing.Point(0, 0)
        Me.TabControl5.Name = "TabControl5"
        Me.TabControl5.SelectedIndex = 0
        Me.TabControl5.Size = New System.Drawing.Size(1136, 139)
        Me.TabControl5.TabIndex = 21
        Me.TabControl5.Visible = False
        '
        'TabPage15
        '
        Me.TabPage15.BackColor = System.Drawing.Color.Green
        Me.TabPage15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage15.Controls.Add(Me.SplitContainer8P)
        Me.TabPage15.Location = New System.Drawing.Point(4, 28)
        Me.TabPage15.Name = "TabPage15"
        Me.TabPage15.Size = New System.Drawing.Size(1128, 107)
        Me.TabPage15.TabIndex = 0
        Me.TabPage15.Text = "Параметры провода"
        '
        'SplitContainer8P
        '
        Me.SplitContainer8P.BackColor = System.Drawing.Color.White
        Me.SplitContainer8P.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer8P.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer8P.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer8P.ForeColor = System.Drawing.Color.Black
        Me.SplitContainer8P.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer8P.Name = "SplitContainer8P"
        '
        'SplitContainer8P.Panel1
        '
        Me.SplitContainer8P.Panel1.BackColor = System.Drawing.Color.Green
        Me.SplitContainer8P.Panel1.Controls.Add(Me.DataGridView8P)
        Me.SplitContainer8P.Panel1.Controls.Add(Me.DataGridView81)
        Me.SplitContainer8P.Panel1MinSize = 150
        '
        'SplitContainer8P.Panel2
        '
        Me.SplitContainer8P.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SplitContainer8P.Panel2.Controls.Add(Me.DataGridView9P)
        Me.SplitContainer8P.Panel2MinSize = 400
        Me.SplitContainer8P.Size = New System.Drawing.Size(1124, 103)
        Me.SplitContainer8P.SplitterDistance = 568
        Me.SplitContainer8P.TabIndex = 126
        '
        'DataGridView8P
        '
        Me.DataGridView8P.AllowUserToAddRows = False
        Me.DataGridView8P.AllowUserToDeleteRows = False
        Me.DataGridView8P.AllowUserToResizeRows = False
        Me.DataGridView8P.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView8P.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView8P.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle40.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle40.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle40.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle40.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle40.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle40.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle40.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView8P.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle40
        Me.DataGridView8P.ColumnHeadersHeight = 25
        Me.DataGridView8P.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView8P.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewImageColumn2, Me.DataGridViewComboBoxColumn2, Me.DataGridViewImageColumn3, Me.DataGridViewCheckBoxColumn2, Me.DataGridViewTextBoxColumn78, Me.DataGridViewTextBoxColumn79})
        DataGridViewCellStyle41.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle41.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle41.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle41.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle41.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle41.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle41.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView8P.DefaultCellStyle = DataGridViewCellStyle41
        Me.DataGridView8P.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView8P.EnableHeadersVisualStyles = False
        Me.DataGridView8P.GridColor = System.Drawing.Color.Black
        Me.DataGridView8P.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView8P.Name = "DataGridView8P"
        Me.DataGridView8P.RowHeadersVisible = False
        Me.DataGridView8P.RowHeadersWidth = 10
        Me.DataGridView8P.Size = New System.Drawing.Size(564, 99)
        Me.DataGridView8P.TabIndex = 128
        '
        'DataGridViewImageColumn2
        '
        Me.DataGridViewImageColumn2.HeaderText = ""
        Me.DataGridViewImageColumn2.Name = "DataGridViewImageColumn2"
        Me.DataGridViewImageColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewImageColumn2.ToolTipText = "Удалить провод"
        Me.DataGridViewImageColumn2.Width = 27
        '
        'DataGridViewComboBoxColumn2
        '
        DataGridViewCellStyle42.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle42.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle42.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewComboBoxColumn2.DefaultCellStyle = DataGridViewCellStyle42
        Me.DataGridViewComboBoxColumn2.HeaderText = "Провод / Кабель / Трос"
        Me.DataGridViewComboBoxColumn2.Name = "DataGridViewComboBoxColumn2"
        Me.DataGridViewComboBoxColumn2.ReadOnly = True
        Me.DataGridViewComboBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewComboBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewComboBoxColumn2.Width = 400
        '
        'DataGridViewImageColumn3
        '
        Me.DataGridViewImageColumn3.HeaderText = ""
        Me.DataGridViewImageColumn3.Image = CType(resources.GetObject("DataGridViewImageColumn3.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn3.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn3.Name = "DataGridViewImageColumn3"
        Me.DataGridViewImageColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn3.ToolTipText = "Информация провода"
        Me.DataGridViewImageColumn3.Width = 27
        '
        'DataGridViewCheckBoxColumn2
        '
        Me.DataGridViewCheckBoxColumn2.HeaderText = ""
        Me.DataGridViewCheckBoxColumn2.Name = "DataGridViewCheckBoxColumn2"
        Me.DataGridViewCheckBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewCheckBoxColumn2.Width = 30
        '
        'DataGridViewTextBoxColumn78
        '
        DataGridViewCellStyle43.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle43.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle43.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle43.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle43.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn78.DefaultCellStyle = DataGridViewCellStyle43
        Me.DataGridViewTextBoxColumn78.HeaderText = "№"
        Me.DataGridViewTextBoxColumn78.Name = "DataGridViewTextBoxColumn78"
        Me.DataGridViewTextBoxColumn78.ReadOnly = True
        Me.DataGridViewTextBoxColumn78.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn78.ToolTipText = "Номер провода"
        Me.DataGridViewTextBoxColumn78.Width = 50
        '
        'DataGridViewTextBoxColumn79
        '
        Me.DataGridViewTextBoxColumn79.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle44.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle44.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle44.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle44.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle44.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn79.DefaultCellStyle = DataGridViewCellStyle44
        Me.DataGridViewTextBoxColumn79.HeaderText = ""
        Me.DataGridViewTextBoxColumn79.Name = "DataGridViewTextBoxColumn79"
        Me.DataGridViewTextBoxColumn79.ReadOnly = True
        Me.DataGridViewTextBoxColumn79.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn79.ToolTipText = "Описание провода"
        '
        'DataGridView81
        '
        Me.DataGridView81.AllowUserToAddRows = False
        Me.DataGridView81.AllowUserToDeleteRows = False
        Me.DataGridView81.AllowUserToResizeRows = False
        Me.DataGridView81.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView81.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView81.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle45.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle45.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle45.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle45.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle45.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle45.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle45.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView81.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle45
        Me.DataGridView81.ColumnHeadersHeight = 25
        Me.DataGridView81.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView81.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewImageColumn9, Me.DataGridViewTextBoxColumn108, Me.DataGridViewImageColumn10, Me.DataGridViewCheckBoxColumn14, Me.DataGridViewTextBoxColumn109, Me.DataGridViewTextBoxColumn110})
        DataGridViewCellStyle46.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle46.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle46.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle46.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle46.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle46.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle46.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView81.DefaultCellStyle = DataGridViewCellStyle46
        Me.DataGridView81.EnableHeadersVisualStyles = False
        Me.DataGridView81.GridColor = System.Drawing.Color.Black
        Me.DataGridView81.Location = New System.Drawing.Point(610, 70)
        Me.DataGridView81.Name = "DataGridView81"
        Me.DataGridView81.RowHeadersVisible = False
        Me.DataGridView81.RowHeadersWidth = 10
        Me.DataGridView81.Size = New System.Drawing.Size(346, 99)
        Me.DataGridView81.TabIndex = 129
        Me.DataGridView81.Visible = False
        '
        'DataGridViewImageColumn9
        '
        Me.DataGridViewImageColumn9.HeaderText = ""
        Me.DataGridViewImageColumn9.Image = CType(resources.GetObject("DataGridViewImageColumn9.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn9.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn9.Name = "DataGridViewImageColumn9"
        Me.DataGridViewImageColumn9.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewImageColumn9.ToolTipText = "Удалить провод"
        Me.DataGridViewImageColumn9.Width = 27
        '
        'DataGridViewTextBoxColumn108
        '
        DataGridViewCellStyle47.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle47.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle47.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn108.DefaultCellStyle = DataGridViewCellStyle47
        Me.DataGridViewTextBoxColumn108.HeaderText = "Провод / Кабель / Трос"
        Me.DataGridViewTextBoxColumn108.Name = "DataGridViewTextBoxColumn108"
        Me.DataGridViewTextBoxColumn108.ReadOnly = True
        Me.DataGridViewTextBoxColumn108.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn108.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn108.Width = 400
        '
        'DataGridViewImageColumn10
        '
        Me.DataGridViewImageColumn10.HeaderText = ""
        Me.DataGridViewImageColumn10.Image = CType(resources.GetObject("DataGridViewImageColumn10.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn10.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn10.Name = "DataGridViewImageColumn10"
        Me.DataGridViewImageColumn10.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn10.ToolTipText = "Информация провода"
        Me.DataGridViewImageColumn10.Width = 27
        '
        'DataGridViewCheckBoxColumn14
        '
        Me.DataGridViewCheckBoxColumn14.HeaderText = ""
        Me.DataGridViewCheckBoxColumn14.Name = "DataGridViewCheckBoxColumn14"
        Me.DataGridViewCheckBoxColumn14.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewCheckBoxColumn14.Visible = False
        Me.DataGridViewCheckBoxColumn14.Width = 30
        '
        'DataGridViewTextBoxColumn109
        '
        DataGridViewCellStyle48.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle48.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle48.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle48.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle48.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn109.DefaultCellStyle = DataGridViewCellStyle48
        Me.DataGridViewTextBoxColumn109.HeaderText = "№"
        Me.DataGridViewTextBoxColumn109.Name = "DataGridViewTextBoxColumn109"
        Me.DataGridViewTextBoxColumn109.ReadOnly = True
        Me.DataGridViewTextBoxColumn109.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn109.ToolTipText = "Номер провода"
        Me.DataGridViewTextBoxColumn109.Width = 50
        '
        'DataGridViewTextBoxColumn110
        '
        Me.DataGridViewTextBoxColumn110.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle49.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle49.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle49.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle49.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle49.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn110.DefaultCellStyle = DataGridViewCellStyle49
        Me.DataGridViewTextBoxColumn110.HeaderText = ""
        Me.DataGridViewTextBoxColumn110.Name = "DataGridViewTextBoxColumn110"
        Me.DataGridViewTextBoxColumn110.ReadOnly = True
        Me.DataGridViewTextBoxColumn110.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn110.ToolTipText = "Описание провода"
        '
        'DataGridView9P
        '
        Me.DataGridView9P.AllowUserToAddRows = False
        Me.DataGridView9P.AllowUserToDeleteRows = False
        Me.DataGridView9P.AllowUserToResizeRows = False
        DataGridViewCellStyle50.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DataGridView9P.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle50
        Me.DataGridView9P.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView9P.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView9P.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle51.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle51.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle51.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle51.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle51.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle51.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle51.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView9P.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle51
        Me.DataGridView9P.ColumnHeadersHeight = 25
        Me.DataGridView9P.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView9P.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn106, Me.DataGridViewTextBoxColumn107})
        DataGridViewCellStyle52.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle52.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle52.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle52.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle52.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle52.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle52.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView9P.DefaultCellStyle = DataGridViewCellStyle52
        Me.DataGridView9P.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView9P.EnableHeadersVisualStyles = False
        Me.DataGridView9P.GridColor = System.Drawing.Color.Black
        Me.DataGridView9P.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView9P.Name = "DataGridView9P"
        Me.DataGridView9P.RowHeadersVisible = False
        Me.DataGridView9P.RowHeadersWidth = 10
        Me.DataGridView9P.Size = New System.Drawing.Size(548, 99)
        Me.DataGridView9P.TabIndex = 120
        '
        'DataGridViewTextBoxColumn106
        '
        Me.DataGridViewTextBoxColumn106.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle53.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle53.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle53.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn106.DefaultCellStyle = DataGridViewCellStyle53
        Me.DataGridViewTextBoxColumn106.HeaderText = "Параметры провода"
        Me.DataGridViewTextBoxColumn106.Name = "DataGridViewTextBoxColumn106"
        Me.DataGridViewTextBoxColumn106.ReadOnly = True
        Me.DataGridViewTextBoxColumn106.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn106.ToolTipText = "Параметры провода/кабеля/троса"
        '
        'DataGridViewTextBoxColumn107
        '
        DataGridViewCellStyle54.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle54.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle54.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle54.NullValue = Nothing
        Me.DataGridViewTextBoxColumn107.DefaultCellStyle = DataGridViewCellStyle54
        Me.DataGridViewTextBoxColumn107.HeaderText = "Значание"
        Me.DataGridViewTextBoxColumn107.Name = "DataGridViewTextBoxColumn107"
        Me.DataGridViewTextBoxColumn107.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn107.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'TabPage17
        '
        Me.TabPage17.BackColor = System.Drawing.Color.Green
        Me.TabPage17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage17.Controls.Add(Me.DataGridView52P)
        Me.TabPage17.Controls.Add(Me.ToolStrip2)
        Me.TabPage17.Controls.Add(Me.DataGridView51P)
        Me.TabPage17.Location = New System.Drawing.Point(4, 28)
        Me.TabPage17.Name = "TabPage17"
        Me.TabPage17.Size = New System.Drawing.Size(1128, 107)
        Me.TabPage17.TabIndex = 5
        Me.TabPage17.Text = "Определение отметок"
        '
        'DataGridView52P
        '
        Me.DataGridView52P.AllowUserToAddRows = False
        Me.DataGridView52P.AllowUserToDeleteRows = False
        Me.DataGridView52P.AllowUserToResizeRows = False
        Me.DataGridView52P.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView52P.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView52P.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle55.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle55.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle55.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle55.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle55.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle55.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle55.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView52P.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle55
        Me.DataGridView52P.ColumnHeadersHeight = 30
        Me.DataGridView52P.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView52P.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn111, Me.DataGridViewTextBoxColumn112})
        DataGridViewCellStyle56.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle56.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle56.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle56.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle56.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle56.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle56.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView52P.DefaultCellStyle = DataGridViewCellStyle56
        Me.DataGridView52P.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView52P.EnableHeadersVisualStyles = False
        Me.DataGridView52P.GridColor = System.Drawing.Color.Black
        Me.DataGridView52P.Location = New System.Drawing.Point(24, 0)
        Me.DataGridView52P.Name = "DataGridView52P"
        Me.DataGridView52P.RowHeadersVisible = False
        Me.DataGridView52P.RowHeadersWidth = 25
        Me.DataGridView52P.Size = New System.Drawing.Size(1100, 103)
        Me.DataGridView52P.TabIndex = 26
        '
        'DataGridViewTextBoxColumn111
        '
        DataGridViewCellStyle57.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle57.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle57.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle57.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle57.SelectionForeColor = System.Drawing.Color.White
        Me.DataGridViewTextBoxColumn111.DefaultCellStyle = DataGridViewCellStyle57
        Me.DataGridViewTextBoxColumn111.DividerWidth = 5
        Me.DataGridViewTextBoxColumn111.Frozen = True
        Me.DataGridViewTextBoxColumn111.HeaderText = "Номер опоры"
        Me.DataGridViewTextBoxColumn111.Name = "DataGridViewTextBoxColumn111"
        Me.DataGridViewTextBoxColumn111.ReadOnly = True
        Me.DataGridViewTextBoxColumn111.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn111.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn111.ToolTipText = "Номер опоры"
        Me.DataGridViewTextBoxColumn111.Width = 250
        '
        'DataGridViewTextBoxColumn112
        '
        Me.DataGridViewTextBoxColumn112.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle58.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle58.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle58.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle58.NullValue = Nothing
        DataGridViewCellStyle58.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle58.SelectionForeColor = System.Drawing.Color.White
        Me.DataGridViewTextBoxColumn112.DefaultCellStyle = DataGridViewCellStyle58
        Me.DataGridViewTextBoxColumn112.DividerWidth = 5
        Me.DataGridViewTextBoxColumn112.HeaderText = "1"
        Me.DataGridViewTextBoxColumn112.Name = "DataGridViewTextBoxColumn112"
        Me.DataGridViewTextBoxColumn112.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn112.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn112.ToolTipText = "Номер опоры"
        Me.DataGridViewTextBoxColumn112.Width = 150
        '
        'ToolStrip2
        '
        Me.ToolStrip2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ToolStrip2.Dock = System.Windows.Forms.DockStyle.Left
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton7, Me.ToolStripButton19, Me.ToolStripSeparator4, Me.ToolStripButton27})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(24, 103)
        Me.ToolStrip2.TabIndex = 20
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton7.Image = CType(resources.GetObject("ToolStripButton7.Image"), System.Drawing.Image)
        Me.ToolStripButton7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Size = New System.Drawing.Size(21, 20)
        Me.ToolStripButton7.Text = "Удалить промежуточные точки!"
        '
        'ToolStripButton19
        '
        Me.ToolStripButton19.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton19.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton19.Image = CType(resources.GetObject("ToolStripButton19.Image"), System.Drawing.Image)
        Me.ToolStripButton19.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton19.Name = "ToolStripButton19"
        Me.ToolStripButton19.Size = New System.Drawing.Size(21, 20)
        Me.ToolStripButton19.Text = "Заполнить отметки земли!"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(21, 6)
        '
        'ToolStripButton27
        '
        Me.ToolStripButton27.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton27.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton27.Image = CType(resources.GetObject("ToolStripButton27.Image"), System.Drawing.Image)
        Me.ToolStripButton27.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton27.Name = "ToolStripButton27"
        Me.ToolStripButton27.Size = New System.Drawing.Size(21, 20)
        Me.ToolStripButton27.Text = "Импорт отметок из других программ"
        '
        'DataGridView51P
        '
        Me.DataGridView51P.AllowUserToAddRows = False
        Me.DataGridView51P.AllowUserToDeleteRows = False
        Me.DataGridView51P.AllowUserToResizeRows = False
        DataGridViewCellStyle59.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DataGridView51P.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle59
        Me.DataGridView51P.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView51P.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView51P.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle60.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle60.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle60.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle60.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle60.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle60.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle60.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView51P.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle60
        Me.DataGridView51P.ColumnHeadersHeight = 25
        Me.DataGridView51P.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView51P.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn113, Me.DataGridViewTextBoxColumn114, Me.DataGridViewTextBoxColumn115, Me.DataGridViewTextBoxColumn116, Me.DataGridViewTextBoxColumn117, Me.DataGridViewTextBoxColumn118, Me.DataGridViewTextBoxColumn119, Me.DataGridViewTextBoxColumn120, Me.DataGridViewTextBoxColumn121, Me.DataGridViewTextBoxColumn122, Me.DataGridViewImageColumn11})
        DataGridViewCellStyle61.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle61.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle61.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle61.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle61.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle61.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle61.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView51P.DefaultCellStyle = DataGridViewCellStyle61
        Me.DataGridView51P.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView51P.EnableHeadersVisualStyles = False
        Me.DataGridView51P.GridColor = System.Drawing.Color.Black
        Me.DataGridView51P.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView51P.Name = "DataGridView51P"
        Me.DataGridView51P.RowHeadersVisible = False
        Me.DataGridView51P.RowHeadersWidth = 10
        Me.DataGridView51P.Size = New System.Drawing.Size(1124, 103)
        Me.DataGridView51P.TabIndex = 121
        Me.DataGridView51P.Visible = False
        '
        'DataGridViewTextBoxColumn113
        '
        DataGridViewCellStyle62.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle62.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle62.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn113.DefaultCellStyle = DataGridViewCellStyle62
        Me.DataGridViewTextBoxColumn113.HeaderText = "Наименование"
        Me.DataGridViewTextBoxColumn113.Name = "DataGridViewTextBoxColumn113"
        Me.DataGridViewTextBoxColumn113.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn113.ToolTipText = "Наименование пересекаемого объекта"
        Me.DataGridViewTextBoxColumn113.Width = 200
        '
        'DataGridViewTextBoxColumn114
        '
        Me.DataGridViewTextBoxColumn114.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle63.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle63.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle63.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle63.NullValue = Nothing
        Me.DataGridViewTextBoxColumn114.DefaultCellStyle = DataGridViewCellStyle63
        Me.DataGridViewTextBoxColumn114.HeaderText = "Владелец"
        Me.DataGridViewTextBoxColumn114.Name = "DataGridViewTextBoxColumn114"
        Me.DataGridViewTextBoxColumn114.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn114.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn114.ToolTipText = "Владелец объекта пересечения"
        '
        'DataGridViewTextBoxColumn115
        '
        DataGridViewCellStyle64.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle64.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle64.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn115.DefaultCellStyle = DataGridViewCellStyle64
        Me.DataGridViewTextBoxColumn115.HeaderText = "Тип объекта"
        Me.DataGridViewTextBoxColumn115.Name = "DataGridViewTextBoxColumn115"
        Me.DataGridViewTextBoxColumn115.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn115.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn115.ToolTipText = "Тип объекта"
        '
        'DataGridViewTextBoxColumn116
        '
        DataGridViewCellStyle65.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle65.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle65.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn116.DefaultCellStyle = DataGridViewCellStyle65
        Me.DataGridViewTextBoxColumn116.HeaderText = "H, м"
        Me.DataGridViewTextBoxColumn116.Name = "DataGridViewTextBoxColumn116"
        Me.DataGridViewTextBoxColumn116.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn116.ToolTipText = "Отметка высоты пересекаемого объекта, м"
        Me.DataGridViewTextBoxColumn116.Width = 60
        '
        'DataGridViewTextBoxColumn117
        '
        DataGridViewCellStyle66.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle66.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle66.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle66.NullValue = "0"
        Me.DataGridViewTextBoxColumn117.DefaultCellStyle = DataGridViewCellStyle66
        Me.DataGridViewTextBoxColumn117.HeaderText = "Х, м"
        Me.DataGridViewTextBoxColumn117.Name = "DataGridViewTextBoxColumn117"
        Me.DataGridViewTextBoxColumn117.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn117.ToolTipText = "Расстояние до левой опоры, м"
        Me.DataGridViewTextBoxColumn117.Width = 60
        '
        'DataGridViewTextBoxColumn118
        '
        DataGridViewCellStyle67.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle67.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle67.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn118.DefaultCellStyle = DataGridViewCellStyle67
        Me.DataGridViewTextBoxColumn118.HeaderText = "L, м"
        Me.DataGridViewTextBoxColumn118.Name = "DataGridViewTextBoxColumn118"
        Me.DataGridViewTextBoxColumn118.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn118.ToolTipText = "Ширина пересекаемого объекта"
        Me.DataGridViewTextBoxColumn118.Width = 60
        '
        'DataGridViewTextBoxColumn119
        '
        DataGridViewCellStyle68.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle68.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle68.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn119.DefaultCellStyle = DataGridViewCellStyle68
        Me.DataGridViewTextBoxColumn119.HeaderText = "Г, м"
        Me.DataGridViewTextBoxColumn119.Name = "DataGridViewTextBoxColumn119"
        Me.DataGridViewTextBoxColumn119.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn119.ToolTipText = "Допустимый габарит до пересекаемого объекта, м"
        Me.DataGridViewTextBoxColumn119.Width = 60
        '
        'DataGridViewTextBoxColumn120
        '
        DataGridViewCellStyle69.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle69.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle69.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn120.DefaultCellStyle = DataGridViewCellStyle69
        Me.DataGridViewTextBoxColumn120.HeaderText = "Гр, м"
        Me.DataGridViewTextBoxColumn120.Name = "DataGridViewTextBoxColumn120"
        Me.DataGridViewTextBoxColumn120.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn120.ToolTipText = "Расчетный габарит до пересекаемого объекта, м"
        Me.DataGridViewTextBoxColumn120.Width = 60
        '
        'DataGridViewTextBoxColumn121
        '
        Me.DataGridViewTextBoxColumn121.HeaderText = "Вид"
        Me.DataGridViewTextBoxColumn121.Name = "DataGridViewTextBoxColumn121"
        Me.DataGridViewTextBoxColumn121.Visible = False
    End Sub

End Class
