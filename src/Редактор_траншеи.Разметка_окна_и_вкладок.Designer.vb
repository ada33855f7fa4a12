Partial Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart14()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Редактор_траншеи))
        Me.SplitContainer19.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer19.Name = "SplitContainer19"
        '
        'SplitContainer19.Panel1
        '
        Me.SplitContainer19.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SplitContainer19.Panel1.Controls.Add(Me.ToolStrip13)
        Me.SplitContainer19.Panel1.Controls.Add(Me.GroupBox2U)
        Me.SplitContainer19.Panel1.Padding = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.SplitContainer19.Panel1MinSize = 300
        '
        'SplitContainer19.Panel2
        '
        Me.SplitContainer19.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SplitContainer19.Panel2MinSize = 300
        Me.SplitContainer19.Size = New System.Drawing.Size(1654, 384)
        Me.SplitContainer19.SplitterDistance = 750
        Me.SplitContainer19.SplitterWidth = 3
        Me.SplitContainer19.TabIndex = 116
        '
        'ToolStrip13
        '
        Me.ToolStrip13.AutoSize = False
        Me.ToolStrip13.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ToolStrip13.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip13.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip13.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton20, Me.ToolStripButton21})
        Me.ToolStrip13.Location = New System.Drawing.Point(5, 350)
        Me.ToolStrip13.Name = "ToolStrip13"
        Me.ToolStrip13.Size = New System.Drawing.Size(736, 30)
        Me.ToolStrip13.TabIndex = 131
        Me.ToolStrip13.Text = "ToolStrip13"
        '
        'ToolStripButton20
        '
        Me.ToolStripButton20.AutoSize = False
        Me.ToolStripButton20.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ToolStripButton20.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButton20.Image = CType(resources.GetObject("ToolStripButton20.Image"), System.Drawing.Image)
        Me.ToolStripButton20.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton20.Margin = New System.Windows.Forms.Padding(3, 1, 2, 2)
        Me.ToolStripButton20.Name = "ToolStripButton20"
        Me.ToolStripButton20.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ToolStripButton20.Size = New System.Drawing.Size(90, 23)
        Me.ToolStripButton20.Text = "ДОБАВИТЬ"
        Me.ToolStripButton20.ToolTipText = "Добавить к спецификации!"
        '
        'ToolStripButton21
        '
        Me.ToolStripButton21.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton21.Image = CType(resources.GetObject("ToolStripButton21.Image"), System.Drawing.Image)
        Me.ToolStripButton21.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton21.Name = "ToolStripButton21"
        Me.ToolStripButton21.Size = New System.Drawing.Size(23, 27)
        Me.ToolStripButton21.Text = "Очистить спецификацию выбранного участка!"
        '
        'TabPage15
        '
        Me.TabPage15.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TabPage15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage15.Controls.Add(Me.DataGridView100)
        Me.TabPage15.Controls.Add(Me.TabControl14)
        Me.TabPage15.Controls.Add(Me.TableLayoutPanel7)
        Me.TabPage15.Location = New System.Drawing.Point(4, 28)
        Me.TabPage15.Name = "TabPage15"
        Me.TabPage15.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage15.Size = New System.Drawing.Size(1676, 707)
        Me.TabPage15.TabIndex = 2
        Me.TabPage15.Text = "Дополнительный узел"
        '
        'TabControl14
        '
        Me.TabControl14.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TabControl14.Controls.Add(Me.TabPage48)
        Me.TabControl14.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabControl14.Location = New System.Drawing.Point(3, 33)
        Me.TabControl14.Name = "TabControl14"
        Me.TabControl14.SelectedIndex = 0
        Me.TabControl14.Size = New System.Drawing.Size(1666, 420)
        Me.TabControl14.TabIndex = 128
        '
        'TabPage48
        '
        Me.TabPage48.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TabPage48.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage48.Controls.Add(Me.SplitContainer20)
        Me.TabPage48.Location = New System.Drawing.Point(4, 4)
        Me.TabPage48.Name = "TabPage48"
        Me.TabPage48.Size = New System.Drawing.Size(1658, 388)
        Me.TabPage48.TabIndex = 0
        Me.TabPage48.Text = "Основные параметры"
        '
        'SplitContainer20
        '
        Me.SplitContainer20.BackColor = System.Drawing.Color.White
        Me.SplitContainer20.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer20.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer20.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer20.Name = "SplitContainer20"
        '
        'SplitContainer20.Panel1
        '
        Me.SplitContainer20.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SplitContainer20.Panel1.Controls.Add(Me.ToolStrip4)
        Me.SplitContainer20.Panel1.Controls.Add(Me.TableLayoutPanel116)
        Me.SplitContainer20.Panel1.Padding = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.SplitContainer20.Panel1MinSize = 200
        '
        'SplitContainer20.Panel2
        '
        Me.SplitContainer20.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SplitContainer20.Panel2.Controls.Add(Me.TabControl15)
        Me.SplitContainer20.Panel2MinSize = 200
        Me.SplitContainer20.Size = New System.Drawing.Size(1654, 384)
        Me.SplitContainer20.SplitterDistance = 800
        Me.SplitContainer20.SplitterWidth = 3
        Me.SplitContainer20.TabIndex = 0
        '
        'ToolStrip4
        '
        Me.ToolStrip4.AutoSize = False
        Me.ToolStrip4.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ToolStrip4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip4.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripButton2})
        Me.ToolStrip4.Location = New System.Drawing.Point(5, 350)
        Me.ToolStrip4.Name = "ToolStrip4"
        Me.ToolStrip4.Size = New System.Drawing.Size(786, 30)
        Me.ToolStrip4.TabIndex = 144
        Me.ToolStrip4.Text = "ToolStrip2"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.AutoSize = False
        Me.ToolStripButton1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ToolStripButton1.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Margin = New System.Windows.Forms.Padding(3, 1, 2, 2)
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ToolStripButton1.Size = New System.Drawing.Size(90, 23)
        Me.ToolStripButton1.Text = "ДОБАВИТЬ"
        Me.ToolStripButton1.ToolTipText = "Добавить к спецификации!"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(23, 27)
        Me.ToolStripButton2.Text = "Очистить спецификацию!"
        '
        'TableLayoutPanel116
        '
        Me.TableLayoutPanel116.ColumnCount = 2
        Me.TableLayoutPanel116.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 350.0!))
        Me.TableLayoutPanel116.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel116.Controls.Add(Me.TextBox100, 1, 0)
        Me.TableLayoutPanel116.Controls.Add(Me.Label120, 0, 0)
        Me.TableLayoutPanel116.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel116.Location = New System.Drawing.Point(5, 5)
        Me.TableLayoutPanel116.Name = "TableLayoutPanel116"
        Me.TableLayoutPanel116.RowCount = 1
        Me.TableLayoutPanel116.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel116.Size = New System.Drawing.Size(786, 30)
        Me.TableLayoutPanel116.TabIndex = 143
        '
        'Label120
        '
        Me.Label120.AutoSize = True
        Me.Label120.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label120.ForeColor = System.Drawing.Color.White
        Me.Label120.Location = New System.Drawing.Point(1, 1)
        Me.Label120.Margin = New System.Windows.Forms.Padding(1)
        Me.Label120.Name = "Label120"
        Me.Label120.Size = New System.Drawing.Size(130, 28)
        Me.Label120.TabIndex = 116
        Me.Label120.Text = "1. Категория узла:"
        Me.Label120.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabControl15
        '
        Me.TabControl15.Controls.Add(Me.TabPage50)
        Me.TabControl15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl15.Location = New System.Drawing.Point(0, 0)
        Me.TabControl15.Name = "TabControl15"
        Me.TabControl15.SelectedIndex = 0
        Me.TabControl15.Size = New System.Drawing.Size(847, 380)
        Me.TabControl15.TabIndex = 0
        '
        'TabPage50
        '
        Me.TabPage50.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage50.Controls.Add(Me.PictureBox100)
        Me.TabPage50.Controls.Add(Me.TableLayoutPanel117)
        Me.TabPage50.Location = New System.Drawing.Point(4, 28)
        Me.TabPage50.Name = "TabPage50"
        Me.TabPage50.Size = New System.Drawing.Size(839, 348)
        Me.TabPage50.TabIndex = 0
        Me.TabPage50.Text = "Изображение оборудования"
        Me.TabPage50.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel117
        '
        Me.TableLayoutPanel117.ColumnCount = 1
        Me.TableLayoutPanel117.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel117.Controls.Add(Me.Button112, 0, 4)
        Me.TableLayoutPanel117.Controls.Add(Me.Button20, 0, 0)
        Me.TableLayoutPanel117.Controls.Add(Me.Button111, 0, 3)
        Me.TableLayoutPanel117.Controls.Add(Me.Button110, 0, 2)
        Me.TableLayoutPanel117.Dock = System.Windows.Forms.DockStyle.Right
        Me.TableLayoutPanel117.Location = New System.Drawing.Point(805, 0)
        Me.TableLayoutPanel117.Name = "TableLayoutPanel117"
        Me.TableLayoutPanel117.RowCount = 5
        Me.TableLayoutPanel117.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel117.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel117.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel117.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel117.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel117.Size = New System.Drawing.Size(30, 344)
        Me.TableLayoutPanel117.TabIndex = 0
        '
        'TabPage16
        '
        Me.TabPage16.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TabPage16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage16.Controls.Add(Me.DataGridView2O)
        Me.TabPage16.Controls.Add(Me.TabControl16)
        Me.TabPage16.Controls.Add(Me.TableLayoutPanel63)
        Me.TabPage16.Controls.Add(Me.TableLayoutPanel50)
        Me.TabPage16.Location = New System.Drawing.Point(4, 28)
        Me.TabPage16.Name = "TabPage16"
        Me.TabPage16.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage16.Size = New System.Drawing.Size(1676, 707)
        Me.TabPage16.TabIndex = 3
        Me.TabPage16.Text = "Опора наружного освещения"
        '
        'TabControl16
        '
        Me.TabControl16.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TabControl16.Controls.Add(Me.TabPage51)
        Me.TabControl16.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabControl16.Location = New System.Drawing.Point(3, 63)
        Me.TabControl16.Name = "TabControl16"
        Me.TabControl16.SelectedIndex = 0
        Me.TabControl16.Size = New System.Drawing.Size(1666, 420)
        Me.TabControl16.TabIndex = 132
        '
        'TabPage51
        '
        Me.TabPage51.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TabPage51.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage51.Controls.Add(Me.SplitContainer21)
        Me.TabPage51.Location = New System.Drawing.Point(4, 4)
        Me.TabPage51.Name = "TabPage51"
        Me.TabPage51.Size = New System.Drawing.Size(1658, 388)
        Me.TabPage51.TabIndex = 0
        Me.TabPage51.Text = "Основные параметры"
        '
        'SplitContainer21
        '
        Me.SplitContainer21.BackColor = System.Drawing.Color.White
        Me.SplitContainer21.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer21.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer21.Name = "SplitContainer21"
        '
        'SplitContainer21.Panel1
        '
        Me.SplitContainer21.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SplitContainer21.Panel1.Controls.Add(Me.ToolStrip2)
        Me.SplitContainer21.Panel1.Controls.Add(Me.TableLayoutPanel67)
        Me.SplitContainer21.Panel1.Controls.Add(Me.TableLayoutPanel66)
        Me.SplitContainer21.Panel1.Controls.Add(Me.TableLayoutPanel64)
        Me.SplitContainer21.Panel1.Controls.Add(Me.TableLayoutPanel65)
        Me.SplitContainer21.Panel1MinSize = 300
        '
        'SplitContainer21.Panel2
        '
        Me.SplitContainer21.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SplitContainer21.Panel2.Controls.Add(Me.TabControl17)
        Me.SplitContainer21.Panel2MinSize = 300
        Me.SplitContainer21.Size = New System.Drawing.Size(1654, 384)
        Me.SplitContainer21.SplitterDistance = 800
        Me.SplitContainer21.SplitterWidth = 3
        Me.SplitContainer21.TabIndex = 0
        '
        'TabControl17
        '
        Me.TabControl17.Controls.Add(Me.TabPage52)
        Me.TabControl17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl17.Location = New System.Drawing.Point(0, 0)
        Me.TabControl17.Name = "TabControl17"
        Me.TabControl17.SelectedIndex = 0
        Me.TabControl17.Size = New System.Drawing.Size(847, 380)
        Me.TabControl17.TabIndex = 0
        '
        'TabPage52
        '
        Me.TabPage52.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage52.Controls.Add(Me.PictureBox1O)
        Me.TabPage52.Controls.Add(Me.TableLayoutPanel113)
        Me.TabPage52.Location = New System.Drawing.Point(4, 28)
        Me.TabPage52.Name = "TabPage52"
        Me.TabPage52.Size = New System.Drawing.Size(839, 348)
        Me.TabPage52.TabIndex = 0
        Me.TabPage52.Text = "Изображение опоры"
        Me.TabPage52.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel113
        '
        Me.TableLayoutPanel113.ColumnCount = 1
        Me.TableLayoutPanel113.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel113.Controls.Add(Me.Button12O, 0, 4)
        Me.TableLayoutPanel113.Controls.Add(Me.Button36, 0, 0)
        Me.TableLayoutPanel113.Controls.Add(Me.Button10O, 0, 3)
        Me.TableLayoutPanel113.Controls.Add(Me.Button11O, 0, 2)
        Me.TableLayoutPanel113.Dock = System.Windows.Forms.DockStyle.Right
        Me.TableLayoutPanel113.Location = New System.Drawing.Point(805, 0)
        Me.TableLayoutPanel113.Name = "TableLayoutPanel113"
        Me.TableLayoutPanel113.RowCount = 5
        Me.TableLayoutPanel113.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel113.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel113.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel113.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel113.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel113.Size = New System.Drawing.Size(30, 344)
        Me.TableLayoutPanel113.TabIndex = 0
        '
        'TabPage17
        '
        Me.TabPage17.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TabPage17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage17.Controls.Add(Me.DataGridView2P)
        Me.TabPage17.Controls.Add(Me.TabControl18)
        Me.TabPage17.Controls.Add(Me.TableLayoutPanel51)
        Me.TabPage17.Location = New System.Drawing.Point(4, 28)
        Me.TabPage17.Name = "TabPage17"
        Me.TabPage17.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage17.Size = New System.Drawing.Size(1676, 707)
        Me.TabPage17.TabIndex = 4
        Me.TabPage17.Text = "Подстанции и прочее"
        '
        'TabControl18
        '
        Me.TabControl18.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TabControl18.Controls.Add(Me.TabPage53)
        Me.TabControl18.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabControl18.Location = New System.Drawing.Point(3, 33)
        Me.TabControl18.Name = "TabControl18"
        Me.TabControl18.SelectedIndex = 0
        Me.TabControl18.Size = New System.Drawing.Size(1666, 420)
        Me.TabControl18.TabIndex = 133
        '
        'TabPage53
        '
        Me.TabPage53.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TabPage53.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage53.Controls.Add(Me.SplitContainer22)
        Me.TabPage53.Location = New System.Drawing.Point(4, 4)
        Me.TabPage53.Name = "TabPage53"
        Me.TabPage53.Size = New System.Drawing.Size(1658, 388)
        Me.TabPage53.TabIndex = 0
        Me.TabPage53.Text = "Основные параметры"
        '
        'SplitContainer22
        '
        Me.SplitContainer22.BackColor = System.Drawing.Color.White
        Me.SplitContainer22.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer22.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer22.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer22.Name = "SplitContainer22"
        '
        'SplitContainer22.Panel1
        '
        Me.SplitContainer22.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SplitContainer22.Panel1.Controls.Add(Me.TableLayoutPanel54)
        Me.SplitContainer22.Panel1.Controls.Add(Me.ToolStrip1P)
        Me.SplitContainer22.Panel1.Controls.Add(Me.TableLayoutPanel53)
        Me.SplitContainer22.Panel1.Controls.Add(Me.TableLayoutPanel52)
        Me.SplitContainer22.Panel1.Padding = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.SplitContainer22.Panel1MinSize = 200
        '
        'SplitContainer22.Panel2
        '
        Me.SplitContainer22.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.SplitContainer22.Panel2.Controls.Add(Me.TabControl19)
        Me.SplitContainer22.Panel2MinSize = 200
        Me.SplitContainer22.Size = New System.Drawing.Size(1654, 384)
        Me.SplitContainer22.SplitterDistance = 800
        Me.SplitContainer22.SplitterWidth = 3
        Me.SplitContainer22.TabIndex = 0
        '
        'TabControl19
        '
        Me.TabControl19.Controls.Add(Me.TabPage54)
        Me.TabControl19.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl19.Location = New System.Drawing.Point(0, 0)
        Me.TabControl19.Name = "TabControl19"
        Me.TabControl19.SelectedIndex = 0
        Me.TabControl19.Size = New System.Drawing.Size(847, 380)
        Me.TabControl19.TabIndex = 0
        '
        'TabPage54
        '
        Me.TabPage54.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage54.Controls.Add(Me.PictureBox1P)
        Me.TabPage54.Controls.Add(Me.TableLayoutPanel119)
        Me.TabPage54.Location = New System.Drawing.Point(4, 28)
        Me.TabPage54.Name = "TabPage54"
        Me.TabPage54.Size = New System.Drawing.Size(839, 348)
        Me.TabPage54.TabIndex = 0
        Me.TabPage54.Text = "Изображение подстанции"
        Me.TabPage54.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel119
        '
        Me.TableLayoutPanel119.ColumnCount = 1
        Me.TableLayoutPanel119.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel119.Controls.Add(Me.Button12P, 0, 4)
        Me.TableLayoutPanel119.Controls.Add(Me.Button15P, 0, 0)
        Me.TableLayoutPanel119.Controls.Add(Me.Button10P, 0, 3)
        Me.TableLayoutPanel119.Controls.Add(Me.Button11P, 0, 2)
        Me.TableLayoutPanel119.Dock = System.Windows.Forms.DockStyle.Right
        Me.TableLayoutPanel119.Location = New System.Drawing.Point(805, 0)
        Me.TableLayoutPanel119.Name = "TableLayoutPanel119"
        Me.TableLayoutPanel119.RowCount = 5
        Me.TableLayoutPanel119.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel119.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel119.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel119.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel119.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel119.Size = New System.Drawing.Size(30, 344)
        Me.TableLayoutPanel119.TabIndex = 0
        '
        'Редактор_траншеи
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1684, 769)
        Me.Controls.Add(Me.TabControl100)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "Редактор_траншеи"
        Me.Text = "База данных / Редактор траншеи"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        CType(Me.PictureBox100, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView100, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel67.ResumeLayout(False)
        Me.TableLayoutPanel67.PerformLayout()
        Me.TableLayoutPanel66.ResumeLayout(False)
        Me.TableLayoutPanel66.PerformLayout()
        Me.TableLayoutPanel64.ResumeLayout(False)
        Me.TableLayoutPanel64.PerformLayout()
        Me.TableLayoutPanel65.ResumeLayout(False)
        Me.TableLayoutPanel65.PerformLayout()
        Me.TableLayoutPanel63.ResumeLayout(False)
        Me.TableLayoutPanel63.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.TableLayoutPanel50.ResumeLayout(False)
        Me.TableLayoutPanel50.PerformLayout()
        CType(Me.PictureBox1O, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView2O, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel54.ResumeLayout(False)
        Me.TableLayoutPanel54.PerformLayout()
        Me.TableLayoutPanel53.ResumeLayout(False)
        Me.TableLayoutPanel53.PerformLayout()
        Me.TableLayoutPanel52.ResumeLayout(False)
        Me.TableLayoutPanel52.PerformLayout()
        Me.ToolStrip1P.ResumeLayout(False)
        Me.ToolStrip1P.PerformLayout()
        Me.TableLayoutPanel51.ResumeLayout(False)
        Me.TableLayoutPanel51.PerformLayout()
        CType(Me.PictureBox1P, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView2P, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2U.ResumeLayout(False)
        Me.TableLayoutPanel34.ResumeLayout(False)
        Me.TableLayoutPanel34.PerformLayout()
        Me.TableLayoutPanel33.ResumeLayout(False)
        Me.TableLayoutPanel33.PerformLayout()
        Me.TableLayoutPanel32.ResumeLayout(False)
        Me.TableLayoutPanel32.PerformLayout()
        Me.TableLayoutPanel31.ResumeLayout(False)
        Me.TableLayoutPanel31.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.TableLayoutPanel36.ResumeLayout(False)
        Me.TableLayoutPanel36.PerformLayout()
        Me.TableLayoutPanel38.ResumeLayout(False)
        Me.TableLayoutPanel38.PerformLayout()
        Me.ContextMenuStrip5.ResumeLayout(False)
        Me.TableLayoutPanel37.ResumeLayout(False)
        Me.TableLayoutPanel37.PerformLayout()
        CType(Me.PictureBox1U, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView2U, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.TableLayoutPanel77.ResumeLayout(False)
        Me.TableLayoutPanel77.PerformLayout()
        Me.TableLayoutPanel76.ResumeLayout(False)
        Me.TableLayoutPanel76.PerformLayout()
        Me.TableLayoutPanel75.ResumeLayout(False)
        Me.TableLayoutPanel75.PerformLayout()
        Me.TableLayoutPanel74.ResumeLayout(False)
        Me.TableLayoutPanel74.PerformLayout()
        Me.TableLayoutPanel73.ResumeLayout(False)
        Me.TableLayoutPanel73.PerformLayout()
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage10.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel68.ResumeLayout(False)
        Me.TabPage11.ResumeLayout(False)
        Me.GroupBox14.ResumeLayout(False)
        Me.TableLayoutPanel70.ResumeLayout(False)
        Me.TableLayoutPanel70.PerformLayout()
        Me.TableLayoutPanel69.ResumeLayout(False)
        Me.TableLayoutPanel69.PerformLayout()
        Me.TableLayoutPanel57.ResumeLayout(False)
        Me.TableLayoutPanel57.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage12.ResumeLayout(False)
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel71.ResumeLayout(False)
        Me.TableLayoutPanel71.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1S.ResumeLayout(False)
        Me.ContextMenuStrip1S.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.TableLayoutPanel14.ResumeLayout(False)
        Me.TableLayoutPanel14.PerformLayout()
        Me.TableLayoutPanel13.ResumeLayout(False)
        Me.TableLayoutPanel13.PerformLayout()
        Me.TableLayoutPanel12.ResumeLayout(False)
        Me.TableLayoutPanel12.PerformLayout()
        Me.TableLayoutPanel10.ResumeLayout(False)
        Me.TableLayoutPanel10.PerformLayout()
        Me.TableLayoutPanel55.ResumeLayout(False)
        Me.TableLayoutPanel55.PerformLayout()
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.TableLayoutPanel9.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel8.ResumeLayout(False)
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        CType(Me.DataGridView1T, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip2S.ResumeLayout(False)
        Me.ContextMenuStrip2S.PerformLayout()
        Me.ContextMenuStrip10.ResumeLayout(False)
        Me.GroupBox2T.ResumeLayout(False)
        Me.TableLayoutPanel20.ResumeLayout(False)
        Me.TableLayoutPanel20.PerformLayout()
        Me.TableLayoutPanel19.ResumeLayout(False)
        Me.TableLayoutPanel19.PerformLayout()
        Me.TableLayoutPanel18.ResumeLayout(False)
        Me.TableLayoutPanel18.PerformLayout()
        Me.TableLayoutPanel17.ResumeLayout(False)
        Me.TableLayoutPanel17.PerformLayout()
        Me.TableLayoutPanel16.ResumeLayout(False)
        Me.TableLayoutPanel16.PerformLayout()
        Me.TableLayoutPanel11.ResumeLayout(False)
        Me.TableLayoutPanel11.PerformLayout()
        Me.GroupBox1T.ResumeLayout(False)
        Me.TableLayoutPanel21.ResumeLayout(False)
        Me.TableLayoutPanel21.PerformLayout()
        Me.TableLayoutPanel22.ResumeLayout(False)
        CType(Me.PictureBox1T, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.ContextMenuStrip4.ResumeLayout(False)
        CType(Me.DataGridView2T, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        CType(Me.DataGridView1D, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip3S.ResumeLayout(False)
        Me.ContextMenuStrip3S.PerformLayout()
        Me.ContextMenuStrip11.ResumeLayout(False)
        Me.GroupBox2D.ResumeLayout(False)
        Me.TableLayoutPanel28.ResumeLayout(False)
        Me.TableLayoutPanel28.PerformLayout()
        Me.TableLayoutPanel27.ResumeLayout(False)
        Me.TableLayoutPanel27.PerformLayout()
        Me.TableLayoutPanel26.ResumeLayout(False)
        Me.TableLayoutPanel26.PerformLayout()
        Me.TableLayoutPanel25.ResumeLayout(False)
        Me.TableLayoutPanel25.PerformLayout()
        Me.TableLayoutPanel24.ResumeLayout(False)
        Me.TableLayoutPanel24.PerformLayout()
        Me.TableLayoutPanel23.ResumeLayout(False)
        Me.TableLayoutPanel23.PerformLayout()
        Me.GroupBox1D.ResumeLayout(False)
        Me.TableLayoutPanel29.ResumeLayout(False)
        Me.TableLayoutPanel29.PerformLayout()
        Me.TableLayoutPanel30.ResumeLayout(False)
        CType(Me.PictureBox1D, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        CType(Me.DataGridView2D, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox8.ResumeLayout(False)
        Me.TableLayoutPanel43.ResumeLayout(False)
        Me.TableLayoutPanel43.PerformLayout()
        CType(Me.DataGridView3G, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip12.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.TableLayoutPanel41.ResumeLayout(False)
        Me.TableLayoutPanel41.PerformLayout()
        Me.TableLayoutPanel40.ResumeLayout(False)
        Me.TableLayoutPanel40.PerformLayout()
        Me.TableLayoutPanel39.ResumeLayout(False)
        Me.TableLayoutPanel39.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1G, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView2G, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox9.ResumeLayout(False)
        Me.TableLayoutPanel49.ResumeLayout(False)
        Me.TableLayoutPanel49.PerformLayout()
        Me.TableLayoutPanel44.ResumeLayout(False)
        Me.TableLayoutPanel44.PerformLayout()
        Me.TableLayoutPanel45.ResumeLayout(False)
        Me.TableLayoutPanel45.PerformLayout()
        Me.TableLayoutPanel46.ResumeLayout(False)
        Me.TableLayoutPanel46.PerformLayout()
        Me.TableLayoutPanel47.ResumeLayout(False)
        Me.TableLayoutPanel47.PerformLayout()
        Me.TableLayoutPanel48.ResumeLayout(False)
        Me.TableLayoutPanel48.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1M, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView2M, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl100.ResumeLayout(False)
        Me.TabPage13.ResumeLayout(False)
        Me.TabControl101.ResumeLayout(False)
        Me.TabPage18.ResumeLayout(False)
        Me.TabControl3.ResumeLayout(False)
        Me.TabPage23.ResumeLayout(False)
        Me.TabPage24.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        Me.ToolStrip5.ResumeLayout(False)
        Me.ToolStrip5.PerformLayout()
        Me.ToolStrip6.ResumeLayout(False)
        Me.ToolStrip6.PerformLayout()
        Me.TabPage19.ResumeLayout(False)
        Me.TabControl4.ResumeLayout(False)
        Me.TabPage25.ResumeLayout(False)
        Me.SplitContainer10.Panel1.ResumeLayout(False)
        Me.SplitContainer10.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer10.ResumeLayout(False)
        Me.TableLayoutPanel78.ResumeLayout(False)
        Me.TableLayoutPanel78.PerformLayout()
        Me.TableLayoutPanel79.ResumeLayout(False)
        Me.TableLayoutPanel79.PerformLayout()
        Me.TableLayoutPanel80.ResumeLayout(False)
        Me.TableLayoutPanel80.PerformLayout()
        Me.TableLayoutPanel81.ResumeLayout(False)
        Me.TableLayoutPanel81.PerformLayout()
        Me.TableLayoutPanel82.ResumeLayout(False)
        Me.TableLayoutPanel82.PerformLayout()
        Me.TabControl5.ResumeLayout(False)
        Me.TabPage26.ResumeLayout(False)
        Me.TableLayoutPanel83.ResumeLayout(False)
        Me.TabPage27.ResumeLayout(False)
        Me.TabPage28.ResumeLayout(False)
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel87.ResumeLayout(False)
        Me.TableLayoutPanel87.PerformLayout()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage29.ResumeLayout(False)
        Me.SplitContainer11.Panel1.ResumeLayout(False)
        Me.SplitContainer11.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer11, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer11.ResumeLayout(False)
        Me.ToolStrip7.ResumeLayout(False)
        Me.ToolStrip7.PerformLayout()
        Me.ToolStrip8.ResumeLayout(False)
        Me.ToolStrip8.PerformLayout()
        Me.TabPage20.ResumeLayout(False)
        Me.TabControl6.ResumeLayout(False)
        Me.TabPage30.ResumeLayout(False)
        Me.SplitContainer12.Panel1.ResumeLayout(False)
        Me.SplitContainer12.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer12, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer12.ResumeLayout(False)
        Me.TableLayoutPanel84.ResumeLayout(False)
        Me.TableLayoutPanel84.PerformLayout()
        Me.TableLayoutPanel85.ResumeLayout(False)
        Me.TableLayoutPanel85.PerformLayout()
        Me.TableLayoutPanel86.ResumeLayout(False)
        Me.TableLayoutPanel86.PerformLayout()
        Me.TableLayoutPanel88.ResumeLayout(False)
        Me.TableLayoutPanel88.PerformLayout()
        Me.TableLayoutPanel89.ResumeLayout(False)
        Me.TableLayoutPanel89.PerformLayout()
        Me.TabControl7.ResumeLayout(False)
        Me.TabPage31.ResumeLayout(False)
        Me.TableLayoutPanel90.ResumeLayout(False)
        Me.TabPage32.ResumeLayout(False)
        Me.TabPage33.ResumeLayout(False)
        CType(Me.DataGridView5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel91.ResumeLayout(False)
        Me.TableLayoutPanel91.PerformLayout()
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage34.ResumeLayout(False)
        Me.SplitContainer13.Panel1.ResumeLayout(False)
        Me.SplitContainer13.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer13, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer13.ResumeLayout(False)
        Me.ToolStrip9.ResumeLayout(False)
        Me.ToolStrip9.PerformLayout()
        Me.ToolStrip10.ResumeLayout(False)
        Me.ToolStrip10.PerformLayout()
        Me.TabPage21.ResumeLayout(False)
        Me.TabControl8.ResumeLayout(False)
        Me.TabPage35.ResumeLayout(False)
        Me.SplitContainer14.Panel1.ResumeLayout(False)
        Me.SplitContainer14.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer14, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer14.ResumeLayout(False)
        Me.TableLayoutPanel92.ResumeLayout(False)
        Me.TableLayoutPanel92.PerformLayout()
        Me.TableLayoutPanel93.ResumeLayout(False)
        Me.TableLayoutPanel93.PerformLayout()
        Me.TableLayoutPanel94.ResumeLayout(False)
        Me.TableLayoutPanel94.PerformLayout()
        Me.TableLayoutPanel95.ResumeLayout(False)
        Me.TableLayoutPanel95.PerformLayout()
        Me.TableLayoutPanel96.ResumeLayout(False)
        Me.TableLayoutPanel96.PerformLayout()
        Me.TabControl9.ResumeLayout(False)
        Me.TabPage36.ResumeLayout(False)
        Me.TableLayoutPanel97.ResumeLayout(False)
        Me.TabPage37.ResumeLayout(False)
        Me.TabPage38.ResumeLayout(False)
        CType(Me.DataGridView6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel98.ResumeLayout(False)
        Me.TableLayoutPanel98.PerformLayout()
        CType(Me.NumericUpDown4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage39.ResumeLayout(False)
        Me.SplitContainer15.Panel1.ResumeLayout(False)
        Me.SplitContainer15.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer15, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer15.ResumeLayout(False)
        Me.ToolStrip11.ResumeLayout(False)
        Me.ToolStrip11.PerformLayout()
        Me.TabPage22.ResumeLayout(False)
        Me.TabControl10.ResumeLayout(False)
        Me.TabPage40.ResumeLayout(False)
        Me.SplitContainer16.Panel1.ResumeLayout(False)
        Me.SplitContainer16.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer16, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer16.ResumeLayout(False)
        Me.TableLayoutPanel99.ResumeLayout(False)
        Me.TableLayoutPanel99.PerformLayout()
        Me.TableLayoutPanel100.ResumeLayout(False)
        Me.TableLayoutPanel100.PerformLayout()
        Me.TableLayoutPanel101.ResumeLayout(False)
        Me.TableLayoutPanel101.PerformLayout()
        Me.TableLayoutPanel102.ResumeLayout(False)
        Me.TableLayoutPanel102.PerformLayout()
        Me.TableLayoutPanel103.ResumeLayout(False)
        Me.TableLayoutPanel103.PerformLayout()
        Me.TabControl11.ResumeLayout(False)
        Me.TabPage41.ResumeLayout(False)
        Me.TableLayoutPanel104.ResumeLayout(False)
        Me.TabPage42.ResumeLayout(False)
        Me.TabPage43.ResumeLayout(False)
        CType(Me.DataGridView7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel105.ResumeLayout(False)
        Me.TableLayoutPanel105.PerformLayout()
        CType(Me.NumericUpDown5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage44.ResumeLayout(False)
        Me.SplitContainer17.Panel1.ResumeLayout(False)
        CType(Me.SplitContainer17, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer17.ResumeLayout(False)
        Me.ToolStrip12.ResumeLayout(False)
        Me.ToolStrip12.PerformLayout()
        Me.ToolStrip3.ResumeLayout(False)
        Me.ToolStrip3.PerformLayout()
        Me.TabPage14.ResumeLayout(False)
        Me.TabControl12.ResumeLayout(False)
        Me.TabPage45.ResumeLayout(False)
        Me.SplitContainer18.Panel1.ResumeLayout(False)
        Me.SplitContainer18.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer18, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer18.ResumeLayout(False)
        Me.TableLayoutPanel106.ResumeLayout(False)
        Me.TableLayoutPanel106.PerformLayout()
        Me.TableLayoutPanel107.ResumeLayout(False)
        Me.TableLayoutPanel107.PerformLayout()
        Me.TableLayoutPanel108.ResumeLayout(False)
        Me.TableLayoutPanel108.PerformLayout()
        Me.TableLayoutPanel109.ResumeLayout(False)
        Me.TableLayoutPanel109.PerformLayout()
        Me.TableLayoutPanel110.ResumeLayout(False)
        Me.TableLayoutPanel110.PerformLayout()
        Me.TabControl13.ResumeLayout(False)
        Me.TabPage46.ResumeLayout(False)
        Me.TableLayoutPanel111.ResumeLayout(False)
        Me.TabPage47.ResumeLayout(False)
        Me.TabPage49.ResumeLayout(False)
        Me.SplitContainer19.Panel1.ResumeLayout(False)
        CType(Me.SplitContainer19, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer19.ResumeLayout(False)
        Me.ToolStrip13.ResumeLayout(False)
        Me.ToolStrip13.PerformLayout()
        Me.TabPage15.ResumeLayout(False)
        Me.TabControl14.ResumeLayout(False)
        Me.TabPage48.ResumeLayout(False)
        Me.SplitContainer20.Panel1.ResumeLayout(False)
        Me.SplitContainer20.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer20, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer20.ResumeLayout(False)
        Me.ToolStrip4.ResumeLayout(False)
        Me.ToolStrip4.PerformLayout()
        Me.TableLayoutPanel116.ResumeLayout(False)
        Me.TableLayoutPanel116.PerformLayout()
        Me.TabControl15.ResumeLayout(False)
        Me.TabPage50.ResumeLayout(False)
        Me.TableLayoutPanel117.ResumeLayout(False)
        Me.TabPage16.ResumeLayout(False)
        Me.TabControl16.ResumeLayout(False)
        Me.TabPage51.ResumeLayout(False)
        Me.SplitContainer21.Panel1.ResumeLayout(False)
        Me.SplitContainer21.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer21, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer21.ResumeLayout(False)
        Me.TabControl17.ResumeLayout(False)
        Me.TabPage52.ResumeLayout(False)
        Me.TableLayoutPanel113.ResumeLayout(False)
        Me.TabPage17.ResumeLayout(False)
        Me.TabControl18.ResumeLayout(False)
        Me.TabPage53.ResumeLayout(False)
        Me.SplitContainer22.Panel1.ResumeLayout(False)
        Me.SplitContainer22.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer22, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer22.ResumeLayout(False)
        Me.TabControl19.ResumeLayout(False)
        Me.TabPage54.ResumeLayout(False)
        Me.TableLayoutPanel119.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
