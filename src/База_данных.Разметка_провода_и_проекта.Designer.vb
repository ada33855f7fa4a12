Partial Class База_данных
    Inherits System.Windows.Forms.Form

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(База_данных))
        Dim DataGridViewCellStyle145 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle146 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle147 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle148 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle149 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle150 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle151 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle152 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle153 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle154 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle155 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle156 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle157 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle158 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle159 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle160 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle161 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle162 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle163 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle164 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle165 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle166 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle167 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle168 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle169 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle170 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle171 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle172 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle173 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle174 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Label26.AutoSize = True
        Label26.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label26.Location = New System.Drawing.Point(209, 856)
        Label26.Name = "Label26"
        Label26.Size = New System.Drawing.Size(13, 19)
        Label26.TabIndex = 40
        Label26.Text = "/"
        Label24.AutoSize = True
        Label24.Dock = System.Windows.Forms.DockStyle.Top
        Label24.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label24.Location = New System.Drawing.Point(0, 430)
        Label24.Name = "Label24"
        Label24.Size = New System.Drawing.Size(84, 17)
        Label24.TabIndex = 36
        Label24.Text = "ГОСТ (TУ):"
        Label25.AutoSize = True
        Label25.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label25.Location = New System.Drawing.Point(211, 800)
        Label25.Name = "Label25"
        Label25.Size = New System.Drawing.Size(13, 19)
        Label25.TabIndex = 8
        Label25.Text = "/"
        TextBox222.BackColor = System.Drawing.Color.White
        TextBox222.Dock = System.Windows.Forms.DockStyle.Top
        TextBox222.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox222.ForeColor = System.Drawing.Color.Black
        TextBox222.Location = New System.Drawing.Point(0, 404)
        TextBox222.MaximumSize = New System.Drawing.Size(200, 29)
        TextBox222.Name = "TextBox222"
        TextBox222.ReadOnly = True
        TextBox222.Size = New System.Drawing.Size(92, 26)
        TextBox222.TabIndex = 35
        TextBox150.BackColor = System.Drawing.Color.White
        TextBox150.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox150.ForeColor = System.Drawing.Color.Black
        TextBox150.Location = New System.Drawing.Point(230, 851)
        TextBox150.MaximumSize = New System.Drawing.Size(200, 29)
        TextBox150.Name = "TextBox150"
        TextBox150.ReadOnly = True
        TextBox150.Size = New System.Drawing.Size(200, 29)
        TextBox150.TabIndex = 39
        Label23.AutoSize = True
        Label23.Dock = System.Windows.Forms.DockStyle.Top
        Label23.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label23.Location = New System.Drawing.Point(0, 387)
        Label23.Name = "Label23"
        Label23.Size = New System.Drawing.Size(372, 17)
        Label23.TabIndex = 34
        Label23.Text = "Температурный коэффициент линейного расширения, гр.-1:"
        TextBox140.BackColor = System.Drawing.Color.White
        TextBox140.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox140.ForeColor = System.Drawing.Color.Black
        TextBox140.Location = New System.Drawing.Point(230, 793)
        TextBox140.MaximumSize = New System.Drawing.Size(200, 29)
        TextBox140.Name = "TextBox140"
        TextBox140.ReadOnly = True
        TextBox140.Size = New System.Drawing.Size(200, 29)
        TextBox140.TabIndex = 38
        TextBox24.BackColor = System.Drawing.Color.White
        TextBox24.Dock = System.Windows.Forms.DockStyle.Top
        TextBox24.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox24.ForeColor = System.Drawing.Color.Black
        TextBox24.Location = New System.Drawing.Point(0, 361)
        TextBox24.MaximumSize = New System.Drawing.Size(200, 29)
        TextBox24.Name = "TextBox24"
        TextBox24.ReadOnly = True
        TextBox24.Size = New System.Drawing.Size(92, 26)
        TextBox24.TabIndex = 33
        TextBox15.BackColor = System.Drawing.Color.White
        TextBox15.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox15.ForeColor = System.Drawing.Color.Black
        TextBox15.Location = New System.Drawing.Point(3, 851)
        TextBox15.MaximumSize = New System.Drawing.Size(200, 29)
        TextBox15.Name = "TextBox15"
        TextBox15.ReadOnly = True
        TextBox15.Size = New System.Drawing.Size(200, 29)
        TextBox15.TabIndex = 15
        Label22.AutoSize = True
        Label22.Dock = System.Windows.Forms.DockStyle.Top
        Label22.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label22.Location = New System.Drawing.Point(0, 344)
        Label22.Name = "Label22"
        Label22.Size = New System.Drawing.Size(174, 17)
        Label22.TabIndex = 32
        Label22.Text = "Модуль упругости, Н/мм2:"
        Label11.AutoSize = True
        Label11.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label11.Location = New System.Drawing.Point(3, 822)
        Label11.Name = "Label11"
        Label11.Padding = New System.Windows.Forms.Padding(5)
        Label11.Size = New System.Drawing.Size(479, 29)
        Label11.TabIndex = 14
        Label11.Text = "Удельное реактивное сопротивление фазной/нулевой жилы, Ом/км:"
        TextBox23.BackColor = System.Drawing.Color.White
        TextBox23.Dock = System.Windows.Forms.DockStyle.Top
        TextBox23.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox23.ForeColor = System.Drawing.Color.Black
        TextBox23.Location = New System.Drawing.Point(0, 318)
        TextBox23.MaximumSize = New System.Drawing.Size(200, 29)
        TextBox23.Name = "TextBox23"
        TextBox23.ReadOnly = True
        TextBox23.Size = New System.Drawing.Size(92, 26)
        TextBox23.TabIndex = 31
        TextBox14.BackColor = System.Drawing.Color.White
        TextBox14.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox14.ForeColor = System.Drawing.Color.Black
        TextBox14.Location = New System.Drawing.Point(3, 793)
        TextBox14.MaximumSize = New System.Drawing.Size(200, 29)
        TextBox14.Name = "TextBox14"
        TextBox14.ReadOnly = True
        TextBox14.Size = New System.Drawing.Size(200, 29)
        TextBox14.TabIndex = 13
        Label21.AutoSize = True
        Label21.Dock = System.Windows.Forms.DockStyle.Top
        Label21.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label21.Location = New System.Drawing.Point(0, 301)
        Label21.Name = "Label21"
        Label21.Size = New System.Drawing.Size(260, 17)
        Label21.TabIndex = 30
        Label21.Text = "Количество несущих / нулевых жил, шт.:"
        Label5.AutoSize = True
        Label5.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label5.Location = New System.Drawing.Point(3, 764)
        Label5.Name = "Label5"
        Label5.Padding = New System.Windows.Forms.Padding(5)
        Label5.Size = New System.Drawing.Size(464, 29)
        Label5.TabIndex = 12
        Label5.Text = "Удельное активное сопротивление фазной/нулевой жилы, Ом/км:"
        TextBox122.BackColor = System.Drawing.Color.White
        TextBox122.Dock = System.Windows.Forms.DockStyle.Top
        TextBox122.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox122.ForeColor = System.Drawing.Color.Black
        TextBox122.Location = New System.Drawing.Point(0, 275)
        TextBox122.MaximumSize = New System.Drawing.Size(200, 29)
        TextBox122.Name = "TextBox122"
        TextBox122.ReadOnly = True
        TextBox122.Size = New System.Drawing.Size(92, 26)
        TextBox122.TabIndex = 29
        TextBox8.BackColor = System.Drawing.Color.White
        TextBox8.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox8.ForeColor = System.Drawing.Color.Black
        TextBox8.Location = New System.Drawing.Point(3, 735)
        TextBox8.MaximumSize = New System.Drawing.Size(200, 29)
        TextBox8.Name = "TextBox8"
        TextBox8.ReadOnly = True
        TextBox8.Size = New System.Drawing.Size(200, 29)
        TextBox8.TabIndex = 11
        Label18.AutoSize = True
        Label18.Dock = System.Windows.Forms.DockStyle.Top
        Label18.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label18.Location = New System.Drawing.Point(0, 258)
        Label18.Name = "Label18"
        Label18.Size = New System.Drawing.Size(190, 17)
        Label18.TabIndex = 28
        Label18.Text = "Количество фазных жил, шт.:"
        Label4.AutoSize = True
        Label4.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label4.Location = New System.Drawing.Point(3, 706)
        Label4.Name = "Label4"
        Label4.Padding = New System.Windows.Forms.Padding(5)
        Label4.Size = New System.Drawing.Size(166, 29)
        Label4.TabIndex = 10
        Label4.Text = "Масса провода, кг/км:"
        TextBox21.BackColor = System.Drawing.Color.White
        TextBox21.Dock = System.Windows.Forms.DockStyle.Top
        TextBox21.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox21.ForeColor = System.Drawing.Color.Black
        TextBox21.Location = New System.Drawing.Point(0, 232)
        TextBox21.MaximumSize = New System.Drawing.Size(200, 29)
        TextBox21.Name = "TextBox21"
        TextBox21.ReadOnly = True
        TextBox21.Size = New System.Drawing.Size(92, 26)
        TextBox21.TabIndex = 27
        TextBox13.BackColor = System.Drawing.Color.White
        TextBox13.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox13.ForeColor = System.Drawing.Color.Black
        TextBox13.Location = New System.Drawing.Point(3, 677)
        TextBox13.MaximumSize = New System.Drawing.Size(200, 29)
        TextBox13.Name = "TextBox13"
        TextBox13.ReadOnly = True
        TextBox13.Size = New System.Drawing.Size(200, 29)
        TextBox13.TabIndex = 9
        Label17.AutoSize = True
        Label17.Dock = System.Windows.Forms.DockStyle.Top
        Label17.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label17.Location = New System.Drawing.Point(0, 215)
        Label17.Name = "Label17"
        Label17.Size = New System.Drawing.Size(274, 17)
        Label17.TabIndex = 26
        Label17.Text = "Минимальная температура монтажа, гр.С:"
        Label10.AutoSize = True
        Label10.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label10.Location = New System.Drawing.Point(3, 648)
        Label10.Name = "Label10"
        Label10.Padding = New System.Windows.Forms.Padding(5)
        Label10.Size = New System.Drawing.Size(319, 29)
        Label10.TabIndex = 8
        Label10.Text = "Расчетный наружный диаметр провода, мм:"
        TextBox20.BackColor = System.Drawing.Color.White
        TextBox20.Dock = System.Windows.Forms.DockStyle.Top
        TextBox20.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox20.ForeColor = System.Drawing.Color.Black
        TextBox20.Location = New System.Drawing.Point(0, 189)
        TextBox20.MaximumSize = New System.Drawing.Size(200, 29)
        TextBox20.Name = "TextBox20"
        TextBox20.ReadOnly = True
        TextBox20.Size = New System.Drawing.Size(92, 26)
        TextBox20.TabIndex = 25
        TextBox12.BackColor = System.Drawing.Color.White
        TextBox12.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox12.ForeColor = System.Drawing.Color.Black
        TextBox12.Location = New System.Drawing.Point(3, 619)
        TextBox12.MaximumSize = New System.Drawing.Size(200, 29)
        TextBox12.Name = "TextBox12"
        TextBox12.ReadOnly = True
        TextBox12.Size = New System.Drawing.Size(200, 29)
        TextBox12.TabIndex = 7
        Label16.AutoSize = True
        Label16.Dock = System.Windows.Forms.DockStyle.Top
        Label16.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label16.Location = New System.Drawing.Point(0, 172)
        Label16.Name = "Label16"
        Label16.Size = New System.Drawing.Size(302, 17)
        Label16.TabIndex = 24
        Label16.Text = "Минимальная температура эксплуатации, гр.С:"
        Label9.AutoSize = True
        Label9.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label9.Location = New System.Drawing.Point(3, 590)
        Label9.Name = "Label9"
        Label9.Padding = New System.Windows.Forms.Padding(5)
        Label9.Size = New System.Drawing.Size(372, 29)
        Label9.TabIndex = 6
        Label9.Text = "Номинальное сечение нулевой несущей жилы, мм2:"
        TextBox19.BackColor = System.Drawing.Color.White
        TextBox19.Dock = System.Windows.Forms.DockStyle.Top
        TextBox19.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox19.ForeColor = System.Drawing.Color.Black
        TextBox19.Location = New System.Drawing.Point(0, 146)
        TextBox19.MaximumSize = New System.Drawing.Size(200, 29)
        TextBox19.Name = "TextBox19"
        TextBox19.ReadOnly = True
        TextBox19.Size = New System.Drawing.Size(92, 26)
        TextBox19.TabIndex = 23
        TextBox7.BackColor = System.Drawing.Color.White
        TextBox7.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox7.ForeColor = System.Drawing.Color.Black
        TextBox7.Location = New System.Drawing.Point(3, 561)
        TextBox7.MaximumSize = New System.Drawing.Size(200, 29)
        TextBox7.Name = "TextBox7"
        TextBox7.ReadOnly = True
        TextBox7.Size = New System.Drawing.Size(200, 29)
        TextBox7.TabIndex = 5
        Label15.AutoSize = True
        Label15.Dock = System.Windows.Forms.DockStyle.Top
        Label15.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label15.Location = New System.Drawing.Point(0, 129)
        Label15.Name = "Label15"
        Label15.Size = New System.Drawing.Size(309, 17)
        Label15.TabIndex = 22
        Label15.Text = "Максимальная температура эксплуатации, гр.С:"
        Label8.AutoSize = True
        Label8.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label8.Location = New System.Drawing.Point(3, 532)
        Label8.Name = "Label8"
        Label8.Padding = New System.Windows.Forms.Padding(5)
        Label8.Size = New System.Drawing.Size(368, 29)
        Label8.TabIndex = 4
        Label8.Text = "Номинальное сечение токопроводящей жилы, мм2:"
        TextBox18.BackColor = System.Drawing.Color.White
        TextBox18.Dock = System.Windows.Forms.DockStyle.Top
        TextBox18.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox18.ForeColor = System.Drawing.Color.Black
        TextBox18.Location = New System.Drawing.Point(0, 103)
        TextBox18.MaximumSize = New System.Drawing.Size(200, 29)
        TextBox18.Name = "TextBox18"
        TextBox18.ReadOnly = True
        TextBox18.Size = New System.Drawing.Size(92, 26)
        TextBox18.TabIndex = 21
        RichTextBox1.BackColor = System.Drawing.Color.White
        RichTextBox1.Location = New System.Drawing.Point(3, 479)
        RichTextBox1.MaximumSize = New System.Drawing.Size(800, 150)
        RichTextBox1.Name = "RichTextBox1"
        RichTextBox1.ReadOnly = True
        RichTextBox1.Size = New System.Drawing.Size(556, 53)
        RichTextBox1.TabIndex = 2
        RichTextBox1.Text = ""
        Label14.AutoSize = True
        Label14.Dock = System.Windows.Forms.DockStyle.Top
        Label14.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label14.Location = New System.Drawing.Point(0, 86)
        Label14.Name = "Label14"
        Label14.Size = New System.Drawing.Size(244, 17)
        Label14.TabIndex = 20
        Label14.Text = "Прочность при растяжении жилы, кН:"
        TextBox17.BackColor = System.Drawing.Color.White
        TextBox17.Dock = System.Windows.Forms.DockStyle.Top
        TextBox17.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox17.ForeColor = System.Drawing.Color.Black
        TextBox17.Location = New System.Drawing.Point(0, 60)
        TextBox17.MaximumSize = New System.Drawing.Size(200, 29)
        TextBox17.Name = "TextBox17"
        TextBox17.ReadOnly = True
        TextBox17.Size = New System.Drawing.Size(92, 26)
        TextBox17.TabIndex = 19
        Label13.AutoSize = True
        Label13.Dock = System.Windows.Forms.DockStyle.Top
        Label13.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label13.Location = New System.Drawing.Point(0, 43)
        Label13.Name = "Label13"
        Label13.Size = New System.Drawing.Size(159, 17)
        Label13.TabIndex = 18
        Label13.Text = "Допустимый ток КЗ, кА"
        TextBox16.BackColor = System.Drawing.Color.White
        TextBox16.Dock = System.Windows.Forms.DockStyle.Top
        TextBox16.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox16.ForeColor = System.Drawing.Color.Black
        TextBox16.Location = New System.Drawing.Point(0, 17)
        TextBox16.MaximumSize = New System.Drawing.Size(200, 29)
        TextBox16.Name = "TextBox16"
        TextBox16.ReadOnly = True
        TextBox16.Size = New System.Drawing.Size(92, 26)
        TextBox16.TabIndex = 17
        Label12.AutoSize = True
        Label12.Dock = System.Windows.Forms.DockStyle.Top
        Label12.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label12.Location = New System.Drawing.Point(0, 0)
        Label12.Name = "Label12"
        Label12.Size = New System.Drawing.Size(191, 17)
        Label12.TabIndex = 15
        Label12.Text = "Допустимый ток нагрузки, А:"
        ToolStrip3.AutoSize = False
        ToolStrip3.BackColor = System.Drawing.Color.Green
        ToolStrip3.Dock = System.Windows.Forms.DockStyle.Left
        ToolStrip3.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {ToolStripButton8, ToolStripSeparator3, ToolStripButton9, ToolStripSeparator4, ToolStripButton11, ToolStripSeparator1, ToolStripButton7, ToolStripSeparator16, ToolStripButton10})
        ToolStrip3.Location = New System.Drawing.Point(3, 3)
        ToolStrip3.Name = "ToolStrip3"
        ToolStrip3.Size = New System.Drawing.Size(24, 523)
        ToolStrip3.TabIndex = 1
        ToolStrip3.Text = "ToolStrip3"
        '
        'ToolStripButton8
        '
        ToolStripButton8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButton8.Image = CType(resources.GetObject("ToolStripButton8.Image"), System.Drawing.Image)
        ToolStripButton8.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton8.Name = "ToolStripButton8"
        ToolStripButton8.Size = New System.Drawing.Size(22, 20)
        ToolStripButton8.Text = "Редактировать провод/кабель"
        '
        'ToolStripSeparator3
        '
        ToolStripSeparator3.Name = "ToolStripSeparator3"
        ToolStripSeparator3.Size = New System.Drawing.Size(22, 6)
        '
        'ToolStripButton9
        '
        ToolStripButton9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButton9.Image = CType(resources.GetObject("ToolStripButton9.Image"), System.Drawing.Image)
        ToolStripButton9.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton9.Name = "ToolStripButton9"
        ToolStripButton9.Size = New System.Drawing.Size(22, 20)
        ToolStripButton9.Text = "Добавить провод/кабель"
        '
        'ToolStripSeparator4
        '
        ToolStripSeparator4.Name = "ToolStripSeparator4"
        ToolStripSeparator4.Size = New System.Drawing.Size(22, 6)
        '
        'ToolStripButton11
        '
        ToolStripButton11.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButton11.Image = CType(resources.GetObject("ToolStripButton11.Image"), System.Drawing.Image)
        ToolStripButton11.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton11.Name = "ToolStripButton11"
        ToolStripButton11.Size = New System.Drawing.Size(22, 20)
        ToolStripButton11.Text = "Добавить аналог"
        '
        'ToolStripSeparator1
        '
        ToolStripSeparator1.Name = "ToolStripSeparator1"
        ToolStripSeparator1.Size = New System.Drawing.Size(22, 6)
        '
        'ToolStripButton7
        '
        ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButton7.Image = CType(resources.GetObject("ToolStripButton7.Image"), System.Drawing.Image)
        ToolStripButton7.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton7.Name = "ToolStripButton7"
        ToolStripButton7.Size = New System.Drawing.Size(22, 20)
        ToolStripButton7.Text = "Удалить провод/кабель"
        '
        'ToolStripSeparator16
        '
        ToolStripSeparator16.Name = "ToolStripSeparator16"
        ToolStripSeparator16.Size = New System.Drawing.Size(22, 6)
        ToolStripSeparator16.Visible = False
        '
        'ToolStripButton10
        '
        ToolStripButton10.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButton10.Image = CType(resources.GetObject("ToolStripButton10.Image"), System.Drawing.Image)
        ToolStripButton10.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton10.Name = "ToolStripButton10"
        ToolStripButton10.Size = New System.Drawing.Size(22, 20)
        ToolStripButton10.Text = "Сохранить изменения провода/кабеля"
        ToolStripButton10.Visible = False
        '
        'TabPage4
        '
        TabPage4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        TabPage4.Controls.Add(SplitContainer5)
        TabPage4.Controls.Add(ToolStrip8)
        TabPage4.Location = New System.Drawing.Point(4, 4)
        TabPage4.Name = "TabPage4"
        TabPage4.Padding = New System.Windows.Forms.Padding(3)
        TabPage4.Size = New System.Drawing.Size(1255, 533)
        TabPage4.TabIndex = 0
        TabPage4.Text = "Параметры типового проекта"
        TabPage4.UseVisualStyleBackColor = True
        '
        'SplitContainer5
        '
        SplitContainer5.BackColor = System.Drawing.Color.White
        SplitContainer5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        SplitContainer5.Dock = System.Windows.Forms.DockStyle.Fill
        SplitContainer5.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        SplitContainer5.Location = New System.Drawing.Point(27, 3)
        SplitContainer5.Name = "SplitContainer5"
        '
        'SplitContainer5.Panel1
        '
        SplitContainer5.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        SplitContainer5.Panel1.Controls.Add(CheckedListBox1)
        SplitContainer5.Panel1.Controls.Add(TextBox29)
        SplitContainer5.Panel1.Controls.Add(RichTextBox2)
        SplitContainer5.Panel1.Controls.Add(Label20)
        SplitContainer5.Panel1.Controls.Add(DataGridView5)
        SplitContainer5.Panel1.Controls.Add(Label19)
        SplitContainer5.Panel1.Controls.Add(ComboBox8)
        SplitContainer5.Panel1.Controls.Add(Label7)
        SplitContainer5.Panel1.Controls.Add(TextBox9)
        SplitContainer5.Panel1.Controls.Add(Label6)
        SplitContainer5.Panel1MinSize = 300
        '
        'SplitContainer5.Panel2
        '
        SplitContainer5.Panel2.Controls.Add(SplitContainer6)
        SplitContainer5.Panel2MinSize = 300
        SplitContainer5.Size = New System.Drawing.Size(1221, 523)
        SplitContainer5.SplitterDistance = 347
        SplitContainer5.SplitterWidth = 3
        SplitContainer5.TabIndex = 4
        '
        'CheckedListBox1
        '
        CheckedListBox1.BackColor = System.Drawing.Color.White
        CheckedListBox1.CheckOnClick = True
        CheckedListBox1.ColumnWidth = 400
        CheckedListBox1.Dock = System.Windows.Forms.DockStyle.Fill
        CheckedListBox1.ForeColor = System.Drawing.Color.Black
        CheckedListBox1.FormattingEnabled = True
        CheckedListBox1.Location = New System.Drawing.Point(0, 351)
        CheckedListBox1.Name = "CheckedListBox1"
        CheckedListBox1.Size = New System.Drawing.Size(343, 168)
        CheckedListBox1.TabIndex = 4
        '
        'TextBox29
        '
        TextBox29.BackColor = System.Drawing.Color.Green
        TextBox29.Dock = System.Windows.Forms.DockStyle.Top
        TextBox29.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox29.ForeColor = System.Drawing.Color.White
        TextBox29.Location = New System.Drawing.Point(0, 325)
        TextBox29.Name = "TextBox29"
        TextBox29.ReadOnly = True
        TextBox29.Size = New System.Drawing.Size(343, 26)
        TextBox29.TabIndex = 64
        TextBox29.Text = "Выбор провода/кабеля в проекте:"
        TextBox29.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'RichTextBox2
        '
        RichTextBox2.BackColor = System.Drawing.Color.White
        RichTextBox2.Dock = System.Windows.Forms.DockStyle.Top
        RichTextBox2.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        RichTextBox2.ForeColor = System.Drawing.Color.Black
        RichTextBox2.Location = New System.Drawing.Point(0, 229)
        RichTextBox2.Name = "RichTextBox2"
        RichTextBox2.ReadOnly = True
        RichTextBox2.Size = New System.Drawing.Size(343, 96)
        RichTextBox2.TabIndex = 63
        RichTextBox2.Text = ""
        '
        'Label20
        '
        Label20.AutoSize = True
        Label20.Dock = System.Windows.Forms.DockStyle.Top
        Label20.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label20.Location = New System.Drawing.Point(0, 210)
        Label20.Name = "Label20"
        Label20.Size = New System.Drawing.Size(285, 19)
        Label20.TabIndex = 62
        Label20.Text = "Описание типовых проектных решений:"
        '
        'DataGridView5
        '
        DataGridView5.AllowUserToAddRows = False
        DataGridView5.AllowUserToDeleteRows = False
        DataGridView5.AllowUserToResizeRows = False
        DataGridViewCellStyle145.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridView5.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle145
        DataGridView5.BackgroundColor = System.Drawing.Color.White
        DataGridView5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridView5.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle146.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle146.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle146.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle146.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle146.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle146.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle146.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridView5.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle146
        DataGridView5.ColumnHeadersHeight = 25
        DataGridView5.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridView5.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {DataGridViewComboBoxColumn3, DataGridViewTextBoxColumn6})
        DataGridViewCellStyle147.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle147.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle147.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle147.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle147.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle147.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle147.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridView5.DefaultCellStyle = DataGridViewCellStyle147
        DataGridView5.Dock = System.Windows.Forms.DockStyle.Top
        DataGridView5.EnableHeadersVisualStyles = False
        DataGridView5.GridColor = System.Drawing.Color.Black
        DataGridView5.Location = New System.Drawing.Point(0, 116)
        DataGridView5.Name = "DataGridView5"
        DataGridView5.ReadOnly = True
        DataGridView5.RowHeadersVisible = False
        DataGridView5.RowHeadersWidth = 10
        DataGridView5.Size = New System.Drawing.Size(343, 94)
        DataGridView5.TabIndex = 61
        '
        'DataGridViewComboBoxColumn3
        '
        DataGridViewCellStyle148.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle148.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle148.ForeColor = System.Drawing.Color.Black
        DataGridViewComboBoxColumn3.DefaultCellStyle = DataGridViewCellStyle148
        DataGridViewComboBoxColumn3.HeaderText = "Количество цепей"
        DataGridViewComboBoxColumn3.Name = "DataGridViewComboBoxColumn3"
        DataGridViewComboBoxColumn3.ReadOnly = True
        DataGridViewComboBoxColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewComboBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewComboBoxColumn3.Width = 150
        '
        'DataGridViewTextBoxColumn6
        '
        DataGridViewTextBoxColumn6.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle149.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle149.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle149.ForeColor = System.Drawing.Color.Black
        DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle149
        DataGridViewTextBoxColumn6.HeaderText = "Тяжение, Н"
        DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        DataGridViewTextBoxColumn6.ReadOnly = True
        DataGridViewTextBoxColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Label19
        '
        Label19.AutoSize = True
        Label19.Dock = System.Windows.Forms.DockStyle.Top
        Label19.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label19.Location = New System.Drawing.Point(0, 97)
        Label19.Name = "Label19"
        Label19.Size = New System.Drawing.Size(233, 19)
        Label19.TabIndex = 7
        Label19.Text = "Максимальное тяжение провода:"
        '
        'ComboBox8
        '
        ComboBox8.BackColor = System.Drawing.Color.White
        ComboBox8.Dock = System.Windows.Forms.DockStyle.Top
        ComboBox8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ComboBox8.Enabled = False
        ComboBox8.Font = New System.Drawing.Font("Times New Roman", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        ComboBox8.ForeColor = System.Drawing.Color.Black
        ComboBox8.FormattingEnabled = True
        ComboBox8.Items.AddRange(New Object() {"ВЛ 0,4кВ", "ВЛН 0,4кВ", "ВЛ 6-20кВ", "ВЛ 35кВ", "ВЛ 110кВ", "ВЛ 220кВ", "Совместная", "Освещение"})
        ComboBox8.Location = New System.Drawing.Point(0, 67)
        ComboBox8.Name = "ComboBox8"
        ComboBox8.Size = New System.Drawing.Size(343, 30)
        ComboBox8.TabIndex = 6
        '
        'Label7
        '
        Label7.AutoSize = True
        Label7.Dock = System.Windows.Forms.DockStyle.Top
        Label7.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label7.Location = New System.Drawing.Point(0, 48)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(96, 19)
        Label7.TabIndex = 4
        Label7.Text = "Тип проекта:"
        '
        'TextBox9
        '
        TextBox9.BackColor = System.Drawing.Color.White
        TextBox9.Dock = System.Windows.Forms.DockStyle.Top
        TextBox9.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox9.ForeColor = System.Drawing.Color.Black
        TextBox9.Location = New System.Drawing.Point(0, 19)
        TextBox9.Name = "TextBox9"
        TextBox9.ReadOnly = True
        TextBox9.Size = New System.Drawing.Size(343, 29)
        TextBox9.TabIndex = 3
        TextBox9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Label6.AutoSize = True
        Label6.Dock = System.Windows.Forms.DockStyle.Top
        Label6.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label6.Location = New System.Drawing.Point(0, 0)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(141, 19)
        Label6.TabIndex = 2
        Label6.Text = "Типовой проект №:"
        '
        'SplitContainer6
        '
        SplitContainer6.BackColor = System.Drawing.Color.White
        SplitContainer6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        SplitContainer6.Dock = System.Windows.Forms.DockStyle.Fill
        SplitContainer6.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        SplitContainer6.ForeColor = System.Drawing.Color.Black
        SplitContainer6.Location = New System.Drawing.Point(0, 0)
        SplitContainer6.Name = "SplitContainer6"
        '
        'SplitContainer6.Panel1
        '
        SplitContainer6.Panel1Collapsed = True
        SplitContainer6.Panel1MinSize = 200
        '
        'SplitContainer6.Panel2
        '
        SplitContainer6.Panel2.Controls.Add(DataGridView10)
        SplitContainer6.Panel2.Controls.Add(PictureBox5)
        SplitContainer6.Panel2.Controls.Add(CheckBox1)
        SplitContainer6.Panel2.Controls.Add(CheckedListBox2)
        SplitContainer6.Panel2.Controls.Add(TextBox11)
        SplitContainer6.Panel2.Controls.Add(DataGridView20)
        SplitContainer6.Panel2MinSize = 200
        SplitContainer6.Size = New System.Drawing.Size(871, 523)
        SplitContainer6.SplitterDistance = 400
        SplitContainer6.SplitterWidth = 3
        SplitContainer6.TabIndex = 0
        '
        'DataGridView10
        '
        DataGridView10.AllowUserToAddRows = False
        DataGridView10.AllowUserToDeleteRows = False
        DataGridView10.AllowUserToResizeRows = False
        DataGridViewCellStyle150.BackColor = System.Drawing.Color.White
        DataGridView10.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle150
        DataGridView10.BackgroundColor = System.Drawing.Color.White
        DataGridView10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridView10.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle151.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle151.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle151.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle151.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle151.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle151.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle151.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridView10.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle151
        DataGridView10.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridView10.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {DataGridViewTextBoxColumn13, DataGridViewTextBoxColumn14, DataGridViewTextBoxColumn15, DataGridViewTextBoxColumn16, Column1, Column3, Column4, Column21, Column5, Column6})
        DataGridViewCellStyle152.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle152.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle152.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle152.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle152.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle152.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle152.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridView10.DefaultCellStyle = DataGridViewCellStyle152
        DataGridView10.Dock = System.Windows.Forms.DockStyle.Fill
        DataGridView10.EnableHeadersVisualStyles = False
        DataGridView10.GridColor = System.Drawing.Color.Black
        DataGridView10.Location = New System.Drawing.Point(0, 26)
        DataGridView10.Name = "DataGridView10"
        DataGridView10.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Sunken
        DataGridViewCellStyle153.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle153.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle153.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle153.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle153.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle153.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle153.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridView10.RowHeadersDefaultCellStyle = DataGridViewCellStyle153
        DataGridView10.RowHeadersWidth = 30
        DataGridView10.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle154.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle154.BackColor = System.Drawing.Color.White
        DataGridView10.RowsDefaultCellStyle = DataGridViewCellStyle154
        DataGridView10.Size = New System.Drawing.Size(867, 493)
        DataGridView10.TabIndex = 17
        '
        'DataGridViewTextBoxColumn13
        '
        DataGridViewCellStyle155.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn13.DefaultCellStyle = DataGridViewCellStyle155
        DataGridViewTextBoxColumn13.HeaderText = "№"
        DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        DataGridViewTextBoxColumn13.ReadOnly = True
        DataGridViewTextBoxColumn13.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn13.ToolTipText = "Номер"
        DataGridViewTextBoxColumn13.Width = 50
        '
        'DataGridViewTextBoxColumn14
        '
        DataGridViewCellStyle156.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle156.NullValue = Nothing
        DataGridViewTextBoxColumn14.DefaultCellStyle = DataGridViewCellStyle156
        DataGridViewTextBoxColumn14.HeaderText = "Марка опоры"
        DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        DataGridViewTextBoxColumn14.ReadOnly = True
        DataGridViewTextBoxColumn14.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn14.ToolTipText = "Марка опоры"
        DataGridViewTextBoxColumn14.Width = 180
        '
        'DataGridViewTextBoxColumn15
        '
        DataGridViewTextBoxColumn15.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle157.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomLeft
        DataGridViewTextBoxColumn15.DefaultCellStyle = DataGridViewCellStyle157
        DataGridViewTextBoxColumn15.HeaderText = "Наименование"
        DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        DataGridViewTextBoxColumn15.ReadOnly = True
        DataGridViewTextBoxColumn15.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn15.ToolTipText = "Наименование опоры"
        '
        'DataGridViewTextBoxColumn16
        '
        DataGridViewCellStyle158.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewTextBoxColumn16.DefaultCellStyle = DataGridViewCellStyle158
        DataGridViewTextBoxColumn16.HeaderText = "Построение"
        DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        DataGridViewTextBoxColumn16.ReadOnly = True
        DataGridViewTextBoxColumn16.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn16.ToolTipText = "Опоры для построения по умолчанию"
        DataGridViewTextBoxColumn16.Width = 200
        '
        'Column1
        '
        DataGridViewCellStyle159.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Column1.DefaultCellStyle = DataGridViewCellStyle159
        Column1.HeaderText = "Типовой проект"
        Column1.Name = "Column1"
        Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Column1.ToolTipText = "Типовой проект"
        Column1.Visible = False
        Column1.Width = 200
        '
        'Column3
        '
        DataGridViewCellStyle160.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle160.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle160.ForeColor = System.Drawing.Color.Black
        Column3.DefaultCellStyle = DataGridViewCellStyle160
        Column3.HeaderText = "N линий"
        Column3.Name = "Column3"
        Column3.ReadOnly = True
        Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Column3.ToolTipText = "Количество цепей"
        Column3.Width = 80
        '
        'Column4
        '
        DataGridViewCellStyle161.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle161.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle161.ForeColor = System.Drawing.Color.Black
        Column4.DefaultCellStyle = DataGridViewCellStyle161
        Column4.HeaderText = "Угол, гр."
        Column4.Name = "Column4"
        Column4.ReadOnly = True
        Column4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Column4.ToolTipText = "Допустимый угол поворота трассы"
        Column4.Width = 80
        '
        'Column21
        '
        DataGridViewCellStyle162.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle162.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle162.NullValue = Nothing
        Column21.DefaultCellStyle = DataGridViewCellStyle162
        Column21.HeaderText = ""
        Column21.Image = CType(resources.GetObject("Column21.Image"), System.Drawing.Image)
        Column21.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Column21.Name = "Column21"
        Column21.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Column21.ToolTipText = "Показать опору"
        Column21.Width = 25
        '
        'Column5
        '
        Column5.HeaderText = ""
        Column5.Image = CType(resources.GetObject("Column5.Image"), System.Drawing.Image)
        Column5.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Column5.Name = "Column5"
        Column5.ToolTipText = "Открыть файл dwg!"
        Column5.Width = 25
        '
        'Column6
        '
        Column6.HeaderText = "Файл"
        Column6.Name = "Column6"
        Column6.Visible = False
        '
        'PictureBox5
        '
        PictureBox5.BackgroundImage = CType(resources.GetObject("PictureBox5.BackgroundImage"), System.Drawing.Image)
        PictureBox5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        PictureBox5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        PictureBox5.Dock = System.Windows.Forms.DockStyle.Fill
        PictureBox5.Location = New System.Drawing.Point(0, 26)
        PictureBox5.Name = "PictureBox5"
        PictureBox5.Size = New System.Drawing.Size(867, 493)
        PictureBox5.TabIndex = 20
        PictureBox5.TabStop = False
        PictureBox5.Visible = False
        '
        'CheckBox1
        '
        CheckBox1.AutoSize = True
        CheckBox1.BackColor = System.Drawing.Color.Green
        CheckBox1.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        CheckBox1.Location = New System.Drawing.Point(2, 6)
        CheckBox1.Name = "CheckBox1"
        CheckBox1.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        CheckBox1.Size = New System.Drawing.Size(20, 14)
        CheckBox1.TabIndex = 19
        ToolTip1.SetToolTip(CheckBox1, "Все типовые проекты!")
        CheckBox1.UseVisualStyleBackColor = False
        '
        'CheckedListBox2
        '
        CheckedListBox2.BackColor = System.Drawing.Color.White
        CheckedListBox2.CheckOnClick = True
        CheckedListBox2.ColumnWidth = 150
        CheckedListBox2.ForeColor = System.Drawing.Color.Black
        CheckedListBox2.FormattingEnabled = True
        CheckedListBox2.Location = New System.Drawing.Point(3, 32)
        CheckedListBox2.MultiColumn = True
        CheckedListBox2.Name = "CheckedListBox2"
        CheckedListBox2.Size = New System.Drawing.Size(243, 361)
        CheckedListBox2.TabIndex = 5
        CheckedListBox2.Visible = False
        '
        'TextBox11
        '
        TextBox11.BackColor = System.Drawing.Color.Green
        TextBox11.Dock = System.Windows.Forms.DockStyle.Top
        TextBox11.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        TextBox11.ForeColor = System.Drawing.Color.White
        TextBox11.Location = New System.Drawing.Point(0, 0)
        TextBox11.Name = "TextBox11"
        TextBox11.ReadOnly = True
        TextBox11.Size = New System.Drawing.Size(867, 26)
        TextBox11.TabIndex = 4
        TextBox11.Text = "Список опор в базе данных:"
        TextBox11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'DataGridView20
        '
        DataGridView20.AllowUserToAddRows = False
        DataGridView20.AllowUserToDeleteRows = False
        DataGridView20.AllowUserToResizeRows = False
        DataGridViewCellStyle163.BackColor = System.Drawing.Color.White
        DataGridView20.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle163
        DataGridView20.BackgroundColor = System.Drawing.Color.White
        DataGridView20.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridView20.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle164.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle164.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle164.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle164.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle164.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle164.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle164.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridView20.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle164
        DataGridView20.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridView20.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {DataGridViewTextBoxColumn12, DataGridViewTextBoxColumn17, DataGridViewTextBoxColumn18, DataGridViewTextBoxColumn19, DataGridViewTextBoxColumn20, DataGridViewTextBoxColumn21, DataGridViewTextBoxColumn22, DataGridViewImageColumn3, DataGridViewTextBoxColumn23})
        DataGridViewCellStyle165.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle165.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle165.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle165.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle165.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle165.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle165.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridView20.DefaultCellStyle = DataGridViewCellStyle165
        DataGridView20.Dock = System.Windows.Forms.DockStyle.Fill
        DataGridView20.EnableHeadersVisualStyles = False
        DataGridView20.GridColor = System.Drawing.Color.Black
        DataGridView20.Location = New System.Drawing.Point(0, 0)
        DataGridView20.Name = "DataGridView20"
        DataGridView20.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Sunken
        DataGridViewCellStyle166.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle166.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle166.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle166.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle166.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle166.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle166.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridView20.RowHeadersDefaultCellStyle = DataGridViewCellStyle166
        DataGridView20.RowHeadersWidth = 30
        DataGridViewCellStyle167.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle167.BackColor = System.Drawing.Color.White
        DataGridView20.RowsDefaultCellStyle = DataGridViewCellStyle167
        DataGridView20.Size = New System.Drawing.Size(867, 519)
        DataGridView20.TabIndex = 18
        DataGridView20.Visible = False
        '
        'DataGridViewTextBoxColumn12
        '
        DataGridViewCellStyle168.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn12.DefaultCellStyle = DataGridViewCellStyle168
        DataGridViewTextBoxColumn12.HeaderText = "№"
        DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        DataGridViewTextBoxColumn12.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn12.ToolTipText = "Номер"
        DataGridViewTextBoxColumn12.Width = 40
        '
        'DataGridViewTextBoxColumn17
        '
        DataGridViewCellStyle169.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle169.NullValue = Nothing
        DataGridViewTextBoxColumn17.DefaultCellStyle = DataGridViewCellStyle169
        DataGridViewTextBoxColumn17.HeaderText = "Марка опоры"
        DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        DataGridViewTextBoxColumn17.ReadOnly = True
        DataGridViewTextBoxColumn17.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn17.ToolTipText = "Марка опоры"
        DataGridViewTextBoxColumn17.Width = 200
        '
        'DataGridViewTextBoxColumn18
        '
        DataGridViewCellStyle170.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomLeft
        DataGridViewTextBoxColumn18.DefaultCellStyle = DataGridViewCellStyle170
        DataGridViewTextBoxColumn18.HeaderText = "Наименование"
        DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        DataGridViewTextBoxColumn18.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn18.ToolTipText = "Наименование опоры"
        DataGridViewTextBoxColumn18.Width = 250
        '
        'DataGridViewTextBoxColumn19
        '
        DataGridViewCellStyle171.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewTextBoxColumn19.DefaultCellStyle = DataGridViewCellStyle171
        DataGridViewTextBoxColumn19.HeaderText = "Построение"
        DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        DataGridViewTextBoxColumn19.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn19.ToolTipText = "Опоры для построения по умолчанию"
        DataGridViewTextBoxColumn19.Width = 200
        '
        'DataGridViewTextBoxColumn20
        '
        DataGridViewCellStyle172.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn20.DefaultCellStyle = DataGridViewCellStyle172
        DataGridViewTextBoxColumn20.HeaderText = "Типовой проект"
        DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        DataGridViewTextBoxColumn20.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn20.ToolTipText = "Типовой проект"
        DataGridViewTextBoxColumn20.Visible = False
        DataGridViewTextBoxColumn20.Width = 200
        '
        'DataGridViewTextBoxColumn21
        '
        DataGridViewCellStyle173.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle173.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle173.ForeColor = System.Drawing.Color.Black
        DataGridViewTextBoxColumn21.DefaultCellStyle = DataGridViewCellStyle173
        DataGridViewTextBoxColumn21.HeaderText = "N линий"
        DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        DataGridViewTextBoxColumn21.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn21.ToolTipText = "Количество цепей"
        '
        'DataGridViewTextBoxColumn22
        '
        DataGridViewTextBoxColumn22.HeaderText = "Column1"
        DataGridViewTextBoxColumn22.Name = "DataGridViewTextBoxColumn22"
        '
        'DataGridViewImageColumn3
        '
        DataGridViewCellStyle174.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle174.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle174.NullValue = Nothing
        DataGridViewImageColumn3.DefaultCellStyle = DataGridViewCellStyle174
        DataGridViewImageColumn3.HeaderText = ""
        DataGridViewImageColumn3.Image = CType(resources.GetObject("DataGridViewImageColumn3.Image"), System.Drawing.Image)
        DataGridViewImageColumn3.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        DataGridViewImageColumn3.Name = "DataGridViewImageColumn3"
        DataGridViewImageColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        DataGridViewImageColumn3.ToolTipText = "Сохранить"
        DataGridViewImageColumn3.Visible = False
        DataGridViewImageColumn3.Width = 45
        '
        'DataGridViewTextBoxColumn23
        '
        DataGridViewTextBoxColumn23.HeaderText = "Column1"
        DataGridViewTextBoxColumn23.Name = "DataGridViewTextBoxColumn23"
    End Sub

End Class
