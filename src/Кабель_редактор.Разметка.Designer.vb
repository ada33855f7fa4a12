Partial Class Кабель_редактор
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Кабель_редактор))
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
        Dim DataGridViewCellStyle70 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle71 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle72 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle73 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle74 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle75 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle76 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle77 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle78 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle79 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle80 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle81 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle82 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle83 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        ToolStrip1 = New System.Windows.Forms.ToolStrip()
        ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        ToolStripButton22 = New System.Windows.Forms.ToolStripButton()
        ToolStripLabel100 = New System.Windows.Forms.ToolStripLabel()
        SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Panel1 = New System.Windows.Forms.Panel()
        GroupBox1 = New System.Windows.Forms.GroupBox()
        Button6 = New System.Windows.Forms.Button()
        GroupBox2 = New System.Windows.Forms.GroupBox()
        TextBox2 = New System.Windows.Forms.TextBox()
        Label6 = New System.Windows.Forms.Label()
        TextBox1 = New System.Windows.Forms.TextBox()
        Label15 = New System.Windows.Forms.Label()
        ComboBox3 = New System.Windows.Forms.ComboBox()
        Label9 = New System.Windows.Forms.Label()
        ComboBox4 = New System.Windows.Forms.ComboBox()
        Label10 = New System.Windows.Forms.Label()
        GroupBox3 = New System.Windows.Forms.GroupBox()
        CheckBox5 = New System.Windows.Forms.CheckBox()
        CheckBox4 = New System.Windows.Forms.CheckBox()
        CheckBox3 = New System.Windows.Forms.CheckBox()
        CheckBox2 = New System.Windows.Forms.CheckBox()
        ComboBox2 = New System.Windows.Forms.ComboBox()
        Label2 = New System.Windows.Forms.Label()
        ComboBox1 = New System.Windows.Forms.ComboBox()
        Label1 = New System.Windows.Forms.Label()
        Panel2 = New System.Windows.Forms.Panel()
        SplitContainer2 = New System.Windows.Forms.SplitContainer()
        SplitContainer3 = New System.Windows.Forms.SplitContainer()
        DataGridView1 = New System.Windows.Forms.DataGridView()
        DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewCheckBoxColumn1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        ContextMenuStrip7 = New System.Windows.Forms.ContextMenuStrip(components)
        ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem33 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem34 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem15 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem()
        DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(components)
        ToolStripTextBox2 = New System.Windows.Forms.ToolStripTextBox()
        ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        ContextMenuStrip3 = New System.Windows.Forms.ContextMenuStrip(components)
        ToolStripTextBox3 = New System.Windows.Forms.ToolStripTextBox()
        ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        ContextMenuStrip4 = New System.Windows.Forms.ContextMenuStrip(components)
        ToolStripComboBox4 = New System.Windows.Forms.ToolStripComboBox()
        ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Column12 = New System.Windows.Forms.DataGridViewButtonColumn()
        DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Column27 = New System.Windows.Forms.DataGridViewButtonColumn()
        Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        ContextMenuStrip5 = New System.Windows.Forms.ContextMenuStrip(components)
        ToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        ContextMenuStrip6 = New System.Windows.Forms.ContextMenuStrip(components)
        ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        ContextMenuStrip8 = New System.Windows.Forms.ContextMenuStrip(components)
        ToolStripTextBox5 = New System.Windows.Forms.ToolStripTextBox()
        ToolStripMenuItem35 = New System.Windows.Forms.ToolStripMenuItem()
        Column25 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Column13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Column14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Column15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Column21 = New System.Windows.Forms.DataGridViewImageColumn()
        Column22 = New System.Windows.Forms.DataGridViewImageColumn()
        Column2 = New System.Windows.Forms.DataGridViewImageColumn()
        Column16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Column17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Column18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Column19 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Column20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Column23 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Column24 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Column26 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        DataGridView2 = New System.Windows.Forms.DataGridView()
        DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewCheckBoxColumn2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewButtonColumn1 = New System.Windows.Forms.DataGridViewButtonColumn()
        DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewButtonColumn2 = New System.Windows.Forms.DataGridViewButtonColumn()
        DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewCheckBoxColumn3 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        DataGridViewTextBoxColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn19 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn()
        DataGridViewImageColumn2 = New System.Windows.Forms.DataGridViewImageColumn()
        DataGridViewImageColumn3 = New System.Windows.Forms.DataGridViewImageColumn()
        DataGridViewTextBoxColumn22 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn23 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn24 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn25 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn26 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn27 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn28 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewCheckBoxColumn4 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        DataGridView4 = New System.Windows.Forms.DataGridView()
        DataGridViewTextBoxColumn30 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewCheckBoxColumn5 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        DataGridViewTextBoxColumn31 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn32 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn33 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewButtonColumn3 = New System.Windows.Forms.DataGridViewButtonColumn()
        DataGridViewTextBoxColumn34 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewButtonColumn4 = New System.Windows.Forms.DataGridViewButtonColumn()
        DataGridViewTextBoxColumn35 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn36 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn37 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn38 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn39 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn40 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn41 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewCheckBoxColumn6 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        DataGridViewTextBoxColumn42 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn43 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn44 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn45 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewImageColumn4 = New System.Windows.Forms.DataGridViewImageColumn()
        DataGridViewImageColumn5 = New System.Windows.Forms.DataGridViewImageColumn()
        DataGridViewImageColumn6 = New System.Windows.Forms.DataGridViewImageColumn()
        DataGridViewTextBoxColumn46 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn47 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn48 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn49 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn50 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn51 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn52 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewCheckBoxColumn7 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        DataGridView3 = New System.Windows.Forms.DataGridView()
        Column29 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Column11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn29 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Column10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Column28 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Button1 = New System.Windows.Forms.Button()
        Panel3 = New System.Windows.Forms.Panel()
        TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        TextBox5 = New System.Windows.Forms.TextBox()
        Label8 = New System.Windows.Forms.Label()
        TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        TextBox4 = New System.Windows.Forms.TextBox()
        Label7 = New System.Windows.Forms.Label()
        Label5 = New System.Windows.Forms.Label()
        TextBox3 = New System.Windows.Forms.TextBox()
        Label4 = New System.Windows.Forms.Label()
        Button4 = New System.Windows.Forms.Button()
        Button5 = New System.Windows.Forms.Button()
        Button2 = New System.Windows.Forms.Button()
        Button3 = New System.Windows.Forms.Button()
        ToolStrip3 = New System.Windows.Forms.ToolStrip()
        ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        ToolStripButton13 = New System.Windows.Forms.ToolStripButton()
        ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
        ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
        ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
        ToolStripButton14 = New System.Windows.Forms.ToolStripButton()
        ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        ToolStripButton9 = New System.Windows.Forms.ToolStripButton()
        ToolStripButton10 = New System.Windows.Forms.ToolStripButton()
        ToolStripButton12 = New System.Windows.Forms.ToolStripSplitButton()
        ToolStripMenuItem16 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem17 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripButton11 = New System.Windows.Forms.ToolStripButton()
        ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        ToolStripLabel4 = New System.Windows.Forms.ToolStripLabel()
        ToolStripButton16 = New System.Windows.Forms.ToolStripButton()
        ToolStripButton18 = New System.Windows.Forms.ToolStripButton()
        ToolStripButton19 = New System.Windows.Forms.ToolStripButton()
        ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        ToolStripButton15 = New System.Windows.Forms.ToolStripButton()
        ToolStrip2 = New System.Windows.Forms.ToolStrip()
        ToolStripButton20 = New System.Windows.Forms.ToolStripButton()
        ToolStripButton21 = New System.Windows.Forms.ToolStripButton()
        ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        ToolStripSplitButton1 = New System.Windows.Forms.ToolStripSplitButton()
        ToolStripMenuItem18 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem19 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem20 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem21 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem22 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem23 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem24 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem25 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem26 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem27 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem28 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem29 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem30 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem31 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem32 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(components)
        Timer1 = New System.Windows.Forms.Timer(components)
        Timer2 = New System.Windows.Forms.Timer(components)
        ContextMenuStrip9 = New System.Windows.Forms.ContextMenuStrip(components)
        ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        ContextMenuStrip10 = New System.Windows.Forms.ContextMenuStrip(components)
        ToolStripTextBox6 = New System.Windows.Forms.ToolStripTextBox()
        ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        ContextMenuStrip11 = New System.Windows.Forms.ContextMenuStrip(components)
        ToolStripMenuItem12 = New System.Windows.Forms.ToolStripMenuItem()
        ContextMenuStrip12 = New System.Windows.Forms.ContextMenuStrip(components)
        ToolStripMenuItem13 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStrip1.SuspendLayout()
        CType(SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        SplitContainer1.Panel1.SuspendLayout()
        SplitContainer1.Panel2.SuspendLayout()
        SplitContainer1.SuspendLayout()
        Panel1.SuspendLayout()
        GroupBox1.SuspendLayout()
        GroupBox2.SuspendLayout()
        GroupBox3.SuspendLayout()
        Panel2.SuspendLayout()
        CType(SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        SplitContainer2.Panel1.SuspendLayout()
        SplitContainer2.Panel2.SuspendLayout()
        SplitContainer2.SuspendLayout()
        CType(SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        SplitContainer3.Panel1.SuspendLayout()
        SplitContainer3.Panel2.SuspendLayout()
        SplitContainer3.SuspendLayout()
        CType(DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        ContextMenuStrip7.SuspendLayout()
        ContextMenuStrip2.SuspendLayout()
        ContextMenuStrip3.SuspendLayout()
        ContextMenuStrip4.SuspendLayout()
        ContextMenuStrip5.SuspendLayout()
        ContextMenuStrip6.SuspendLayout()
        ContextMenuStrip8.SuspendLayout()
        CType(DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(DataGridView4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(DataGridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        Panel3.SuspendLayout()
        TableLayoutPanel1.SuspendLayout()
        TableLayoutPanel3.SuspendLayout()
        TableLayoutPanel2.SuspendLayout()
        ToolStrip3.SuspendLayout()
        ToolStrip2.SuspendLayout()
        ContextMenuStrip9.SuspendLayout()
        ContextMenuStrip10.SuspendLayout()
        ContextMenuStrip11.SuspendLayout()
        ContextMenuStrip12.SuspendLayout()
        SuspendLayout()
        ' ToolStrip1
        ToolStrip1.AutoSize = False
        ToolStrip1.BackColor = Color.FromArgb(CByte(0), CByte(SWP_SHOWWINDOW), CByte(0))
        ToolStrip1.GripStyle = ToolStripGripStyle.Hidden
        ToolStrip1.Items.AddRange(New ToolStripItem() {ToolStripButton1, ToolStripButton2, ToolStripButton22, ToolStripLabel100})
        ToolStrip1.Location = New Point(0, 0)
        ToolStrip1.Name = "ToolStrip1"
        ToolStrip1.Size = New Size(1484, 25)
        ToolStrip1.TabIndex = 5
        ToolStrip1.Text = "ToolStrip4"
        ' ToolStripButton1
        ToolStripButton1.BackColor = Color.FromArgb(CByte(255), CByte(255), CByte(192))
        ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), Image)
        ToolStripButton1.ImageTransparentColor = Color.Magenta
        ToolStripButton1.Name = "ToolStripButton1"
        ToolStripButton1.Size = New Size(91, 22)
        ToolStripButton1.Text = "ЗАГРУЗИТЬ"
        ToolStripButton1.ToolTipText = "Загрузить содержимое файла в таблицу"
        ' ToolStripButton2
        ToolStripButton2.Alignment = ToolStripItemAlignment.Right
        ToolStripButton2.BackColor = Color.FromArgb(CByte(255), CByte(255), CByte(192))
        ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), Image)
        ToolStripButton2.ImageTransparentColor = Color.Magenta
        ToolStripButton2.Name = "ToolStripButton2"
        ToolStripButton2.Padding = New Padding(4, 0, 0, 0)
        ToolStripButton2.Size = New Size(101, 22)
        ToolStripButton2.Text = "СОХРАНИТЬ"
        ToolStripButton2.ToolTipText = "Сохранить изменения в трассу"
        ToolStripButton2.Visible = False
        ' ToolStripButton22
        ToolStripButton22.Alignment = ToolStripItemAlignment.Right
        ToolStripButton22.BackColor = Color.FromArgb(CByte(255), CByte(255), CByte(192))
        ToolStripButton22.ForeColor = Color.Black
        ToolStripButton22.Image = CType(resources.GetObject("ToolStripButton22.Image"), Image)
        ToolStripButton22.ImageTransparentColor = Color.Magenta
        ToolStripButton22.Name = "ToolStripButton22"
        ToolStripButton22.Size = New Size(90, 22)
        ToolStripButton22.Text = "ОТМЕНИТЬ"
        ToolStripButton22.ToolTipText = "Отменить все изменения!"
        ' ToolStripLabel100
        ToolStripLabel100.ForeColor = Color.White
        ToolStripLabel100.Name = "ToolStripLabel100"
        ToolStripLabel100.Size = New Size(97, 22)
        ToolStripLabel100.Text = "Итоговая длина!"
        ' SplitContainer1
        SplitContainer1.BackColor = Color.White
        SplitContainer1.Dock = DockStyle.Fill
        SplitContainer1.FixedPanel = FixedPanel.Panel1
        SplitContainer1.Location = New Point(0, 25)
        SplitContainer1.Name = "SplitContainer1"
        ' SplitContainer1.Panel1
        SplitContainer1.Panel1.BackColor = Color.FromArgb(CByte(192), CByte(255), CByte(192))
        SplitContainer1.Panel1.Controls.Add(Panel1)
        SplitContainer1.Panel1MinSize = 150
        ' SplitContainer1.Panel2
        SplitContainer1.Panel2.BackColor = Color.FromArgb(CByte(192), CByte(255), CByte(192))
        SplitContainer1.Panel2.Controls.Add(Panel2)
        SplitContainer1.Panel2MinSize = 330
        SplitContainer1.Size = New Size(1484, 537)
        SplitContainer1.SplitterDistance = 260
        SplitContainer1.SplitterWidth = 3
        SplitContainer1.TabIndex = 6
        ' Panel1
        Panel1.BackColor = Color.FromArgb(CByte(0), CByte(SWP_SHOWWINDOW), CByte(0))
        Panel1.BorderStyle = BorderStyle.Fixed3D
        Panel1.Controls.Add(GroupBox1)
        Panel1.Dock = DockStyle.Fill
        Panel1.Location = New Point(0, 0)
        Panel1.Name = "Panel1"
        Panel1.Padding = New Padding(3, 0, 3, 3)
        Panel1.Size = New Size(260, 537)
        Panel1.TabIndex = 0
        ' GroupBox1
        GroupBox1.BackColor = Color.FromArgb(CByte(0), CByte(SWP_SHOWWINDOW), CByte(0))
        GroupBox1.Controls.Add(Button6)
        GroupBox1.Controls.Add(GroupBox2)
        GroupBox1.Controls.Add(ComboBox3)
        GroupBox1.Controls.Add(Label9)
        GroupBox1.Controls.Add(ComboBox4)
        GroupBox1.Controls.Add(Label10)
        GroupBox1.Controls.Add(GroupBox3)
        GroupBox1.Controls.Add(ComboBox2)
        GroupBox1.Controls.Add(Label2)
        GroupBox1.Controls.Add(ComboBox1)
        GroupBox1.Controls.Add(Label1)
        GroupBox1.Dock = DockStyle.Fill
        GroupBox1.Font = New Font("Times New Roman", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(204))
        GroupBox1.ForeColor = Color.White
        GroupBox1.Location = New Point(3, 0)
        GroupBox1.Name = "GroupBox1"
        GroupBox1.Padding = New Padding(5, 0, 5, 5)
        GroupBox1.Size = New Size(250, 530)
        GroupBox1.TabIndex = 15
        GroupBox1.TabStop = False
        GroupBox1.Text = "Фильтры"
        GroupBox1.UseCompatibleTextRendering = True
        ' Button6
        Button6.Dock = DockStyle.Bottom
        Button6.Font = New Font("Times New Roman", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(204))
        Button6.ForeColor = Color.Black
        Button6.Location = New Point(5, 498)
        Button6.Name = "Button6"
        Button6.Size = New Size(240, 27)
        Button6.TabIndex = 113
        Button6.Text = "ОТКРЫТЬ ПРОВЕРКУ ФАЙЛА"
        Button6.UseVisualStyleBackColor = True
        ' GroupBox2
        GroupBox2.BackColor = Color.FromArgb(CByte(0), CByte(SWP_SHOWWINDOW), CByte(0))
        GroupBox2.Controls.Add(TextBox2)
        GroupBox2.Controls.Add(Label6)
        GroupBox2.Controls.Add(TextBox1)
        GroupBox2.Controls.Add(Label15)
        GroupBox2.Dock = DockStyle.Top
        GroupBox2.ForeColor = Color.White
        GroupBox2.Location = New Point(5, 332)
        GroupBox2.Margin = New Padding(0)
        GroupBox2.Name = "GroupBox2"
        GroupBox2.Padding = New Padding(10, 0, 10, 3)
        GroupBox2.Size = New Size(240, 115)
        GroupBox2.TabIndex = 119
        GroupBox2.TabStop = False
        GroupBox2.Visible = False
        ' TextBox2
        TextBox2.BackColor = Color.White
        TextBox2.Dock = DockStyle.Top
        TextBox2.Font = New Font("Times New Roman", 11.25F, FontStyle.Bold Or FontStyle.Italic, GraphicsUnit.Point, CByte(204))
        TextBox2.ForeColor = Color.Black
        TextBox2.Location = New Point(10, 78)
        TextBox2.Name = "TextBox2"
        TextBox2.Size = New Size(220, 25)
        TextBox2.TabIndex = 45
        TextBox2.TextAlign = HorizontalAlignment.Center
        ' Label6
        Label6.AutoSize = True
        Label6.Dock = DockStyle.Top
        Label6.Font = New Font("Times New Roman", 11.25F, FontStyle.Underline, GraphicsUnit.Point, CByte(204))
        Label6.Location = New Point(10, 61)
        Label6.Name = "Label6"
        Label6.Size = New Size(86, 17)
        Label6.TabIndex = 44
        Label6.Text = "До точки №:"
        ' TextBox1
        TextBox1.BackColor = Color.White
        TextBox1.Dock = DockStyle.Top
        TextBox1.Font = New Font("Times New Roman", 11.25F, FontStyle.Bold Or FontStyle.Italic, GraphicsUnit.Point, CByte(204))
        TextBox1.ForeColor = Color.Black
        TextBox1.Location = New Point(10, 36)
        TextBox1.Name = "TextBox1"
        TextBox1.Size = New Size(220, 25)
        TextBox1.TabIndex = 43
        TextBox1.TextAlign = HorizontalAlignment.Center
        ' Label15
        Label15.AutoSize = True
        Label15.Dock = DockStyle.Top
        Label15.Font = New Font("Times New Roman", 11.25F, FontStyle.Underline, GraphicsUnit.Point, CByte(204))
        Label15.Location = New Point(10, 19)
        Label15.Name = "Label15"
        Label15.Size = New Size(87, 17)
        Label15.TabIndex = 41
        Label15.Text = "От точки №:"
        ' ComboBox3
        ComboBox3.BackColor = Color.White
        ComboBox3.Dock = DockStyle.Top
        ComboBox3.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBox3.Font = New Font("Times New Roman", 11.25F, FontStyle.Bold Or FontStyle.Italic, GraphicsUnit.Point, CByte(204))
        ComboBox3.ForeColor = Color.Black
        ComboBox3.FormattingEnabled = True
        ComboBox3.Items.AddRange(New Object() {"Без фильтрации по номеру", "Номер точки", "Номер муфты"})
        ComboBox3.Location = New Point(5, 306)
        ComboBox3.Name = "ComboBox3"
        ComboBox3.RightToLeft = RightToLeft.No
        ComboBox3.Size = New Size(240, 26)
        ComboBox3.TabIndex = 118
        ' Label9
        Label9.AutoSize = True
        Label9.Dock = DockStyle.Top
        Label9.Font = New Font("Times New Roman", 12F, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Point, CByte(204))
        Label9.Location = New Point(5, 287)
        Label9.Name = "Label9"
        Label9.Padding = New Padding(5, 0, 0, 0)
        Label9.Size = New Size(190, 19)
        Label9.TabIndex = 117
        Label9.Text = "5. Фильтрация номеров:"
        ' ComboBox4
        ComboBox4.BackColor = Color.White
        ComboBox4.Dock = DockStyle.Top
        ComboBox4.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBox4.Font = New Font("Times New Roman", 11.25F, FontStyle.Bold Or FontStyle.Italic, GraphicsUnit.Point, CByte(204))
        ComboBox4.ForeColor = Color.Black
        ComboBox4.FormattingEnabled = True
        ComboBox4.Location = New Point(5, 261)
        ComboBox4.Name = "ComboBox4"
        ComboBox4.RightToLeft = RightToLeft.No
        ComboBox4.Size = New Size(240, 26)
        ComboBox4.Sorted = True
        ComboBox4.TabIndex = 115
        ' Label10
        Label10.AutoSize = True
        Label10.Dock = DockStyle.Top
        Label10.Font = New Font("Times New Roman", 12F, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Point, CByte(204))
        Label10.Location = New Point(5, 242)
        Label10.Name = "Label10"
        Label10.Padding = New Padding(5, 0, 0, 0)
        Label10.Size = New Size(162, 19)
        Label10.TabIndex = 114
        Label10.Text = "4. Вариант траншеи:"
        ' GroupBox3
        GroupBox3.BackColor = Color.FromArgb(CByte(0), CByte(SWP_SHOWWINDOW), CByte(0))
        GroupBox3.Controls.Add(CheckBox5)
        GroupBox3.Controls.Add(CheckBox4)
        GroupBox3.Controls.Add(CheckBox3)
        GroupBox3.Controls.Add(CheckBox2)
        GroupBox3.Dock = DockStyle.Top
        GroupBox3.Font = New Font("Times New Roman", 12F, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Point, CByte(204))
        GroupBox3.ForeColor = Color.White
        GroupBox3.Location = New Point(5, 112)
        GroupBox3.Margin = New Padding(0)
        GroupBox3.Name = "GroupBox3"
        GroupBox3.Padding = New Padding(3, 0, 3, 3)
        GroupBox3.Size = New Size(240, 130)
        GroupBox3.TabIndex = 62
        GroupBox3.TabStop = False
        GroupBox3.Text = "3. Тип элемента трассы:"
        ' CheckBox5
        CheckBox5.AutoSize = True
        CheckBox5.Dock = DockStyle.Top
        CheckBox5.Font = New Font("Times New Roman", 11.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(204))
        CheckBox5.Location = New Point(3, 97)
        CheckBox5.Name = "CheckBox5"
        CheckBox5.Padding = New Padding(5, 5, 0, 0)
        CheckBox5.Size = New Size(234, 26)
        CheckBox5.TabIndex = SWP_SHOWWINDOW
        CheckBox5.Text = "Трубный блок."
        CheckBox5.UseVisualStyleBackColor = True
        ' CheckBox4
        CheckBox4.AutoSize = True
        CheckBox4.Checked = True
        CheckBox4.CheckState = CheckState.Checked
        CheckBox4.Dock = DockStyle.Top
        CheckBox4.Font = New Font("Times New Roman", 11.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(204))
        CheckBox4.Location = New Point(3, 71)
        CheckBox4.Name = "CheckBox4"
        CheckBox4.Padding = New Padding(5, 5, 0, 0)
        CheckBox4.Size = New Size(234, 26)
        CheckBox4.TabIndex = 63
        CheckBox4.Text = "Закрытый переход;"
        CheckBox4.UseVisualStyleBackColor = True
        ' CheckBox3
        CheckBox3.AutoSize = True
        CheckBox3.Checked = True
        CheckBox3.CheckState = CheckState.Checked
        CheckBox3.Dock = DockStyle.Top
        CheckBox3.Font = New Font("Times New Roman", 11.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(204))
        CheckBox3.Location = New Point(3, 45)
        CheckBox3.Name = "CheckBox3"
        CheckBox3.Padding = New Padding(5, 5, 0, 0)
        CheckBox3.Size = New Size(234, 26)
        CheckBox3.TabIndex = 62
        CheckBox3.Text = "Кабельная муфта;"
        CheckBox3.UseVisualStyleBackColor = True
        ' CheckBox2
        CheckBox2.AutoSize = True
        CheckBox2.Checked = True
        CheckBox2.CheckState = CheckState.Checked
        CheckBox2.Dock = DockStyle.Top
        CheckBox2.Font = New Font("Times New Roman", 11.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(204))
        CheckBox2.Location = New Point(3, 19)
        CheckBox2.Name = "CheckBox2"
        CheckBox2.Padding = New Padding(5, 5, 0, 0)
        CheckBox2.Size = New Size(234, 26)
        CheckBox2.TabIndex = 61
        CheckBox2.Text = "Кабельная линия (МП+УЛ);"
        CheckBox2.UseVisualStyleBackColor = True
        ' ComboBox2
        ComboBox2.BackColor = Color.White
        ComboBox2.Dock = DockStyle.Top
        ComboBox2.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBox2.Font = New Font("Times New Roman", 11.25F, FontStyle.Bold Or FontStyle.Italic, GraphicsUnit.Point, CByte(204))
        ComboBox2.ForeColor = Color.Black
        ComboBox2.FormattingEnabled = True
        ComboBox2.Location = New Point(5, 86)
        ComboBox2.Name = "ComboBox2"
        ComboBox2.RightToLeft = RightToLeft.No
        ComboBox2.Size = New Size(240, 26)
        ComboBox2.Sorted = True
        ComboBox2.TabIndex = 46
        ' Label2
        Label2.AutoSize = True
        Label2.Dock = DockStyle.Top
        Label2.Font = New Font("Times New Roman", 11.25F, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Point, CByte(204))
        Label2.Location = New Point(5, SWP_SHOWWINDOW)
        Label2.Name = "Label2"
        Label2.Padding = New Padding(5, 5, 0, 0)
        Label2.Size = New Size(233, 22)
        Label2.TabIndex = 45
        Label2.Text = "2. Наименование линий/цепей:"
        ' ComboBox1
        ComboBox1.BackColor = Color.White
        ComboBox1.Dock = DockStyle.Top
        ComboBox1.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBox1.Font = New Font("Times New Roman", 11.25F, FontStyle.Bold Or FontStyle.Italic, GraphicsUnit.Point, CByte(204))
        ComboBox1.ForeColor = Color.Black
        ComboBox1.FormattingEnabled = True
        ComboBox1.Location = New Point(5, 38)
        ComboBox1.Name = "ComboBox1"
        ComboBox1.RightToLeft = RightToLeft.No
        ComboBox1.Size = New Size(240, 26)
        ComboBox1.Sorted = True
        ComboBox1.TabIndex = 25
        ' Label1
        Label1.AutoSize = True
        Label1.Dock = DockStyle.Top
        Label1.Font = New Font("Times New Roman", 12F, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Point, CByte(204))
        Label1.Location = New Point(5, 19)
        Label1.Name = "Label1"
        Label1.Padding = New Padding(5, 0, 0, 0)
        Label1.Size = New Size(171, 19)
        Label1.TabIndex = 24
        Label1.Text = "1. Имя линии/трассы:"
        ' Panel2
        Panel2.BackColor = Color.White
        Panel2.BorderStyle = BorderStyle.Fixed3D
        Panel2.Controls.Add(SplitContainer2)
        Panel2.Controls.Add(ToolStrip3)
        Panel2.Controls.Add(ToolStrip2)
        Panel2.Dock = DockStyle.Fill
        Panel2.Location = New Point(0, 0)
        Panel2.Name = "Panel2"
        Panel2.Size = New Size(1221, 537)
        Panel2.TabIndex = 1
        ' SplitContainer2
        SplitContainer2.BackColor = Color.White
        SplitContainer2.BorderStyle = BorderStyle.Fixed3D
        SplitContainer2.Dock = DockStyle.Fill
        SplitContainer2.FixedPanel = FixedPanel.Panel2
        SplitContainer2.ForeColor = Color.Black
        SplitContainer2.Location = New Point(0, 30)
        SplitContainer2.Name = "SplitContainer2"
        SplitContainer2.Orientation = Orientation.Horizontal
        ' SplitContainer2.Panel1
        SplitContainer2.Panel1.BackColor = Color.FromArgb(CByte(192), CByte(255), CByte(192))
        SplitContainer2.Panel1.Controls.Add(SplitContainer3)
        SplitContainer2.Panel1MinSize = 30
        ' SplitContainer2.Panel2
        SplitContainer2.Panel2.BackColor = Color.FromArgb(CByte(192), CByte(255), CByte(192))
        SplitContainer2.Panel2.Controls.Add(DataGridView3)
        SplitContainer2.Panel2.Controls.Add(Button1)
        SplitContainer2.Panel2.Controls.Add(Panel3)
        SplitContainer2.Size = New Size(1217, 473)
        SplitContainer2.SplitterDistance = 304
        SplitContainer2.SplitterWidth = 3
        SplitContainer2.TabIndex = 18
        ' SplitContainer3
        SplitContainer3.BackColor = Color.White
        SplitContainer3.BorderStyle = BorderStyle.Fixed3D
        SplitContainer3.Dock = DockStyle.Fill
        SplitContainer3.FixedPanel = FixedPanel.Panel2
        SplitContainer3.ForeColor = Color.Black
        SplitContainer3.Location = New Point(0, 0)
        SplitContainer3.Name = "SplitContainer3"
        SplitContainer3.Orientation = Orientation.Horizontal
        ' SplitContainer3.Panel1
        SplitContainer3.Panel1.BackColor = Color.Green
        SplitContainer3.Panel1.Controls.Add(DataGridView1)
        SplitContainer3.Panel1.Controls.Add(DataGridView2)
        SplitContainer3.Panel1MinSize = 30
        ' SplitContainer3.Panel2
        SplitContainer3.Panel2.BackColor = Color.White
        SplitContainer3.Panel2.Controls.Add(DataGridView4)
        SplitContainer3.Size = New Size(1217, 304)
        SplitContainer3.SplitterDistance = 208
        SplitContainer3.SplitterWidth = 3
        SplitContainer3.TabIndex = 19
        ' DataGridView1
        DataGridView1.AllowUserToAddRows = False
        DataGridView1.AllowUserToDeleteRows = False
        DataGridView1.AllowUserToResizeRows = False
        DataGridViewCellStyle5.BackColor = Color.White
        DataGridView1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        DataGridView1.BackgroundColor = Color.White
        DataGridView1.BorderStyle = BorderStyle.Fixed3D
        DataGridView1.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle6.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = Color.DarkGreen
        DataGridViewCellStyle6.Font = New Font("Times New Roman", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(204))
        DataGridViewCellStyle6.ForeColor = Color.White
        DataGridViewCellStyle6.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = DataGridViewTriState.[True]
        DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        DataGridView1.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridView1.Columns.AddRange(New DataGridViewColumn() {DataGridViewTextBoxColumn2, DataGridViewCheckBoxColumn1, DataGridViewTextBoxColumn3, DataGridViewTextBoxColumn4, DataGridViewTextBoxColumn5, Column12, DataGridViewTextBoxColumn6, Column27, Column1, Column3, Column4, Column5, Column6, Column7, Column8, Column25, Column9, Column13, Column14, Column15, Column21, Column22, Column2, Column16, Column17, Column18, Column19, Column20, Column23, Column24, Column26})
        DataGridViewCellStyle7.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = Color.White
        DataGridViewCellStyle7.Font = New Font("Times New Roman", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(204))
        DataGridViewCellStyle7.ForeColor = Color.Black
        DataGridViewCellStyle7.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = DataGridViewTriState.[False]
        DataGridView1.DefaultCellStyle = DataGridViewCellStyle7
        DataGridView1.Dock = DockStyle.Fill
        DataGridView1.EnableHeadersVisualStyles = False
        DataGridView1.GridColor = Color.Black
        DataGridView1.Location = New Point(0, 0)
        DataGridView1.Name = "DataGridView1"
        DataGridView1.RowHeadersBorderStyle = DataGridViewHeaderBorderStyle.Sunken
        DataGridViewCellStyle8.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = Color.DarkGreen
        DataGridViewCellStyle8.Font = New Font("Times New Roman", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(204))
        DataGridViewCellStyle8.ForeColor = Color.Black
        DataGridViewCellStyle8.SelectionBackColor = Color.FromArgb(CByte(0), CByte(SWP_SHOWWINDOW), CByte(0))
        DataGridViewCellStyle8.SelectionForeColor = Color.Black
        DataGridViewCellStyle8.WrapMode = DataGridViewTriState.[True]
        DataGridView1.RowHeadersDefaultCellStyle = DataGridViewCellStyle8
        DataGridView1.RowHeadersWidth = 30
        DataGridView1.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle9.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.BackColor = Color.White
        DataGridViewCellStyle9.SelectionBackColor = Color.FromArgb(CByte(0), CByte(SWP_SHOWWINDOW), CByte(0))
        DataGridView1.RowsDefaultCellStyle = DataGridViewCellStyle9
        DataGridView1.Size = New Size(1213, 204)
        DataGridView1.TabIndex = 16
        ' DataGridViewTextBoxColumn2
        DataGridViewCellStyle10.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.BackColor = Color.White
        DataGridViewCellStyle10.Font = New Font("Times New Roman", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(204))
        DataGridViewCellStyle10.ForeColor = Color.Black
        DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle10
        DataGridViewTextBoxColumn2.Frozen = True
        DataGridViewTextBoxColumn2.HeaderText = "Handle"
        DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        DataGridViewTextBoxColumn2.ReadOnly = True
        DataGridViewTextBoxColumn2.Resizable = DataGridViewTriState.[False]
        DataGridViewTextBoxColumn2.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn2.Visible = False
        ' DataGridViewCheckBoxColumn1
        DataGridViewCheckBoxColumn1.ContextMenuStrip = ContextMenuStrip7
        DataGridViewCheckBoxColumn1.DividerWidth = 2
        DataGridViewCheckBoxColumn1.Frozen = True
        DataGridViewCheckBoxColumn1.HeaderText = ""
        DataGridViewCheckBoxColumn1.Name = "DataGridViewCheckBoxColumn1"
        DataGridViewCheckBoxColumn1.Resizable = DataGridViewTriState.[False]
        DataGridViewCheckBoxColumn1.ToolTipText = "Выбор"
        DataGridViewCheckBoxColumn1.Width = 30
        ' ContextMenuStrip7
        ContextMenuStrip7.BackColor = Color.White
        ContextMenuStrip7.Items.AddRange(New ToolStripItem() {ToolStripMenuItem7, ToolStripMenuItem8, ToolStripMenuItem33, ToolStripMenuItem34, ToolStripMenuItem9, ToolStripMenuItem10, ToolStripMenuItem15, ToolStripMenuItem11})
        ContextMenuStrip7.Name = "ContextMenuStrip1"
        ContextMenuStrip7.ShowImageMargin = False
        ContextMenuStrip7.Size = New Size(191, 180)
        ' ToolStripMenuItem7
        ToolStripMenuItem7.BackColor = Color.White
        ToolStripMenuItem7.ForeColor = Color.Black
        ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        ToolStripMenuItem7.Size = New Size(190, 22)
        ToolStripMenuItem7.Text = "1. Выбрать ВСЕ"
        ' ToolStripMenuItem8
        ToolStripMenuItem8.BackColor = Color.Green
        ToolStripMenuItem8.ForeColor = Color.White
        ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        ToolStripMenuItem8.Size = New Size(190, 22)
        ToolStripMenuItem8.Text = "2. Снять ВСЕ"
        ' ToolStripMenuItem33
        ToolStripMenuItem33.Name = "ToolStripMenuItem33"
        ToolStripMenuItem33.Size = New Size(190, 22)
        ToolStripMenuItem33.Text = "3. Выбрать выделенные"
        ' ToolStripMenuItem34
        ToolStripMenuItem34.BackColor = Color.Green
        ToolStripMenuItem34.ForeColor = Color.White
        ToolStripMenuItem34.Name = "ToolStripMenuItem34"
        ToolStripMenuItem34.Size = New Size(190, 22)
        ToolStripMenuItem34.Text = "4. Снять выделенные"
        ' ToolStripMenuItem9
        ToolStripMenuItem9.BackColor = Color.White
        ToolStripMenuItem9.ForeColor = Color.Black
        ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        ToolStripMenuItem9.Size = New Size(190, 22)
        ToolStripMenuItem9.Text = "5. Изолировать строку"
        ' ToolStripMenuItem10
        ToolStripMenuItem10.BackColor = Color.White
        ToolStripMenuItem10.ForeColor = Color.Black
        ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        ToolStripMenuItem10.Size = New Size(190, 22)
        ToolStripMenuItem10.Text = "6. Изолировать строки"
        ' ToolStripMenuItem15
        ToolStripMenuItem15.ForeColor = Color.Black
        ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        ToolStripMenuItem15.Size = New Size(190, 22)
        ToolStripMenuItem15.Text = "7. Аналоги"
        ' ToolStripMenuItem11
        ToolStripMenuItem11.ForeColor = Color.Black
        ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        ToolStripMenuItem11.Size = New Size(190, 22)
        ToolStripMenuItem11.Text = "8. Без отметок Z (черных)"
        ' DataGridViewTextBoxColumn3
        DataGridViewTextBoxColumn3.ContextMenuStrip = ContextMenuStrip2
        DataGridViewCellStyle11.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle11
        DataGridViewTextBoxColumn3.Frozen = True
        DataGridViewTextBoxColumn3.HeaderText = "Префикс"
        DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        DataGridViewTextBoxColumn3.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn3.ToolTipText = "Префикс точки"
        DataGridViewTextBoxColumn3.Visible = False
        DataGridViewTextBoxColumn3.Width = 80
        ' ContextMenuStrip2
        ContextMenuStrip2.AutoSize = False
        ContextMenuStrip2.BackColor = Color.FromArgb(CByte(128), CByte(255), CByte(128))
        ContextMenuStrip2.Items.AddRange(New ToolStripItem() {ToolStripTextBox2, ToolStripMenuItem3})
        ContextMenuStrip2.LayoutStyle = ToolStripLayoutStyle.Table
        ContextMenuStrip2.Name = "ContextMenuStrip1"
        ContextMenuStrip2.ShowImageMargin = False
        ContextMenuStrip2.Size = New Size(150, 60)
        ' ToolStripTextBox2
        ToolStripTextBox2.AutoSize = False
        ToolStripTextBox2.BackColor = Color.White
        ToolStripTextBox2.Font = New Font("Segoe UI", 9F)
        ToolStripTextBox2.ForeColor = Color.Black
        ToolStripTextBox2.Name = "ToolStripTextBox2"
        ToolStripTextBox2.Size = New Size(130, 23)
        ToolStripTextBox2.Text = "Префикс"
        ToolStripTextBox2.TextBoxTextAlign = HorizontalAlignment.Center
        ToolStripTextBox2.ToolTipText = "Текст для замены в столбце ""Префикс"""
        ' ToolStripMenuItem3
        ToolStripMenuItem3.AutoSize = False
        ToolStripMenuItem3.BackColor = Color.Green
        ToolStripMenuItem3.DisplayStyle = ToolStripItemDisplayStyle.Text
        ToolStripMenuItem3.ForeColor = Color.White
        ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        ToolStripMenuItem3.Size = New Size(149, 22)
        ToolStripMenuItem3.Text = "     ЗАМЕНИТЬ (ВСЕ)"
        ToolStripMenuItem3.TextImageRelation = TextImageRelation.TextAboveImage
        ToolStripMenuItem3.ToolTipText = "Заменить"
        ' DataGridViewTextBoxColumn4
        DataGridViewTextBoxColumn4.ContextMenuStrip = ContextMenuStrip3
        DataGridViewCellStyle12.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.NullValue = Nothing
        DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle12
        DataGridViewTextBoxColumn4.DividerWidth = 2
        DataGridViewTextBoxColumn4.Frozen = True
        DataGridViewTextBoxColumn4.HeaderText = "№ Точки"
        DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        DataGridViewTextBoxColumn4.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn4.ToolTipText = "Номер точки"
        DataGridViewTextBoxColumn4.Width = 80
        ' ContextMenuStrip3
        ContextMenuStrip3.AutoSize = False
        ContextMenuStrip3.BackColor = Color.FromArgb(CByte(128), CByte(255), CByte(128))
        ContextMenuStrip3.Items.AddRange(New ToolStripItem() {ToolStripTextBox3, ToolStripMenuItem4})
        ContextMenuStrip3.LayoutStyle = ToolStripLayoutStyle.Table
        ContextMenuStrip3.Name = "ContextMenuStrip1"
        ContextMenuStrip3.ShowImageMargin = False
        ContextMenuStrip3.Size = New Size(150, 60)
        ' ToolStripTextBox3
        ToolStripTextBox3.AutoSize = False
        ToolStripTextBox3.BackColor = Color.White
        ToolStripTextBox3.Font = New Font("Segoe UI", 9F)
        ToolStripTextBox3.Name = "ToolStripTextBox3"
        ToolStripTextBox3.Size = New Size(130, 23)
        ToolStripTextBox3.Text = "1"
        ToolStripTextBox3.TextBoxTextAlign = HorizontalAlignment.Center
        ToolStripTextBox3.ToolTipText = "Текст для замены в столбце ""№ точки"""
        ' ToolStripMenuItem4
        ToolStripMenuItem4.AutoSize = False
        ToolStripMenuItem4.BackColor = Color.Green
        ToolStripMenuItem4.ForeColor = Color.White
        ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        ToolStripMenuItem4.Size = New Size(149, 22)
        ToolStripMenuItem4.Text = "     ПРОНУМЕРОВАТЬ"
        ToolStripMenuItem4.TextImageRelation = TextImageRelation.TextBeforeImage
        ToolStripMenuItem4.ToolTipText = "Заменить"
        ' DataGridViewTextBoxColumn5
        DataGridViewTextBoxColumn5.ContextMenuStrip = ContextMenuStrip4
        DataGridViewCellStyle13.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle13
        DataGridViewTextBoxColumn5.HeaderText = "Имя линии"
        DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        DataGridViewTextBoxColumn5.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn5.ToolTipText = "Имя линии (атрибут)"
        DataGridViewTextBoxColumn5.Width = 200
        ' ContextMenuStrip4
        ContextMenuStrip4.AutoSize = False
        ContextMenuStrip4.BackColor = Color.FromArgb(CByte(128), CByte(255), CByte(128))
        ContextMenuStrip4.Items.AddRange(New ToolStripItem() {ToolStripComboBox4, ToolStripMenuItem5})
        ContextMenuStrip4.LayoutStyle = ToolStripLayoutStyle.Table
        ContextMenuStrip4.Name = "ContextMenuStrip1"
        ContextMenuStrip4.ShowImageMargin = False
        ContextMenuStrip4.Size = New Size(150, 60)
        ' ToolStripComboBox4
        ToolStripComboBox4.Name = "ToolStripComboBox4"
        ToolStripComboBox4.Size = New Size(130, 23)
        ' ToolStripMenuItem5
        ToolStripMenuItem5.AutoSize = False
        ToolStripMenuItem5.BackColor = Color.Green
        ToolStripMenuItem5.ForeColor = Color.White
        ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        ToolStripMenuItem5.Size = New Size(149, 22)
        ToolStripMenuItem5.Text = "           ЗАМЕНИТЬ"
        ToolStripMenuItem5.TextImageRelation = TextImageRelation.TextBeforeImage
        ToolStripMenuItem5.ToolTipText = "Заменить"
        ' Column12
        DataGridViewCellStyle14.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle14.Font = New Font("Times New Roman", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(204))
        DataGridViewCellStyle14.ForeColor = Color.Black
        Column12.DefaultCellStyle = DataGridViewCellStyle14
        Column12.HeaderText = "Наименование"
        Column12.Name = "Column12"
        Column12.Resizable = DataGridViewTriState.[True]
        Column12.Text = "Открыть"
        Column12.ToolTipText = "Наименование линий/цепей"
        Column12.UseColumnTextForButtonValue = True
        Column12.Width = 120
        ' DataGridViewTextBoxColumn6
        DataGridViewCellStyle15.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle15
        DataGridViewTextBoxColumn6.HeaderText = "Тип трассы"
        DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        DataGridViewTextBoxColumn6.ReadOnly = True
        DataGridViewTextBoxColumn6.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn6.ToolTipText = "Наименование элемента трассы"
        DataGridViewTextBoxColumn6.Width = 150
        ' Column27
        DataGridViewCellStyle16.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle16.BackColor = Color.White
        DataGridViewCellStyle16.Font = New Font("Times New Roman", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(204))
        DataGridViewCellStyle16.ForeColor = Color.Black
        Column27.DefaultCellStyle = DataGridViewCellStyle16
        Column27.HeaderText = "Геометрия"
        Column27.Name = "Column27"
        Column27.Resizable = DataGridViewTriState.[True]
        Column27.Text = "Открыть"
        Column27.ToolTipText = "Открыть параметры геометрии элемента трассы"
        Column27.UseColumnTextForButtonValue = True
        ' Column1
        DataGridViewCellStyle17.Alignment = DataGridViewContentAlignment.MiddleCenter
        Column1.DefaultCellStyle = DataGridViewCellStyle17
        Column1.HeaderText = "L план, м"
        Column1.Name = "Column1"
        Column1.ReadOnly = True
        Column1.SortMode = DataGridViewColumnSortMode.NotSortable
        Column1.ToolTipText = "Длина трассы по плану, м"
        ' Column3
        Column3.ContextMenuStrip = ContextMenuStrip5
        DataGridViewCellStyle18.Alignment = DataGridViewContentAlignment.MiddleCenter
        Column3.DefaultCellStyle = DataGridViewCellStyle18
        Column3.HeaderText = "L установ., м"
        Column3.Name = "Column3"
        Column3.SortMode = DataGridViewColumnSortMode.NotSortable
        Column3.ToolTipText = "Установленная длина, м"
        Column3.Width = 120
        ' ContextMenuStrip5
        ContextMenuStrip5.BackColor = Color.White
        ContextMenuStrip5.Items.AddRange(New ToolStripItem() {ToolStripMenuItem14})
        ContextMenuStrip5.Name = "ContextMenuStrip1"
        ContextMenuStrip5.Size = New Size(127, 26)
        ' ToolStripMenuItem14
        ToolStripMenuItem14.BackColor = Color.Green
        ToolStripMenuItem14.ForeColor = Color.White
        ToolStripMenuItem14.Image = CType(resources.GetObject("ToolStripMenuItem14.Image"), Image)
        ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        ToolStripMenuItem14.ShortcutKeyDisplayString = ""
        ToolStripMenuItem14.Size = New Size(126, 22)
        ToolStripMenuItem14.Text = "Очистить"
        ToolStripMenuItem14.ToolTipText = "Удалить значения установленной длины"
        ' Column4
        Column4.ContextMenuStrip = ContextMenuStrip6
        DataGridViewCellStyle19.Alignment = DataGridViewContentAlignment.MiddleCenter
        Column4.DefaultCellStyle = DataGridViewCellStyle19
        Column4.HeaderText = "Z (черная), м"
        Column4.Name = "Column4"
        Column4.SortMode = DataGridViewColumnSortMode.NotSortable
        Column4.ToolTipText = "Черная отметка земли, м"
        Column4.Visible = False
        Column4.Width = 110
        ' ContextMenuStrip6
        ContextMenuStrip6.BackColor = Color.White
        ContextMenuStrip6.Items.AddRange(New ToolStripItem() {ToolStripMenuItem6})
        ContextMenuStrip6.Name = "ContextMenuStrip1"
        ContextMenuStrip6.Size = New Size(141, 26)
        ' ToolStripMenuItem6
        ToolStripMenuItem6.BackColor = Color.Green
        ToolStripMenuItem6.ForeColor = Color.White
        ToolStripMenuItem6.Image = CType(resources.GetObject("ToolStripMenuItem6.Image"), Image)
        ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        ToolStripMenuItem6.ShortcutKeyDisplayString = ""
        ToolStripMenuItem6.Size = New Size(140, 22)
        ToolStripMenuItem6.Text = "Определить"
        ToolStripMenuItem6.ToolTipText = "Определить Z координату"
        ' Column5
        Column5.ContextMenuStrip = ContextMenuStrip6
        DataGridViewCellStyle20.Alignment = DataGridViewContentAlignment.MiddleCenter
        Column5.DefaultCellStyle = DataGridViewCellStyle20
        Column5.HeaderText = "Z (красная), м"
        Column5.Name = "Column5"
        Column5.SortMode = DataGridViewColumnSortMode.NotSortable
        Column5.ToolTipText = "Красная отметка земли, м"
        Column5.Visible = False
        Column5.Width = 120
        ' Column6
        DataGridViewCellStyle21.Alignment = DataGridViewContentAlignment.MiddleCenter
        Column6.DefaultCellStyle = DataGridViewCellStyle21
        Column6.HeaderText = "Начало XY"
        Column6.Name = "Column6"
        Column6.ReadOnly = True
        Column6.SortMode = DataGridViewColumnSortMode.NotSortable
        Column6.ToolTipText = "Координаты начала участка"
        Column6.Visible = False
        Column6.Width = 180
        ' Column7
        DataGridViewCellStyle22.Alignment = DataGridViewContentAlignment.MiddleCenter
        Column7.DefaultCellStyle = DataGridViewCellStyle22
        Column7.HeaderText = "Конец XY"
        Column7.Name = "Column7"
        Column7.ReadOnly = True
        Column7.SortMode = DataGridViewColumnSortMode.NotSortable
        Column7.ToolTipText = "Координаты конца участка"
        Column7.Visible = False
        Column7.Width = 180
        ' Column8
        Column8.ContextMenuStrip = ContextMenuStrip8
        DataGridViewCellStyle23.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle23.WrapMode = DataGridViewTriState.[True]
        Column8.DefaultCellStyle = DataGridViewCellStyle23
        Column8.HeaderText = "Выноска"
        Column8.Name = "Column8"
        Column8.SortMode = DataGridViewColumnSortMode.NotSortable
        Column8.ToolTipText = "Наименование закрытого перехода/муфты/трубы (выноска)"
        Column8.Width = 300
        ' ContextMenuStrip8
        ContextMenuStrip8.AutoSize = False
        ContextMenuStrip8.BackColor = Color.FromArgb(CByte(128), CByte(255), CByte(128))
        ContextMenuStrip8.Items.AddRange(New ToolStripItem() {ToolStripTextBox5, ToolStripMenuItem35})
        ContextMenuStrip8.LayoutStyle = ToolStripLayoutStyle.Table
        ContextMenuStrip8.Name = "ContextMenuStrip1"
        ContextMenuStrip8.ShowImageMargin = False
        ContextMenuStrip8.Size = New Size(150, 60)
        ' ToolStripTextBox5
        ToolStripTextBox5.AutoSize = False
        ToolStripTextBox5.BackColor = Color.White
        ToolStripTextBox5.Font = New Font("Segoe UI", 9F)
        ToolStripTextBox5.Name = "ToolStripTextBox5"
        ToolStripTextBox5.Size = New Size(130, 23)
        ToolStripTextBox5.Text = "1"
        ToolStripTextBox5.TextBoxTextAlign = HorizontalAlignment.Center
        ToolStripTextBox5.ToolTipText = "Текст для замены в столбце ""Префикс"""
        ' ToolStripMenuItem35
        ToolStripMenuItem35.AutoSize = False
        ToolStripMenuItem35.BackColor = Color.Green
        ToolStripMenuItem35.ForeColor = Color.White
        ToolStripMenuItem35.Name = "ToolStripMenuItem35"
        ToolStripMenuItem35.Size = New Size(149, 22)
        ToolStripMenuItem35.Text = " ПРОНУМЕРОВАТЬ ЗП"
        ToolStripMenuItem35.TextImageRelation = TextImageRelation.TextBeforeImage
        ToolStripMenuItem35.ToolTipText = "Пронумеровать закрытые переходы"
        ' Column25
        Column25.HeaderText = "Колодец"
        Column25.Name = "Column25"
        Column25.Resizable = DataGridViewTriState.[True]
        Column25.ToolTipText = "Наличие колодца транспозиции"
        Column25.Width = 80
        ' Column9
        DataGridViewCellStyle24.Alignment = DataGridViewContentAlignment.MiddleCenter
        Column9.DefaultCellStyle = DataGridViewCellStyle24
        Column9.HeaderText = "Lдоп, м"
        Column9.Name = "Column9"
        Column9.SortMode = DataGridViewColumnSortMode.NotSortable
        Column9.ToolTipText = "Дополнительная длина (конструкции), м"
        Column9.Visible = False
        Column9.Width = 70
        ' Column13
        Column13.HeaderText = "ГеометрияСВ"
        Column13.Name = "Column13"
        Column13.ToolTipText = "Геометрия свойства"
        Column13.Visible = False
        ' Column14
        Column14.HeaderText = "Наименование"
        Column14.Name = "Column14"
        Column14.Visible = False
        ' Column15
        DataGridViewCellStyle25.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle25.ForeColor = Color.DarkRed
        Column15.DefaultCellStyle = DataGridViewCellStyle25
        Column15.HeaderText = "МУФТА"
        Column15.Name = "Column15"
        Column15.ReadOnly = True
        Column15.SortMode = DataGridViewColumnSortMode.NotSortable
        Column15.ToolTipText = "Место вставки трубы"
        Column15.Visible = False
        ' Column21
        DataGridViewCellStyle26.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle26.BackColor = Color.FromArgb(CByte(224), CByte(224), CByte(224))
        DataGridViewCellStyle26.NullValue = Nothing
        Column21.DefaultCellStyle = DataGridViewCellStyle26
        Column21.HeaderText = ""
        Column21.Image = CType(resources.GetObject("Column21.Image"), Image)
        Column21.ImageLayout = DataGridViewImageCellLayout.Zoom
        Column21.Name = "Column21"
        Column21.Resizable = DataGridViewTriState.[False]
        Column21.ToolTipText = "Сохранить"
        Column21.Visible = False
        Column21.Width = 45
        ' Column22
        DataGridViewCellStyle27.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle27.BackColor = Color.FromArgb(CByte(224), CByte(224), CByte(224))
        DataGridViewCellStyle27.NullValue = Nothing
        Column22.DefaultCellStyle = DataGridViewCellStyle27
        Column22.HeaderText = ""
        Column22.Image = CType(resources.GetObject("Column22.Image"), Image)
        Column22.ImageLayout = DataGridViewImageCellLayout.Zoom
        Column22.Name = "Column22"
        Column22.Resizable = DataGridViewTriState.[False]
        Column22.ToolTipText = "Обновить"
        Column22.Width = 30
        ' Column2
        DataGridViewCellStyle28.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle28.BackColor = Color.FromArgb(CByte(224), CByte(224), CByte(224))
        DataGridViewCellStyle28.NullValue = Nothing
        Column2.DefaultCellStyle = DataGridViewCellStyle28
        Column2.HeaderText = ""
        Column2.Image = CType(resources.GetObject("Column2.Image"), Image)
        Column2.ImageLayout = DataGridViewImageCellLayout.Zoom
        Column2.Name = "Column2"
        Column2.Resizable = DataGridViewTriState.[False]
        Column2.ToolTipText = "Показать элемент трассы"
        Column2.Width = 30
        ' Column16
        Column16.HeaderText = "Выноска муфты"
        Column16.Name = "Column16"
        Column16.SortMode = DataGridViewColumnSortMode.NotSortable
        Column16.Visible = False
        ' Column17
        Column17.HeaderText = "Вариант"
        Column17.Name = "Column17"
        Column17.Visible = False
        ' Column18
        Column18.HeaderText = "Выриант муфты"
        Column18.Name = "Column18"
        Column18.Visible = False
        ' Column19
        Column19.HeaderText = "Магистраль"
        Column19.Name = "Column19"
        Column19.Visible = False
        ' Column20
        Column20.HeaderText = "Видимость"
        Column20.Name = "Column20"
        Column20.Visible = False
        ' Column23
        Column23.HeaderText = "Column23"
        Column23.Name = "Column23"
        Column23.SortMode = DataGridViewColumnSortMode.NotSortable
        Column23.Visible = False
        ' Column24
        Column24.HeaderText = "Column24"
        Column24.Name = "Column24"
        Column24.SortMode = DataGridViewColumnSortMode.NotSortable
        Column24.Visible = False
        ' Column26
        Column26.HeaderText = "Разрядник"
        Column26.Name = "Column26"
        Column26.Resizable = DataGridViewTriState.[True]
        Column26.ToolTipText = "Разрядник и пр..."
        Column26.Visible = False
        ' DataGridView2
        DataGridView2.AllowUserToAddRows = False
        DataGridView2.AllowUserToDeleteRows = False
        DataGridView2.AllowUserToResizeRows = False
        DataGridViewCellStyle29.BackColor = Color.White
        DataGridView2.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle29
        DataGridView2.BackgroundColor = Color.FromArgb(CByte(192), CByte(255), CByte(192))
        DataGridView2.BorderStyle = BorderStyle.Fixed3D
        DataGridView2.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle30.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle30.BackColor = Color.Green
        DataGridViewCellStyle30.Font = New Font("Times New Roman", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(204))
        DataGridViewCellStyle30.ForeColor = Color.White
        DataGridViewCellStyle30.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle30.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle30.WrapMode = DataGridViewTriState.[True]
        DataGridView2.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle30
        DataGridView2.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridView2.Columns.AddRange(New DataGridViewColumn() {DataGridViewTextBoxColumn1, DataGridViewCheckBoxColumn2, DataGridViewTextBoxColumn7, DataGridViewTextBoxColumn8, DataGridViewTextBoxColumn9, DataGridViewButtonColumn1, DataGridViewTextBoxColumn10, DataGridViewButtonColumn2, DataGridViewTextBoxColumn11, DataGridViewTextBoxColumn12, DataGridViewTextBoxColumn13, DataGridViewTextBoxColumn14, DataGridViewTextBoxColumn15, DataGridViewTextBoxColumn16, DataGridViewTextBoxColumn17, DataGridViewCheckBoxColumn3, DataGridViewTextBoxColumn18, DataGridViewTextBoxColumn19, DataGridViewTextBoxColumn20, DataGridViewTextBoxColumn21, DataGridViewImageColumn1, DataGridViewImageColumn2, DataGridViewImageColumn3, DataGridViewTextBoxColumn22, DataGridViewTextBoxColumn23, DataGridViewTextBoxColumn24, DataGridViewTextBoxColumn25, DataGridViewTextBoxColumn26, DataGridViewTextBoxColumn27, DataGridViewTextBoxColumn28, DataGridViewCheckBoxColumn4})
        DataGridViewCellStyle31.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle31.BackColor = Color.White
        DataGridViewCellStyle31.Font = New Font("Times New Roman", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(204))
        DataGridViewCellStyle31.ForeColor = Color.Black
        DataGridViewCellStyle31.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle31.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle31.WrapMode = DataGridViewTriState.[False]
        DataGridView2.DefaultCellStyle = DataGridViewCellStyle31
        DataGridView2.EnableHeadersVisualStyles = False
        DataGridView2.GridColor = Color.Black
        DataGridView2.Location = New Point(239, 1)
        DataGridView2.Name = "DataGridView2"
        DataGridView2.RowHeadersBorderStyle = DataGridViewHeaderBorderStyle.Sunken
        DataGridViewCellStyle32.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle32.BackColor = Color.Green
        DataGridViewCellStyle32.Font = New Font("Times New Roman", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(204))
        DataGridViewCellStyle32.ForeColor = Color.Black
        DataGridViewCellStyle32.SelectionBackColor = Color.FromArgb(CByte(0), CByte(SWP_SHOWWINDOW), CByte(0))
        DataGridViewCellStyle32.SelectionForeColor = Color.Black
        DataGridViewCellStyle32.WrapMode = DataGridViewTriState.[True]
        DataGridView2.RowHeadersDefaultCellStyle = DataGridViewCellStyle32
        DataGridView2.RowHeadersWidth = 30
        DataGridViewCellStyle33.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle33.BackColor = Color.White
        DataGridViewCellStyle33.SelectionBackColor = Color.FromArgb(CByte(0), CByte(SWP_SHOWWINDOW), CByte(0))
        DataGridView2.RowsDefaultCellStyle = DataGridViewCellStyle33
        DataGridView2.Size = New Size(559, 112)
        DataGridView2.TabIndex = 17
        DataGridView2.Visible = False
        ' DataGridViewTextBoxColumn1
        DataGridViewCellStyle34.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle34.BackColor = Color.White
        DataGridViewCellStyle34.Font = New Font("Times New Roman", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(204))
        DataGridViewCellStyle34.ForeColor = Color.Black
        DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle34
        DataGridViewTextBoxColumn1.Frozen = True
        DataGridViewTextBoxColumn1.HeaderText = "Handle"
        DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        DataGridViewTextBoxColumn1.ReadOnly = True
        DataGridViewTextBoxColumn1.Resizable = DataGridViewTriState.[False]
        DataGridViewTextBoxColumn1.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn1.Visible = False
        ' DataGridViewCheckBoxColumn2
        DataGridViewCheckBoxColumn2.ContextMenuStrip = ContextMenuStrip7
        DataGridViewCheckBoxColumn2.Frozen = True
        DataGridViewCheckBoxColumn2.HeaderText = ""
        DataGridViewCheckBoxColumn2.Name = "DataGridViewCheckBoxColumn2"
        DataGridViewCheckBoxColumn2.Resizable = DataGridViewTriState.[False]
        DataGridViewCheckBoxColumn2.ToolTipText = "Выбор"
        DataGridViewCheckBoxColumn2.Width = 30
        ' DataGridViewTextBoxColumn7
        DataGridViewTextBoxColumn7.ContextMenuStrip = ContextMenuStrip2
        DataGridViewCellStyle35.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn7.DefaultCellStyle = DataGridViewCellStyle35
        DataGridViewTextBoxColumn7.Frozen = True
        DataGridViewTextBoxColumn7.HeaderText = "Префикс"
        DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        DataGridViewTextBoxColumn7.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn7.ToolTipText = "Префикс точки"
        DataGridViewTextBoxColumn7.Width = 80
        ' DataGridViewTextBoxColumn8
        DataGridViewTextBoxColumn8.ContextMenuStrip = ContextMenuStrip3
        DataGridViewCellStyle36.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle36.NullValue = Nothing
        DataGridViewTextBoxColumn8.DefaultCellStyle = DataGridViewCellStyle36
        DataGridViewTextBoxColumn8.Frozen = True
        DataGridViewTextBoxColumn8.HeaderText = "№ Точки"
        DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        DataGridViewTextBoxColumn8.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn8.ToolTipText = "Номер точки"
        DataGridViewTextBoxColumn8.Width = 80
        ' DataGridViewTextBoxColumn9
        DataGridViewTextBoxColumn9.ContextMenuStrip = ContextMenuStrip4
        DataGridViewCellStyle37.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn9.DefaultCellStyle = DataGridViewCellStyle37
        DataGridViewTextBoxColumn9.HeaderText = "Имя линии"
        DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        DataGridViewTextBoxColumn9.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn9.ToolTipText = "Имя линии (атрибут)"
        DataGridViewTextBoxColumn9.Width = 200
        ' DataGridViewButtonColumn1
        DataGridViewCellStyle38.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle38.Font = New Font("Times New Roman", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(204))
        DataGridViewCellStyle38.ForeColor = Color.Black
        DataGridViewButtonColumn1.DefaultCellStyle = DataGridViewCellStyle38
        DataGridViewButtonColumn1.HeaderText = "Наименование"
        DataGridViewButtonColumn1.Name = "DataGridViewButtonColumn1"
        DataGridViewButtonColumn1.Resizable = DataGridViewTriState.[True]
        DataGridViewButtonColumn1.Text = "Открыть"
        DataGridViewButtonColumn1.ToolTipText = "Наименование линий/цепей"
        DataGridViewButtonColumn1.UseColumnTextForButtonValue = True
        DataGridViewButtonColumn1.Width = 120
        ' DataGridViewTextBoxColumn10
        DataGridViewCellStyle39.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn10.DefaultCellStyle = DataGridViewCellStyle39
        DataGridViewTextBoxColumn10.HeaderText = "Вид трассы"
        DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        DataGridViewTextBoxColumn10.ReadOnly = True
        DataGridViewTextBoxColumn10.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn10.ToolTipText = "Наименование элемента трассы"
        DataGridViewTextBoxColumn10.Width = 150
        ' DataGridViewButtonColumn2
        DataGridViewCellStyle40.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle40.BackColor = Color.White
        DataGridViewCellStyle40.Font = New Font("Times New Roman", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(204))
        DataGridViewCellStyle40.ForeColor = Color.Black
        DataGridViewButtonColumn2.DefaultCellStyle = DataGridViewCellStyle40
        DataGridViewButtonColumn2.HeaderText = "Геометрия"
        DataGridViewButtonColumn2.Name = "DataGridViewButtonColumn2"
        DataGridViewButtonColumn2.Resizable = DataGridViewTriState.[True]
        DataGridViewButtonColumn2.SortMode = DataGridViewColumnSortMode.Automatic
        DataGridViewButtonColumn2.Text = "Открыть"
        DataGridViewButtonColumn2.ToolTipText = "Открыть параметры геометрии элемента трассы"
        DataGridViewButtonColumn2.UseColumnTextForButtonValue = True
        ' DataGridViewTextBoxColumn11
        DataGridViewCellStyle41.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn11.DefaultCellStyle = DataGridViewCellStyle41
        DataGridViewTextBoxColumn11.HeaderText = "L план, м"
        DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        DataGridViewTextBoxColumn11.ReadOnly = True
        DataGridViewTextBoxColumn11.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn11.ToolTipText = "Длина трассы по плану, м"
        ' DataGridViewTextBoxColumn12
        DataGridViewTextBoxColumn12.ContextMenuStrip = ContextMenuStrip5
        DataGridViewCellStyle42.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn12.DefaultCellStyle = DataGridViewCellStyle42
        DataGridViewTextBoxColumn12.HeaderText = "L установ., м"
        DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        DataGridViewTextBoxColumn12.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn12.ToolTipText = "Типовой проект"
        DataGridViewTextBoxColumn12.Width = 120
        ' DataGridViewTextBoxColumn13
        DataGridViewTextBoxColumn13.ContextMenuStrip = ContextMenuStrip6
        DataGridViewCellStyle43.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn13.DefaultCellStyle = DataGridViewCellStyle43
        DataGridViewTextBoxColumn13.HeaderText = "Z (черная), м"
        DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        DataGridViewTextBoxColumn13.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn13.ToolTipText = "Черная отметка земли, м"
        DataGridViewTextBoxColumn13.Width = 110
        ' DataGridViewTextBoxColumn14
        DataGridViewTextBoxColumn14.ContextMenuStrip = ContextMenuStrip6
        DataGridViewCellStyle44.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn14.DefaultCellStyle = DataGridViewCellStyle44
        DataGridViewTextBoxColumn14.HeaderText = "Z (красная), м"
        DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        DataGridViewTextBoxColumn14.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn14.ToolTipText = "Красная отметка земли, м"
        DataGridViewTextBoxColumn14.Width = 120
        ' DataGridViewTextBoxColumn15
        DataGridViewCellStyle45.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn15.DefaultCellStyle = DataGridViewCellStyle45
        DataGridViewTextBoxColumn15.HeaderText = "Начало XY"
        DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        DataGridViewTextBoxColumn15.ReadOnly = True
        DataGridViewTextBoxColumn15.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn15.ToolTipText = "Координаты начала участка"
        DataGridViewTextBoxColumn15.Width = 180
        ' DataGridViewTextBoxColumn16
        DataGridViewCellStyle46.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn16.DefaultCellStyle = DataGridViewCellStyle46
        DataGridViewTextBoxColumn16.HeaderText = "Конец XY"
        DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        DataGridViewTextBoxColumn16.ReadOnly = True
        DataGridViewTextBoxColumn16.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn16.ToolTipText = "Координаты конца участка"
        DataGridViewTextBoxColumn16.Width = 180
        ' DataGridViewTextBoxColumn17
        DataGridViewTextBoxColumn17.ContextMenuStrip = ContextMenuStrip8
        DataGridViewCellStyle47.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle47.WrapMode = DataGridViewTriState.[True]
        DataGridViewTextBoxColumn17.DefaultCellStyle = DataGridViewCellStyle47
        DataGridViewTextBoxColumn17.HeaderText = "Выноска"
        DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        DataGridViewTextBoxColumn17.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn17.ToolTipText = "Наименование закрытого перехода/муфты/трубы (выноска)"
        DataGridViewTextBoxColumn17.Width = 300
        ' DataGridViewCheckBoxColumn3
        DataGridViewCheckBoxColumn3.HeaderText = "Колодец"
        DataGridViewCheckBoxColumn3.Name = "DataGridViewCheckBoxColumn3"
        DataGridViewCheckBoxColumn3.Resizable = DataGridViewTriState.[True]
        DataGridViewCheckBoxColumn3.ToolTipText = "Наличие колодца транспозиции"
        DataGridViewCheckBoxColumn3.Width = 80
        ' DataGridViewTextBoxColumn18
        DataGridViewCellStyle48.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn18.DefaultCellStyle = DataGridViewCellStyle48
        DataGridViewTextBoxColumn18.HeaderText = "Lдоп, м"
        DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        DataGridViewTextBoxColumn18.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn18.ToolTipText = "Дополнительная длина (конструкции), м"
        DataGridViewTextBoxColumn18.Width = 70
        ' DataGridViewTextBoxColumn19
        DataGridViewTextBoxColumn19.HeaderText = "ГеометрияСВ"
        DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        DataGridViewTextBoxColumn19.ToolTipText = "Геометрия свойства"
        DataGridViewTextBoxColumn19.Visible = False
        ' DataGridViewTextBoxColumn20
        DataGridViewTextBoxColumn20.HeaderText = "Наименование"
        DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        DataGridViewTextBoxColumn20.Visible = False
        ' DataGridViewTextBoxColumn21
        DataGridViewCellStyle49.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle49.ForeColor = Color.DarkRed
        DataGridViewTextBoxColumn21.DefaultCellStyle = DataGridViewCellStyle49
        DataGridViewTextBoxColumn21.HeaderText = "МУФТА"
        DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        DataGridViewTextBoxColumn21.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn21.ToolTipText = "Место вставки трубы"
        ' DataGridViewImageColumn1
        DataGridViewCellStyle50.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle50.BackColor = Color.FromArgb(CByte(224), CByte(224), CByte(224))
        DataGridViewCellStyle50.NullValue = Nothing
        DataGridViewImageColumn1.DefaultCellStyle = DataGridViewCellStyle50
        DataGridViewImageColumn1.HeaderText = ""
        DataGridViewImageColumn1.Image = CType(resources.GetObject("DataGridViewImageColumn1.Image"), Image)
        DataGridViewImageColumn1.ImageLayout = DataGridViewImageCellLayout.Zoom
        DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        DataGridViewImageColumn1.Resizable = DataGridViewTriState.[False]
        DataGridViewImageColumn1.ToolTipText = "Сохранить"
        DataGridViewImageColumn1.Width = 45
        ' DataGridViewImageColumn2
        DataGridViewCellStyle51.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle51.BackColor = Color.FromArgb(CByte(224), CByte(224), CByte(224))
        DataGridViewCellStyle51.NullValue = Nothing
        DataGridViewImageColumn2.DefaultCellStyle = DataGridViewCellStyle51
        DataGridViewImageColumn2.HeaderText = ""
        DataGridViewImageColumn2.Image = CType(resources.GetObject("DataGridViewImageColumn2.Image"), Image)
        DataGridViewImageColumn2.ImageLayout = DataGridViewImageCellLayout.Zoom
        DataGridViewImageColumn2.Name = "DataGridViewImageColumn2"
        DataGridViewImageColumn2.Resizable = DataGridViewTriState.[False]
        DataGridViewImageColumn2.ToolTipText = "Обновить"
        DataGridViewImageColumn2.Width = 45
        ' DataGridViewImageColumn3
        DataGridViewCellStyle52.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle52.BackColor = Color.FromArgb(CByte(224), CByte(224), CByte(224))
        DataGridViewCellStyle52.NullValue = Nothing
        DataGridViewImageColumn3.DefaultCellStyle = DataGridViewCellStyle52
        DataGridViewImageColumn3.HeaderText = ""
        DataGridViewImageColumn3.Image = CType(resources.GetObject("DataGridViewImageColumn3.Image"), Image)
        DataGridViewImageColumn3.ImageLayout = DataGridViewImageCellLayout.Zoom
        DataGridViewImageColumn3.Name = "DataGridViewImageColumn3"
        DataGridViewImageColumn3.Resizable = DataGridViewTriState.[False]
        DataGridViewImageColumn3.ToolTipText = "Показать элемент трассы"
        DataGridViewImageColumn3.Width = 45
        ' DataGridViewTextBoxColumn22
        DataGridViewTextBoxColumn22.HeaderText = "Выноска муфты"
        DataGridViewTextBoxColumn22.Name = "DataGridViewTextBoxColumn22"
        DataGridViewTextBoxColumn22.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn22.Visible = False
        ' DataGridViewTextBoxColumn23
        DataGridViewTextBoxColumn23.HeaderText = "Ответвление1"
        DataGridViewTextBoxColumn23.Name = "DataGridViewTextBoxColumn23"
        DataGridViewTextBoxColumn23.Visible = False
        ' DataGridViewTextBoxColumn24
        DataGridViewTextBoxColumn24.HeaderText = "Дополнение1"
        DataGridViewTextBoxColumn24.Name = "DataGridViewTextBoxColumn24"
        DataGridViewTextBoxColumn24.Visible = False
        ' DataGridViewTextBoxColumn25
        DataGridViewTextBoxColumn25.HeaderText = "Магистраль"
        DataGridViewTextBoxColumn25.Name = "DataGridViewTextBoxColumn25"
        DataGridViewTextBoxColumn25.Visible = False
        ' DataGridViewTextBoxColumn26
        DataGridViewTextBoxColumn26.HeaderText = "Видимость"
        DataGridViewTextBoxColumn26.Name = "DataGridViewTextBoxColumn26"
        DataGridViewTextBoxColumn26.Visible = False
        ' DataGridViewTextBoxColumn27
        DataGridViewTextBoxColumn27.HeaderText = "Column23"
        DataGridViewTextBoxColumn27.Name = "DataGridViewTextBoxColumn27"
        DataGridViewTextBoxColumn27.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn27.Visible = False
        ' DataGridViewTextBoxColumn28
        DataGridViewTextBoxColumn28.HeaderText = "Column24"
        DataGridViewTextBoxColumn28.Name = "DataGridViewTextBoxColumn28"
        DataGridViewTextBoxColumn28.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn28.Visible = False
        ' DataGridViewCheckBoxColumn4
        DataGridViewCheckBoxColumn4.HeaderText = "Разрядник"
        DataGridViewCheckBoxColumn4.Name = "DataGridViewCheckBoxColumn4"
        DataGridViewCheckBoxColumn4.Resizable = DataGridViewTriState.[True]
        DataGridViewCheckBoxColumn4.ToolTipText = "Разрядник и пр..."
        DataGridViewCheckBoxColumn4.Visible = False
        ' DataGridView4
        DataGridView4.AllowUserToAddRows = False
        DataGridView4.AllowUserToDeleteRows = False
        DataGridView4.AllowUserToResizeRows = False
        DataGridViewCellStyle53.BackColor = Color.White
        DataGridView4.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle53
        DataGridView4.BackgroundColor = Color.White
        DataGridView4.BorderStyle = BorderStyle.Fixed3D
        DataGridView4.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle54.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle54.BackColor = Color.DarkGreen
        DataGridViewCellStyle54.Font = New Font("Times New Roman", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(204))
        DataGridViewCellStyle54.ForeColor = Color.White
        DataGridViewCellStyle54.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle54.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle54.WrapMode = DataGridViewTriState.[True]
        DataGridView4.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle54
        DataGridView4.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridView4.Columns.AddRange(New DataGridViewColumn() {DataGridViewTextBoxColumn30, DataGridViewCheckBoxColumn5, DataGridViewTextBoxColumn31, DataGridViewTextBoxColumn32, DataGridViewTextBoxColumn33, DataGridViewButtonColumn3, DataGridViewTextBoxColumn34, DataGridViewButtonColumn4, DataGridViewTextBoxColumn35, DataGridViewTextBoxColumn36, DataGridViewTextBoxColumn37, DataGridViewTextBoxColumn38, DataGridViewTextBoxColumn39, DataGridViewTextBoxColumn40, DataGridViewTextBoxColumn41, DataGridViewCheckBoxColumn6, DataGridViewTextBoxColumn42, DataGridViewTextBoxColumn43, DataGridViewTextBoxColumn44, DataGridViewTextBoxColumn45, DataGridViewImageColumn4, DataGridViewImageColumn5, DataGridViewImageColumn6, DataGridViewTextBoxColumn46, DataGridViewTextBoxColumn47, DataGridViewTextBoxColumn48, DataGridViewTextBoxColumn49, DataGridViewTextBoxColumn50, DataGridViewTextBoxColumn51, DataGridViewTextBoxColumn52, DataGridViewCheckBoxColumn7})
        DataGridViewCellStyle55.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle55.BackColor = Color.White
        DataGridViewCellStyle55.Font = New Font("Times New Roman", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(204))
        DataGridViewCellStyle55.ForeColor = Color.Black
        DataGridViewCellStyle55.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle55.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle55.WrapMode = DataGridViewTriState.[False]
        DataGridView4.DefaultCellStyle = DataGridViewCellStyle55
        DataGridView4.Dock = DockStyle.Fill
        DataGridView4.EnableHeadersVisualStyles = False
        DataGridView4.GridColor = Color.Black
        DataGridView4.Location = New Point(0, 0)
        DataGridView4.Name = "DataGridView4"
        DataGridView4.RowHeadersBorderStyle = DataGridViewHeaderBorderStyle.Sunken
        DataGridViewCellStyle56.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle56.BackColor = Color.DarkGreen
        DataGridViewCellStyle56.Font = New Font("Times New Roman", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(204))
        DataGridViewCellStyle56.ForeColor = Color.Black
        DataGridViewCellStyle56.SelectionBackColor = Color.FromArgb(CByte(0), CByte(SWP_SHOWWINDOW), CByte(0))
        DataGridViewCellStyle56.SelectionForeColor = Color.Black
        DataGridViewCellStyle56.WrapMode = DataGridViewTriState.[True]
        DataGridView4.RowHeadersDefaultCellStyle = DataGridViewCellStyle56
        DataGridView4.RowHeadersWidth = 30
        DataGridViewCellStyle57.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle57.BackColor = Color.White
        DataGridViewCellStyle57.SelectionBackColor = Color.FromArgb(CByte(0), CByte(SWP_SHOWWINDOW), CByte(0))
        DataGridView4.RowsDefaultCellStyle = DataGridViewCellStyle57
        DataGridView4.Size = New Size(1213, 89)
        DataGridView4.TabIndex = 17
        ' DataGridViewTextBoxColumn30
        DataGridViewCellStyle58.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle58.BackColor = Color.White
        DataGridViewCellStyle58.Font = New Font("Times New Roman", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(204))
        DataGridViewCellStyle58.ForeColor = Color.Black
        DataGridViewTextBoxColumn30.DefaultCellStyle = DataGridViewCellStyle58
        DataGridViewTextBoxColumn30.Frozen = True
        DataGridViewTextBoxColumn30.HeaderText = "Handle"
        DataGridViewTextBoxColumn30.Name = "DataGridViewTextBoxColumn30"
        DataGridViewTextBoxColumn30.ReadOnly = True
        DataGridViewTextBoxColumn30.Resizable = DataGridViewTriState.[False]
        DataGridViewTextBoxColumn30.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn30.Visible = False
        ' DataGridViewCheckBoxColumn5
        DataGridViewCheckBoxColumn5.ContextMenuStrip = ContextMenuStrip7
        DataGridViewCheckBoxColumn5.DividerWidth = 2
        DataGridViewCheckBoxColumn5.Frozen = True
        DataGridViewCheckBoxColumn5.HeaderText = ""
        DataGridViewCheckBoxColumn5.Name = "DataGridViewCheckBoxColumn5"
        DataGridViewCheckBoxColumn5.Resizable = DataGridViewTriState.[False]
        DataGridViewCheckBoxColumn5.ToolTipText = "Выбор"
        DataGridViewCheckBoxColumn5.Visible = False
        DataGridViewCheckBoxColumn5.Width = 30
        ' DataGridViewTextBoxColumn31
        DataGridViewCellStyle59.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn31.DefaultCellStyle = DataGridViewCellStyle59
        DataGridViewTextBoxColumn31.Frozen = True
        DataGridViewTextBoxColumn31.HeaderText = "Префикс"
        DataGridViewTextBoxColumn31.Name = "DataGridViewTextBoxColumn31"
        DataGridViewTextBoxColumn31.ReadOnly = True
        DataGridViewTextBoxColumn31.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn31.ToolTipText = "Префикс точки"
        DataGridViewTextBoxColumn31.Visible = False
        DataGridViewTextBoxColumn31.Width = 80
        ' DataGridViewTextBoxColumn32
        DataGridViewCellStyle60.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle60.NullValue = Nothing
        DataGridViewTextBoxColumn32.DefaultCellStyle = DataGridViewCellStyle60
        DataGridViewTextBoxColumn32.DividerWidth = 2
        DataGridViewTextBoxColumn32.Frozen = True
        DataGridViewTextBoxColumn32.HeaderText = "№ Точки"
        DataGridViewTextBoxColumn32.Name = "DataGridViewTextBoxColumn32"
        DataGridViewTextBoxColumn32.ReadOnly = True
        DataGridViewTextBoxColumn32.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn32.ToolTipText = "Номер точки"
        DataGridViewTextBoxColumn32.Width = 80
        ' DataGridViewTextBoxColumn33
        DataGridViewCellStyle61.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn33.DefaultCellStyle = DataGridViewCellStyle61
        DataGridViewTextBoxColumn33.HeaderText = "Имя линии"
        DataGridViewTextBoxColumn33.Name = "DataGridViewTextBoxColumn33"
        DataGridViewTextBoxColumn33.ReadOnly = True
        DataGridViewTextBoxColumn33.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn33.ToolTipText = "Имя линии (атрибут)"
        DataGridViewTextBoxColumn33.Width = 200
        ' DataGridViewButtonColumn3
        DataGridViewCellStyle62.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle62.Font = New Font("Times New Roman", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(204))
        DataGridViewCellStyle62.ForeColor = Color.Black
        DataGridViewButtonColumn3.DefaultCellStyle = DataGridViewCellStyle62
        DataGridViewButtonColumn3.HeaderText = "Наименование"
        DataGridViewButtonColumn3.Name = "DataGridViewButtonColumn3"
        DataGridViewButtonColumn3.Resizable = DataGridViewTriState.[True]
        DataGridViewButtonColumn3.Text = "Открыть"
        DataGridViewButtonColumn3.ToolTipText = "Наименование линий/цепей"
        DataGridViewButtonColumn3.UseColumnTextForButtonValue = True
        DataGridViewButtonColumn3.Visible = False
        DataGridViewButtonColumn3.Width = 120
        ' DataGridViewTextBoxColumn34
        DataGridViewCellStyle63.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn34.DefaultCellStyle = DataGridViewCellStyle63
        DataGridViewTextBoxColumn34.HeaderText = "Тип трассы"
        DataGridViewTextBoxColumn34.Name = "DataGridViewTextBoxColumn34"
        DataGridViewTextBoxColumn34.ReadOnly = True
        DataGridViewTextBoxColumn34.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn34.ToolTipText = "Наименование элемента трассы"
        DataGridViewTextBoxColumn34.Width = 150
        ' DataGridViewButtonColumn4
        DataGridViewCellStyle64.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle64.BackColor = Color.White
        DataGridViewCellStyle64.Font = New Font("Times New Roman", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(204))
        DataGridViewCellStyle64.ForeColor = Color.Black
        DataGridViewButtonColumn4.DefaultCellStyle = DataGridViewCellStyle64
        DataGridViewButtonColumn4.HeaderText = "Геометрия"
        DataGridViewButtonColumn4.Name = "DataGridViewButtonColumn4"
        DataGridViewButtonColumn4.Resizable = DataGridViewTriState.[True]
        DataGridViewButtonColumn4.SortMode = DataGridViewColumnSortMode.Automatic
        DataGridViewButtonColumn4.Text = "Открыть"
        DataGridViewButtonColumn4.ToolTipText = "Открыть параметры геометрии элемента трассы"
        DataGridViewButtonColumn4.UseColumnTextForButtonValue = True
        DataGridViewButtonColumn4.Visible = False
        ' DataGridViewTextBoxColumn35
        DataGridViewCellStyle65.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn35.DefaultCellStyle = DataGridViewCellStyle65
        DataGridViewTextBoxColumn35.HeaderText = "L план, м"
        DataGridViewTextBoxColumn35.Name = "DataGridViewTextBoxColumn35"
        DataGridViewTextBoxColumn35.ReadOnly = True
        DataGridViewTextBoxColumn35.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn35.ToolTipText = "Длина трассы по плану, м"
        ' DataGridViewTextBoxColumn36
        DataGridViewCellStyle66.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn36.DefaultCellStyle = DataGridViewCellStyle66
        DataGridViewTextBoxColumn36.HeaderText = "L установ., м"
        DataGridViewTextBoxColumn36.Name = "DataGridViewTextBoxColumn36"
        DataGridViewTextBoxColumn36.ReadOnly = True
        DataGridViewTextBoxColumn36.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn36.ToolTipText = "Установленная длина, м"
        DataGridViewTextBoxColumn36.Width = 120
        ' DataGridViewTextBoxColumn37
        DataGridViewTextBoxColumn37.ContextMenuStrip = ContextMenuStrip6
        DataGridViewCellStyle67.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn37.DefaultCellStyle = DataGridViewCellStyle67
        DataGridViewTextBoxColumn37.HeaderText = "Z (черная), м"
        DataGridViewTextBoxColumn37.Name = "DataGridViewTextBoxColumn37"
        DataGridViewTextBoxColumn37.ReadOnly = True
        DataGridViewTextBoxColumn37.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn37.ToolTipText = "Черная отметка земли, м"
        DataGridViewTextBoxColumn37.Visible = False
        DataGridViewTextBoxColumn37.Width = 110
        ' DataGridViewTextBoxColumn38
        DataGridViewTextBoxColumn38.ContextMenuStrip = ContextMenuStrip6
        DataGridViewCellStyle68.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn38.DefaultCellStyle = DataGridViewCellStyle68
        DataGridViewTextBoxColumn38.HeaderText = "Z (красная), м"
        DataGridViewTextBoxColumn38.Name = "DataGridViewTextBoxColumn38"
        DataGridViewTextBoxColumn38.ReadOnly = True
        DataGridViewTextBoxColumn38.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn38.ToolTipText = "Красная отметка земли, м"
        DataGridViewTextBoxColumn38.Visible = False
        DataGridViewTextBoxColumn38.Width = 120
        ' DataGridViewTextBoxColumn39
        DataGridViewCellStyle69.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn39.DefaultCellStyle = DataGridViewCellStyle69
        DataGridViewTextBoxColumn39.HeaderText = "Начало XY"
        DataGridViewTextBoxColumn39.Name = "DataGridViewTextBoxColumn39"
        DataGridViewTextBoxColumn39.ReadOnly = True
        DataGridViewTextBoxColumn39.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn39.ToolTipText = "Координаты начала участка"
        DataGridViewTextBoxColumn39.Visible = False
        DataGridViewTextBoxColumn39.Width = 180
        ' DataGridViewTextBoxColumn40
        DataGridViewCellStyle70.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn40.DefaultCellStyle = DataGridViewCellStyle70
        DataGridViewTextBoxColumn40.HeaderText = "Конец XY"
        DataGridViewTextBoxColumn40.Name = "DataGridViewTextBoxColumn40"
        DataGridViewTextBoxColumn40.ReadOnly = True
        DataGridViewTextBoxColumn40.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn40.ToolTipText = "Координаты конца участка"
        DataGridViewTextBoxColumn40.Visible = False
        DataGridViewTextBoxColumn40.Width = 180
        ' DataGridViewTextBoxColumn41
        DataGridViewCellStyle71.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle71.WrapMode = DataGridViewTriState.[True]
        DataGridViewTextBoxColumn41.DefaultCellStyle = DataGridViewCellStyle71
        DataGridViewTextBoxColumn41.HeaderText = "Выноска"
        DataGridViewTextBoxColumn41.Name = "DataGridViewTextBoxColumn41"
        DataGridViewTextBoxColumn41.ReadOnly = True
        DataGridViewTextBoxColumn41.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn41.ToolTipText = "Наименование закрытого перехода/муфты/трубы (выноска)"
        DataGridViewTextBoxColumn41.Width = 300
        ' DataGridViewCheckBoxColumn6
        DataGridViewCheckBoxColumn6.HeaderText = "Колодец"
        DataGridViewCheckBoxColumn6.Name = "DataGridViewCheckBoxColumn6"
        DataGridViewCheckBoxColumn6.Resizable = DataGridViewTriState.[True]
        DataGridViewCheckBoxColumn6.ToolTipText = "Наличие колодца транспозиции"
        DataGridViewCheckBoxColumn6.Visible = False
        DataGridViewCheckBoxColumn6.Width = 80
        ' DataGridViewTextBoxColumn42
        DataGridViewCellStyle72.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn42.DefaultCellStyle = DataGridViewCellStyle72
        DataGridViewTextBoxColumn42.HeaderText = "Lдоп, м"
        DataGridViewTextBoxColumn42.Name = "DataGridViewTextBoxColumn42"
        DataGridViewTextBoxColumn42.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn42.ToolTipText = "Дополнительная длина (конструкции), м"
        DataGridViewTextBoxColumn42.Visible = False
        DataGridViewTextBoxColumn42.Width = 70
        ' DataGridViewTextBoxColumn43
        DataGridViewTextBoxColumn43.HeaderText = "ГеометрияСВ"
        DataGridViewTextBoxColumn43.Name = "DataGridViewTextBoxColumn43"
        DataGridViewTextBoxColumn43.ToolTipText = "Геометрия свойства"
        DataGridViewTextBoxColumn43.Visible = False
        ' DataGridViewTextBoxColumn44
        DataGridViewTextBoxColumn44.HeaderText = "Наименование"
        DataGridViewTextBoxColumn44.Name = "DataGridViewTextBoxColumn44"
        DataGridViewTextBoxColumn44.Visible = False
        ' DataGridViewTextBoxColumn45
        DataGridViewCellStyle73.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle73.ForeColor = Color.DarkRed
        DataGridViewTextBoxColumn45.DefaultCellStyle = DataGridViewCellStyle73
        DataGridViewTextBoxColumn45.HeaderText = "МУФТА"
        DataGridViewTextBoxColumn45.Name = "DataGridViewTextBoxColumn45"
        DataGridViewTextBoxColumn45.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn45.ToolTipText = "Место вставки трубы"
        DataGridViewTextBoxColumn45.Visible = False
        ' DataGridViewImageColumn4
        DataGridViewCellStyle74.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle74.BackColor = Color.FromArgb(CByte(224), CByte(224), CByte(224))
        DataGridViewCellStyle74.NullValue = Nothing
        DataGridViewImageColumn4.DefaultCellStyle = DataGridViewCellStyle74
        DataGridViewImageColumn4.HeaderText = ""
        DataGridViewImageColumn4.Image = CType(resources.GetObject("DataGridViewImageColumn4.Image"), Image)
        DataGridViewImageColumn4.ImageLayout = DataGridViewImageCellLayout.Zoom
        DataGridViewImageColumn4.Name = "DataGridViewImageColumn4"
        DataGridViewImageColumn4.Resizable = DataGridViewTriState.[False]
        DataGridViewImageColumn4.ToolTipText = "Удалить"
        DataGridViewImageColumn4.Width = 30
        ' DataGridViewImageColumn5
        DataGridViewCellStyle75.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle75.BackColor = Color.FromArgb(CByte(224), CByte(224), CByte(224))
        DataGridViewCellStyle75.NullValue = Nothing
        DataGridViewImageColumn5.DefaultCellStyle = DataGridViewCellStyle75
        DataGridViewImageColumn5.HeaderText = ""
        DataGridViewImageColumn5.Image = CType(resources.GetObject("DataGridViewImageColumn5.Image"), Image)
        DataGridViewImageColumn5.ImageLayout = DataGridViewImageCellLayout.Zoom
        DataGridViewImageColumn5.Name = "DataGridViewImageColumn5"
        DataGridViewImageColumn5.Resizable = DataGridViewTriState.[False]
        DataGridViewImageColumn5.ToolTipText = "Обновить"
        DataGridViewImageColumn5.Width = 30
        ' DataGridViewImageColumn6
        DataGridViewCellStyle76.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle76.BackColor = Color.FromArgb(CByte(224), CByte(224), CByte(224))
        DataGridViewCellStyle76.NullValue = Nothing
        DataGridViewImageColumn6.DefaultCellStyle = DataGridViewCellStyle76
        DataGridViewImageColumn6.HeaderText = ""
        DataGridViewImageColumn6.Image = CType(resources.GetObject("DataGridViewImageColumn6.Image"), Image)
        DataGridViewImageColumn6.ImageLayout = DataGridViewImageCellLayout.Zoom
        DataGridViewImageColumn6.Name = "DataGridViewImageColumn6"
        DataGridViewImageColumn6.Resizable = DataGridViewTriState.[False]
        DataGridViewImageColumn6.ToolTipText = "Показать элемент трассы"
        DataGridViewImageColumn6.Width = 30
        ' DataGridViewTextBoxColumn46
        DataGridViewTextBoxColumn46.HeaderText = "Выноска муфты"
        DataGridViewTextBoxColumn46.Name = "DataGridViewTextBoxColumn46"
        DataGridViewTextBoxColumn46.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn46.Visible = False
        ' DataGridViewTextBoxColumn47
        DataGridViewTextBoxColumn47.HeaderText = "Ответвление1"
        DataGridViewTextBoxColumn47.Name = "DataGridViewTextBoxColumn47"
        DataGridViewTextBoxColumn47.Visible = False
        ' DataGridViewTextBoxColumn48
        DataGridViewTextBoxColumn48.HeaderText = "Дополнение1"
        DataGridViewTextBoxColumn48.Name = "DataGridViewTextBoxColumn48"
        DataGridViewTextBoxColumn48.Visible = False
        ' DataGridViewTextBoxColumn49
        DataGridViewTextBoxColumn49.HeaderText = "Магистраль"
        DataGridViewTextBoxColumn49.Name = "DataGridViewTextBoxColumn49"
        DataGridViewTextBoxColumn49.Visible = False
        ' DataGridViewTextBoxColumn50
        DataGridViewTextBoxColumn50.HeaderText = "Видимость"
        DataGridViewTextBoxColumn50.Name = "DataGridViewTextBoxColumn50"
        DataGridViewTextBoxColumn50.Visible = False
        ' DataGridViewTextBoxColumn51
        DataGridViewTextBoxColumn51.HeaderText = "Column23"
        DataGridViewTextBoxColumn51.Name = "DataGridViewTextBoxColumn51"
        DataGridViewTextBoxColumn51.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn51.Visible = False
        ' DataGridViewTextBoxColumn52
        DataGridViewTextBoxColumn52.HeaderText = "Column24"
        DataGridViewTextBoxColumn52.Name = "DataGridViewTextBoxColumn52"
        DataGridViewTextBoxColumn52.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn52.Visible = False
        ' DataGridViewCheckBoxColumn7
        DataGridViewCheckBoxColumn7.HeaderText = "Разрядник"
        DataGridViewCheckBoxColumn7.Name = "DataGridViewCheckBoxColumn7"
        DataGridViewCheckBoxColumn7.Resizable = DataGridViewTriState.[True]
        DataGridViewCheckBoxColumn7.ToolTipText = "Разрядник и пр..."
        DataGridViewCheckBoxColumn7.Visible = False
        ' DataGridView3
        DataGridView3.AllowUserToAddRows = False
        DataGridView3.AllowUserToDeleteRows = False
        DataGridView3.AllowUserToResizeRows = False
        DataGridView3.BackgroundColor = Color.White
        DataGridView3.BorderStyle = BorderStyle.Fixed3D
        DataGridView3.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle77.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle77.BackColor = Color.DarkGreen
        DataGridViewCellStyle77.Font = New Font("Times New Roman", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(204))
        DataGridViewCellStyle77.ForeColor = Color.White
        DataGridViewCellStyle77.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle77.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle77.WrapMode = DataGridViewTriState.[False]
        DataGridView3.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle77
        DataGridView3.ColumnHeadersHeight = 25
        DataGridView3.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridView3.Columns.AddRange(New DataGridViewColumn() {Column29, Column11, DataGridViewTextBoxColumn29, Column10, Column28})
        DataGridViewCellStyle78.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle78.BackColor = Color.White
        DataGridViewCellStyle78.Font = New Font("Times New Roman", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(204))
        DataGridViewCellStyle78.ForeColor = Color.Black
        DataGridViewCellStyle78.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle78.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle78.WrapMode = DataGridViewTriState.[False]
        DataGridView3.DefaultCellStyle = DataGridViewCellStyle78
        DataGridView3.Dock = DockStyle.Fill
        DataGridView3.EnableHeadersVisualStyles = False
        DataGridView3.GridColor = Color.Black
        DataGridView3.Location = New Point(205, 0)
        DataGridView3.Name = "DataGridView3"
        DataGridView3.RowHeadersVisible = False
        DataGridView3.RowHeadersWidth = 10
        DataGridView3.Size = New Size(1008, 162)
        DataGridView3.TabIndex = 24
        DataGridView3.Visible = False
        ' Column29
        DataGridViewCellStyle79.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle79.BackColor = Color.Green
        DataGridViewCellStyle79.ForeColor = Color.White
        Column29.DefaultCellStyle = DataGridViewCellStyle79
        Column29.Frozen = True
        Column29.HeaderText = ""
        Column29.Name = "Column29"
        Column29.ReadOnly = True
        Column29.Resizable = DataGridViewTriState.[False]
        Column29.SortMode = DataGridViewColumnSortMode.NotSortable
        Column29.Width = 200
        ' Column11
        Column11.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle80.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle80.BackColor = Color.FromArgb(CByte(192), CByte(255), CByte(192))
        DataGridViewCellStyle80.ForeColor = Color.Black
        Column11.DefaultCellStyle = DataGridViewCellStyle80
        Column11.HeaderText = "ПЛАН"
        Column11.Name = "Column11"
        Column11.SortMode = DataGridViewColumnSortMode.NotSortable
        Column11.Width = 150
        ' DataGridViewTextBoxColumn29
        DataGridViewTextBoxColumn29.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle81.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle81.BackColor = Color.FromArgb(CByte(255), CByte(192), CByte(192))
        DataGridViewCellStyle81.ForeColor = Color.Black
        DataGridViewCellStyle81.NullValue = Nothing
        DataGridViewTextBoxColumn29.DefaultCellStyle = DataGridViewCellStyle81
        DataGridViewTextBoxColumn29.DividerWidth = 5
        DataGridViewTextBoxColumn29.HeaderText = "М-1"
        DataGridViewTextBoxColumn29.Name = "DataGridViewTextBoxColumn29"
        DataGridViewTextBoxColumn29.Resizable = DataGridViewTriState.[False]
        DataGridViewTextBoxColumn29.SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn29.ToolTipText = "Номер муфты"
        DataGridViewTextBoxColumn29.Width = 150
        ' Column10
        Column10.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle82.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle82.BackColor = Color.FromArgb(CByte(255), CByte(192), CByte(192))
        DataGridViewCellStyle82.ForeColor = Color.Black
        Column10.DefaultCellStyle = DataGridViewCellStyle82
        Column10.HeaderText = "(т. №23)"
        Column10.Name = "Column10"
        Column10.SortMode = DataGridViewColumnSortMode.NotSortable
        Column10.Width = 150
        ' Column28
        Column28.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle83.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle83.BackColor = Color.FromArgb(CByte(192), CByte(255), CByte(192))
        DataGridViewCellStyle83.ForeColor = Color.Black
        Column28.DefaultCellStyle = DataGridViewCellStyle83
        Column28.HeaderText = "ПЛАН"
        Column28.Name = "Column28"
        Column28.Resizable = DataGridViewTriState.[False]
        Column28.SortMode = DataGridViewColumnSortMode.NotSortable
        Column28.Width = 150
        ' Button1
        Button1.BackColor = Color.DarkGreen
        Button1.BackgroundImage = CType(resources.GetObject("Button1.BackgroundImage"), Image)
        Button1.BackgroundImageLayout = ImageLayout.Zoom
        Button1.Dock = DockStyle.Left
        Button1.Location = New Point(175, 0)
        Button1.Name = "Button1"
        Button1.Size = New Size(30, 162)
        Button1.TabIndex = 23
        Button1.UseVisualStyleBackColor = False
        ' Panel3
        Panel3.BackColor = Color.DarkGreen
        Panel3.Controls.Add(TableLayoutPanel1)
        Panel3.Controls.Add(Button4)
        Panel3.Controls.Add(Button5)
        Panel3.Controls.Add(Button2)
        Panel3.Controls.Add(Button3)
        Panel3.Dock = DockStyle.Left
        Panel3.Location = New Point(0, 0)
        Panel3.Name = "Panel3"
        Panel3.Size = New Size(175, 162)
        Panel3.TabIndex = 21
        ' TableLayoutPanel1
        TableLayoutPanel1.ColumnCount = 1
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100F))
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 20F))
        TableLayoutPanel1.Controls.Add(TableLayoutPanel3, 0, 2)
        TableLayoutPanel1.Controls.Add(TableLayoutPanel2, 0, 1)
        TableLayoutPanel1.Controls.Add(Label4, 0, 0)
        TableLayoutPanel1.Dock = DockStyle.Fill
        TableLayoutPanel1.Location = New Point(0, 23)
        TableLayoutPanel1.Margin = New Padding(0)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 3
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Percent, 33.3333321F))
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Percent, 33.3333321F))
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Percent, 33.3333321F))
        TableLayoutPanel1.Size = New Size(175, 70)
        TableLayoutPanel1.TabIndex = 122
        ' TableLayoutPanel3
        TableLayoutPanel3.ColumnCount = 2
        TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 75F))
        TableLayoutPanel3.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 25F))
        TableLayoutPanel3.Controls.Add(TextBox5, 1, 0)
        TableLayoutPanel3.Controls.Add(Label8, 0, 0)
        TableLayoutPanel3.Dock = DockStyle.Fill
        TableLayoutPanel3.Location = New Point(0, 46)
        TableLayoutPanel3.Margin = New Padding(0)
        TableLayoutPanel3.Name = "TableLayoutPanel3"
        TableLayoutPanel3.RowCount = 1
        TableLayoutPanel3.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        TableLayoutPanel3.Size = New Size(175, 24)
        TableLayoutPanel3.TabIndex = 121
        ' TextBox5
        TextBox5.BackColor = Color.White
        TextBox5.Dock = DockStyle.Fill
        TextBox5.Font = New Font("Times New Roman", 9F, FontStyle.Bold Or FontStyle.Italic, GraphicsUnit.Point, CByte(204))
        TextBox5.ForeColor = Color.Black
        TextBox5.Location = New Point(131, 1)
        TextBox5.Margin = New Padding(0, 1, 0, 0)
        TextBox5.MaximumSize = New Size(100, 25)
        TextBox5.Name = "TextBox5"
        TextBox5.Size = New Size(44, 21)
        TextBox5.TabIndex = 120
        TextBox5.Text = "3"
        TextBox5.TextAlign = HorizontalAlignment.Center
        ' Label8
        Label8.AutoSize = True
        Label8.Dock = DockStyle.Fill
        Label8.Font = New Font("Times New Roman", 11.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(204))
        Label8.ForeColor = Color.White
        Label8.Location = New Point(1, 1)
        Label8.Margin = New Padding(1)
        Label8.Name = "Label8"
        Label8.Padding = New Padding(5, 0, 0, 0)
        Label8.Size = New Size(129, 22)
        Label8.TabIndex = 119
        Label8.Text = "3. N фаз, шт:"
        Label8.TextAlign = ContentAlignment.MiddleLeft
        ' TableLayoutPanel2
        TableLayoutPanel2.ColumnCount = 4
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 20.5714283F))
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 28.5714283F))
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 25F))
        TableLayoutPanel2.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 25F))
        TableLayoutPanel2.Controls.Add(TextBox4, 3, 0)
        TableLayoutPanel2.Controls.Add(Label7, 2, 0)
        TableLayoutPanel2.Controls.Add(Label5, 0, 0)
        TableLayoutPanel2.Controls.Add(TextBox3, 1, 0)
        TableLayoutPanel2.Dock = DockStyle.Fill
        TableLayoutPanel2.Location = New Point(0, 23)
        TableLayoutPanel2.Margin = New Padding(0)
        TableLayoutPanel2.Name = "TableLayoutPanel2"
        TableLayoutPanel2.RowCount = 1
        TableLayoutPanel2.RowStyles.Add(New RowStyle(SizeType.Percent, 100F))
        TableLayoutPanel2.RowStyles.Add(New RowStyle(SizeType.Absolute, 23F))
        TableLayoutPanel2.Size = New Size(175, 23)
        TableLayoutPanel2.TabIndex = 121
        ' TextBox4
        TextBox4.BackColor = Color.White
        TextBox4.Dock = DockStyle.Fill
        TextBox4.Font = New Font("Times New Roman", 9F, FontStyle.Bold Or FontStyle.Italic, GraphicsUnit.Point, CByte(204))
        TextBox4.ForeColor = Color.Black
        TextBox4.Location = New Point(130, 0)
        TextBox4.Margin = New Padding(0)
        TextBox4.Name = "TextBox4"
        TextBox4.Size = New Size(45, 21)
        TextBox4.TabIndex = 118
        TextBox4.Text = "15"
        TextBox4.TextAlign = HorizontalAlignment.Center
        ' Label7
        Label7.AutoSize = True
        Label7.Dock = DockStyle.Fill
        Label7.Font = New Font("Times New Roman", 11.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(204))
        Label7.ForeColor = Color.White
        Label7.Location = New Point(87, 1)
        Label7.Margin = New Padding(1)
        Label7.Name = "Label7"
        Label7.Size = New Size(42, 21)
        Label7.TabIndex = 117
        Label7.Text = "* L +"
        Label7.TextAlign = ContentAlignment.MiddleCenter
        ' Label5
        Label5.AutoSize = True
        Label5.BackColor = Color.DarkGreen
        Label5.Dock = DockStyle.Left
        Label5.Font = New Font("Times New Roman", 11.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(204))
        Label5.ForeColor = Color.White
        Label5.Location = New Point(1, 1)
        Label5.Margin = New Padding(1)
        Label5.Name = "Label5"
        Label5.Size = New Size(17, 21)
        Label5.TabIndex = 116
        Label5.Text = "="
        Label5.TextAlign = ContentAlignment.MiddleLeft
        ' TextBox3
        TextBox3.BackColor = Color.White
        TextBox3.Font = New Font("Times New Roman", 9.75F, FontStyle.Bold Or FontStyle.Italic, GraphicsUnit.Point, CByte(204))
        TextBox3.ForeColor = Color.Black
        TextBox3.Location = New Point(36, 0)
        TextBox3.Margin = New Padding(0)
        TextBox3.MaximumSize = New Size(100, 25)
        TextBox3.Name = "TextBox3"
        TextBox3.Size = New Size(50, 22)
        TextBox3.TabIndex = 115
        TextBox3.Text = "1,05"
        TextBox3.TextAlign = HorizontalAlignment.Center
        ' Label4
        Label4.AutoSize = True
        Label4.Dock = DockStyle.Left
        Label4.Font = New Font("Times New Roman", 11.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(204))
        Label4.ForeColor = Color.White
        Label4.Location = New Point(1, 1)
        Label4.Margin = New Padding(1)
        Label4.Name = "Label4"
        Label4.Padding = New Padding(5, 0, 0, 0)
        Label4.Size = New Size(158, 21)
        Label4.TabIndex = 114
        Label4.Text = "2. Заказная длина, м:"
        Label4.TextAlign = ContentAlignment.MiddleLeft
        ' Button4
        Button4.Dock = DockStyle.Bottom
        Button4.Font = New Font("Times New Roman", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(204))
        Button4.Location = New Point(0, 93)
        Button4.Name = "Button4"
        Button4.Size = New Size(175, 23)
        Button4.TabIndex = 121
        Button4.Text = "4. ЗАКАЗНАЯ ДЛИНА"
        Button4.UseVisualStyleBackColor = True
        ' Button5
        Button5.Dock = DockStyle.Bottom
        Button5.Font = New Font("Times New Roman", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(204))
        Button5.Location = New Point(0, 116)
        Button5.Name = "Button5"
        Button5.Size = New Size(175, 23)
        Button5.TabIndex = 122
        Button5.Text = "5. ПРИМЕНИТЬ"
        Button5.UseVisualStyleBackColor = True
        ' Button2
        Button2.Dock = DockStyle.Top
        Button2.Font = New Font("Times New Roman", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(204))
        Button2.Location = New Point(0, 0)
        Button2.Name = "Button2"
        Button2.Size = New Size(175, 23)
        Button2.TabIndex = 113
        Button2.Text = "1. ДЛИНА ПО ПЛАНУ"
        Button2.UseVisualStyleBackColor = True
        ' Button3
        Button3.Dock = DockStyle.Bottom
        Button3.Font = New Font("Times New Roman", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(204))
        Button3.Location = New Point(0, 139)
        Button3.Name = "Button3"
        Button3.Size = New Size(175, 23)
        Button3.TabIndex = 112
        Button3.Text = "6. СОХРАНИТЬ"
        Button3.UseVisualStyleBackColor = True
        ' ToolStrip3
        ToolStrip3.AutoSize = False
        ToolStrip3.BackColor = Color.FromArgb(CByte(0), CByte(SWP_SHOWWINDOW), CByte(0))
        ToolStrip3.Dock = DockStyle.Bottom
        ToolStrip3.GripStyle = ToolStripGripStyle.Hidden
        ToolStrip3.Items.AddRange(New ToolStripItem() {ToolStripLabel2, ToolStripButton13, ToolStripSeparator5, ToolStripLabel3, ToolStripButton7, ToolStripButton8, ToolStripButton14, ToolStripSeparator4, ToolStripLabel1, ToolStripButton9, ToolStripButton10, ToolStripButton12, ToolStripButton11, ToolStripSeparator6, ToolStripLabel4, ToolStripButton16, ToolStripButton18, ToolStripButton19, ToolStripProgressBar1, ToolStripButton15})
        ToolStrip3.Location = New Point(0, 503)
        ToolStrip3.Name = "ToolStrip3"
        ToolStrip3.Size = New Size(1217, 30)
        ToolStrip3.TabIndex = 6
        ToolStrip3.Text = "ToolStrip4"
        ' ToolStripLabel2
        ToolStripLabel2.Font = New Font("Times New Roman", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(204))
        ToolStripLabel2.ForeColor = Color.White
        ToolStripLabel2.Name = "ToolStripLabel2"
        ToolStripLabel2.Size = New Size(97, 27)
        ToolStripLabel2.Text = "Обновление:"
        ' ToolStripButton13
        ToolStripButton13.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripButton13.Image = CType(resources.GetObject("ToolStripButton13.Image"), Image)
        ToolStripButton13.ImageTransparentColor = Color.Magenta
        ToolStripButton13.Name = "ToolStripButton13"
        ToolStripButton13.Size = New Size(23, 27)
        ToolStripButton13.Text = "Обновление таблицы"
        ' ToolStripSeparator5
        ToolStripSeparator5.Margin = New Padding(2, 0, 2, 0)
        ToolStripSeparator5.Name = "ToolStripSeparator5"
        ToolStripSeparator5.Size = New Size(6, 30)
        ' ToolStripLabel3
        ToolStripLabel3.Font = New Font("Times New Roman", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(204))
        ToolStripLabel3.ForeColor = Color.White
        ToolStripLabel3.Name = "ToolStripLabel3"
        ToolStripLabel3.Size = New Size(120, 27)
        ToolStripLabel3.Text = "Дополнительно:"
        ' ToolStripButton7
        ToolStripButton7.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripButton7.Image = CType(resources.GetObject("ToolStripButton7.Image"), Image)
        ToolStripButton7.ImageTransparentColor = Color.Magenta
        ToolStripButton7.Name = "ToolStripButton7"
        ToolStripButton7.Size = New Size(23, 27)
        ToolStripButton7.Text = "Показать элемент КЛ"
        ' ToolStripButton8
        ToolStripButton8.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripButton8.Image = CType(resources.GetObject("ToolStripButton8.Image"), Image)
        ToolStripButton8.ImageTransparentColor = Color.Magenta
        ToolStripButton8.Name = "ToolStripButton8"
        ToolStripButton8.Size = New Size(23, 27)
        ToolStripButton8.Text = "Выбрать элементы КЛ"
        ' ToolStripButton14
        ToolStripButton14.BackColor = Color.FromArgb(CByte(0), CByte(SWP_SHOWWINDOW), CByte(0))
        ToolStripButton14.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripButton14.Image = CType(resources.GetObject("ToolStripButton14.Image"), Image)
        ToolStripButton14.ImageTransparentColor = Color.Magenta
        ToolStripButton14.Name = "ToolStripButton14"
        ToolStripButton14.Size = New Size(23, 27)
        ToolStripButton14.Text = "Длина трассы КЛ"
        ' ToolStripSeparator4
        ToolStripSeparator4.Margin = New Padding(2, 0, 2, 0)
        ToolStripSeparator4.Name = "ToolStripSeparator4"
        ToolStripSeparator4.Size = New Size(6, 30)
        ' ToolStripLabel1
        ToolStripLabel1.Font = New Font("Times New Roman", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(204))
        ToolStripLabel1.ForeColor = Color.White
        ToolStripLabel1.Name = "ToolStripLabel1"
        ToolStripLabel1.Size = New Size(114, 27)
        ToolStripLabel1.Text = "Корректировка:"
        ' ToolStripButton9
        ToolStripButton9.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripButton9.Image = CType(resources.GetObject("ToolStripButton9.Image"), Image)
        ToolStripButton9.ImageTransparentColor = Color.Magenta
        ToolStripButton9.Name = "ToolStripButton9"
        ToolStripButton9.Size = New Size(23, 27)
        ToolStripButton9.Text = "Переместить строку ВНИЗ"
        ' ToolStripButton10
        ToolStripButton10.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripButton10.Image = CType(resources.GetObject("ToolStripButton10.Image"), Image)
        ToolStripButton10.ImageTransparentColor = Color.Magenta
        ToolStripButton10.Name = "ToolStripButton10"
        ToolStripButton10.Size = New Size(23, 27)
        ToolStripButton10.Text = "Переместить строку ВВЕРХ"
        ' ToolStripButton12
        ToolStripButton12.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripButton12.DropDownItems.AddRange(New ToolStripItem() {ToolStripMenuItem16, ToolStripMenuItem17})
        ToolStripButton12.Image = CType(resources.GetObject("ToolStripButton12.Image"), Image)
        ToolStripButton12.ImageTransparentColor = Color.Magenta
        ToolStripButton12.Name = "ToolStripButton12"
        ToolStripButton12.Size = New Size(32, 27)
        ToolStripButton12.Text = "Сортировать по возрастанию"
        ' ToolStripMenuItem16
        ToolStripMenuItem16.BackColor = Color.Green
        ToolStripMenuItem16.ForeColor = Color.White
        ToolStripMenuItem16.Image = CType(resources.GetObject("ToolStripMenuItem16.Image"), Image)
        ToolStripMenuItem16.Name = "ToolStripMenuItem16"
        ToolStripMenuItem16.Size = New Size(266, 22)
        ToolStripMenuItem16.Text = "1. Отсортировать по номеру точки"
        ' ToolStripMenuItem17
        ToolStripMenuItem17.BackColor = Color.FromArgb(CByte(192), CByte(255), CByte(192))
        ToolStripMenuItem17.Image = CType(resources.GetObject("ToolStripMenuItem17.Image"), Image)
        ToolStripMenuItem17.Name = "ToolStripMenuItem17"
        ToolStripMenuItem17.Size = New Size(266, 22)
        ToolStripMenuItem17.Text = "2. Отсортировать по координатам"
        ' ToolStripButton11
        ToolStripButton11.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripButton11.Image = CType(resources.GetObject("ToolStripButton11.Image"), Image)
        ToolStripButton11.ImageTransparentColor = Color.Magenta
        ToolStripButton11.Name = "ToolStripButton11"
        ToolStripButton11.Size = New Size(23, 27)
        ToolStripButton11.Text = "Удалить элемент трассы (в плане)"
        ' ToolStripSeparator6
        ToolStripSeparator6.Margin = New Padding(2, 0, 2, 0)
        ToolStripSeparator6.Name = "ToolStripSeparator6"
        ToolStripSeparator6.Size = New Size(6, 30)
        ' ToolStripLabel4
        ToolStripLabel4.Font = New Font("Times New Roman", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(204))
        ToolStripLabel4.ForeColor = Color.White
        ToolStripLabel4.Name = "ToolStripLabel4"
        ToolStripLabel4.Size = New Size(60, 27)
        ToolStripLabel4.Text = "Муфты:"
        ' ToolStripButton16
        ToolStripButton16.BackColor = Color.FromArgb(CByte(0), CByte(SWP_SHOWWINDOW), CByte(0))
        ToolStripButton16.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripButton16.Image = CType(resources.GetObject("ToolStripButton16.Image"), Image)
        ToolStripButton16.ImageTransparentColor = Color.Magenta
        ToolStripButton16.Name = "ToolStripButton16"
        ToolStripButton16.Size = New Size(23, 27)
        ToolStripButton16.Text = "Расстановка транспозиционных муфт"
        ' ToolStripButton18
        ToolStripButton18.BackColor = Color.FromArgb(CByte(0), CByte(SWP_SHOWWINDOW), CByte(0))
        ToolStripButton18.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripButton18.Image = CType(resources.GetObject("ToolStripButton18.Image"), Image)
        ToolStripButton18.ImageTransparentColor = Color.Magenta
        ToolStripButton18.Name = "ToolStripButton18"
        ToolStripButton18.Size = New Size(23, 27)
        ToolStripButton18.Text = "Расстановка соединительных муфт"
        ' ToolStripButton19
        ToolStripButton19.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripButton19.Image = CType(resources.GetObject("ToolStripButton19.Image"), Image)
        ToolStripButton19.ImageTransparentColor = Color.Magenta
        ToolStripButton19.Name = "ToolStripButton19"
        ToolStripButton19.Size = New Size(23, 27)
        ToolStripButton19.Text = "Редактор выноски МУФТЫ"
        ' ToolStripProgressBar1
        ToolStripProgressBar1.Alignment = ToolStripItemAlignment.Right
        ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        ToolStripProgressBar1.Size = New Size(300, 27)
        ToolStripProgressBar1.Visible = False
        ' ToolStripButton15
        ToolStripButton15.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripButton15.Image = CType(resources.GetObject("ToolStripButton15.Image"), Image)
        ToolStripButton15.ImageTransparentColor = Color.Magenta
        ToolStripButton15.Name = "ToolStripButton15"
        ToolStripButton15.Size = New Size(23, 27)
        ToolStripButton15.Text = "Предварительная расстановка муфт!"
        ' ToolStrip2
        ToolStrip2.AutoSize = False
        ToolStrip2.BackColor = Color.FromArgb(CByte(0), CByte(SWP_SHOWWINDOW), CByte(0))
        ToolStrip2.GripStyle = ToolStripGripStyle.Hidden
        ToolStrip2.Items.AddRange(New ToolStripItem() {ToolStripButton20, ToolStripButton21, ToolStripButton6, ToolStripSeparator1, ToolStripButton3, ToolStripSeparator2, ToolStripButton4, ToolStripSeparator3, ToolStripButton5, ToolStripSeparator7, ToolStripSplitButton1, ToolStripSeparator8})
        ToolStrip2.Location = New Point(0, 0)
        ToolStrip2.Name = "ToolStrip2"
        ToolStrip2.Size = New Size(1217, 30)
        ToolStrip2.TabIndex = 5
        ToolStrip2.Text = "ToolStrip4"
        ' ToolStripButton20
        ToolStripButton20.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripButton20.Image = CType(resources.GetObject("ToolStripButton20.Image"), Image)
        ToolStripButton20.ImageTransparentColor = Color.Magenta
        ToolStripButton20.Name = "ToolStripButton20"
        ToolStripButton20.Size = New Size(23, 27)
        ToolStripButton20.Text = "Показать/спрятать фильтры строк!"
        ' ToolStripButton21
        ToolStripButton21.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripButton21.Image = CType(resources.GetObject("ToolStripButton21.Image"), Image)
        ToolStripButton21.ImageTransparentColor = Color.Magenta
        ToolStripButton21.Name = "ToolStripButton21"
        ToolStripButton21.Size = New Size(23, 27)
        ToolStripButton21.Text = "Расположение окна внизу экрана!"
        ' ToolStripButton6
        ToolStripButton6.AutoSize = False
        ToolStripButton6.BackColor = Color.FromArgb(CByte(192), CByte(255), CByte(192))
        ToolStripButton6.ForeColor = Color.Black
        ToolStripButton6.ImageTransparentColor = Color.Magenta
        ToolStripButton6.Margin = New Padding(2, 1, 0, 2)
        ToolStripButton6.Name = "ToolStripButton6"
        ToolStripButton6.Size = New Size(120, 22)
        ToolStripButton6.Text = "ПОКАЗАТЬ ВСЁ"
        ' ToolStripSeparator1
        ToolStripSeparator1.Margin = New Padding(2, 0, 2, 0)
        ToolStripSeparator1.Name = "ToolStripSeparator1"
        ToolStripSeparator1.Size = New Size(6, 30)
        ' ToolStripButton3
        ToolStripButton3.AutoSize = False
        ToolStripButton3.BackColor = Color.FromArgb(CByte(192), CByte(255), CByte(192))
        ToolStripButton3.ForeColor = Color.Black
        ToolStripButton3.ImageTransparentColor = Color.Magenta
        ToolStripButton3.Margin = New Padding(2, 1, 0, 2)
        ToolStripButton3.Name = "ToolStripButton3"
        ToolStripButton3.Size = New Size(120, 22)
        ToolStripButton3.Text = "СВОЙСТВА ЛИНИИ"
        ' ToolStripSeparator2
        ToolStripSeparator2.Margin = New Padding(2, 0, 2, 0)
        ToolStripSeparator2.Name = "ToolStripSeparator2"
        ToolStripSeparator2.Size = New Size(6, 30)
        ' ToolStripButton4
        ToolStripButton4.AutoSize = False
        ToolStripButton4.BackColor = Color.FromArgb(CByte(192), CByte(255), CByte(192))
        ToolStripButton4.ForeColor = Color.Black
        ToolStripButton4.ImageTransparentColor = Color.Magenta
        ToolStripButton4.Margin = New Padding(2, 1, 0, 2)
        ToolStripButton4.Name = "ToolStripButton4"
        ToolStripButton4.Size = New Size(120, 22)
        ToolStripButton4.Text = "ГЕОМЕТРИЯ"
        ' ToolStripSeparator3
        ToolStripSeparator3.Margin = New Padding(2, 0, 2, 0)
        ToolStripSeparator3.Name = "ToolStripSeparator3"
        ToolStripSeparator3.Size = New Size(6, 30)
        ' ToolStripButton5
        ToolStripButton5.AutoSize = False
        ToolStripButton5.BackColor = Color.FromArgb(CByte(255), CByte(192), CByte(192))
        ToolStripButton5.ForeColor = Color.Black
        ToolStripButton5.ImageTransparentColor = Color.Magenta
        ToolStripButton5.Margin = New Padding(2, 1, 0, 2)
        ToolStripButton5.Name = "ToolStripButton5"
        ToolStripButton5.Size = New Size(120, 22)
        ToolStripButton5.Text = "РАСЧЕТ МУФТ"
        ' ToolStripSeparator7
        ToolStripSeparator7.Margin = New Padding(2, 0, 2, 0)
        ToolStripSeparator7.Name = "ToolStripSeparator7"
        ToolStripSeparator7.Size = New Size(6, 30)
        ' ToolStripSplitButton1
        ToolStripSplitButton1.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripSplitButton1.DropDownItems.AddRange(New ToolStripItem() {ToolStripMenuItem18, ToolStripMenuItem19, ToolStripMenuItem20, ToolStripMenuItem21, ToolStripMenuItem22, ToolStripMenuItem23, ToolStripMenuItem24, ToolStripMenuItem25, ToolStripMenuItem26, ToolStripMenuItem27, ToolStripMenuItem28, ToolStripMenuItem29, ToolStripMenuItem30, ToolStripMenuItem31, ToolStripMenuItem32})
        ToolStripSplitButton1.Image = CType(resources.GetObject("ToolStripSplitButton1.Image"), Image)
        ToolStripSplitButton1.ImageTransparentColor = Color.Magenta
        ToolStripSplitButton1.Name = "ToolStripSplitButton1"
        ToolStripSplitButton1.Size = New Size(32, 27)
        ToolStripSplitButton1.Text = "Фильтр столбцов"
        ' ToolStripMenuItem18
        ToolStripMenuItem18.BackColor = Color.FromArgb(CByte(192), CByte(255), CByte(192))
        ToolStripMenuItem18.CheckOnClick = True
        ToolStripMenuItem18.ForeColor = Color.Black
        ToolStripMenuItem18.Name = "ToolStripMenuItem18"
        ToolStripMenuItem18.Size = New Size(209, 22)
        ToolStripMenuItem18.Text = "Столбец-Префикс"
        ' ToolStripMenuItem19
        ToolStripMenuItem19.BackColor = Color.White
        ToolStripMenuItem19.Checked = True
        ToolStripMenuItem19.CheckOnClick = True
        ToolStripMenuItem19.CheckState = CheckState.Checked
        ToolStripMenuItem19.ForeColor = Color.Black
        ToolStripMenuItem19.Name = "ToolStripMenuItem19"
        ToolStripMenuItem19.Size = New Size(209, 22)
        ToolStripMenuItem19.Text = "Столбец-№ Точки"
        ' ToolStripMenuItem20
        ToolStripMenuItem20.BackColor = Color.FromArgb(CByte(192), CByte(255), CByte(192))
        ToolStripMenuItem20.Checked = True
        ToolStripMenuItem20.CheckOnClick = True
        ToolStripMenuItem20.CheckState = CheckState.Checked
        ToolStripMenuItem20.ForeColor = Color.Black
        ToolStripMenuItem20.Name = "ToolStripMenuItem20"
        ToolStripMenuItem20.Size = New Size(209, 22)
        ToolStripMenuItem20.Text = "Столбец-Имя линии"
        ' ToolStripMenuItem21
        ToolStripMenuItem21.BackColor = Color.White
        ToolStripMenuItem21.Checked = True
        ToolStripMenuItem21.CheckOnClick = True
        ToolStripMenuItem21.CheckState = CheckState.Checked
        ToolStripMenuItem21.ForeColor = Color.Black
        ToolStripMenuItem21.Name = "ToolStripMenuItem21"
        ToolStripMenuItem21.Size = New Size(209, 22)
        ToolStripMenuItem21.Text = "Столбец-Наименование"
        ' ToolStripMenuItem22
        ToolStripMenuItem22.BackColor = Color.FromArgb(CByte(192), CByte(255), CByte(192))
        ToolStripMenuItem22.Checked = True
        ToolStripMenuItem22.CheckOnClick = True
        ToolStripMenuItem22.CheckState = CheckState.Checked
        ToolStripMenuItem22.ForeColor = Color.Black
        ToolStripMenuItem22.Name = "ToolStripMenuItem22"
        ToolStripMenuItem22.Size = New Size(209, 22)
        ToolStripMenuItem22.Text = "Столбец-Тип трассы"
        ' ToolStripMenuItem23
        ToolStripMenuItem23.BackColor = Color.White
        ToolStripMenuItem23.Checked = True
        ToolStripMenuItem23.CheckOnClick = True
        ToolStripMenuItem23.CheckState = CheckState.Checked
        ToolStripMenuItem23.ForeColor = Color.Black
        ToolStripMenuItem23.Name = "ToolStripMenuItem23"
        ToolStripMenuItem23.Size = New Size(209, 22)
        ToolStripMenuItem23.Text = "Столбец-Геометрия"
        ' ToolStripMenuItem24
        ToolStripMenuItem24.BackColor = Color.FromArgb(CByte(192), CByte(255), CByte(192))
        ToolStripMenuItem24.Checked = True
        ToolStripMenuItem24.CheckOnClick = True
        ToolStripMenuItem24.CheckState = CheckState.Checked
        ToolStripMenuItem24.ForeColor = Color.Black
        ToolStripMenuItem24.Name = "ToolStripMenuItem24"
        ToolStripMenuItem24.Size = New Size(209, 22)
        ToolStripMenuItem24.Text = "Столбец-Lплан, м"
        ' ToolStripMenuItem25
        ToolStripMenuItem25.BackColor = Color.White
        ToolStripMenuItem25.Checked = True
        ToolStripMenuItem25.CheckOnClick = True
        ToolStripMenuItem25.CheckState = CheckState.Checked
        ToolStripMenuItem25.ForeColor = Color.Black
        ToolStripMenuItem25.Name = "ToolStripMenuItem25"
        ToolStripMenuItem25.Size = New Size(209, 22)
        ToolStripMenuItem25.Text = "Столбец-Lустан., м"
        ' ToolStripMenuItem26
        ToolStripMenuItem26.BackColor = Color.FromArgb(CByte(192), CByte(255), CByte(192))
        ToolStripMenuItem26.CheckOnClick = True
        ToolStripMenuItem26.ForeColor = Color.Black
        ToolStripMenuItem26.Name = "ToolStripMenuItem26"
        ToolStripMenuItem26.Size = New Size(209, 22)
        ToolStripMenuItem26.Text = "Столбец-Z (черная), м"
        ' ToolStripMenuItem27
        ToolStripMenuItem27.BackColor = Color.White
        ToolStripMenuItem27.CheckOnClick = True
        ToolStripMenuItem27.ForeColor = Color.Black
        ToolStripMenuItem27.Name = "ToolStripMenuItem27"
        ToolStripMenuItem27.Size = New Size(209, 22)
        ToolStripMenuItem27.Text = "Столбец-Z (красная), м"
        ' ToolStripMenuItem28
        ToolStripMenuItem28.BackColor = Color.FromArgb(CByte(192), CByte(255), CByte(192))
        ToolStripMenuItem28.CheckOnClick = True
        ToolStripMenuItem28.ForeColor = Color.Black
        ToolStripMenuItem28.Name = "ToolStripMenuItem28"
        ToolStripMenuItem28.Size = New Size(209, 22)
        ToolStripMenuItem28.Text = "Столбец-Начало XY"
        ' ToolStripMenuItem29
        ToolStripMenuItem29.BackColor = Color.White
        ToolStripMenuItem29.CheckOnClick = True
        ToolStripMenuItem29.ForeColor = Color.Black
        ToolStripMenuItem29.Name = "ToolStripMenuItem29"
        ToolStripMenuItem29.Size = New Size(209, 22)
        ToolStripMenuItem29.Text = "Столбец-Конец XY"
        ' ToolStripMenuItem30
        ToolStripMenuItem30.BackColor = Color.FromArgb(CByte(192), CByte(255), CByte(192))
        ToolStripMenuItem30.Checked = True
        ToolStripMenuItem30.CheckOnClick = True
        ToolStripMenuItem30.CheckState = CheckState.Checked
        ToolStripMenuItem30.ForeColor = Color.Black
        ToolStripMenuItem30.Name = "ToolStripMenuItem30"
        ToolStripMenuItem30.Size = New Size(209, 22)
        ToolStripMenuItem30.Text = "Столбец-Выноска"
        ' ToolStripMenuItem31
        ToolStripMenuItem31.BackColor = Color.White
        ToolStripMenuItem31.Checked = True
        ToolStripMenuItem31.CheckOnClick = True
        ToolStripMenuItem31.CheckState = CheckState.Checked
        ToolStripMenuItem31.ForeColor = Color.Black
        ToolStripMenuItem31.Name = "ToolStripMenuItem31"
        ToolStripMenuItem31.Size = New Size(209, 22)
        ToolStripMenuItem31.Text = "Столбец-Колодец"
        ' ToolStripMenuItem32
        ToolStripMenuItem32.BackColor = Color.FromArgb(CByte(192), CByte(255), CByte(192))
        ToolStripMenuItem32.Checked = True
        ToolStripMenuItem32.CheckOnClick = True
        ToolStripMenuItem32.CheckState = CheckState.Checked
        ToolStripMenuItem32.ForeColor = Color.Black
        ToolStripMenuItem32.Name = "ToolStripMenuItem32"
        ToolStripMenuItem32.Size = New Size(209, 22)
        ToolStripMenuItem32.Text = "Столбец-Расчет муфты"
        ' ToolStripSeparator8
        ToolStripSeparator8.Margin = New Padding(2, 0, 2, 0)
        ToolStripSeparator8.Name = "ToolStripSeparator8"
        ToolStripSeparator8.Size = New Size(6, 30)
        ' ContextMenuStrip1
        ContextMenuStrip1.BackColor = Color.White
        ContextMenuStrip1.Name = "ContextMenuStrip1"
        ContextMenuStrip1.ShowImageMargin = False
        ContextMenuStrip1.Size = New Size(36, 4)
        ' Timer2
        Timer2.Interval = 1000
        ' ContextMenuStrip9
        ContextMenuStrip9.BackColor = Color.White
        ContextMenuStrip9.Items.AddRange(New ToolStripItem() {ToolStripMenuItem1})
        ContextMenuStrip9.Name = "ContextMenuStrip1"
        ContextMenuStrip9.Size = New Size(176, 26)
        ' ToolStripMenuItem1
        ToolStripMenuItem1.BackColor = Color.Green
        ToolStripMenuItem1.ForeColor = Color.White
        ToolStripMenuItem1.Image = CType(resources.GetObject("ToolStripMenuItem1.Image"), Image)
        ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        ToolStripMenuItem1.ShortcutKeyDisplayString = ""
        ToolStripMenuItem1.Size = New Size(175, 22)
        ToolStripMenuItem1.Text = "Редактор выноски"
        ToolStripMenuItem1.ToolTipText = "Открыть редактор выноски"
        ' ContextMenuStrip10
        ContextMenuStrip10.AutoSize = False
        ContextMenuStrip10.BackColor = Color.FromArgb(CByte(128), CByte(255), CByte(128))
        ContextMenuStrip10.Items.AddRange(New ToolStripItem() {ToolStripTextBox6, ToolStripMenuItem2})
        ContextMenuStrip10.LayoutStyle = ToolStripLayoutStyle.Table
        ContextMenuStrip10.Name = "ContextMenuStrip1"
        ContextMenuStrip10.ShowImageMargin = False
        ContextMenuStrip10.Size = New Size(150, 60)
        ' ToolStripTextBox6
        ToolStripTextBox6.AutoSize = False
        ToolStripTextBox6.BackColor = Color.White
        ToolStripTextBox6.Font = New Font("Segoe UI", 9F)
        ToolStripTextBox6.Name = "ToolStripTextBox6"
        ToolStripTextBox6.Size = New Size(130, 23)
        ToolStripTextBox6.Text = "1"
        ToolStripTextBox6.TextBoxTextAlign = HorizontalAlignment.Center
        ToolStripTextBox6.ToolTipText = "Текст для замены в столбце ""Префикс"""
        ' ToolStripMenuItem2
        ToolStripMenuItem2.AutoSize = False
        ToolStripMenuItem2.BackColor = Color.Green
        ToolStripMenuItem2.ForeColor = Color.White
        ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        ToolStripMenuItem2.Size = New Size(149, 22)
        ToolStripMenuItem2.Text = "Пронумеровать Муфты"
        ToolStripMenuItem2.TextImageRelation = TextImageRelation.TextBeforeImage
        ToolStripMenuItem2.ToolTipText = "Пронумеровать муфты"
        ' ContextMenuStrip11
        ContextMenuStrip11.BackColor = Color.White
        ContextMenuStrip11.Items.AddRange(New ToolStripItem() {ToolStripMenuItem12})
        ContextMenuStrip11.Name = "ContextMenuStrip1"
        ContextMenuStrip11.Size = New Size(202, 26)
        ' ToolStripMenuItem12
        ToolStripMenuItem12.BackColor = Color.Green
        ToolStripMenuItem12.ForeColor = Color.White
        ToolStripMenuItem12.Image = CType(resources.GetObject("ToolStripMenuItem12.Image"), Image)
        ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        ToolStripMenuItem12.ShortcutKeyDisplayString = ""
        ToolStripMenuItem12.Size = New Size(201, 22)
        ToolStripMenuItem12.Text = "Вставить муфту в файл"
        ToolStripMenuItem12.ToolTipText = "Вставить муфту в файл"
        ' ContextMenuStrip12
        ContextMenuStrip12.BackColor = Color.White
        ContextMenuStrip12.Items.AddRange(New ToolStripItem() {ToolStripMenuItem13})
        ContextMenuStrip12.Name = "ContextMenuStrip1"
        ContextMenuStrip12.Size = New Size(148, 26)
        ' ToolStripMenuItem13
        ToolStripMenuItem13.BackColor = Color.Green
        ToolStripMenuItem13.ForeColor = Color.White
        ToolStripMenuItem13.Image = CType(resources.GetObject("ToolStripMenuItem13.Image"), Image)
        ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        ToolStripMenuItem13.ShortcutKeyDisplayString = ""
        ToolStripMenuItem13.Size = New Size(147, 22)
        ToolStripMenuItem13.Text = "ПРИМЕНИТЬ"
        ToolStripMenuItem13.ToolTipText = "Вставить муфту в файл"
        ' Кабель_редактор
        AutoScaleDimensions = New SizeF(9F, 19F)
        AutoScaleMode = AutoScaleMode.Font
        BackColor = Color.FromArgb(CByte(192), CByte(255), CByte(192))
        ClientSize = New Size(1484, 562)
        Controls.Add(SplitContainer1)
        Controls.Add(ToolStrip1)
        Font = New Font("Times New Roman", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(204))
        ForeColor = Color.Black
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        KeyPreview = True
        Margin = New Padding(4)
        Name = "Кабель_редактор"
        StartPosition = FormStartPosition.CenterScreen
        Text = "Редактор трассы"
        TopMost = True
        ToolStrip1.ResumeLayout(False)
        ToolStrip1.PerformLayout()
        SplitContainer1.Panel1.ResumeLayout(False)
        SplitContainer1.Panel2.ResumeLayout(False)
        CType(SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        SplitContainer1.ResumeLayout(False)
        Panel1.ResumeLayout(False)
        GroupBox1.ResumeLayout(False)
        GroupBox1.PerformLayout()
        GroupBox2.ResumeLayout(False)
        GroupBox2.PerformLayout()
        GroupBox3.ResumeLayout(False)
        GroupBox3.PerformLayout()
        Panel2.ResumeLayout(False)
        SplitContainer2.Panel1.ResumeLayout(False)
        SplitContainer2.Panel2.ResumeLayout(False)
        CType(SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        SplitContainer2.ResumeLayout(False)
        SplitContainer3.Panel1.ResumeLayout(False)
        SplitContainer3.Panel2.ResumeLayout(False)
        CType(SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        SplitContainer3.ResumeLayout(False)
        CType(DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        ContextMenuStrip7.ResumeLayout(False)
        ContextMenuStrip2.ResumeLayout(False)
        ContextMenuStrip2.PerformLayout()
        ContextMenuStrip3.ResumeLayout(False)
        ContextMenuStrip3.PerformLayout()
        ContextMenuStrip4.ResumeLayout(False)
        ContextMenuStrip5.ResumeLayout(False)
        ContextMenuStrip6.ResumeLayout(False)
        ContextMenuStrip8.ResumeLayout(False)
        ContextMenuStrip8.PerformLayout()
        CType(DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(DataGridView4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(DataGridView3, System.ComponentModel.ISupportInitialize).EndInit()
        Panel3.ResumeLayout(False)
        TableLayoutPanel1.ResumeLayout(False)
        TableLayoutPanel1.PerformLayout()
        TableLayoutPanel3.ResumeLayout(False)
        TableLayoutPanel3.PerformLayout()
        TableLayoutPanel2.ResumeLayout(False)
        TableLayoutPanel2.PerformLayout()
        ToolStrip3.ResumeLayout(False)
        ToolStrip3.PerformLayout()
        ToolStrip2.ResumeLayout(False)
        ToolStrip2.PerformLayout()
        ContextMenuStrip9.ResumeLayout(False)
        ContextMenuStrip10.ResumeLayout(False)
        ContextMenuStrip10.PerformLayout()
        ContextMenuStrip11.ResumeLayout(False)
        ContextMenuStrip12.ResumeLayout(False)
        ResumeLayout(False)
    End Sub

End Class
