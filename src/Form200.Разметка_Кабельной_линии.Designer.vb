Partial Class Form200
    Inherits System.Windows.Forms.Form

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim DataGridViewCellStyle229 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle230 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle231 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle232 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle233 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle234 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle235 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle236 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle237 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle238 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle239 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle240 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle241 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle242 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle243 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form200))
        Dim DataGridViewCellStyle244 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle245 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle246 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle247 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle248 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle249 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle250 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle251 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle252 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle253 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle254 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle255 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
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
        ToolStripButton53.Name = "ToolStripButton53"
        ToolStripButton53.Size = New System.Drawing.Size(89, 23)
        ToolStripButton53.Text = "ДОБАВИТЬ"
        ToolStripButton53.ToolTipText = "ДОБАВИТЬ линию"
        ToolStripSeparator17.Name = "ToolStripSeparator17"
        ToolStripSeparator17.Size = New System.Drawing.Size(6, 30)
        ToolStripButton59.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButton59.Image = CType(resources.GetObject("ToolStripButton59.Image"), System.Drawing.Image)
        ToolStripButton59.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton59.Name = "ToolStripButton59"
        ToolStripButton59.Size = New System.Drawing.Size(23, 27)
        ToolStripButton59.Text = "Очистить таблицу!"
        SplitContainer15.BackColor = System.Drawing.Color.White
        SplitContainer15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        SplitContainer15.Dock = System.Windows.Forms.DockStyle.Fill
        SplitContainer15.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        SplitContainer15.Location = New System.Drawing.Point(0, 30)
        SplitContainer15.Name = "SplitContainer15"
        '
        'SplitContainer15.Panel1
        '
        SplitContainer15.Panel1.BackColor = System.Drawing.Color.Green
        SplitContainer15.Panel1.Controls.Add(Me.DataGridView30)
        SplitContainer15.Panel1.Controls.Add(Me.DataGridView100K)
        SplitContainer15.Panel1MinSize = 400
        '
        'SplitContainer15.Panel2
        '
        SplitContainer15.Panel2.BackColor = System.Drawing.Color.Green
        SplitContainer15.Panel2.Controls.Add(Me.PictureBox72)
        SplitContainer15.Panel2Collapsed = True
        SplitContainer15.Panel2MinSize = 50
        SplitContainer15.Size = New System.Drawing.Size(1159, 171)
        SplitContainer15.SplitterDistance = 400
        SplitContainer15.SplitterWidth = 3
        SplitContainer15.TabIndex = 119
        '
        'DataGridView30
        '
        Me.DataGridView30.AllowUserToAddRows = False
        Me.DataGridView30.AllowUserToDeleteRows = False
        Me.DataGridView30.AllowUserToResizeRows = False
        DataGridViewCellStyle229.BackColor = System.Drawing.Color.White
        Me.DataGridView30.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle229
        Me.DataGridView30.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView30.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView30.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle230.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle230.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle230.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle230.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle230.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle230.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle230.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView30.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle230
        Me.DataGridView30.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView30.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn112, Me.DataGridViewTextBoxColumn113, Me.DataGridViewCheckBoxColumn4, Me.DataGridViewTextBoxColumn114, Me.DataGridViewTextBoxColumn115, Me.DataGridViewTextBoxColumn118, Me.DataGridViewTextBoxColumn119, Me.DataGridViewTextBoxColumn120, Me.DataGridViewCheckBoxColumn5, Me.DataGridViewTextBoxColumn121, Me.DataGridViewImageColumn32, Me.DataGridViewImageColumn33, Me.DataGridViewTextBoxColumn122, Me.DataGridViewTextBoxColumn123, Me.DataGridViewTextBoxColumn133})
        DataGridViewCellStyle231.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle231.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle231.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle231.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle231.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle231.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle231.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView30.DefaultCellStyle = DataGridViewCellStyle231
        Me.DataGridView30.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView30.EnableHeadersVisualStyles = False
        Me.DataGridView30.GridColor = System.Drawing.Color.Black
        Me.DataGridView30.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView30.Name = "DataGridView30"
        Me.DataGridView30.RowHeadersVisible = False
        Me.DataGridView30.RowHeadersWidth = 10
        DataGridViewCellStyle232.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle232.BackColor = System.Drawing.Color.White
        Me.DataGridView30.RowsDefaultCellStyle = DataGridViewCellStyle232
        Me.DataGridView30.Size = New System.Drawing.Size(1155, 167)
        Me.DataGridView30.TabIndex = 117
        Me.DataGridView30.Visible = False
        '
        'DataGridViewTextBoxColumn112
        '
        DataGridViewCellStyle233.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle233.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle233.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle233.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle233.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn112.DefaultCellStyle = DataGridViewCellStyle233
        Me.DataGridViewTextBoxColumn112.Frozen = True
        Me.DataGridViewTextBoxColumn112.HeaderText = "№"
        Me.DataGridViewTextBoxColumn112.Name = "DataGridViewTextBoxColumn112"
        Me.DataGridViewTextBoxColumn112.ReadOnly = True
        Me.DataGridViewTextBoxColumn112.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn112.ToolTipText = "Номер участка"
        Me.DataGridViewTextBoxColumn112.Width = 40
        '
        'DataGridViewTextBoxColumn113
        '
        Me.DataGridViewTextBoxColumn113.ContextMenuStrip = ContextMenuStrip200
        DataGridViewCellStyle234.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle234.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle234.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle234.NullValue = Nothing
        Me.DataGridViewTextBoxColumn113.DefaultCellStyle = DataGridViewCellStyle234
        Me.DataGridViewTextBoxColumn113.Frozen = True
        Me.DataGridViewTextBoxColumn113.HeaderText = "Итоговая спецификация"
        Me.DataGridViewTextBoxColumn113.Name = "DataGridViewTextBoxColumn113"
        Me.DataGridViewTextBoxColumn113.ReadOnly = True
        Me.DataGridViewTextBoxColumn113.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn113.ToolTipText = "Наименование позиции"
        Me.DataGridViewTextBoxColumn113.Width = 250
        '
        'ContextMenuStrip200
        '
        Me.ContextMenuStrip200.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip200.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip200.Size = New System.Drawing.Size(61, 4)
        '
        'DataGridViewCheckBoxColumn4
        '
        DataGridViewCellStyle235.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle235.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle235.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle235.NullValue = False
        DataGridViewCellStyle235.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle235.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewCheckBoxColumn4.DefaultCellStyle = DataGridViewCellStyle235
        Me.DataGridViewCheckBoxColumn4.HeaderText = ""
        Me.DataGridViewCheckBoxColumn4.Name = "DataGridViewCheckBoxColumn4"
        Me.DataGridViewCheckBoxColumn4.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewCheckBoxColumn4.ToolTipText = "Использование в спецификации"
        Me.DataGridViewCheckBoxColumn4.Width = 30
        '
        'DataGridViewTextBoxColumn114
        '
        DataGridViewCellStyle236.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn114.DefaultCellStyle = DataGridViewCellStyle236
        Me.DataGridViewTextBoxColumn114.HeaderText = "Sрасч, м2"
        Me.DataGridViewTextBoxColumn114.Name = "DataGridViewTextBoxColumn114"
        Me.DataGridViewTextBoxColumn114.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn114.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn114.ToolTipText = "Расчетная площадь"
        Me.DataGridViewTextBoxColumn114.Width = 90
        '
        'DataGridViewTextBoxColumn115
        '
        DataGridViewCellStyle237.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn115.DefaultCellStyle = DataGridViewCellStyle237
        Me.DataGridViewTextBoxColumn115.HeaderText = "N, шт."
        Me.DataGridViewTextBoxColumn115.Name = "DataGridViewTextBoxColumn115"
        Me.DataGridViewTextBoxColumn115.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn115.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn115.ToolTipText = "Количество"
        Me.DataGridViewTextBoxColumn115.Width = 60
        '
        'DataGridViewTextBoxColumn118
        '
        DataGridViewCellStyle238.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle238.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle238.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle238.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle238.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn118.DefaultCellStyle = DataGridViewCellStyle238
        Me.DataGridViewTextBoxColumn118.HeaderText = "Ед.изм."
        Me.DataGridViewTextBoxColumn118.Name = "DataGridViewTextBoxColumn118"
        Me.DataGridViewTextBoxColumn118.ReadOnly = True
        Me.DataGridViewTextBoxColumn118.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn118.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn118.ToolTipText = "Единица измерения"
        Me.DataGridViewTextBoxColumn118.Width = 80
        '
        'DataGridViewTextBoxColumn119
        '
        DataGridViewCellStyle239.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn119.DefaultCellStyle = DataGridViewCellStyle239
        Me.DataGridViewTextBoxColumn119.HeaderText = "Через, м"
        Me.DataGridViewTextBoxColumn119.Name = "DataGridViewTextBoxColumn119"
        Me.DataGridViewTextBoxColumn119.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn119.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn119.ToolTipText = "Количество через определенный участок"
        Me.DataGridViewTextBoxColumn119.Width = 70
        '
        'DataGridViewTextBoxColumn120
        '
        Me.DataGridViewTextBoxColumn120.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn120.ContextMenuStrip = ContextMenuStrip300
        DataGridViewCellStyle240.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.DataGridViewTextBoxColumn120.DefaultCellStyle = DataGridViewCellStyle240
        Me.DataGridViewTextBoxColumn120.HeaderText = "Объемы работ"
        Me.DataGridViewTextBoxColumn120.Name = "DataGridViewTextBoxColumn120"
        Me.DataGridViewTextBoxColumn120.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn120.ToolTipText = "Наименование для объема работ"
        '
        'ContextMenuStrip300
        '
        Me.ContextMenuStrip300.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip300.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip300.Size = New System.Drawing.Size(61, 4)
        '
        'DataGridViewCheckBoxColumn5
        '
        DataGridViewCellStyle241.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle241.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle241.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle241.NullValue = False
        DataGridViewCellStyle241.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle241.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewCheckBoxColumn5.DefaultCellStyle = DataGridViewCellStyle241
        Me.DataGridViewCheckBoxColumn5.HeaderText = ""
        Me.DataGridViewCheckBoxColumn5.Name = "DataGridViewCheckBoxColumn5"
        Me.DataGridViewCheckBoxColumn5.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewCheckBoxColumn5.ToolTipText = "Использование в ведомости объемов"
        Me.DataGridViewCheckBoxColumn5.Width = 30
        '
        'DataGridViewTextBoxColumn121
        '
        DataGridViewCellStyle242.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle242.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle242.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn121.DefaultCellStyle = DataGridViewCellStyle242
        Me.DataGridViewTextBoxColumn121.HeaderText = "Раздел"
        Me.DataGridViewTextBoxColumn121.Name = "DataGridViewTextBoxColumn121"
        Me.DataGridViewTextBoxColumn121.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn121.ToolTipText = "Раздел спецификации"
        Me.DataGridViewTextBoxColumn121.Width = 200
        '
        'DataGridViewImageColumn32
        '
        Me.DataGridViewImageColumn32.HeaderText = ""
        Me.DataGridViewImageColumn32.Image = CType(resources.GetObject("DataGridViewImageColumn32.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn32.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn32.Name = "DataGridViewImageColumn32"
        Me.DataGridViewImageColumn32.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn32.ToolTipText = "Информация по позиции"
        Me.DataGridViewImageColumn32.Width = 30
        '
        'DataGridViewImageColumn33
        '
        DataGridViewCellStyle243.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle243.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle243.NullValue = Nothing
        Me.DataGridViewImageColumn33.DefaultCellStyle = DataGridViewCellStyle243
        Me.DataGridViewImageColumn33.HeaderText = ""
        Me.DataGridViewImageColumn33.Image = CType(resources.GetObject("DataGridViewImageColumn33.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn33.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn33.Name = "DataGridViewImageColumn33"
        Me.DataGridViewImageColumn33.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn33.ToolTipText = "Удалить строку"
        Me.DataGridViewImageColumn33.Width = 30
        '
        'DataGridViewTextBoxColumn122
        '
        Me.DataGridViewTextBoxColumn122.HeaderText = "Все объёмы"
        Me.DataGridViewTextBoxColumn122.Name = "DataGridViewTextBoxColumn122"
        Me.DataGridViewTextBoxColumn122.Visible = False
        '
        'DataGridViewTextBoxColumn123
        '
        Me.DataGridViewTextBoxColumn123.HeaderText = "Тип"
        Me.DataGridViewTextBoxColumn123.Name = "DataGridViewTextBoxColumn123"
        Me.DataGridViewTextBoxColumn123.Visible = False
        '
        'DataGridViewTextBoxColumn133
        '
        Me.DataGridViewTextBoxColumn133.HeaderText = "Все спецификации"
        Me.DataGridViewTextBoxColumn133.Name = "DataGridViewTextBoxColumn133"
        Me.DataGridViewTextBoxColumn133.Visible = False
        '
        'DataGridView100K
        '
        Me.DataGridView100K.AllowUserToAddRows = False
        Me.DataGridView100K.AllowUserToDeleteRows = False
        Me.DataGridView100K.AllowUserToResizeRows = False
        DataGridViewCellStyle244.BackColor = System.Drawing.Color.White
        Me.DataGridView100K.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle244
        Me.DataGridView100K.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView100K.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView100K.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle245.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle245.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle245.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle245.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle245.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle245.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle245.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView100K.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle245
        Me.DataGridView100K.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView100K.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn116, Me.DataGridViewTextBoxColumn117, Me.DataGridViewCheckBoxColumn9, Me.DataGridViewTextBoxColumn124, Me.DataGridViewTextBoxColumn125, Me.DataGridViewTextBoxColumn126, Me.DataGridViewCheckBoxColumn10, Me.DataGridViewTextBoxColumn127, Me.DataGridViewTextBoxColumn128, Me.DataGridViewTextBoxColumn129, Me.DataGridViewTextBoxColumn130, Me.DataGridViewTextBoxColumn131, Me.DataGridViewTextBoxColumn132, Me.DataGridViewImageColumn30, Me.DataGridViewImageColumn31})
        DataGridViewCellStyle246.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle246.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle246.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle246.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle246.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle246.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle246.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView100K.DefaultCellStyle = DataGridViewCellStyle246
        Me.DataGridView100K.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView100K.EnableHeadersVisualStyles = False
        Me.DataGridView100K.GridColor = System.Drawing.Color.Black
        Me.DataGridView100K.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView100K.Name = "DataGridView100K"
        Me.DataGridView100K.RowHeadersVisible = False
        Me.DataGridView100K.RowHeadersWidth = 10
        DataGridViewCellStyle247.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle247.BackColor = System.Drawing.Color.White
        Me.DataGridView100K.RowsDefaultCellStyle = DataGridViewCellStyle247
        Me.DataGridView100K.Size = New System.Drawing.Size(1155, 167)
        Me.DataGridView100K.TabIndex = 118
        '
        'DataGridViewTextBoxColumn116
        '
        DataGridViewCellStyle248.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn116.DefaultCellStyle = DataGridViewCellStyle248
        Me.DataGridViewTextBoxColumn116.Frozen = True
        Me.DataGridViewTextBoxColumn116.HeaderText = "№"
        Me.DataGridViewTextBoxColumn116.Name = "DataGridViewTextBoxColumn116"
        Me.DataGridViewTextBoxColumn116.ReadOnly = True
        Me.DataGridViewTextBoxColumn116.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn116.ToolTipText = "Номер участка"
        Me.DataGridViewTextBoxColumn116.Width = 40
        '
        'DataGridViewTextBoxColumn117
        '
        Me.DataGridViewTextBoxColumn117.ContextMenuStrip = ContextMenuStrip13
        DataGridViewCellStyle249.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle249.NullValue = Nothing
        Me.DataGridViewTextBoxColumn117.DefaultCellStyle = DataGridViewCellStyle249
        Me.DataGridViewTextBoxColumn117.Frozen = True
        Me.DataGridViewTextBoxColumn117.HeaderText = "Итоговая спецификация"
        Me.DataGridViewTextBoxColumn117.Name = "DataGridViewTextBoxColumn117"
        Me.DataGridViewTextBoxColumn117.ReadOnly = True
        Me.DataGridViewTextBoxColumn117.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn117.ToolTipText = "Наименование позиции"
        Me.DataGridViewTextBoxColumn117.Width = 250
        '
        'ContextMenuStrip13
        '
        Me.ContextMenuStrip13.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem24, Me.ToolStripMenuItem25})
        Me.ContextMenuStrip13.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip13.Size = New System.Drawing.Size(156, 48)
        '
        'ToolStripMenuItem24
        '
        Me.ToolStripMenuItem24.Image = CType(resources.GetObject("ToolStripMenuItem24.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem24.Name = "ToolStripMenuItem24"
        Me.ToolStripMenuItem24.Size = New System.Drawing.Size(155, 22)
        Me.ToolStripMenuItem24.Text = "Добавить цепь"
        '
        'ToolStripMenuItem25
        '
        Me.ToolStripMenuItem25.Image = CType(resources.GetObject("ToolStripMenuItem25.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem25.Name = "ToolStripMenuItem25"
        Me.ToolStripMenuItem25.Size = New System.Drawing.Size(155, 22)
        Me.ToolStripMenuItem25.Text = "Удалить цепь"
        '
        'DataGridViewCheckBoxColumn9
        '
        Me.DataGridViewCheckBoxColumn9.HeaderText = ""
        Me.DataGridViewCheckBoxColumn9.Name = "DataGridViewCheckBoxColumn9"
        Me.DataGridViewCheckBoxColumn9.ToolTipText = "Использование в спецификации"
        Me.DataGridViewCheckBoxColumn9.Width = 30
        '
        'DataGridViewTextBoxColumn124
        '
        DataGridViewCellStyle250.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn124.DefaultCellStyle = DataGridViewCellStyle250
        Me.DataGridViewTextBoxColumn124.HeaderText = "N"
        Me.DataGridViewTextBoxColumn124.Name = "DataGridViewTextBoxColumn124"
        Me.DataGridViewTextBoxColumn124.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn124.ToolTipText = "Количество (для спецификации)"
        Me.DataGridViewTextBoxColumn124.Width = 60
        '
        'DataGridViewTextBoxColumn125
        '
        DataGridViewCellStyle251.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn125.DefaultCellStyle = DataGridViewCellStyle251
        Me.DataGridViewTextBoxColumn125.HeaderText = "Ед.изм."
        Me.DataGridViewTextBoxColumn125.Name = "DataGridViewTextBoxColumn125"
        Me.DataGridViewTextBoxColumn125.ReadOnly = True
        Me.DataGridViewTextBoxColumn125.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn125.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn125.ToolTipText = "Единица измерения (для спецификации)"
        Me.DataGridViewTextBoxColumn125.Width = 70
        '
        'DataGridViewTextBoxColumn126
        '
        Me.DataGridViewTextBoxColumn126.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn126.ContextMenuStrip = ContextMenuStrip14
        DataGridViewCellStyle252.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn126.DefaultCellStyle = DataGridViewCellStyle252
        Me.DataGridViewTextBoxColumn126.HeaderText = "Объемы работ"
        Me.DataGridViewTextBoxColumn126.Name = "DataGridViewTextBoxColumn126"
        Me.DataGridViewTextBoxColumn126.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn126.ToolTipText = "Наименование для объема работ"
        '
        'ContextMenuStrip14
        '
        Me.ContextMenuStrip14.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem26, Me.ToolStripMenuItem27})
        Me.ContextMenuStrip14.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip14.Size = New System.Drawing.Size(156, 48)
        '
        'ToolStripMenuItem26
        '
        Me.ToolStripMenuItem26.Image = CType(resources.GetObject("ToolStripMenuItem26.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem26.Name = "ToolStripMenuItem26"
        Me.ToolStripMenuItem26.Size = New System.Drawing.Size(155, 22)
        Me.ToolStripMenuItem26.Text = "Добавить цепь"
        '
        'ToolStripMenuItem27
        '
        Me.ToolStripMenuItem27.Image = CType(resources.GetObject("ToolStripMenuItem27.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem27.Name = "ToolStripMenuItem27"
        Me.ToolStripMenuItem27.Size = New System.Drawing.Size(155, 22)
        Me.ToolStripMenuItem27.Text = "Удалить цепь"
        '
        'DataGridViewCheckBoxColumn10
        '
        Me.DataGridViewCheckBoxColumn10.HeaderText = ""
        Me.DataGridViewCheckBoxColumn10.Name = "DataGridViewCheckBoxColumn10"
        Me.DataGridViewCheckBoxColumn10.ToolTipText = "Использование в ведомости объемов"
        Me.DataGridViewCheckBoxColumn10.Width = 30
        '
        'DataGridViewTextBoxColumn127
        '
        DataGridViewCellStyle253.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn127.DefaultCellStyle = DataGridViewCellStyle253
        Me.DataGridViewTextBoxColumn127.HeaderText = "N"
        Me.DataGridViewTextBoxColumn127.Name = "DataGridViewTextBoxColumn127"
        Me.DataGridViewTextBoxColumn127.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn127.ToolTipText = "Количество (для объемов работ)"
        Me.DataGridViewTextBoxColumn127.Width = 60
        '
        'DataGridViewTextBoxColumn128
        '
        Me.DataGridViewTextBoxColumn128.ContextMenuStrip = ContextMenuStrip15
        Me.DataGridViewTextBoxColumn128.HeaderText = "Ед.изм."
        Me.DataGridViewTextBoxColumn128.Name = "DataGridViewTextBoxColumn128"
        Me.DataGridViewTextBoxColumn128.ReadOnly = True
        Me.DataGridViewTextBoxColumn128.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn128.ToolTipText = "Единица измерения (для объемов работ)"
        Me.DataGridViewTextBoxColumn128.Width = 70
        '
        'ContextMenuStrip15
        '
        Me.ContextMenuStrip15.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip15.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem28, Me.ToolStripMenuItem29})
        Me.ContextMenuStrip15.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip15.ShowImageMargin = False
        Me.ContextMenuStrip15.Size = New System.Drawing.Size(157, 48)
        '
        'ToolStripMenuItem28
        '
        Me.ToolStripMenuItem28.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem28.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem28.Name = "ToolStripMenuItem28"
        Me.ToolStripMenuItem28.Size = New System.Drawing.Size(156, 22)
        Me.ToolStripMenuItem28.Text = "1. Выбрать все"
        '
        'ToolStripMenuItem29
        '
        Me.ToolStripMenuItem29.BackColor = System.Drawing.Color.Green
        Me.ToolStripMenuItem29.ForeColor = System.Drawing.Color.White
        Me.ToolStripMenuItem29.Name = "ToolStripMenuItem29"
        Me.ToolStripMenuItem29.Size = New System.Drawing.Size(156, 22)
        Me.ToolStripMenuItem29.Text = "2. Снять выделение"
        '
        'DataGridViewTextBoxColumn129
        '
        DataGridViewCellStyle254.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn129.DefaultCellStyle = DataGridViewCellStyle254
        Me.DataGridViewTextBoxColumn129.HeaderText = "Раздел"
        Me.DataGridViewTextBoxColumn129.Name = "DataGridViewTextBoxColumn129"
        Me.DataGridViewTextBoxColumn129.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn129.ToolTipText = "Раздел спецификации"
        Me.DataGridViewTextBoxColumn129.Width = 130
        '
        'DataGridViewTextBoxColumn130
        '
        Me.DataGridViewTextBoxColumn130.HeaderText = "Column5"
        Me.DataGridViewTextBoxColumn130.Name = "DataGridViewTextBoxColumn130"
        Me.DataGridViewTextBoxColumn130.Visible = False
        '
        'DataGridViewTextBoxColumn131
        '
        Me.DataGridViewTextBoxColumn131.HeaderText = "Column9"
        Me.DataGridViewTextBoxColumn131.Name = "DataGridViewTextBoxColumn131"
        Me.DataGridViewTextBoxColumn131.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn131.Visible = False
        '
        'DataGridViewTextBoxColumn132
        '
        Me.DataGridViewTextBoxColumn132.HeaderText = "Column15"
        Me.DataGridViewTextBoxColumn132.Name = "DataGridViewTextBoxColumn132"
        Me.DataGridViewTextBoxColumn132.Visible = False
        '
        'DataGridViewImageColumn30
        '
        DataGridViewCellStyle255.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle255.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle255.NullValue = Nothing
        Me.DataGridViewImageColumn30.DefaultCellStyle = DataGridViewCellStyle255
        Me.DataGridViewImageColumn30.HeaderText = ""
        Me.DataGridViewImageColumn30.Image = CType(resources.GetObject("DataGridViewImageColumn30.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn30.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn30.Name = "DataGridViewImageColumn30"
        Me.DataGridViewImageColumn30.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn30.ToolTipText = "Удалить строку"
        Me.DataGridViewImageColumn30.Width = 30
        '
        'DataGridViewImageColumn31
        '
        Me.DataGridViewImageColumn31.HeaderText = ""
        Me.DataGridViewImageColumn31.Image = CType(resources.GetObject("DataGridViewImageColumn31.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn31.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn31.Name = "DataGridViewImageColumn31"
        Me.DataGridViewImageColumn31.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn31.ToolTipText = "Информация по позиции"
        Me.DataGridViewImageColumn31.Width = 30
        '
        'PictureBox72
        '
        Me.PictureBox72.BackColor = System.Drawing.Color.White
        Me.PictureBox72.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox72.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox72.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox72.Name = "PictureBox72"
        Me.PictureBox72.Size = New System.Drawing.Size(92, 96)
        Me.PictureBox72.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox72.TabIndex = 16
        Me.PictureBox72.TabStop = False
        '
        'ToolStrip15
        '
        ToolStrip15.AutoSize = False
        ToolStrip15.BackColor = System.Drawing.Color.Green
        ToolStrip15.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        ToolStrip15.Items.AddRange(New System.Windows.Forms.ToolStripItem() {ToolStripButton52, ToolStripSeparator33, ToolStripButton60, ToolStripComboBox3, ToolStripSeparator34, ToolStripButton61, ToolStripSeparator35, ToolStripButton63})
        ToolStrip15.Location = New System.Drawing.Point(0, 0)
        ToolStrip15.Name = "ToolStrip15"
        ToolStrip15.Size = New System.Drawing.Size(1159, 30)
        ToolStrip15.TabIndex = 11
        ToolStrip15.Text = "ToolStrip15"
        '
        'ToolStripButton52
        '
        ToolStripButton52.AutoSize = False
        ToolStripButton52.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        ToolStripButton52.ForeColor = System.Drawing.Color.Black
        ToolStripButton52.Image = CType(resources.GetObject("ToolStripButton52.Image"), System.Drawing.Image)
        ToolStripButton52.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton52.Margin = New System.Windows.Forms.Padding(5, 1, 0, 2)
        ToolStripButton52.Name = "ToolStripButton52"
        ToolStripButton52.Size = New System.Drawing.Size(101, 23)
        ToolStripButton52.Text = "ПРИМЕНИТЬ"
        ToolStripButton52.ToolTipText = "ПРИМЕНИТЬ/СОХРАНИТЬ изменения"
        '
        'ToolStripSeparator33
        '
        ToolStripSeparator33.Margin = New System.Windows.Forms.Padding(2, 0, 4, 0)
        ToolStripSeparator33.Name = "ToolStripSeparator33"
        ToolStripSeparator33.Size = New System.Drawing.Size(6, 30)
        '
        'ToolStripButton60
        '
        ToolStripButton60.AutoSize = False
        ToolStripButton60.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        ToolStripButton60.ForeColor = System.Drawing.Color.Black
        ToolStripButton60.Image = CType(resources.GetObject("ToolStripButton60.Image"), System.Drawing.Image)
        ToolStripButton60.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton60.Name = "ToolStripButton60"
        ToolStripButton60.Size = New System.Drawing.Size(85, 23)
        ToolStripButton60.Text = "ЗАКРЫТЬ"
        '
        'ToolStripComboBox3
        '
        ToolStripComboBox3.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        ToolStripComboBox3.BackColor = System.Drawing.Color.White
        ToolStripComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ToolStripComboBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        ToolStripComboBox3.ForeColor = System.Drawing.Color.Black
        ToolStripComboBox3.Items.AddRange(New Object() {"Спецификация и фото", "Только спецификация", "Только фото"})
        ToolStripComboBox3.Margin = New System.Windows.Forms.Padding(1, 0, 5, 0)
        ToolStripComboBox3.Name = "ToolStripComboBox3"
        ToolStripComboBox3.Size = New System.Drawing.Size(150, 30)
        '
        'ToolStripSeparator34
        '
        ToolStripSeparator34.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        ToolStripSeparator34.Margin = New System.Windows.Forms.Padding(2, 0, 4, 0)
        ToolStripSeparator34.Name = "ToolStripSeparator34"
        ToolStripSeparator34.Size = New System.Drawing.Size(6, 30)
        '
        'ToolStripButton61
        '
        ToolStripButton61.AutoSize = False
        ToolStripButton61.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        ToolStripButton61.ForeColor = System.Drawing.Color.Black
        ToolStripButton61.Image = CType(resources.GetObject("ToolStripButton61.Image"), System.Drawing.Image)
        ToolStripButton61.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton61.Name = "ToolStripButton61"
        ToolStripButton61.Size = New System.Drawing.Size(85, 23)
        ToolStripButton61.Text = "ВЕРНУТЬ"
        ToolStripButton61.ToolTipText = "ВЕРНУТЬ в первоначальное состояние"
        '
        'ToolStripSeparator35
        '
        ToolStripSeparator35.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        ToolStripSeparator35.Margin = New System.Windows.Forms.Padding(2, 0, 4, 0)
        ToolStripSeparator35.Name = "ToolStripSeparator35"
        ToolStripSeparator35.Size = New System.Drawing.Size(6, 30)
        '
        'ToolStripButton63
        '
        ToolStripButton63.AutoSize = False
        ToolStripButton63.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        ToolStripButton63.ForeColor = System.Drawing.Color.Black
        ToolStripButton63.Image = CType(resources.GetObject("ToolStripButton63.Image"), System.Drawing.Image)
        ToolStripButton63.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton63.Name = "ToolStripButton63"
        ToolStripButton63.Size = New System.Drawing.Size(140, 23)
        ToolStripButton63.Text = "Добавить позицию"
        ToolStripButton63.ToolTipText = "Добавить позицию в спецификацию"
        '
        'TabPage6
        '
        TabPage6.BackColor = System.Drawing.Color.Green
        TabPage6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        TabPage6.Controls.Add(Me.DataGridView500)
        TabPage6.Controls.Add(Me.DataGridView5)
        TabPage6.Controls.Add(Me.GroupBox8)
        TabPage6.Controls.Add(Me.ToolStrip4)
        TabPage6.Location = New System.Drawing.Point(4, 28)
        TabPage6.Name = "TabPage6"
        TabPage6.Size = New System.Drawing.Size(1175, 611)
        TabPage6.TabIndex = 1
        TabPage6.Text = "Общая спецификация"
        '
        'DataGridView500
        '
        Me.DataGridView500.AllowUserToAddRows = False
        Me.DataGridView500.AllowUserToDeleteRows = False
        Me.DataGridView500.AllowUserToResizeRows = False
        Me.DataGridView500.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView500.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView500.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        Me.DataGridView500.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView500.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView500.ColumnHeadersHeight = 25
        Me.DataGridView500.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView500.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn139, Me.DataGridViewTextBoxColumn140, Me.DataGridViewTextBoxColumn141, Me.DataGridViewTextBoxColumn142, Me.DataGridViewTextBoxColumn143, Me.DataGridViewTextBoxColumn144, Me.DataGridViewTextBoxColumn145, Me.DataGridViewTextBoxColumn146, Me.DataGridViewImageColumn35, Me.DataGridViewTextBoxColumn147, Me.DataGridViewTextBoxColumn148, Me.DataGridViewImageColumn36, Me.DataGridViewImageColumn37})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView500.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridView500.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView500.EnableHeadersVisualStyles = False
        Me.DataGridView500.GridColor = System.Drawing.Color.Black
        Me.DataGridView500.Location = New System.Drawing.Point(0, 30)
        Me.DataGridView500.Name = "DataGridView500"
        Me.DataGridView500.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Sunken
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), SWP_SHOWWINDOW, CType(CType(0, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView500.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridView500.RowHeadersWidth = 30
        Me.DataGridView500.Size = New System.Drawing.Size(1171, 497)
        Me.DataGridView500.TabIndex = 22
        Me.DataGridView500.Visible = False
        '
        'DataGridViewTextBoxColumn139
        '
        Me.DataGridViewTextBoxColumn139.ContextMenuStrip = ContextMenuStrip90
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn139.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewTextBoxColumn139.Frozen = True
        Me.DataGridViewTextBoxColumn139.HeaderText = "№"
        Me.DataGridViewTextBoxColumn139.Name = "DataGridViewTextBoxColumn139"
        Me.DataGridViewTextBoxColumn139.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn139.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn139.ToolTipText = "Номер позиции"
        Me.DataGridViewTextBoxColumn139.Width = 50
        '
        'ContextMenuStrip90
        '
        Me.ContextMenuStrip90.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ContextMenuStrip90.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem53, Me.ToolStripMenuItem54, Me.ToolStripMenuItem55})
        Me.ContextMenuStrip90.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Table
        Me.ContextMenuStrip90.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip90.ShowImageMargin = False
        Me.ContextMenuStrip90.Size = New System.Drawing.Size(193, 70)
        '
        'ToolStripMenuItem53
        '
        Me.ToolStripMenuItem53.BackColor = System.Drawing.Color.Green
        Me.ToolStripMenuItem53.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripMenuItem53.ForeColor = System.Drawing.Color.White
        Me.ToolStripMenuItem53.Name = "ToolStripMenuItem53"
        Me.ToolStripMenuItem53.Size = New System.Drawing.Size(192, 22)
        Me.ToolStripMenuItem53.Text = "1. Сквозная нумерация"
        Me.ToolStripMenuItem53.ToolTipText = "Заменить"
        '
        'ToolStripMenuItem54
        '
        Me.ToolStripMenuItem54.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripMenuItem54.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem54.Name = "ToolStripMenuItem54"
        Me.ToolStripMenuItem54.Size = New System.Drawing.Size(192, 22)
        Me.ToolStripMenuItem54.Text = "2. Нумерация разделов"
        '
        'ToolStripMenuItem55
        '
        Me.ToolStripMenuItem55.BackColor = System.Drawing.Color.Green
        Me.ToolStripMenuItem55.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripMenuItem55.ForeColor = System.Drawing.Color.White
        Me.ToolStripMenuItem55.Name = "ToolStripMenuItem55"
        Me.ToolStripMenuItem55.Size = New System.Drawing.Size(192, 22)
        Me.ToolStripMenuItem55.Text = "3. Нумерация категорий"
        '
        'DataGridViewTextBoxColumn140
        '
        Me.DataGridViewTextBoxColumn140.ContextMenuStrip = ContextMenuStrip100
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn140.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridViewTextBoxColumn140.Frozen = True
        Me.DataGridViewTextBoxColumn140.HeaderText = "Наименование"
        Me.DataGridViewTextBoxColumn140.Name = "DataGridViewTextBoxColumn140"
        Me.DataGridViewTextBoxColumn140.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn140.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn140.ToolTipText = "Наименование позиции"
        Me.DataGridViewTextBoxColumn140.Width = 350
        '
        'ContextMenuStrip100
        '
        Me.ContextMenuStrip100.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ContextMenuStrip100.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ContextMenuStrip100.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip100.ShowImageMargin = False
        Me.ContextMenuStrip100.Size = New System.Drawing.Size(36, 4)
        '
        'DataGridViewTextBoxColumn141
        '
        Me.DataGridViewTextBoxColumn141.ContextMenuStrip = ContextMenuStrip100
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn141.DefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridViewTextBoxColumn141.Frozen = True
        Me.DataGridViewTextBoxColumn141.HeaderText = "Марка"
        Me.DataGridViewTextBoxColumn141.Name = "DataGridViewTextBoxColumn141"
        Me.DataGridViewTextBoxColumn141.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn141.ToolTipText = "Марка позиции"
        '
        'DataGridViewTextBoxColumn142
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn142.DefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridViewTextBoxColumn142.Frozen = True
        Me.DataGridViewTextBoxColumn142.HeaderText = "Изготовитель"
        Me.DataGridViewTextBoxColumn142.Name = "DataGridViewTextBoxColumn142"
        Me.DataGridViewTextBoxColumn142.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn142.ToolTipText = "Завод изготовитель"
        Me.DataGridViewTextBoxColumn142.Width = 150
        '
        'DataGridViewTextBoxColumn143
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn143.DefaultCellStyle = DataGridViewCellStyle8
        Me.DataGridViewTextBoxColumn143.Frozen = True
        Me.DataGridViewTextBoxColumn143.HeaderText = "Ед. изм."
        Me.DataGridViewTextBoxColumn143.Name = "DataGridViewTextBoxColumn143"
        Me.DataGridViewTextBoxColumn143.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn143.ToolTipText = "Единица измерения"
        Me.DataGridViewTextBoxColumn143.Width = 80
        '
        'DataGridViewTextBoxColumn144
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn144.DefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridViewTextBoxColumn144.Frozen = True
        Me.DataGridViewTextBoxColumn144.HeaderText = "Кол-во"
        Me.DataGridViewTextBoxColumn144.Name = "DataGridViewTextBoxColumn144"
        Me.DataGridViewTextBoxColumn144.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn144.ToolTipText = "Количество"
        Me.DataGridViewTextBoxColumn144.Width = 70
        '
        'DataGridViewTextBoxColumn145
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle10.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn145.DefaultCellStyle = DataGridViewCellStyle10
        Me.DataGridViewTextBoxColumn145.Frozen = True
        Me.DataGridViewTextBoxColumn145.HeaderText = "Масса ед., кг"
        Me.DataGridViewTextBoxColumn145.Name = "DataGridViewTextBoxColumn145"
        Me.DataGridViewTextBoxColumn145.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn145.Visible = False
        Me.DataGridViewTextBoxColumn145.Width = 110
        '
        'DataGridViewTextBoxColumn146
        '
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle11.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn146.DefaultCellStyle = DataGridViewCellStyle11
        Me.DataGridViewTextBoxColumn146.HeaderText = "Примечание"
        Me.DataGridViewTextBoxColumn146.Name = "DataGridViewTextBoxColumn146"
        Me.DataGridViewTextBoxColumn146.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn146.Visible = False
        Me.DataGridViewTextBoxColumn146.Width = 120
        '
        'DataGridViewImageColumn35
        '
        Me.DataGridViewImageColumn35.Frozen = True
        Me.DataGridViewImageColumn35.HeaderText = ""
        Me.DataGridViewImageColumn35.Image = CType(resources.GetObject("DataGridViewImageColumn35.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn35.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn35.Name = "DataGridViewImageColumn35"
        Me.DataGridViewImageColumn35.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn35.ToolTipText = "Информация позиции"
        Me.DataGridViewImageColumn35.Width = 30
        '
        'DataGridViewTextBoxColumn147
        '
        Me.DataGridViewTextBoxColumn147.HeaderText = "Код продукции/Артикул"
        Me.DataGridViewTextBoxColumn147.Name = "DataGridViewTextBoxColumn147"
        Me.DataGridViewTextBoxColumn147.Visible = False
        '
        'DataGridViewTextBoxColumn148
        '
        Me.DataGridViewTextBoxColumn148.HeaderText = "Сборочный узел"
        Me.DataGridViewTextBoxColumn148.Name = "DataGridViewTextBoxColumn148"
        Me.DataGridViewTextBoxColumn148.Visible = False
        '
        'DataGridViewImageColumn36
        '
        Me.DataGridViewImageColumn36.Frozen = True
        Me.DataGridViewImageColumn36.HeaderText = ""
        Me.DataGridViewImageColumn36.Image = CType(resources.GetObject("DataGridViewImageColumn36.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn36.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn36.Name = "DataGridViewImageColumn36"
        Me.DataGridViewImageColumn36.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn36.ToolTipText = "Разбить узел"
        Me.DataGridViewImageColumn36.Visible = False
        Me.DataGridViewImageColumn36.Width = 30
        '
        'DataGridViewImageColumn37
        '
        Me.DataGridViewImageColumn37.DividerWidth = 1
        Me.DataGridViewImageColumn37.Frozen = True
        Me.DataGridViewImageColumn37.HeaderText = ""
        Me.DataGridViewImageColumn37.Image = CType(resources.GetObject("DataGridViewImageColumn37.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn37.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn37.Name = "DataGridViewImageColumn37"
        Me.DataGridViewImageColumn37.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn37.ToolTipText = "Удалить строку/раздел/категорию"
        Me.DataGridViewImageColumn37.Width = 30
        '
        'DataGridView5
        '
        Me.DataGridView5.AllowUserToAddRows = False
        Me.DataGridView5.AllowUserToDeleteRows = False
        Me.DataGridView5.AllowUserToResizeRows = False
        Me.DataGridView5.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView5.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        Me.DataGridView5.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView5.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.DataGridView5.ColumnHeadersHeight = 25
        Me.DataGridView5.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView5.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn10, Me.Column17, Me.Column13, Me.Column14, Me.DataGridViewTextBoxColumn11, Me.Column15, Me.Column16, Me.DataGridViewImageColumn4, Me.Column49, Me.Column50, Me.Column51, Me.Column70, Me.Column71})
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView5.DefaultCellStyle = DataGridViewCellStyle13
        Me.DataGridView5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView5.EnableHeadersVisualStyles = False
        Me.DataGridView5.GridColor = System.Drawing.Color.Black
        Me.DataGridView5.Location = New System.Drawing.Point(0, 30)
        Me.DataGridView5.Name = "DataGridView5"
        Me.DataGridView5.RowHeadersVisible = False
        Me.DataGridView5.RowHeadersWidth = 10
        Me.DataGridView5.Size = New System.Drawing.Size(1171, 497)
        Me.DataGridView5.TabIndex = 19
        Me.DataGridView5.Visible = False
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.ContextMenuStrip = ContextMenuStrip19
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle14.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle14.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn9.DefaultCellStyle = DataGridViewCellStyle14
        Me.DataGridViewTextBoxColumn9.HeaderText = "№"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn9.ToolTipText = "Номер позиции"
        Me.DataGridViewTextBoxColumn9.Width = 50
        '
        'ContextMenuStrip19
        '
        Me.ContextMenuStrip19.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ContextMenuStrip19.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem48, Me.ToolStripMenuItem49, Me.ToolStripMenuItem50})
        Me.ContextMenuStrip19.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Table
        Me.ContextMenuStrip19.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip19.ShowImageMargin = False
        Me.ContextMenuStrip19.Size = New System.Drawing.Size(193, 70)
        '
        'ToolStripMenuItem48
        '
        Me.ToolStripMenuItem48.BackColor = System.Drawing.Color.Green
        Me.ToolStripMenuItem48.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripMenuItem48.ForeColor = System.Drawing.Color.White
        Me.ToolStripMenuItem48.Name = "ToolStripMenuItem48"
        Me.ToolStripMenuItem48.Size = New System.Drawing.Size(192, 22)
        Me.ToolStripMenuItem48.Text = "1. Сквозная нумерация"
        Me.ToolStripMenuItem48.ToolTipText = "Заменить"
        '
        'ToolStripMenuItem49
        '
        Me.ToolStripMenuItem49.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripMenuItem49.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem49.Name = "ToolStripMenuItem49"
        Me.ToolStripMenuItem49.Size = New System.Drawing.Size(192, 22)
        Me.ToolStripMenuItem49.Text = "2. Нумерация разделов"
        '
        'ToolStripMenuItem50
        '
        Me.ToolStripMenuItem50.BackColor = System.Drawing.Color.Green
        Me.ToolStripMenuItem50.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripMenuItem50.ForeColor = System.Drawing.Color.White
        Me.ToolStripMenuItem50.Name = "ToolStripMenuItem50"
        Me.ToolStripMenuItem50.Size = New System.Drawing.Size(192, 22)
        Me.ToolStripMenuItem50.Text = "3. Нумерация категорий"
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.ContextMenuStrip = ContextMenuStrip11
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle15.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn10.DefaultCellStyle = DataGridViewCellStyle15
        Me.DataGridViewTextBoxColumn10.HeaderText = "Наименование"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn10.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn10.ToolTipText = "Наименование позиции"
        Me.DataGridViewTextBoxColumn10.Width = 415
        '
        'ContextMenuStrip11
        '
        Me.ContextMenuStrip11.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ContextMenuStrip11.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ContextMenuStrip11.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip11.ShowImageMargin = False
        Me.ContextMenuStrip11.Size = New System.Drawing.Size(36, 4)
        '
        'Column17
        '
        Me.Column17.ContextMenuStrip = ContextMenuStrip11
    End Sub

End Class
