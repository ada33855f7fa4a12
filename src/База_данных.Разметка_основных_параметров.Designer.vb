Partial Class База_данных
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()

        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(База_данных))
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

        ToolStripButton41.Size = New System.Drawing.Size(23, 23)
        ToolStripButton41.Text = "Удалить..."
        ToolStripButton41.Visible = False
        TabPage6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        TabPage6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        TabPage6.Controls.Add(Me.TabControl3)
        TabPage6.Controls.Add(Me.ToolStrip5)
        TabPage6.Location = New System.Drawing.Point(4, 4)
        TabPage6.Margin = New System.Windows.Forms.Padding(0)
        TabPage6.Name = "TabPage6"
        TabPage6.Padding = New System.Windows.Forms.Padding(3)
        TabPage6.Size = New System.Drawing.Size(1255, 533)
        TabPage6.TabIndex = 2
        TabPage6.Text = "Параметры опоры"
        Me.TabControl3.Controls.Add(Me.TabPage3)
        Me.TabControl3.Controls.Add(Me.TabPage7)
        Me.TabControl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl3.HotTrack = True
        Me.TabControl3.Location = New System.Drawing.Point(27, 3)
        Me.TabControl3.Name = "TabControl3"
        Me.TabControl3.SelectedIndex = 0
        Me.TabControl3.Size = New System.Drawing.Size(1221, 523)
        Me.TabControl3.TabIndex = 13
        Me.TabPage3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TabPage3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage3.Controls.Add(Me.SplitContainer4)
        Me.TabPage3.Location = New System.Drawing.Point(4, 28)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(1213, 491)
        Me.TabPage3.TabIndex = 0
        Me.TabPage3.Text = "Основные параметры"
        Me.SplitContainer4.BackColor = System.Drawing.Color.White
        Me.SplitContainer4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer4.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer4.Name = "SplitContainer4"
        Me.SplitContainer4.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SplitContainer4.Panel1.Controls.Add(Me.TableLayoutPanel1)
        Me.SplitContainer4.Panel1.Controls.Add(Me.GroupBox3)
        Me.SplitContainer4.Panel1.Controls.Add(Me.DataGridView2)
        Me.SplitContainer4.Panel1MinSize = 700
        Me.SplitContainer4.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SplitContainer4.Panel2.Controls.Add(Me.Button2)
        Me.SplitContainer4.Panel2.Controls.Add(Me.Button1)
        Me.SplitContainer4.Panel2.Controls.Add(Me.Button3)
        Me.SplitContainer4.Panel2.Controls.Add(Me.PictureBox2)
        Me.SplitContainer4.Panel2MinSize = 150
        Me.SplitContainer4.Size = New System.Drawing.Size(1209, 487)
        Me.SplitContainer4.SplitterDistance = 900
        Me.SplitContainer4.SplitterWidth = 3
        Me.SplitContainer4.TabIndex = 11
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.InsetDouble
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label37, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.DataGridView100, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.PictureBox4, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.DataGridView200, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label35, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ToolStrip12, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 378)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(896, 105)
        Me.TableLayoutPanel1.TabIndex = 22
        Me.Label37.AutoSize = True
        Me.Label37.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label37.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label37.Location = New System.Drawing.Point(633, 3)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(257, 20)
        Me.Label37.TabIndex = 37
        Me.Label37.Text = "Расположение провода справа от опоры"
        Me.DataGridView100.AllowUserToAddRows = False
        Me.DataGridView100.AllowUserToDeleteRows = False
        Me.DataGridView100.AllowUserToResizeRows = False
        Me.DataGridView100.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView100.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView100.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView100.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView100.ColumnHeadersHeight = 25
        Me.DataGridView100.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView100.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewComboBoxColumn4, Me.DataGridViewTextBoxColumn9, Me.Column2, Me.Column11})
        Me.DataGridView100.ContextMenuStrip = Me.ContextMenuStrip6
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView100.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridView100.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView100.Enabled = False
        Me.DataGridView100.EnableHeadersVisualStyles = False
        Me.DataGridView100.GridColor = System.Drawing.Color.Black
        Me.DataGridView100.Location = New System.Drawing.Point(6, 29)
        Me.DataGridView100.Name = "DataGridView100"
        Me.DataGridView100.RowHeadersVisible = False
        Me.DataGridView100.RowHeadersWidth = 10
        Me.DataGridView100.Size = New System.Drawing.Size(391, 70)
        Me.DataGridView100.TabIndex = 32
        Me.DataGridViewComboBoxColumn4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewComboBoxColumn4.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewComboBoxColumn4.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.DataGridViewComboBoxColumn4.HeaderText = "Тип провода"
        Me.DataGridViewComboBoxColumn4.Name = "DataGridViewComboBoxColumn4"
        Me.DataGridViewComboBoxColumn4.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn9.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewTextBoxColumn9.HeaderText = "H , мм"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn9.ToolTipText = "Расстояние до нижнего провода, мм"
        Me.DataGridViewTextBoxColumn9.Width = 80
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Black
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle5
        Me.Column2.HeaderText = "S, мм"
        Me.Column2.Name = "Column2"
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column2.ToolTipText = "Расстояние провода до оси опоры, мм"
        Me.Column2.Width = 80
        Me.Column11.HeaderText = ""
        Me.Column11.Image = CType(resources.GetObject("Column11.Image"), System.Drawing.Image)
        Me.Column11.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.Column11.Name = "Column11"
        Me.Column11.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column11.ToolTipText = "Удалить провод"
        Me.Column11.Visible = False
        Me.Column11.Width = 30
        Me.ContextMenuStrip6.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem10, Me.ToolStripMenuItem11})
        Me.ContextMenuStrip6.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip6.Size = New System.Drawing.Size(156, 48)
        Me.ToolStripMenuItem10.Image = CType(resources.GetObject("ToolStripMenuItem10.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(155, 22)
        Me.ToolStripMenuItem10.Text = "Добавить цепь"
        Me.ToolStripMenuItem11.Image = CType(resources.GetObject("ToolStripMenuItem11.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(155, 22)
        Me.ToolStripMenuItem11.Text = "Удалить цепь"
        Me.PictureBox4.BackColor = System.Drawing.Color.White
        Me.PictureBox4.BackgroundImage = CType(resources.GetObject("PictureBox4.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox4.Location = New System.Drawing.Point(406, 29)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(82, 70)
        Me.PictureBox4.TabIndex = 33
        Me.PictureBox4.TabStop = False
        Me.DataGridView200.AllowUserToAddRows = False
        Me.DataGridView200.AllowUserToDeleteRows = False
        Me.DataGridView200.AllowUserToResizeRows = False
        Me.DataGridView200.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView200.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView200.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView200.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridView200.ColumnHeadersHeight = 25
        Me.DataGridView200.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView200.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewComboBoxColumn5, Me.DataGridViewTextBoxColumn10, Me.DataGridViewTextBoxColumn11, Me.DataGridViewImageColumn6})
        Me.DataGridView200.ContextMenuStrip = Me.ContextMenuStrip7
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView200.DefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridView200.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView200.Enabled = False
        Me.DataGridView200.EnableHeadersVisualStyles = False
        Me.DataGridView200.GridColor = System.Drawing.Color.Black
        Me.DataGridView200.Location = New System.Drawing.Point(497, 29)
        Me.DataGridView200.Name = "DataGridView200"
        Me.DataGridView200.RowHeadersVisible = False
        Me.DataGridView200.RowHeadersWidth = 10
        Me.DataGridView200.Size = New System.Drawing.Size(393, 70)
        Me.DataGridView200.TabIndex = 34
        Me.DataGridViewComboBoxColumn5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewComboBoxColumn5.DefaultCellStyle = DataGridViewCellStyle8
        Me.DataGridViewComboBoxColumn5.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.DataGridViewComboBoxColumn5.HeaderText = "Тип провода"
        Me.DataGridViewComboBoxColumn5.Name = "DataGridViewComboBoxColumn5"
        Me.DataGridViewComboBoxColumn5.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn10.DefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridViewTextBoxColumn10.HeaderText = "H , мм"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn10.ToolTipText = "Расстояние до нижнего провода, мм"
        Me.DataGridViewTextBoxColumn10.Width = 80
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle10.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn11.DefaultCellStyle = DataGridViewCellStyle10
        Me.DataGridViewTextBoxColumn11.HeaderText = "S, мм"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn11.ToolTipText = "Расстояние провода до оси опоры, мм"
        Me.DataGridViewTextBoxColumn11.Width = 80
        Me.DataGridViewImageColumn6.HeaderText = ""
        Me.DataGridViewImageColumn6.Image = CType(resources.GetObject("DataGridViewImageColumn6.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn6.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn6.Name = "DataGridViewImageColumn6"
        Me.DataGridViewImageColumn6.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn6.ToolTipText = "Удалить провод"
        Me.DataGridViewImageColumn6.Visible = False
        Me.DataGridViewImageColumn6.Width = 30
        Me.ContextMenuStrip7.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem12, Me.ToolStripMenuItem13})
        Me.ContextMenuStrip7.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip7.Size = New System.Drawing.Size(156, 48)
        Me.ToolStripMenuItem12.Image = CType(resources.GetObject("ToolStripMenuItem12.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(155, 22)
        Me.ToolStripMenuItem12.Text = "Добавить цепь"
        Me.ToolStripMenuItem13.Image = CType(resources.GetObject("ToolStripMenuItem13.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(155, 22)
        Me.ToolStripMenuItem13.Text = "Удалить цепь"
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label35.Location = New System.Drawing.Point(6, 3)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(250, 17)
        Me.Label35.TabIndex = 35
        Me.Label35.Text = "Расположение провода слева от опоры"
        Me.ToolStrip12.BackColor = System.Drawing.Color.Green
        Me.ToolStrip12.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip12.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton35, Me.ToolStripButton36})
        Me.ToolStrip12.Location = New System.Drawing.Point(474, 3)
        Me.ToolStrip12.Name = "ToolStrip12"
        Me.ToolStrip12.Size = New System.Drawing.Size(104, 20)
        Me.ToolStrip12.TabIndex = 38
        Me.ToolStrip12.Text = "ToolStrip12"
        Me.ToolStrip12.Visible = False
        Me.ToolStripButton35.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton35.Image = CType(resources.GetObject("ToolStripButton35.Image"), System.Drawing.Image)
        Me.ToolStripButton35.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton35.Name = "ToolStripButton35"
        Me.ToolStripButton35.Size = New System.Drawing.Size(23, 17)
        Me.ToolStripButton35.Text = "Добавить провод слева"
        Me.ToolStripButton36.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton36.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton36.Image = CType(resources.GetObject("ToolStripButton36.Image"), System.Drawing.Image)
        Me.ToolStripButton36.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton36.Name = "ToolStripButton36"
        Me.ToolStripButton36.Size = New System.Drawing.Size(23, 17)
        Me.ToolStripButton36.Text = "Добавить провод справа,"
        Me.GroupBox3.Controls.Add(Me.SplitContainer12)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox3.Location = New System.Drawing.Point(0, 163)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(896, 215)
        Me.GroupBox3.TabIndex = 21
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Параметры отображения опоры:"
        Me.SplitContainer12.BackColor = System.Drawing.Color.White
        Me.SplitContainer12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer12.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer12.IsSplitterFixed = True
        Me.SplitContainer12.Location = New System.Drawing.Point(3, 22)
        Me.SplitContainer12.Name = "SplitContainer12"
        Me.SplitContainer12.Panel1.BackColor = System.Drawing.Color.White
        Me.SplitContainer12.Panel1.Controls.Add(Me.Panel7)
        Me.SplitContainer12.Panel1.ForeColor = System.Drawing.Color.Black
        Me.SplitContainer12.Panel2.BackColor = System.Drawing.Color.White
        Me.SplitContainer12.Panel2.Controls.Add(Me.Panel8)
        Me.SplitContainer12.Panel2.ForeColor = System.Drawing.Color.Black
        Me.SplitContainer12.Size = New System.Drawing.Size(890, 190)
        Me.SplitContainer12.SplitterDistance = 591
        Me.SplitContainer12.SplitterWidth = 3
        Me.SplitContainer12.TabIndex = 51
        Me.Panel7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel7.Controls.Add(Me.Label47)
        Me.Panel7.Controls.Add(Me.ComboBox13)
        Me.Panel7.Controls.Add(Me.PictureBox_11TK)
        Me.Panel7.Controls.Add(Me.PictureBox_11T)
        Me.Panel7.Controls.Add(Me.PictureBox_12TK)
        Me.Panel7.Controls.Add(Me.PictureBox_12T)
        Me.Panel7.Controls.Add(Me.PictureBox_4T)
        Me.Panel7.Controls.Add(Me.PictureBox_10TK)
        Me.Panel7.Controls.Add(Me.PictureBox_10T)
        Me.Panel7.Controls.Add(Me.PictureBox_3TK)
        Me.Panel7.Controls.Add(Me.PictureBox_3T)
        Me.Panel7.Controls.Add(Me.PictureBox_2TK)
        Me.Panel7.Controls.Add(Me.PictureBox_2T)
        Me.Panel7.Controls.Add(Me.PictureBox_1T)
        Me.Panel7.Controls.Add(Me.ComboBox12)
        Me.Panel7.Controls.Add(Me.Label46)
        Me.Panel7.Controls.Add(Me.ComboBox10)
        Me.Panel7.Controls.Add(Me.TextBox10)
        Me.Panel7.Controls.Add(Me.ComboBox11)
        Me.Panel7.Controls.Add(Me.Label45)
        Me.Panel7.Controls.Add(Me.Label44)
        Me.Panel7.Controls.Add(Me.TextBox28)
        Me.Panel7.Controls.Add(Me.ComboBox2)
        Me.Panel7.Controls.Add(Me.PictureBox_13K)
        Me.Panel7.Controls.Add(Me.PictureBox_13)
        Me.Panel7.Controls.Add(Me.PictureBox_12K)
        Me.Panel7.Controls.Add(Me.PictureBox_12)
        Me.Panel7.Controls.Add(Me.PictureBox_11K)
        Me.Panel7.Controls.Add(Me.PictureBox_11)
        Me.Panel7.Controls.Add(Me.TextBox27)
        Me.Panel7.Controls.Add(Me.PictureBox_10K)
        Me.Panel7.Controls.Add(Me.PictureBox_10)
        Me.Panel7.Controls.Add(Me.PictureBox_9K)
        Me.Panel7.Controls.Add(Me.PictureBox_9)
        Me.Panel7.Controls.Add(Me.PictureBox_8K)
        Me.Panel7.Controls.Add(Me.PictureBox_8)
        Me.Panel7.Controls.Add(Me.PictureBox_7K)
        Me.Panel7.Controls.Add(Me.PictureBox_7)
        Me.Panel7.Controls.Add(Me.PictureBox_6K)
        Me.Panel7.Controls.Add(Me.PictureBox_6)
        Me.Panel7.Controls.Add(Me.PictureBox_5K)
        Me.Panel7.Controls.Add(Me.PictureBox_5)
        Me.Panel7.Controls.Add(Me.PictureBox_4K)
        Me.Panel7.Controls.Add(Me.PictureBox_4)
        Me.Panel7.Controls.Add(Me.PictureBox_3K)
        Me.Panel7.Controls.Add(Me.PictureBox_3)
        Me.Panel7.Controls.Add(Me.PictureBox_2K)
        Me.Panel7.Controls.Add(Me.PictureBox_2)
        Me.Panel7.Controls.Add(Me.PictureBox_1K)
        Me.Panel7.Controls.Add(Me.PictureBox_1)
        Me.Panel7.Controls.Add(Me.Label27)
        Me.Panel7.Controls.Add(Me.ComboBox6)
        Me.Panel7.Controls.Add(Me.Label34)
        Me.Panel7.Controls.Add(Me.ComboBox5)
        Me.Panel7.Controls.Add(Me.Label28)
        Me.Panel7.Controls.Add(Me.Label33)
        Me.Panel7.Controls.Add(Me.Label29)
        Me.Panel7.Controls.Add(Me.TextBox25)
        Me.Panel7.Controls.Add(Me.Label32)
        Me.Panel7.Controls.Add(Me.Label30)
        Me.Panel7.Controls.Add(Me.TextBox26)
        Me.Panel7.Controls.Add(Me.Label31)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel7.Location = New System.Drawing.Point(0, 0)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(591, 190)
        Me.Panel7.TabIndex = 1
        Me.Label47.AutoSize = True
        Me.Label47.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label47.Location = New System.Drawing.Point(235, 45)
        Me.Label47.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(168, 17)
        Me.Label47.TabIndex = 96
        Me.Label47.Text = "Грозозащитный трос, шт.:"
        Me.ComboBox13.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox13.BackColor = System.Drawing.Color.White
        Me.ComboBox13.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox13.Enabled = False
        Me.ComboBox13.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox13.ForeColor = System.Drawing.Color.Black
        Me.ComboBox13.FormattingEnabled = True
        Me.ComboBox13.Items.AddRange(New Object() {"Нет", "1", "2"})
        Me.ComboBox13.Location = New System.Drawing.Point(413, 39)
        Me.ComboBox13.Name = "ComboBox13"
        Me.ComboBox13.Size = New System.Drawing.Size(74, 27)
        Me.ComboBox13.TabIndex = 95
        Me.ToolTip1.SetToolTip(Me.ComboBox13, "Наличие грозозащитного троса!")
        Me.PictureBox_11TK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox_11TK.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PictureBox_11TK.BackgroundImage = CType(resources.GetObject("PictureBox_11TK.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox_11TK.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox_11TK.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox_11TK.Location = New System.Drawing.Point(493, 5)
        Me.PictureBox_11TK.Name = "PictureBox_11TK"
        Me.PictureBox_11TK.Size = New System.Drawing.Size(90, 90)
        Me.PictureBox_11TK.TabIndex = 94
        Me.PictureBox_11TK.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox_11TK, resources.GetString("PictureBox_11TK.ToolTip"))
        Me.PictureBox_11TK.Visible = False
        Me.PictureBox_11T.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox_11T.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PictureBox_11T.BackgroundImage = CType(resources.GetObject("PictureBox_11T.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox_11T.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox_11T.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox_11T.Location = New System.Drawing.Point(493, 5)
        Me.PictureBox_11T.Name = "PictureBox_11T"
        Me.PictureBox_11T.Size = New System.Drawing.Size(90, 90)
        Me.PictureBox_11T.TabIndex = 93
        Me.PictureBox_11T.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox_11T, resources.GetString("PictureBox_11T.ToolTip"))
        Me.PictureBox_11T.Visible = False
        Me.PictureBox_12TK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox_12TK.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PictureBox_12TK.BackgroundImage = CType(resources.GetObject("PictureBox_12TK.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox_12TK.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox_12TK.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox_12TK.Location = New System.Drawing.Point(493, 5)
        Me.PictureBox_12TK.Name = "PictureBox_12TK"
        Me.PictureBox_12TK.Size = New System.Drawing.Size(90, 90)
        Me.PictureBox_12TK.TabIndex = 92
        Me.PictureBox_12TK.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox_12TK, resources.GetString("PictureBox_12TK.ToolTip"))
        Me.PictureBox_12TK.Visible = False
        Me.PictureBox_12T.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox_12T.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PictureBox_12T.BackgroundImage = CType(resources.GetObject("PictureBox_12T.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox_12T.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox_12T.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox_12T.Location = New System.Drawing.Point(493, 5)
        Me.PictureBox_12T.Name = "PictureBox_12T"
        Me.PictureBox_12T.Size = New System.Drawing.Size(90, 90)
        Me.PictureBox_12T.TabIndex = 91
        Me.PictureBox_12T.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox_12T, resources.GetString("PictureBox_12T.ToolTip"))
        Me.PictureBox_12T.Visible = False
        Me.PictureBox_4T.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox_4T.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PictureBox_4T.BackgroundImage = CType(resources.GetObject("PictureBox_4T.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox_4T.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox_4T.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox_4T.Location = New System.Drawing.Point(493, 5)
        Me.PictureBox_4T.Name = "PictureBox_4T"
        Me.PictureBox_4T.Size = New System.Drawing.Size(90, 90)
        Me.PictureBox_4T.TabIndex = 90
        Me.PictureBox_4T.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox_4T, resources.GetString("PictureBox_4T.ToolTip"))
        Me.PictureBox_4T.Visible = False
        Me.PictureBox_10TK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox_10TK.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PictureBox_10TK.BackgroundImage = CType(resources.GetObject("PictureBox_10TK.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox_10TK.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox_10TK.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox_10TK.Location = New System.Drawing.Point(493, 5)
        Me.PictureBox_10TK.Name = "PictureBox_10TK"
        Me.PictureBox_10TK.Size = New System.Drawing.Size(90, 90)
        Me.PictureBox_10TK.TabIndex = 89
        Me.PictureBox_10TK.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox_10TK, resources.GetString("PictureBox_10TK.ToolTip"))
        Me.PictureBox_10TK.Visible = False
        Me.PictureBox_10T.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox_10T.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PictureBox_10T.BackgroundImage = CType(resources.GetObject("PictureBox_10T.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox_10T.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox_10T.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox_10T.Location = New System.Drawing.Point(493, 5)
        Me.PictureBox_10T.Name = "PictureBox_10T"
        Me.PictureBox_10T.Size = New System.Drawing.Size(90, 90)
        Me.PictureBox_10T.TabIndex = 88
        Me.PictureBox_10T.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox_10T, resources.GetString("PictureBox_10T.ToolTip"))
        Me.PictureBox_10T.Visible = False
        Me.PictureBox_3TK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox_3TK.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PictureBox_3TK.BackgroundImage = CType(resources.GetObject("PictureBox_3TK.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox_3TK.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox_3TK.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox_3TK.Location = New System.Drawing.Point(493, 5)
        Me.PictureBox_3TK.Name = "PictureBox_3TK"
        Me.PictureBox_3TK.Size = New System.Drawing.Size(90, 90)
        Me.PictureBox_3TK.TabIndex = 87
        Me.PictureBox_3TK.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox_3TK, resources.GetString("PictureBox_3TK.ToolTip"))
        Me.PictureBox_3TK.Visible = False
        Me.PictureBox_3T.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox_3T.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PictureBox_3T.BackgroundImage = CType(resources.GetObject("PictureBox_3T.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox_3T.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox_3T.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox_3T.Location = New System.Drawing.Point(493, 5)
        Me.PictureBox_3T.Name = "PictureBox_3T"
        Me.PictureBox_3T.Size = New System.Drawing.Size(90, 90)
        Me.PictureBox_3T.TabIndex = 86
        Me.PictureBox_3T.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox_3T, resources.GetString("PictureBox_3T.ToolTip"))
        Me.PictureBox_3T.Visible = False
        Me.PictureBox_2TK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox_2TK.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PictureBox_2TK.BackgroundImage = CType(resources.GetObject("PictureBox_2TK.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox_2TK.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox_2TK.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox_2TK.Location = New System.Drawing.Point(493, 5)
        Me.PictureBox_2TK.Name = "PictureBox_2TK"
        Me.PictureBox_2TK.Size = New System.Drawing.Size(90, 90)
        Me.PictureBox_2TK.TabIndex = 85
        Me.PictureBox_2TK.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox_2TK, resources.GetString("PictureBox_2TK.ToolTip"))
        Me.PictureBox_2TK.Visible = False
        Me.PictureBox_2T.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox_2T.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PictureBox_2T.BackgroundImage = CType(resources.GetObject("PictureBox_2T.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox_2T.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox_2T.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox_2T.Location = New System.Drawing.Point(493, 5)
        Me.PictureBox_2T.Name = "PictureBox_2T"
        Me.PictureBox_2T.Size = New System.Drawing.Size(90, 90)
        Me.PictureBox_2T.TabIndex = 84
        Me.PictureBox_2T.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox_2T, resources.GetString("PictureBox_2T.ToolTip"))
        Me.PictureBox_2T.Visible = False
        Me.PictureBox_1T.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox_1T.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PictureBox_1T.BackgroundImage = CType(resources.GetObject("PictureBox_1T.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox_1T.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox_1T.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox_1T.Location = New System.Drawing.Point(493, 5)
        Me.PictureBox_1T.Name = "PictureBox_1T"
        Me.PictureBox_1T.Size = New System.Drawing.Size(90, 90)
        Me.PictureBox_1T.TabIndex = 83
        Me.PictureBox_1T.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox_1T, resources.GetString("PictureBox_1T.ToolTip"))
        Me.PictureBox_1T.Visible = False
        Me.ComboBox12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox12.BackColor = System.Drawing.Color.White
        Me.ComboBox12.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox12.Enabled = False
        Me.ComboBox12.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox12.ForeColor = System.Drawing.Color.Black
        Me.ComboBox12.FormattingEnabled = True
        Me.ComboBox12.Items.AddRange(New Object() {"Промежуточная", "Анкерная", "Концевая", "Ответвительная", "Подкос/Укос"})
        Me.ComboBox12.Location = New System.Drawing.Point(346, 73)
        Me.ComboBox12.Name = "ComboBox12"
        Me.ComboBox12.Size = New System.Drawing.Size(140, 27)
        Me.ComboBox12.TabIndex = 81
        Me.ToolTip1.SetToolTip(Me.ComboBox12, "Тип опоры!")
        Me.Label46.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label46.AutoSize = True
        Me.Label46.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label46.Location = New System.Drawing.Point(309, 78)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(34, 17)
        Me.Label46.TabIndex = 82
        Me.Label46.Text = "Тип:"
        Me.ComboBox10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox10.BackColor = System.Drawing.Color.White
        Me.ComboBox10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox10.Enabled = False
        Me.ComboBox10.ForeColor = System.Drawing.Color.Black
        Me.ComboBox10.FormattingEnabled = True
        Me.ComboBox10.Items.AddRange(New Object() {"Квадратная", "Круглая", "Треугольная"})
        Me.ComboBox10.Location = New System.Drawing.Point(89, 108)
        Me.ComboBox10.Name = "ComboBox10"
        Me.ComboBox10.Size = New System.Drawing.Size(124, 27)
        Me.ComboBox10.TabIndex = 48
        Me.TextBox10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox10.BackColor = System.Drawing.Color.White
        Me.TextBox10.Enabled = False
        Me.TextBox10.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox10.ForeColor = System.Drawing.Color.Black
        Me.TextBox10.Location = New System.Drawing.Point(532, 108)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(50, 26)
        Me.TextBox10.TabIndex = 80
        Me.TextBox10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TextBox10, "Размер подкоса!")
        Me.ComboBox11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox11.BackColor = System.Drawing.Color.White
        Me.ComboBox11.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox11.Enabled = False
        Me.ComboBox11.ForeColor = System.Drawing.Color.Black
        Me.ComboBox11.FormattingEnabled = True
        Me.ComboBox11.Items.AddRange(New Object() {"Квадратная", "Круглая"})
        Me.ComboBox11.Location = New System.Drawing.Point(377, 109)
        Me.ComboBox11.Name = "ComboBox11"
        Me.ComboBox11.Size = New System.Drawing.Size(110, 27)
        Me.ComboBox11.TabIndex = 78
        Me.Label45.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label45.AutoSize = True
        Me.Label45.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label45.Location = New System.Drawing.Point(491, 114)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(37, 17)
        Me.Label45.TabIndex = 79
        Me.Label45.Text = "L, м:"
        Me.Label44.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label44.Location = New System.Drawing.Point(308, 114)
        Me.Label44.Margin = New System.Windows.Forms.Padding(0)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(68, 17)
        Me.Label44.TabIndex = 77
        Me.Label44.Text = "; подкоса:"
        Me.TextBox28.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox28.BackColor = System.Drawing.Color.White
        Me.TextBox28.Enabled = False
        Me.TextBox28.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox28.ForeColor = System.Drawing.Color.Black
        Me.TextBox28.Location = New System.Drawing.Point(256, 109)
        Me.TextBox28.Name = "TextBox28"
        Me.TextBox28.Size = New System.Drawing.Size(50, 26)
        Me.TextBox28.TabIndex = 50
        Me.TextBox28.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TextBox28, "Размер опоры!")
        Me.ComboBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox2.BackColor = System.Drawing.Color.White
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.Enabled = False
        Me.ComboBox2.ForeColor = System.Drawing.Color.Black
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Items.AddRange(New Object() {"1. Одностоечная (классическая)", "2. Двухстоечная - 1 подкос (классическая)", "3. Трехстоечная - 2 подкоса (классическая)", "4. Опора с траверсой", "5. Подкос в обратную сторону", "6. Консоль (освещение)", "7. Подкос (отличный " & _
                   "от стойки)", "8. Двухстоечная (линия между + траверса)", "9. Двухстоечная (линия вдоль стоек)", "10. Трехстоечная (линия между + траверса)", "11. Трехстоечная - 2 подкоса (установленный угол)", "12. Трехстоечная - 2 подкоса вдоль линии", "13. Трехстоечная - 2 подкоса (между ним" & _
                   "и S)", "14. Двухстоечная и один подкос"})
        Me.ComboBox2.Location = New System.Drawing.Point(89, 5)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(398, 27)
        Me.ComboBox2.TabIndex = 44
        Me.PictureBox_13K.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox_13K.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PictureBox_13K.BackgroundImage = CType(resources.GetObject("PictureBox_13K.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox_13K.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox_13K.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox_13K.Location = New System.Drawing.Point(493, 5)
        Me.PictureBox_13K.Name = "PictureBox_13K"
        Me.PictureBox_13K.Size = New System.Drawing.Size(90, 90)
        Me.PictureBox_13K.TabIndex = 76
        Me.PictureBox_13K.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox_13K, resources.GetString("PictureBox_13K.ToolTip"))
        Me.PictureBox_13K.Visible = False
        Me.PictureBox_13.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox_13.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PictureBox_13.BackgroundImage = CType(resources.GetObject("PictureBox_13.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox_13.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox_13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox_13.Location = New System.Drawing.Point(493, 5)
        Me.PictureBox_13.Name = "PictureBox_13"
        Me.PictureBox_13.Size = New System.Drawing.Size(90, 90)
        Me.PictureBox_13.TabIndex = 75
        Me.PictureBox_13.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox_13, resources.GetString("PictureBox_13.ToolTip"))
        Me.PictureBox_13.Visible = False
        Me.PictureBox_12K.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox_12K.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PictureBox_12K.BackgroundImage = CType(resources.GetObject("PictureBox_12K.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox_12K.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox_12K.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox_12K.Location = New System.Drawing.Point(493, 5)
        Me.PictureBox_12K.Name = "PictureBox_12K"
        Me.PictureBox_12K.Size = New System.Drawing.Size(90, 90)
        Me.PictureBox_12K.TabIndex = 74
        Me.PictureBox_12K.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox_12K, resources.GetString("PictureBox_12K.ToolTip"))
        Me.PictureBox_12K.Visible = False
        Me.PictureBox_12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox_12.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PictureBox_12.BackgroundImage = CType(resources.GetObject("PictureBox_12.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox_12.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox_12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox_12.Location = New System.Drawing.Point(493, 5)
        Me.PictureBox_12.Name = "PictureBox_12"
        Me.PictureBox_12.Size = New System.Drawing.Size(90, 90)
        Me.PictureBox_12.TabIndex = 73
        Me.PictureBox_12.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox_12, resources.GetString("PictureBox_12.ToolTip"))
        Me.PictureBox_12.Visible = False
        Me.PictureBox_11K.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox_11K.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PictureBox_11K.BackgroundImage = CType(resources.GetObject("PictureBox_11K.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox_11K.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox_11K.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox_11K.Location = New System.Drawing.Point(493, 5)
        Me.PictureBox_11K.Name = "PictureBox_11K"
        Me.PictureBox_11K.Size = New System.Drawing.Size(90, 90)
        Me.PictureBox_11K.TabIndex = 72
        Me.PictureBox_11K.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox_11K, resources.GetString("PictureBox_11K.ToolTip"))
        Me.PictureBox_11K.Visible = False
        Me.PictureBox_11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox_11.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PictureBox_11.BackgroundImage = CType(resources.GetObject("PictureBox_11.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox_11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox_11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox_11.Location = New System.Drawing.Point(493, 5)
        Me.PictureBox_11.Name = "PictureBox_11"
        Me.PictureBox_11.Size = New System.Drawing.Size(90, 90)
        Me.PictureBox_11.TabIndex = 71
        Me.PictureBox_11.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox_11, resources.GetString("PictureBox_11.ToolTip"))
        Me.PictureBox_11.Visible = False
        Me.TextBox27.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox27.BackColor = System.Drawing.Color.White
        Me.TextBox27.Enabled = False
        Me.TextBox27.Font = New System.Drawing.Font("Times New Roman", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TextBox27.ForeColor = System.Drawing.Color.Black
        Me.TextBox27.Location = New System.Drawing.Point(166, 39)
        Me.TextBox27.Name = "TextBox27"
        Me.TextBox27.Size = New System.Drawing.Size(70, 29)
        Me.TextBox27.TabIndex = 46
        Me.TextBox27.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.PictureBox_10K.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox_10K.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PictureBox_10K.BackgroundImage = CType(resources.GetObject("PictureBox_10K.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox_10K.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox_10K.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox_10K.Location = New System.Drawing.Point(493, 5)
        Me.PictureBox_10K.Name = "PictureBox_10K"
        Me.PictureBox_10K.Size = New System.Drawing.Size(90, 90)
        Me.PictureBox_10K.TabIndex = 70
        Me.PictureBox_10K.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox_10K, resources.GetString("PictureBox_10K.ToolTip"))
        Me.PictureBox_10K.Visible = False
        Me.PictureBox_10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox_10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PictureBox_10.BackgroundImage = CType(resources.GetObject("PictureBox_10.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox_10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox_10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox_10.Location = New System.Drawing.Point(493, 5)
        Me.PictureBox_10.Name = "PictureBox_10"
        Me.PictureBox_10.Size = New System.Drawing.Size(90, 90)
        Me.PictureBox_10.TabIndex = 69
        Me.PictureBox_10.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox_10, resources.GetString("PictureBox_10.ToolTip"))
        Me.PictureBox_10.Visible = False
        Me.PictureBox_9K.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox_9K.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PictureBox_9K.BackgroundImage = CType(resources.GetObject("PictureBox_9K.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox_9K.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox_9K.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox_9K.Location = New System.Drawing.Point(493, 5)
        Me.PictureBox_9K.Name = "PictureBox_9K"
        Me.PictureBox_9K.Size = New System.Drawing.Size(90, 90)
        Me.PictureBox_9K.TabIndex = 68
        Me.PictureBox_9K.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox_9K, resources.GetString("PictureBox_9K.ToolTip"))
        Me.PictureBox_9K.Visible = False
        Me.PictureBox_9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox_9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PictureBox_9.BackgroundImage = CType(resources.GetObject("PictureBox_9.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox_9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox_9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox_9.Location = New System.Drawing.Point(493, 5)
        Me.PictureBox_9.Name = "PictureBox_9"
        Me.PictureBox_9.Size = New System.Drawing.Size(90, 90)
        Me.PictureBox_9.TabIndex = 67
        Me.PictureBox_9.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox_9, resources.GetString("PictureBox_9.ToolTip"))
        Me.PictureBox_9.Visible = False
        Me.PictureBox_8K.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox_8K.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PictureBox_8K.BackgroundImage = CType(resources.GetObject("PictureBox_8K.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox_8K.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox_8K.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox_8K.Location = New System.Drawing.Point(493, 5)
        Me.PictureBox_8K.Name = "PictureBox_8K"
        Me.PictureBox_8K.Size = New System.Drawing.Size(90, 90)
        Me.PictureBox_8K.TabIndex = 66
        Me.PictureBox_8K.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox_8K, resources.GetString("PictureBox_8K.ToolTip"))
        Me.PictureBox_8K.Visible = False
        Me.PictureBox_8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox_8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PictureBox_8.BackgroundImage = CType(resources.GetObject("PictureBox_8.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox_8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox_8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox_8.Location = New System.Drawing.Point(493, 5)
        Me.PictureBox_8.Name = "PictureBox_8"
        Me.PictureBox_8.Size = New System.Drawing.Size(90, 90)
        Me.PictureBox_8.TabIndex = 65
        Me.PictureBox_8.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox_8, resources.GetString("PictureBox_8.ToolTip"))
        Me.PictureBox_8.Visible = False
        Me.PictureBox_7K.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox_7K.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PictureBox_7K.BackgroundImage = CType(resources.GetObject("PictureBox_7K.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox_7K.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox_7K.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox_7K.Location = New System.Drawing.Point(493, 5)
        Me.PictureBox_7K.Name = "PictureBox_7K"
        Me.PictureBox_7K.Size = New System.Drawing.Size(90, 90)
        Me.PictureBox_7K.TabIndex = 64
        Me.PictureBox_7K.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox_7K, resources.GetString("PictureBox_7K.ToolTip"))
        Me.PictureBox_7K.Visible = False
        Me.PictureBox_7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox_7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PictureBox_7.BackgroundImage = CType(resources.GetObject("PictureBox_7.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox_7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox_7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox_7.Location = New System.Drawing.Point(493, 5)
        Me.PictureBox_7.Name = "PictureBox_7"
        Me.PictureBox_7.Size = New System.Drawing.Size(90, 90)
        Me.PictureBox_7.TabIndex = 63
        Me.PictureBox_7.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox_7, resources.GetString("PictureBox_7.ToolTip"))
        Me.PictureBox_7.Visible = False
        Me.PictureBox_6K.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox_6K.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PictureBox_6K.BackgroundImage = CType(resources.GetObject("PictureBox_6K.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox_6K.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox_6K.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox_6K.Location = New System.Drawing.Point(493, 5)
        Me.PictureBox_6K.Name = "PictureBox_6K"
        Me.PictureBox_6K.Size = New System.Drawing.Size(90, 90)
        Me.PictureBox_6K.TabIndex = 62

    End Sub

End Class
