Partial Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Редактор_траншеи))
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle36 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle37 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle38 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle39 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TableLayoutPanel101 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox32M = New System.Windows.Forms.TextBox()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel102 = New System.Windows.Forms.TableLayoutPanel()
        Me.ComboBox31M = New System.Windows.Forms.ComboBox()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel103 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox30M = New System.Windows.Forms.TextBox()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.TabControl11 = New System.Windows.Forms.TabControl()
        Me.TabPage41 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel104 = New System.Windows.Forms.TableLayoutPanel()
        Me.TabPage42 = New System.Windows.Forms.TabPage()
        Me.TabPage43 = New System.Windows.Forms.TabPage()
        Me.DataGridView7 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn116 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewComboBoxColumn9 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewTextBoxColumn117 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TableLayoutPanel105 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.NumericUpDown5 = New System.Windows.Forms.NumericUpDown()
        Me.TabPage44 = New System.Windows.Forms.TabPage()
        Me.SplitContainer17 = New System.Windows.Forms.SplitContainer()
        Me.ToolStrip12 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton18 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton19 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.TabPage14 = New System.Windows.Forms.TabPage()
        Me.TabControl12 = New System.Windows.Forms.TabControl()
        Me.TabPage45 = New System.Windows.Forms.TabPage()
        Me.SplitContainer18 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel106 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox34U = New System.Windows.Forms.TextBox()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel107 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox33U = New System.Windows.Forms.TextBox()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel108 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox32U = New System.Windows.Forms.TextBox()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel109 = New System.Windows.Forms.TableLayoutPanel()
        Me.ComboBox31U = New System.Windows.Forms.ComboBox()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel110 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBox30U = New System.Windows.Forms.TextBox()
        Me.Label114 = New System.Windows.Forms.Label()
        Me.TabControl13 = New System.Windows.Forms.TabControl()
        Me.TabPage46 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel111 = New System.Windows.Forms.TableLayoutPanel()
        Me.TabPage47 = New System.Windows.Forms.TabPage()
        Me.TabPage49 = New System.Windows.Forms.TabPage()
        Me.SplitContainer19 = New System.Windows.Forms.SplitContainer()
        Me.ToolStrip13 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton20 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton21 = New System.Windows.Forms.ToolStripButton()
        Me.TabPage15 = New System.Windows.Forms.TabPage()
        Me.TabControl14 = New System.Windows.Forms.TabControl()
        Me.TabPage48 = New System.Windows.Forms.TabPage()
        Me.SplitContainer20 = New System.Windows.Forms.SplitContainer()
        Me.ToolStrip4 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.TableLayoutPanel116 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label120 = New System.Windows.Forms.Label()
        Me.TabControl15 = New System.Windows.Forms.TabControl()
        Me.TabPage50 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel117 = New System.Windows.Forms.TableLayoutPanel()
        Me.TabPage16 = New System.Windows.Forms.TabPage()
        Me.TabControl16 = New System.Windows.Forms.TabControl()
        Me.TabPage51 = New System.Windows.Forms.TabPage()
        Me.SplitContainer21 = New System.Windows.Forms.SplitContainer()
        Me.TabControl17 = New System.Windows.Forms.TabControl()
        Me.TabPage52 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel113 = New System.Windows.Forms.TableLayoutPanel()
        Me.TabPage17 = New System.Windows.Forms.TabPage()
        Me.TabControl18 = New System.Windows.Forms.TabControl()
        Me.TabPage53 = New System.Windows.Forms.TabPage()
        Me.SplitContainer22 = New System.Windows.Forms.SplitContainer()
        Me.TabControl19 = New System.Windows.Forms.TabControl()
        Me.TabPage54 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel119 = New System.Windows.Forms.TableLayoutPanel()
        Me.ToolStrip1.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        CType(Me.PictureBox100, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView100, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel67.SuspendLayout()
        Me.TableLayoutPanel66.SuspendLayout()
        Me.TableLayoutPanel64.SuspendLayout()
        Me.TableLayoutPanel65.SuspendLayout()
        Me.TableLayoutPanel63.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.TableLayoutPanel50.SuspendLayout()
        CType(Me.PictureBox1O, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView2O, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel54.SuspendLayout()
        Me.TableLayoutPanel53.SuspendLayout()
        Me.TableLayoutPanel52.SuspendLayout()
        Me.ToolStrip1P.SuspendLayout()
        Me.TableLayoutPanel51.SuspendLayout()
        CType(Me.PictureBox1P, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView2P, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2U.SuspendLayout()
        Me.TableLayoutPanel34.SuspendLayout()
        Me.TableLayoutPanel33.SuspendLayout()
        Me.TableLayoutPanel32.SuspendLayout()
        Me.TableLayoutPanel31.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.TableLayoutPanel36.SuspendLayout()
        Me.TableLayoutPanel38.SuspendLayout()
        Me.ContextMenuStrip5.SuspendLayout()
        Me.TableLayoutPanel37.SuspendLayout()
        CType(Me.PictureBox1U, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView2U, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TableLayoutPanel77.SuspendLayout()
        Me.TableLayoutPanel76.SuspendLayout()
        Me.TableLayoutPanel75.SuspendLayout()
        Me.TableLayoutPanel74.SuspendLayout()
        Me.TableLayoutPanel73.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage10.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel68.SuspendLayout()
        Me.TabPage11.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.TableLayoutPanel70.SuspendLayout()
        Me.TableLayoutPanel69.SuspendLayout()
        Me.TableLayoutPanel57.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage12.SuspendLayout()
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel71.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1S.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TableLayoutPanel14.SuspendLayout()
        Me.TableLayoutPanel13.SuspendLayout()
        Me.TableLayoutPanel12.SuspendLayout()
        Me.TableLayoutPanel10.SuspendLayout()
        Me.TableLayoutPanel55.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel3.SuspendLayout()
        CType(Me.DataGridView1T, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip2S.SuspendLayout()
        Me.ContextMenuStrip10.SuspendLayout()
        Me.GroupBox2T.SuspendLayout()
        Me.TableLayoutPanel20.SuspendLayout()
        Me.TableLayoutPanel19.SuspendLayout()
        Me.TableLayoutPanel18.SuspendLayout()
        Me.TableLayoutPanel17.SuspendLayout()
        Me.TableLayoutPanel16.SuspendLayout()
        Me.TableLayoutPanel11.SuspendLayout()
        Me.GroupBox1T.SuspendLayout()
        Me.TableLayoutPanel21.SuspendLayout()
        Me.TableLayoutPanel22.SuspendLayout()
        CType(Me.PictureBox1T, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        Me.ContextMenuStrip4.SuspendLayout()
        CType(Me.DataGridView2T, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel4.SuspendLayout()
        CType(Me.DataGridView1D, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip3S.SuspendLayout()
        Me.ContextMenuStrip11.SuspendLayout()
        Me.GroupBox2D.SuspendLayout()
        Me.TableLayoutPanel28.SuspendLayout()
        Me.TableLayoutPanel27.SuspendLayout()
        Me.TableLayoutPanel26.SuspendLayout()
        Me.TableLayoutPanel25.SuspendLayout()
        Me.TableLayoutPanel24.SuspendLayout()
        Me.TableLayoutPanel23.SuspendLayout()
        Me.GroupBox1D.SuspendLayout()
        Me.TableLayoutPanel29.SuspendLayout()
        Me.TableLayoutPanel30.SuspendLayout()
        CType(Me.PictureBox1D, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        CType(Me.DataGridView2D, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox8.SuspendLayout()
        Me.TableLayoutPanel43.SuspendLayout()
        CType(Me.DataGridView3G, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip12.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TableLayoutPanel41.SuspendLayout()
        Me.TableLayoutPanel40.SuspendLayout()
        Me.TableLayoutPanel39.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1G, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView2G, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox9.SuspendLayout()
        Me.TableLayoutPanel49.SuspendLayout()
        Me.TableLayoutPanel44.SuspendLayout()
        Me.TableLayoutPanel45.SuspendLayout()
        Me.TableLayoutPanel46.SuspendLayout()
        Me.TableLayoutPanel47.SuspendLayout()
        Me.TableLayoutPanel48.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1M, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView2M, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl100.SuspendLayout()
        Me.TabPage13.SuspendLayout()
        Me.TabControl101.SuspendLayout()
        Me.TabPage18.SuspendLayout()
        Me.TabControl3.SuspendLayout()
        Me.TabPage23.SuspendLayout()
        Me.TabPage24.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.ToolStrip5.SuspendLayout()
        Me.ToolStrip6.SuspendLayout()
        Me.TabPage19.SuspendLayout()
        Me.TabControl4.SuspendLayout()
        Me.TabPage25.SuspendLayout()
        CType(Me.SplitContainer10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer10.Panel1.SuspendLayout()
        Me.SplitContainer10.Panel2.SuspendLayout()
        Me.SplitContainer10.SuspendLayout()
        Me.TableLayoutPanel78.SuspendLayout()
        Me.TableLayoutPanel79.SuspendLayout()
        Me.TableLayoutPanel80.SuspendLayout()
        Me.TableLayoutPanel81.SuspendLayout()
        Me.TableLayoutPanel82.SuspendLayout()
        Me.TabControl5.SuspendLayout()
        Me.TabPage26.SuspendLayout()
        Me.TableLayoutPanel83.SuspendLayout()
        Me.TabPage27.SuspendLayout()
        Me.TabPage28.SuspendLayout()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel87.SuspendLayout()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage29.SuspendLayout()
        CType(Me.SplitContainer11, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer11.Panel1.SuspendLayout()
        Me.SplitContainer11.Panel2.SuspendLayout()
        Me.SplitContainer11.SuspendLayout()
        Me.ToolStrip7.SuspendLayout()
        Me.ToolStrip8.SuspendLayout()
        Me.TabPage20.SuspendLayout()
        Me.TabControl6.SuspendLayout()
        Me.TabPage30.SuspendLayout()
        CType(Me.SplitContainer12, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer12.Panel1.SuspendLayout()
        Me.SplitContainer12.Panel2.SuspendLayout()
        Me.SplitContainer12.SuspendLayout()
        Me.TableLayoutPanel84.SuspendLayout()
        Me.TableLayoutPanel85.SuspendLayout()
        Me.TableLayoutPanel86.SuspendLayout()
        Me.TableLayoutPanel88.SuspendLayout()
        Me.TableLayoutPanel89.SuspendLayout()
        Me.TabControl7.SuspendLayout()
        Me.TabPage31.SuspendLayout()
        Me.TableLayoutPanel90.SuspendLayout()
        Me.TabPage32.SuspendLayout()
        Me.TabPage33.SuspendLayout()
        CType(Me.DataGridView5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel91.SuspendLayout()
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage34.SuspendLayout()
        CType(Me.SplitContainer13, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer13.Panel1.SuspendLayout()
        Me.SplitContainer13.Panel2.SuspendLayout()
        Me.SplitContainer13.SuspendLayout()
        Me.ToolStrip9.SuspendLayout()
        Me.ToolStrip10.SuspendLayout()
        Me.TabPage21.SuspendLayout()
        Me.TabControl8.SuspendLayout()
        Me.TabPage35.SuspendLayout()
        CType(Me.SplitContainer14, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer14.Panel1.SuspendLayout()
        Me.SplitContainer14.Panel2.SuspendLayout()
        Me.SplitContainer14.SuspendLayout()
        Me.TableLayoutPanel92.SuspendLayout()
        Me.TableLayoutPanel93.SuspendLayout()
        Me.TableLayoutPanel94.SuspendLayout()
        Me.TableLayoutPanel95.SuspendLayout()
        Me.TableLayoutPanel96.SuspendLayout()
        Me.TabControl9.SuspendLayout()
        Me.TabPage36.SuspendLayout()
        Me.TableLayoutPanel97.SuspendLayout()
        Me.TabPage37.SuspendLayout()
        Me.TabPage38.SuspendLayout()
        CType(Me.DataGridView6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel98.SuspendLayout()
        CType(Me.NumericUpDown4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage39.SuspendLayout()
        CType(Me.SplitContainer15, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer15.Panel1.SuspendLayout()
        Me.SplitContainer15.Panel2.SuspendLayout()
        Me.SplitContainer15.SuspendLayout()
        Me.ToolStrip11.SuspendLayout()
        Me.TabPage22.SuspendLayout()
        Me.TabControl10.SuspendLayout()
        Me.TabPage40.SuspendLayout()
        CType(Me.SplitContainer16, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer16.Panel1.SuspendLayout()
        Me.SplitContainer16.Panel2.SuspendLayout()
        Me.SplitContainer16.SuspendLayout()
        Me.TableLayoutPanel99.SuspendLayout()
        Me.TableLayoutPanel100.SuspendLayout()
        Me.TableLayoutPanel101.SuspendLayout()
        Me.TableLayoutPanel102.SuspendLayout()
        Me.TableLayoutPanel103.SuspendLayout()
        Me.TabControl11.SuspendLayout()
        Me.TabPage41.SuspendLayout()
        Me.TableLayoutPanel104.SuspendLayout()
        Me.TabPage42.SuspendLayout()
        Me.TabPage43.SuspendLayout()
        CType(Me.DataGridView7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel105.SuspendLayout()
        CType(Me.NumericUpDown5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage44.SuspendLayout()
        CType(Me.SplitContainer17, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer17.Panel1.SuspendLayout()
        Me.SplitContainer17.SuspendLayout()
        Me.ToolStrip12.SuspendLayout()
        Me.ToolStrip3.SuspendLayout()
        Me.TabPage14.SuspendLayout()
        Me.TabControl12.SuspendLayout()
        Me.TabPage45.SuspendLayout()
        CType(Me.SplitContainer18, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer18.Panel1.SuspendLayout()
        Me.SplitContainer18.Panel2.SuspendLayout()
        Me.SplitContainer18.SuspendLayout()
        Me.TableLayoutPanel106.SuspendLayout()
        Me.TableLayoutPanel107.SuspendLayout()
        Me.TableLayoutPanel108.SuspendLayout()
        Me.TableLayoutPanel109.SuspendLayout()
        Me.TableLayoutPanel110.SuspendLayout()
        Me.TabControl13.SuspendLayout()
        Me.TabPage46.SuspendLayout()
        Me.TableLayoutPanel111.SuspendLayout()
        Me.TabPage47.SuspendLayout()
        Me.TabPage49.SuspendLayout()
        CType(Me.SplitContainer19, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer19.Panel1.SuspendLayout()
        Me.SplitContainer19.SuspendLayout()
        Me.ToolStrip13.SuspendLayout()
        Me.TabPage15.SuspendLayout()
        Me.TabControl14.SuspendLayout()
        Me.TabPage48.SuspendLayout()
        CType(Me.SplitContainer20, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer20.Panel1.SuspendLayout()
        Me.SplitContainer20.Panel2.SuspendLayout()
        Me.SplitContainer20.SuspendLayout()
        Me.ToolStrip4.SuspendLayout()
        Me.TableLayoutPanel116.SuspendLayout()
        Me.TabControl15.SuspendLayout()
        Me.TabPage50.SuspendLayout()
        Me.TableLayoutPanel117.SuspendLayout()
        Me.TabPage16.SuspendLayout()
        Me.TabControl16.SuspendLayout()
        Me.TabPage51.SuspendLayout()
        CType(Me.SplitContainer21, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer21.Panel1.SuspendLayout()
        Me.SplitContainer21.Panel2.SuspendLayout()
        Me.SplitContainer21.SuspendLayout()
        Me.TabControl17.SuspendLayout()
        Me.TabPage52.SuspendLayout()
        Me.TableLayoutPanel113.SuspendLayout()
        Me.TabPage17.SuspendLayout()
        Me.TabControl18.SuspendLayout()
        Me.TabPage53.SuspendLayout()
        CType(Me.SplitContainer22, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer22.Panel1.SuspendLayout()
        Me.SplitContainer22.Panel2.SuspendLayout()
        Me.SplitContainer22.SuspendLayout()
        Me.TabControl19.SuspendLayout()
        Me.TabPage54.SuspendLayout()
        Me.TableLayoutPanel119.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton14, Me.ToolStripLabel1, Me.ToolStripLabel3, Me.ToolStripComboBox2})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1684, 30)
        Me.ToolStrip1.TabIndex = 9
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButton14
        '
        Me.ToolStripButton14.AutoSize = False
        Me.ToolStripButton14.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ToolStripButton14.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButton14.Image = CType(resources.GetObject("ToolStripButton14.Image"), System.Drawing.Image)
        Me.ToolStripButton14.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton14.Margin = New System.Windows.Forms.Padding(3, 1, 2, 2)
        Me.ToolStripButton14.Name = "ToolStripButton14"
        Me.ToolStripButton14.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ToolStripButton14.Size = New System.Drawing.Size(80, 23)
        Me.ToolStripButton14.Text = "КАТАЛОГ"
        Me.ToolStripButton14.ToolTipText = "Открыть каталог"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripLabel1.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripLabel1.ForeColor = System.Drawing.Color.White
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(118, 27)
        Me.ToolStripLabel1.Text = "ToolStripLabel1"
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.ForeColor = System.Drawing.Color.White
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(281, 27)
        Me.ToolStripLabel3.Text = "Сортировка по категории/напряжению траншеи:"
        '
        'ToolStripComboBox2
        '
        Me.ToolStripComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripComboBox2.Items.AddRange(New Object() {"!Все", "0,4 кВ", "6-10 кВ", "20 кВ", "35 кВ", "110 кВ", "220 кВ", "500 кВ", "Наружное освещение"})
        Me.ToolStripComboBox2.Name = "ToolStripComboBox2"
        Me.ToolStripComboBox2.Size = New System.Drawing.Size(150, 30)
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.ColumnCount = 8
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 180.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.Label115, 7, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.Label54, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.Button105, 6, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.ComboBox100, 1, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.Button104, 5, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.Button103, 4, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.Button102, 3, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.Button101, 2, 0)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 1
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(1666, 30)
        Me.TableLayoutPanel7.TabIndex = 127
        '
        'Label115
        '
        Me.Label115.AutoSize = True
        Me.Label115.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label115.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label115.ForeColor = System.Drawing.Color.White
        Me.Label115.Location = New System.Drawing.Point(865, 1)
        Me.Label115.Margin = New System.Windows.Forms.Padding(1)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(389, 28)
        Me.Label115.TabIndex = 128
        Me.Label115.Text = "- дополнительное оборудование (без привязки к трассе)"
        Me.Label115.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label54.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) _
            Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label54.ForeColor = System.Drawing.Color.White
        Me.Label54.Location = New System.Drawing.Point(1, 1)
        Me.Label54.Margin = New System.Windows.Forms.Padding(1)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(113, 28)
        Me.Label54.TabIndex = 1
        Me.Label54.Text = "Название узла:"
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button105
        '
        Me.Button105.BackgroundImage = CType(resources.GetObject("Button105.BackgroundImage"), System.Drawing.Image)
        Me.Button105.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button105.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button105.Location = New System.Drawing.Point(835, 1)
        Me.Button105.Margin = New System.Windows.Forms.Padding(1)
        Me.Button105.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button105.Name = "Button105"
        Me.Button105.Size = New System.Drawing.Size(27, 27)
        Me.Button105.TabIndex = 122
        Me.ToolTip1.SetToolTip(Me.Button105, "Первоначальное состояние узла!")
        Me.Button105.UseVisualStyleBackColor = True
        '
        'ComboBox100
        '
        Me.ComboBox100.BackColor = System.Drawing.Color.White
        Me.ComboBox100.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox100.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox100.DropDownWidth = 450
        Me.ComboBox100.ForeColor = System.Drawing.Color.Black
        Me.ComboBox100.FormattingEnabled = True
        Me.ComboBox100.Location = New System.Drawing.Point(181, 1)
        Me.ComboBox100.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox100.Name = "ComboBox100"
        Me.ComboBox100.Size = New System.Drawing.Size(532, 27)
        Me.ComboBox100.Sorted = True
        Me.ComboBox100.TabIndex = 117
        '
        'Button104
        '
        Me.Button104.BackgroundImage = CType(resources.GetObject("Button104.BackgroundImage"), System.Drawing.Image)
        Me.Button104.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button104.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button104.Location = New System.Drawing.Point(805, 1)
        Me.Button104.Margin = New System.Windows.Forms.Padding(1)
        Me.Button104.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button104.Name = "Button104"
        Me.Button104.Size = New System.Drawing.Size(27, 27)
        Me.Button104.TabIndex = 120
        Me.ToolTip1.SetToolTip(Me.Button104, "Удалить!")
        Me.Button104.UseVisualStyleBackColor = True
        '
        'Button103
        '
        Me.Button103.BackgroundImage = CType(resources.GetObject("Button103.BackgroundImage"), System.Drawing.Image)
        Me.Button103.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button103.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button103.Location = New System.Drawing.Point(775, 1)
        Me.Button103.Margin = New System.Windows.Forms.Padding(1)
        Me.Button103.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button103.Name = "Button103"
        Me.Button103.Size = New System.Drawing.Size(27, 27)
        Me.Button103.TabIndex = 119
        Me.ToolTip1.SetToolTip(Me.Button103, "Сохранить узел как!")
        Me.Button103.UseVisualStyleBackColor = True
        '
        'Button102
        '
        Me.Button102.BackgroundImage = CType(resources.GetObject("Button102.BackgroundImage"), System.Drawing.Image)
        Me.Button102.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button102.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button102.Location = New System.Drawing.Point(745, 1)
        Me.Button102.Margin = New System.Windows.Forms.Padding(1)
        Me.Button102.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button102.Name = "Button102"
        Me.Button102.Size = New System.Drawing.Size(27, 27)
        Me.Button102.TabIndex = 118
        Me.ToolTip1.SetToolTip(Me.Button102, "Сохранить изменения!")
        Me.Button102.UseVisualStyleBackColor = True
        '
        'Button101
        '
        Me.Button101.BackgroundImage = CType(resources.GetObject("Button101.BackgroundImage"), System.Drawing.Image)
        Me.Button101.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button101.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button101.Location = New System.Drawing.Point(715, 1)
        Me.Button101.Margin = New System.Windows.Forms.Padding(1)
        Me.Button101.MaximumSize = New System.Drawing.Size(27, 27)
        Me.Button101.Name = "Button101"
        Me.Button101.Size = New System.Drawing.Size(27, 27)
        Me.Button101.TabIndex = 121
        Me.ToolTip1.SetToolTip(Me.Button101, "Добавить новый узел!")
        Me.Button101.UseVisualStyleBackColor = True
        '
        'TextBox100
        '
        Me.TextBox100.BackColor = System.Drawing.Color.White
        Me.TextBox100.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox100.ForeColor = System.Drawing.Color.Black
        Me.TextBox100.Location = New System.Drawing.Point(351, 1)
        Me.TextBox100.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox100.Name = "TextBox100"
        Me.TextBox100.Size = New System.Drawing.Size(434, 26)
        Me.TextBox100.TabIndex = 119
        '
        'PictureBox100
        '
        Me.PictureBox100.BackColor = System.Drawing.Color.White
        Me.PictureBox100.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox100.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox100.Name = "PictureBox100"
        Me.PictureBox100.Size = New System.Drawing.Size(805, 344)
        Me.PictureBox100.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox100.TabIndex = 124
        Me.PictureBox100.TabStop = False
        '
        'Button20
        '
        Me.Button20.BackColor = System.Drawing.Color.White
        Me.Button20.BackgroundImage = CType(resources.GetObject("Button20.BackgroundImage"), System.Drawing.Image)
        Me.Button20.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button20.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button20.Location = New System.Drawing.Point(1, 1)
        Me.Button20.Margin = New System.Windows.Forms.Padding(1)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(28, 28)
        Me.Button20.TabIndex = 123
        Me.ToolTip1.SetToolTip(Me.Button20, "Открыть чертеж dwg!")
        Me.Button20.UseVisualStyleBackColor = False
        Me.Button20.Visible = False
        '
        'Button112
        '
        Me.Button112.BackColor = System.Drawing.Color.White
        Me.Button112.BackgroundImage = CType(resources.GetObject("Button112.BackgroundImage"), System.Drawing.Image)
        Me.Button112.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button112.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button112.Location = New System.Drawing.Point(1, 315)
        Me.Button112.Margin = New System.Windows.Forms.Padding(1)
        Me.Button112.Name = "Button112"
        Me.Button112.Size = New System.Drawing.Size(28, 28)
        Me.Button112.TabIndex = 122
        Me.Button112.UseVisualStyleBackColor = False
        '
        'Button110
        '
        Me.Button110.BackColor = System.Drawing.Color.White
        Me.Button110.BackgroundImage = CType(resources.GetObject("Button110.BackgroundImage"), System.Drawing.Image)
        Me.Button110.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button110.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button110.Location = New System.Drawing.Point(1, 255)
        Me.Button110.Margin = New System.Windows.Forms.Padding(1)
        Me.Button110.Name = "Button110"
        Me.Button110.Size = New System.Drawing.Size(28, 28)
        Me.Button110.TabIndex = 121
        Me.ToolTip1.SetToolTip(Me.Button110, "Добавить/обновить изображение узла!")
        Me.Button110.UseVisualStyleBackColor = False
        '
        'Button111
        '
        Me.Button111.BackColor = System.Drawing.Color.White
        Me.Button111.BackgroundImage = CType(resources.GetObject("Button111.BackgroundImage"), System.Drawing.Image)
        Me.Button111.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button111.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button111.Location = New System.Drawing.Point(1, 285)
        Me.Button111.Margin = New System.Windows.Forms.Padding(1)
        Me.Button111.Name = "Button111"
        Me.Button111.Size = New System.Drawing.Size(28, 28)
        Me.Button111.TabIndex = 120
        Me.ToolTip1.SetToolTip(Me.Button111, "Удалить изображение узла!")
        Me.Button111.UseVisualStyleBackColor = False
        '
        'DataGridView100
        '
        Me.DataGridView100.AllowUserToAddRows = False
        Me.DataGridView100.AllowUserToDeleteRows = False
        Me.DataGridView100.AllowUserToResizeRows = False
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.White
        Me.DataGridView100.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridView100.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView100.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView100.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle19.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle19.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView100.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle19
        Me.DataGridView100.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView100.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn70, Me.DataGridViewTextBoxColumn71, Me.DataGridViewCheckBoxColumn9, Me.DataGridViewTextBoxColumn73, Me.DataGridViewTextBoxColumn74, Me.DataGridViewTextBoxColumn75, Me.DataGridViewCheckBoxColumn10, Me.DataGridViewTextBoxColumn72, Me.DataGridViewTextBoxColumn77, Me.DataGridViewTextBoxColumn76, Me.DataGridViewTextBoxColumn78, Me.DataGridViewTextBoxColumn79, Me.Column15, Me.DataGridViewImageColumn14, Me.DataGridViewImageColumn15})
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle20.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle20.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle20.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle20.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle20.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView100.DefaultCellStyle = DataGridViewCellStyle20
        Me.DataGridView100.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView100.EnableHeadersVisualStyles = False
        Me.DataGridView100.GridColor = System.Drawing.Color.Black
        Me.DataGridView100.Location = New System.Drawing.Point(3, 453)
        Me.DataGridView100.Name = "DataGridView100"
        Me.DataGridView100.RowHeadersVisible = False
        Me.DataGridView100.RowHeadersWidth = 10
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle21.BackColor = System.Drawing.Color.White
        Me.DataGridView100.RowsDefaultCellStyle = DataGridViewCellStyle21
        Me.DataGridView100.Size = New System.Drawing.Size(1666, 247)
        Me.DataGridView100.TabIndex = 116
        '
        'DataGridViewTextBoxColumn70
        '
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle22.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle22.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn70.DefaultCellStyle = DataGridViewCellStyle22
        Me.DataGridViewTextBoxColumn70.Frozen = True
        Me.DataGridViewTextBoxColumn70.HeaderText = "№"
        Me.DataGridViewTextBoxColumn70.Name = "DataGridViewTextBoxColumn70"
        Me.DataGridViewTextBoxColumn70.ReadOnly = True
        Me.DataGridViewTextBoxColumn70.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn70.ToolTipText = "Номер участка"
        Me.DataGridViewTextBoxColumn70.Width = 40
        '
        'DataGridViewTextBoxColumn71
        '
        Me.DataGridViewTextBoxColumn71.ContextMenuStrip = Me.ContextMenuStrip13
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle23.NullValue = Nothing
        Me.DataGridViewTextBoxColumn71.DefaultCellStyle = DataGridViewCellStyle23
        Me.DataGridViewTextBoxColumn71.Frozen = True
        Me.DataGridViewTextBoxColumn71.HeaderText = "Итоговая спецификация"
        Me.DataGridViewTextBoxColumn71.Name = "DataGridViewTextBoxColumn71"
        Me.DataGridViewTextBoxColumn71.ReadOnly = True
        Me.DataGridViewTextBoxColumn71.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn71.ToolTipText = "Наименование позиции"
        Me.DataGridViewTextBoxColumn71.Width = 400
        '
        'ContextMenuStrip13
        '
        Me.ContextMenuStrip13.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip13.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip13.Size = New System.Drawing.Size(61, 4)
        '
        'DataGridViewCheckBoxColumn9
        '
        Me.DataGridViewCheckBoxColumn9.HeaderText = ""
        Me.DataGridViewCheckBoxColumn9.Name = "DataGridViewCheckBoxColumn9"
        Me.DataGridViewCheckBoxColumn9.ToolTipText = "Использование в спецификации"
        Me.DataGridViewCheckBoxColumn9.Width = 30
        '
        'DataGridViewTextBoxColumn73
        '
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle24.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.DataGridViewTextBoxColumn73.DefaultCellStyle = DataGridViewCellStyle24
        Me.DataGridViewTextBoxColumn73.HeaderText = "N"
        Me.DataGridViewTextBoxColumn73.Name = "DataGridViewTextBoxColumn73"
        Me.DataGridViewTextBoxColumn73.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn73.ToolTipText = "Количество (для спецификации)"
        Me.DataGridViewTextBoxColumn73.Width = 60
        '
        'DataGridViewTextBoxColumn74
        '
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn74.DefaultCellStyle = DataGridViewCellStyle28
        Me.DataGridViewTextBoxColumn74.HeaderText = "Ед.изм."
        Me.DataGridViewTextBoxColumn74.Name = "DataGridViewTextBoxColumn74"
        Me.DataGridViewTextBoxColumn74.ReadOnly = True
        Me.DataGridViewTextBoxColumn74.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn74.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn74.ToolTipText = "Единица измерения (для спецификации)"
        Me.DataGridViewTextBoxColumn74.Width = 70
        '
        'DataGridViewTextBoxColumn75
        '
        Me.DataGridViewTextBoxColumn75.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn75.ContextMenuStrip = Me.ContextMenuStrip14
        DataGridViewCellStyle36.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle36.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.DataGridViewTextBoxColumn75.DefaultCellStyle = DataGridViewCellStyle36
        Me.DataGridViewTextBoxColumn75.HeaderText = "Объемы работ"
        Me.DataGridViewTextBoxColumn75.Name = "DataGridViewTextBoxColumn75"
        Me.DataGridViewTextBoxColumn75.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn75.ToolTipText = "Наименование для объема работ"
        '
        'ContextMenuStrip14
        '
        Me.ContextMenuStrip14.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip14.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip14.Size = New System.Drawing.Size(61, 4)
        '
        'DataGridViewCheckBoxColumn10
        '
        Me.DataGridViewCheckBoxColumn10.HeaderText = ""
        Me.DataGridViewCheckBoxColumn10.Name = "DataGridViewCheckBoxColumn10"
        Me.DataGridViewCheckBoxColumn10.ToolTipText = "Использование в ведомости объемов"
        Me.DataGridViewCheckBoxColumn10.Width = 30
        '
        'DataGridViewTextBoxColumn72
        '
        DataGridViewCellStyle37.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle37.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.DataGridViewTextBoxColumn72.DefaultCellStyle = DataGridViewCellStyle37
        Me.DataGridViewTextBoxColumn72.HeaderText = "N"
        Me.DataGridViewTextBoxColumn72.Name = "DataGridViewTextBoxColumn72"
        Me.DataGridViewTextBoxColumn72.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn72.ToolTipText = "Количество (для объемов работ)"
        Me.DataGridViewTextBoxColumn72.Width = 60
        '
        'DataGridViewTextBoxColumn77
        '
        Me.DataGridViewTextBoxColumn77.ContextMenuStrip = Me.ContextMenuStrip15
        Me.DataGridViewTextBoxColumn77.HeaderText = "Ед.изм."
        Me.DataGridViewTextBoxColumn77.Name = "DataGridViewTextBoxColumn77"
        Me.DataGridViewTextBoxColumn77.ReadOnly = True
        Me.DataGridViewTextBoxColumn77.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn77.ToolTipText = "Единица измерения (для объемов работ)"
        Me.DataGridViewTextBoxColumn77.Width = 70
        '
        'ContextMenuStrip15
        '
        Me.ContextMenuStrip15.BackColor = System.Drawing.Color.White
        Me.ContextMenuStrip15.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip15.Size = New System.Drawing.Size(61, 4)
        '
        'DataGridViewTextBoxColumn76
        '
        DataGridViewCellStyle38.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle38.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.DataGridViewTextBoxColumn76.DefaultCellStyle = DataGridViewCellStyle38
        Me.DataGridViewTextBoxColumn76.HeaderText = "Раздел"
        Me.DataGridViewTextBoxColumn76.Name = "DataGridViewTextBoxColumn76"
        Me.DataGridViewTextBoxColumn76.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn76.ToolTipText = "Раздел спецификации"
        Me.DataGridViewTextBoxColumn76.Width = 250
        '
        'DataGridViewTextBoxColumn78
        '
        Me.DataGridViewTextBoxColumn78.HeaderText = "Column5"
        Me.DataGridViewTextBoxColumn78.Name = "DataGridViewTextBoxColumn78"
        Me.DataGridViewTextBoxColumn78.Visible = False
        '
        'DataGridViewTextBoxColumn79
        '
        Me.DataGridViewTextBoxColumn79.HeaderText = "Column9"
        Me.DataGridViewTextBoxColumn79.Name = "DataGridViewTextBoxColumn79"
        Me.DataGridViewTextBoxColumn79.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn79.Visible = False
        '
        'Column15
        '
        Me.Column15.HeaderText = "Column15"
        Me.Column15.Name = "Column15"
        Me.Column15.Visible = False
        '
        'DataGridViewImageColumn14
        '
        DataGridViewCellStyle39.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle39.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle39.NullValue = Nothing
        Me.DataGridViewImageColumn14.DefaultCellStyle = DataGridViewCellStyle39
        Me.DataGridViewImageColumn14.HeaderText = ""
        Me.DataGridViewImageColumn14.Image = CType(resources.GetObject("DataGridViewImageColumn14.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn14.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn14.Name = "DataGridViewImageColumn14"
        Me.DataGridViewImageColumn14.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn14.ToolTipText = "Удалить строку"
        Me.DataGridViewImageColumn14.Width = 30
        '
        'DataGridViewImageColumn15
        '
        Me.DataGridViewImageColumn15.HeaderText = ""
        Me.DataGridViewImageColumn15.Image = CType(resources.GetObject("DataGridViewImageColumn15.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn15.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn15.Name = "DataGridViewImageColumn15"
        Me.DataGridViewImageColumn15.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn15.ToolTipText = "Информация по позиции"
        Me.DataGridViewImageColumn15.Width = 30
        '
        'TableLayoutPanel67
        '
        Me.TableLayoutPanel67.ColumnCount = 2
        Me.TableLayoutPanel67.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.TableLayoutPanel67.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel67.Controls.Add(Me.TextBox4O, 0, 0)
        Me.TableLayoutPanel67.Controls.Add(Me.Label72, 0, 0)
        Me.TableLayoutPanel67.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel67.Location = New System.Drawing.Point(0, 90)
        Me.TableLayoutPanel67.Name = "TableLayoutPanel67"
        Me.TableLayoutPanel67.RowCount = 1
        Me.TableLayoutPanel67.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel67.Size = New System.Drawing.Size(796, 30)
        Me.TableLayoutPanel67.TabIndex = 3
        '
        'TextBox4O
        '
        Me.TextBox4O.BackColor = System.Drawing.Color.White
        Me.TextBox4O.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox4O.ForeColor = System.Drawing.Color.Black
        Me.TextBox4O.Location = New System.Drawing.Point(201, 1)
        Me.TextBox4O.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox4O.Name = "TextBox4O"
        Me.TextBox4O.Size = New System.Drawing.Size(594, 26)
        Me.TextBox4O.TabIndex = 119
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label72.ForeColor = System.Drawing.Color.White
        Me.Label72.Location = New System.Drawing.Point(1, 1)
        Me.Label72.Margin = New System.Windows.Forms.Padding(1)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(141, 28)
        Me.Label72.TabIndex = 116
        Me.Label72.Text = "Текст марки опоры:"
        Me.Label72.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel66
        '
        Me.TableLayoutPanel66.ColumnCount = 2
        Me.TableLayoutPanel66.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.TableLayoutPanel66.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel66.Controls.Add(Me.TextBox3O, 0, 0)
        Me.TableLayoutPanel66.Controls.Add(Me.Label71, 0, 0)
        Me.TableLayoutPanel66.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel66.Location = New System.Drawing.Point(0, 60)
        Me.TableLayoutPanel66.Name = "TableLayoutPanel66"
        Me.TableLayoutPanel66.RowCount = 1
        Me.TableLayoutPanel66.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel66.Size = New System.Drawing.Size(796, 30)
        Me.TableLayoutPanel66.TabIndex = 2
        '
        'TextBox3O
        '
        Me.TextBox3O.BackColor = System.Drawing.Color.White
        Me.TextBox3O.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox3O.ForeColor = System.Drawing.Color.Black
        Me.TextBox3O.Location = New System.Drawing.Point(201, 1)
        Me.TextBox3O.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox3O.Name = "TextBox3O"
        Me.TextBox3O.Size = New System.Drawing.Size(594, 26)
        Me.TextBox3O.TabIndex = 119
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label71.ForeColor = System.Drawing.Color.White
        Me.Label71.Location = New System.Drawing.Point(1, 1)
        Me.Label71.Margin = New System.Windows.Forms.Padding(1)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(87, 28)
        Me.Label71.TabIndex = 116
        Me.Label71.Text = "Тип опоры:"
        Me.Label71.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel64
        '
        Me.TableLayoutPanel64.ColumnCount = 2
        Me.TableLayoutPanel64.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.TableLayoutPanel64.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel64.Controls.Add(Me.TextBox2O, 0, 0)
        Me.TableLayoutPanel64.Controls.Add(Me.Label69, 0, 0)
        Me.TableLayoutPanel64.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel64.Location = New System.Drawing.Point(0, 30)
        Me.TableLayoutPanel64.Name = "TableLayoutPanel64"
        Me.TableLayoutPanel64.RowCount = 1
        Me.TableLayoutPanel64.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel64.Size = New System.Drawing.Size(796, 30)
        Me.TableLayoutPanel64.TabIndex = 1
        '
        'TextBox2O
        '
        Me.TextBox2O.BackColor = System.Drawing.Color.White
        Me.TextBox2O.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox2O.ForeColor = System.Drawing.Color.Black
        Me.TextBox2O.Location = New System.Drawing.Point(201, 1)
        Me.TextBox2O.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox2O.Name = "TextBox2O"
        Me.TextBox2O.Size = New System.Drawing.Size(594, 26)
        Me.TextBox2O.TabIndex = 119
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label69.ForeColor = System.Drawing.Color.White
        Me.Label69.Location = New System.Drawing.Point(1, 1)
        Me.Label69.Margin = New System.Windows.Forms.Padding(1)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(147, 28)
        Me.Label69.TabIndex = 116
        Me.Label69.Text = "Завод-изготовитель:"
        Me.Label69.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel65
        '
        Me.TableLayoutPanel65.ColumnCount = 2
        Me.TableLayoutPanel65.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.TableLayoutPanel65.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel65.Controls.Add(Me.TextBox1O, 0, 0)
        Me.TableLayoutPanel65.Controls.Add(Me.Label70, 0, 0)
        Me.TableLayoutPanel65.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel65.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel65.Name = "TableLayoutPanel65"
        Me.TableLayoutPanel65.RowCount = 1
        Me.TableLayoutPanel65.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel65.Size = New System.Drawing.Size(796, 30)
        Me.TableLayoutPanel65.TabIndex = 0
        '
        'TextBox1O
        '
        Me.TextBox1O.BackColor = System.Drawing.Color.White
        Me.TextBox1O.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox1O.ForeColor = System.Drawing.Color.Black
        Me.TextBox1O.Location = New System.Drawing.Point(201, 1)
        Me.TextBox1O.Margin = New System.Windows.Forms.Padding(1)
        Me.TextBox1O.Name = "TextBox1O"
        Me.TextBox1O.Size = New System.Drawing.Size(594, 26)
        Me.TextBox1O.TabIndex = 119
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label70.ForeColor = System.Drawing.Color.White
        Me.Label70.Location = New System.Drawing.Point(1, 1)
        Me.Label70.Margin = New System.Windows.Forms.Padding(1)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(173, 28)
        Me.Label70.TabIndex = 116
        Me.Label70.Text = "Наименование пособия:"
        Me.Label70.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel63
        '
        Me.TableLayoutPanel63.ColumnCount = 8
        Me.TableLayoutPanel63.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 180.0!))
        Me.TableLayoutPanel63.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel63.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel63.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel63.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel63.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel63.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel63.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel63.Controls.Add(Me.Label68, 0, 0)
        Me.TableLayoutPanel63.Controls.Add(Me.ComboBox11O, 1, 0)
        Me.TableLayoutPanel63.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel63.Location = New System.Drawing.Point(3, 33)
        Me.TableLayoutPanel63.Name = "TableLayoutPanel63"
        Me.TableLayoutPanel63.RowCount = 1
        Me.TableLayoutPanel63.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel63.Size = New System.Drawing.Size(1666, 30)
        Me.TableLayoutPanel63.TabIndex = 131
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label68.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) _
            Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label68.ForeColor = System.Drawing.Color.White
        Me.Label68.Location = New System.Drawing.Point(1, 1)
        Me.Label68.Margin = New System.Windows.Forms.Padding(1)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(128, 28)
        Me.Label68.TabIndex = 1
        Me.Label68.Text = "Список пособий:"
        Me.Label68.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox11O
        '
        Me.ComboBox11O.BackColor = System.Drawing.Color.White
        Me.ComboBox11O.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBox11O.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox11O.DropDownWidth = 450
        Me.ComboBox11O.ForeColor = System.Drawing.Color.Black
        Me.ComboBox11O.FormattingEnabled = True
        Me.ComboBox11O.Location = New System.Drawing.Point(181, 1)
        Me.ComboBox11O.Margin = New System.Windows.Forms.Padding(1)
        Me.ComboBox11O.Name = "ComboBox11O"
        Me.ComboBox11O.Size = New System.Drawing.Size(532, 27)
        Me.ComboBox11O.Sorted = True
        Me.ComboBox11O.TabIndex = 117
        '
        'ToolStrip2
        '
        Me.ToolStrip2.AutoSize = False
        Me.ToolStrip2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ToolStrip2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1O, Me.ToolStripButton2O})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 350)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(796, 30)
        Me.ToolStrip2.TabIndex = 129
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'ToolStripButton1O
        '
        Me.ToolStripButton1O.AutoSize = False
        Me.ToolStripButton1O.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ToolStripButton1O.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButton1O.Image = CType(resources.GetObject("ToolStripButton1O.Image"), System.Drawing.Image)
        Me.ToolStripButton1O.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1O.Margin = New System.Windows.Forms.Padding(3, 1, 2, 2)
        Me.ToolStripButton1O.Name = "ToolStripButton1O"
    End Sub
End Class
