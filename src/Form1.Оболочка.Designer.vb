<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form1
    Private components As ComponentModel.IContainer

    Protected Overrides Sub Dispose(disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        BackgroundWorker1 = New ComponentModel.BackgroundWorker()
        BackgroundWorker2 = New ComponentModel.BackgroundWorker()
        Button4 = New Button()
        Button5 = New Button()
        Button6 = New Button()
        Button7 = New Button()
        Button8 = New Button()
        Button9 = New Button()
        Button10 = New Button()
        Button11 = New Button()
        Button12 = New Button()
        Button13 = New Button()
        Button14 = New Button()
        CheckBox1 = New CheckBox()
        CheckBox2 = New CheckBox()
        CheckBox3 = New CheckBox()
        CheckBox4 = New CheckBox()
        CheckBox5 = New CheckBox()
        CheckBox6 = New CheckBox()
        CheckBox7 = New CheckBox()
        CheckBox8 = New CheckBox()
        CheckBox9 = New CheckBox()
        CheckBox10 = New CheckBox()
        CheckBox11 = New CheckBox()
        Column1 = New DataGridViewTextBoxColumn()
        Column3 = New DataGridViewComboBoxColumn()
        Column6 = New DataGridViewImageColumn()
        Column7 = New DataGridViewImageColumn()
        Column8 = New DataGridViewTextBoxColumn()
        Column9 = New DataGridViewComboBoxColumn()
        Column10 = New DataGridViewTextBoxColumn()
        Column11 = New DataGridViewTextBoxColumn()
        Column33 = New DataGridViewTextBoxColumn()
        Column34 = New DataGridViewTextBoxColumn()
        ComboBox1 = New ComboBox()
        ComboBox2 = New ComboBox()
        ComboBox3 = New ComboBox()
        ComboBox4 = New ComboBox()
        ComboBox5 = New ComboBox()
        ComboBox6 = New ComboBox()
        ComboBox7 = New ComboBox()
        ComboBox8 = New ComboBox()
        ComboBox9 = New ComboBox()
        ComboBox10 = New ComboBox()
        ComboBox11 = New ComboBox()
        ComboBox12 = New ComboBox()
        ComboBox13 = New ComboBox()
        ComboBox14 = New ComboBox()
        ComboBox15 = New ComboBox()
        ComboBox16 = New ComboBox()
        ComboBox17 = New ComboBox()
        ComboBox18 = New ComboBox()
        ComboBox19 = New ComboBox()
        ComboBox20 = New ComboBox()
        ContextMenuStrip1 = New ContextMenuStrip(components)
        ContextMenuStrip2 = New ContextMenuStrip(components)
        ContextMenuStrip3 = New ContextMenuStrip(components)
        ContextMenuStrip4 = New ContextMenuStrip(components)
        ContextMenuStrip5 = New ContextMenuStrip(components)
        ContextMenuStrip6 = New ContextMenuStrip(components)
        ContextMenuStrip22 = New ContextMenuStrip(components)
        ContextMenuStrip100 = New ContextMenuStrip(components)
        ContextMenuStrip101 = New ContextMenuStrip(components)
        DataGridView1 = New DataGridView()
        DataGridView2 = New DataGridView()
        DataGridView3 = New DataGridView()
        DataGridView4 = New DataGridView()
        DataGridView5 = New DataGridView()
        DataGridView10 = New DataGridView()
        DataGridView22 = New DataGridView()
        DataGridViewButtonColumn1 = New DataGridViewButtonColumn()
        DataGridViewCheckBoxColumn2 = New DataGridViewCheckBoxColumn()
        DataGridViewCheckBoxColumn3 = New DataGridViewCheckBoxColumn()
        DataGridViewCheckBoxColumn4 = New DataGridViewCheckBoxColumn()
        DataGridViewCheckBoxColumn5 = New DataGridViewCheckBoxColumn()
        DataGridViewCheckBoxColumn6 = New DataGridViewCheckBoxColumn()
        DataGridViewCheckBoxColumn7 = New DataGridViewCheckBoxColumn()
        DataGridViewCheckBoxColumn8 = New DataGridViewCheckBoxColumn()
        DataGridViewCheckBoxColumn9 = New DataGridViewCheckBoxColumn()
        DataGridViewCheckBoxColumn10 = New DataGridViewCheckBoxColumn()
        DataGridViewComboBoxColumn1 = New DataGridViewComboBoxColumn()
        DataGridViewComboBoxColumn3 = New DataGridViewComboBoxColumn()
        DataGridViewComboBoxColumn5 = New DataGridViewComboBoxColumn()
        DataGridViewComboBoxColumn6 = New DataGridViewComboBoxColumn()
        DataGridViewComboBoxColumn7 = New DataGridViewComboBoxColumn()
        DataGridViewComboBoxColumn8 = New DataGridViewComboBoxColumn()
        DataGridViewImageColumn1 = New DataGridViewImageColumn()
        DataGridViewImageColumn3 = New DataGridViewImageColumn()
        DataGridViewImageColumn4 = New DataGridViewImageColumn()
        DataGridViewImageColumn5 = New DataGridViewImageColumn()
        DataGridViewImageColumn6 = New DataGridViewImageColumn()
        DataGridViewImageColumn7 = New DataGridViewImageColumn()
        DataGridViewTextBoxColumn1 = New DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn3 = New DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn4 = New DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn5 = New DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn6 = New DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn7 = New DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn8 = New DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn9 = New DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn10 = New DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn11 = New DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn12 = New DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn13 = New DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn14 = New DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn15 = New DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn16 = New DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn17 = New DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn18 = New DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn19 = New DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn20 = New DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn21 = New DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn22 = New DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn23 = New DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn24 = New DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn25 = New DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn26 = New DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn27 = New DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn28 = New DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn29 = New DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn30 = New DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn31 = New DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn32 = New DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn33 = New DataGridViewTextBoxColumn()
        Database1DataSet1 = New Database1DataSet1()
        GroupBox1 = New GroupBox()
        GroupBox2 = New GroupBox()
        GroupBox3 = New GroupBox()
        GroupBox4 = New GroupBox()
        Label1 = New Label()
        Label2 = New Label()
        Label3 = New Label()
        Label4 = New Label()
        Label5 = New Label()
        Label6 = New Label()
        Label7 = New Label()
        Label8 = New Label()
        Label9 = New Label()
        Label10 = New Label()
        Label11 = New Label()
        Label12 = New Label()
        Label13 = New Label()
        Label14 = New Label()
        Label15 = New Label()
        Label16 = New Label()
        Label17 = New Label()
        Label18 = New Label()
        Label19 = New Label()
        Label20 = New Label()
        Label21 = New Label()
        Label22 = New Label()
        Label23 = New Label()
        Label24 = New Label()
        Label25 = New Label()
        Label26 = New Label()
        Label27 = New Label()
        Label28 = New Label()
        Label29 = New Label()
        Label30 = New Label()
        Label31 = New Label()
        Label32 = New Label()
        Label33 = New Label()
        Label34 = New Label()
        Label35 = New Label()
        Label37 = New Label()
        Label38 = New Label()
        Label39 = New Label()
        Label40 = New Label()
        Label41 = New Label()
        Label42 = New Label()
        Label43 = New Label()
        Panel1 = New Panel()
        PictureBox1 = New PictureBox()
        PictureBox2 = New PictureBox()
        PictureBox3 = New PictureBox()
        PictureBox4 = New PictureBox()
        PictureBox5 = New PictureBox()
        PictureBox6 = New PictureBox()
        PictureBox7 = New PictureBox()
        ProgressBar1 = New ProgressBar()
        RadioButton1 = New RadioButton()
        RadioButton2 = New RadioButton()
        RadioButton4 = New RadioButton()
        RichTextBox1 = New RichTextBox()
        RichTextBox2 = New RichTextBox()
        SaveFileDialog1 = New SaveFileDialog()
        StatusStrip1 = New StatusStrip()
        TabControl1 = New TabControl()
        TabControl2 = New TabControl()
        TabControl3 = New TabControl()
        TabControl4 = New TabControl()
        TabPage1 = New TabPage()
        TabPage2 = New TabPage()
        TabPage3 = New TabPage()
        TabPage4 = New TabPage()
        TabPage5 = New TabPage()
        TabPage6 = New TabPage()
        TabPage7 = New TabPage()
        TabPage8 = New TabPage()
        TabPage9 = New TabPage()
        TabPage10 = New TabPage()
        TabPage11 = New TabPage()
        TabPage12 = New TabPage()
        TabPage13 = New TabPage()
        TabPage14 = New TabPage()
        TabPage15 = New TabPage()
        TableAdapterManager = New Database1DataSet1TableAdapters.TableAdapterManager()
        TextBox1 = New TextBox()
        TextBox2 = New TextBox()
        TextBox3 = New TextBox()
        TextBox4 = New TextBox()
        TextBox5 = New TextBox()
        TextBox6 = New TextBox()
        TextBox7 = New TextBox()
        TextBox8 = New TextBox()
        TextBox9 = New TextBox()
        TextBox10 = New TextBox()
        TextBox11 = New TextBox()
        TextBox12 = New TextBox()
        TextBox13 = New TextBox()
        TextBox14 = New TextBox()
        TextBox15 = New TextBox()
        TextBox16 = New TextBox()
        TextBox17 = New TextBox()
        TextBox18 = New TextBox()
        TextBox19 = New TextBox()
        Timer3 = New Timer(components)
        ToolStrip1 = New ToolStrip()
        ToolStrip2 = New ToolStrip()
        ToolStrip3 = New ToolStrip()
        ToolStrip4 = New ToolStrip()
        ToolStripButton2 = New ToolStripButton()
        ToolStripButton3 = New ToolStripButton()
        ToolStripButton4 = New ToolStripButton()
        ToolStripButton5 = New ToolStripButton()
        ToolStripButton6 = New ToolStripButton()
        ToolStripButton7 = New ToolStripButton()
        ToolStripButton9 = New ToolStripButton()
        ToolStripButton10 = New ToolStripButton()
        ToolStripButton13 = New ToolStripButton()
        ToolStripButton14 = New ToolStripButton()
        ToolStripButton15 = New ToolStripButton()
        ToolStripButton17 = New ToolStripButton()
        ToolStripButton18 = New ToolStripButton()
        ToolStripButton19 = New ToolStripButton()
        ToolStripButton23 = New ToolStripButton()
        ToolStripButton24 = New ToolStripButton()
        ToolStripButton25 = New ToolStripButton()
        ToolStripComboBox1 = New ToolStripComboBox()
        ToolStripMenuItem3 = New ToolStripMenuItem()
        ToolStripMenuItem4 = New ToolStripMenuItem()
        ToolStripMenuItem5 = New ToolStripMenuItem()
        ToolStripMenuItem6 = New ToolStripMenuItem()
        ToolStripMenuItem7 = New ToolStripMenuItem()
        ToolStripMenuItem8 = New ToolStripMenuItem()
        ToolStripMenuItem9 = New ToolStripMenuItem()
        ToolStripMenuItem11 = New ToolStripMenuItem()
        ToolStripMenuItem12 = New ToolStripMenuItem()
        ToolStripMenuItem13 = New ToolStripMenuItem()
        ToolStripMenuItem14 = New ToolStripMenuItem()
        ToolStripMenuItem15 = New ToolStripMenuItem()
        ToolStripMenuItem16 = New ToolStripMenuItem()
        ToolStripMenuItem17 = New ToolStripMenuItem()
        ToolStripMenuItem18 = New ToolStripMenuItem()
        ToolStripMenuItem19 = New ToolStripMenuItem()
        ToolStripMenuItem20 = New ToolStripMenuItem()
        ToolStripMenuItem21 = New ToolStripMenuItem()
        ToolStripMenuItem22 = New ToolStripMenuItem()
        ToolStripMenuItem23 = New ToolStripMenuItem()
        ToolStripMenuItem24 = New ToolStripMenuItem()
        ToolStripMenuItem25 = New ToolStripMenuItem()
        ToolStripMenuItem26 = New ToolStripMenuItem()
        ToolStripMenuItem27 = New ToolStripMenuItem()
        ToolStripMenuItem28 = New ToolStripMenuItem()
        ToolStripMenuItem29 = New ToolStripMenuItem()
        ToolStripMenuItem30 = New ToolStripMenuItem()
        ToolStripMenuItem31 = New ToolStripMenuItem()
        ToolStripMenuItem32 = New ToolStripMenuItem()
        ToolStripMenuItem33 = New ToolStripMenuItem()
        ToolStripMenuItem34 = New ToolStripMenuItem()
        ToolStripMenuItem35 = New ToolStripMenuItem()
        ToolStripMenuItem36 = New ToolStripMenuItem()
        ToolStripMenuItem37 = New ToolStripMenuItem()
        ToolStripMenuItem38 = New ToolStripMenuItem()
        ToolStripMenuItem39 = New ToolStripMenuItem()
        ToolStripMenuItem40 = New ToolStripMenuItem()
        ToolStripMenuItem41 = New ToolStripMenuItem()
        ToolStripMenuItem42 = New ToolStripMenuItem()
        ToolStripMenuItem43 = New ToolStripMenuItem()
        ToolStripMenuItem44 = New ToolStripMenuItem()
        ToolStripMenuItem45 = New ToolStripMenuItem()
        ToolStripMenuItem49 = New ToolStripMenuItem()
        ToolStripMenuItem50 = New ToolStripMenuItem()
        ToolStripMenuItem52 = New ToolStripMenuItem()
        ToolStripMenuItem53 = New ToolStripMenuItem()
        ToolStripMenuItem55 = New ToolStripMenuItem()
        ToolStripMenuItem56 = New ToolStripMenuItem()
        ToolStripMenuItem57 = New ToolStripMenuItem()
        ToolStripMenuItem58 = New ToolStripMenuItem()
        ToolStripMenuItem59 = New ToolStripMenuItem()
        ToolStripMenuItem60 = New ToolStripMenuItem()
        ToolStripMenuItem61 = New ToolStripMenuItem()
        ToolStripMenuItem62 = New ToolStripMenuItem()
        ToolStripMenuItem63 = New ToolStripMenuItem()
        ToolStripMenuItem64 = New ToolStripMenuItem()
        ToolStripMenuItem65 = New ToolStripMenuItem()
        ToolStripMenuItem66 = New ToolStripMenuItem()
        ToolStripMenuItem67 = New ToolStripMenuItem()
        ToolStripMenuItem68 = New ToolStripMenuItem()
        ToolStripMenuItem69 = New ToolStripMenuItem()
        ToolStripMenuItem70 = New ToolStripMenuItem()
        ToolStripMenuItem71 = New ToolStripMenuItem()
        ToolStripMenuItem72 = New ToolStripMenuItem()
        ToolStripMenuItem73 = New ToolStripMenuItem()
        ToolStripMenuItem74 = New ToolStripMenuItem()
        ToolStripSeparator1 = New ToolStripSeparator()
        ToolStripSeparator2 = New ToolStripSeparator()
        ToolStripSeparator3 = New ToolStripSeparator()
        ToolStripSeparator4 = New ToolStripSeparator()
        ToolStripSeparator7 = New ToolStripSeparator()
        ToolStripSplitButton1 = New ToolStripSplitButton()
        ToolStripSplitButton2 = New ToolStripSplitButton()
        ToolStripSplitButton3 = New ToolStripSplitButton()
        ToolStripSplitButton4 = New ToolStripSplitButton()
        ToolStripSplitButton5 = New ToolStripSplitButton()
        ToolStripStatusLabel1 = New ToolStripStatusLabel()
        ToolStripTextBox1 = New ToolStripTextBox()
        ToolStripTextBox2 = New ToolStripTextBox()
        ToolStripTextBox3 = New ToolStripTextBox()
        ToolStripTextBox4 = New ToolStripTextBox()
        ToolStripTextBox5 = New ToolStripTextBox()
        ToolStripTextBox6 = New ToolStripTextBox()
        ToolStripTextBox7 = New ToolStripTextBox()
        ToolStripTextBox8 = New ToolStripTextBox()
        ToolStripTextBox9 = New ToolStripTextBox()
        ToolStripTextBox10 = New ToolStripTextBox()
        ToolStripTextBox11 = New ToolStripTextBox()
        ToolStripTextBox12 = New ToolStripTextBox()
        ToolStripTextBox13 = New ToolStripTextBox()
        ToolStripTextBox14 = New ToolStripTextBox()
        ToolStripTextBox15 = New ToolStripTextBox()
        ToolStripTextBox16 = New ToolStripTextBox()
        ToolTip1 = New ToolTip(components)
        КабельTableAdapter1 = New Database1DataSet1TableAdapters.КабельTableAdapter()
        КаталогTableAdapter1 = New Database1DataSet1TableAdapters.КаталогTableAdapter()
        Каталог_для_КЛTableAdapter1 = New Database1DataSet1TableAdapters.Каталог_для_КЛTableAdapter()
        МаркаОпоры = New ComboBox()
        ОпораTableAdapter1 = New Database1DataSet1TableAdapters.ОпораTableAdapter()
        Провода_УнкомтехBindingSource = New BindingSource(components)
        Провода_УнкомтехTableAdapter = New Database1DataSet1TableAdapters.Провода_УнкомтехTableAdapter()
        ПроектTableAdapter1 = New Database1DataSet1TableAdapters.ПроектTableAdapter()
        Стойка_ж_бTableAdapter1 = New Database1DataSet1TableAdapters.Стойка_ж_бTableAdapter()
        ТраншеяTableAdapter1 = New Database1DataSet1TableAdapters.ТраншеяTableAdapter()
        ToolStrip1.SuspendLayout()
        ContextMenuStrip2.SuspendLayout()
        TabControl1.SuspendLayout()
        TabPage1.SuspendLayout()
        TabControl3.SuspendLayout()
        TabPage6.SuspendLayout()
        ContextMenuStrip1.SuspendLayout()
        TabPage7.SuspendLayout()
        ContextMenuStrip22.SuspendLayout()
        TabPage14.SuspendLayout()
        GroupBox1.SuspendLayout()
        TabControl4.SuspendLayout()
        TabPage8.SuspendLayout()
        TabPage9.SuspendLayout()
        GroupBox4.SuspendLayout()
        ToolStrip2.SuspendLayout()
        ContextMenuStrip5.SuspendLayout()
        TabPage2.SuspendLayout()
        Panel1.SuspendLayout()
        ContextMenuStrip4.SuspendLayout()
        TabControl2.SuspendLayout()
        TabPage4.SuspendLayout()
        TabPage5.SuspendLayout()
        TabPage10.SuspendLayout()
        TabPage11.SuspendLayout()
        ContextMenuStrip6.SuspendLayout()
        TabPage12.SuspendLayout()
        TabPage13.SuspendLayout()
        TabPage15.SuspendLayout()
        ToolStrip4.SuspendLayout()
        TabPage3.SuspendLayout()
        GroupBox2.SuspendLayout()
        ContextMenuStrip3.SuspendLayout()
        StatusStrip1.SuspendLayout()
        GroupBox3.SuspendLayout()
        ToolStrip3.SuspendLayout()
        CType(PictureBox5, ComponentModel.ISupportInitialize).BeginInit()
        CType(DataGridView2, ComponentModel.ISupportInitialize).BeginInit()
        CType(DataGridView22, ComponentModel.ISupportInitialize).BeginInit()
        CType(PictureBox3, ComponentModel.ISupportInitialize).BeginInit()
        CType(PictureBox1, ComponentModel.ISupportInitialize).BeginInit()
        CType(PictureBox2, ComponentModel.ISupportInitialize).BeginInit()
        CType(PictureBox4, ComponentModel.ISupportInitialize).BeginInit()
        CType(PictureBox7, ComponentModel.ISupportInitialize).BeginInit()
        CType(PictureBox6, ComponentModel.ISupportInitialize).BeginInit()
        CType(DataGridView3, ComponentModel.ISupportInitialize).BeginInit()
        CType(DataGridView4, ComponentModel.ISupportInitialize).BeginInit()
        CType(DataGridView5, ComponentModel.ISupportInitialize).BeginInit()
        CType(DataGridView1, ComponentModel.ISupportInitialize).BeginInit()
        CType(DataGridView10, ComponentModel.ISupportInitialize).BeginInit()
        CType(Провода_УнкомтехBindingSource, ComponentModel.ISupportInitialize).BeginInit()
        CType(Database1DataSet1, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        TabControl1.Controls.AddRange({TabPage1, TabPage2, TabPage3})
        TabControl1.Dock = DockStyle.Fill
        TabPage1.Controls.AddRange({TabControl3, Button6, Label4, TextBox1, Label2, RichTextBox1, ComboBox1, Label1, GroupBox1, ToolStrip2, PictureBox5})
        TabControl3.Controls.AddRange({TabPage6, TabPage7, TabPage14})
        TabControl3.Dock = DockStyle.Fill
        TabPage6.Controls.Add(DataGridView2)
        TabPage7.Controls.Add(DataGridView22)
        DataGridView2.Dock = DockStyle.Fill
        DataGridView2.ColumnCount = 2
        DataGridView2.AllowUserToAddRows = False
        DataGridView22.Dock = DockStyle.Fill
        DataGridView22.Columns.AddRange({DataGridViewImageColumn5, DataGridViewTextBoxColumn4, Column6, Column7})
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
    End Sub

    Friend WithEvents BackgroundWorker1 As ComponentModel.BackgroundWorker
    Friend WithEvents BackgroundWorker2 As ComponentModel.BackgroundWorker
    Friend WithEvents Button4 As Button
    Friend WithEvents Button5 As Button
    Friend WithEvents Button6 As Button
    Friend WithEvents Button7 As Button
    Friend WithEvents Button8 As Button
    Friend WithEvents Button9 As Button
    Friend WithEvents Button10 As Button
    Friend WithEvents Button11 As Button
    Friend WithEvents Button12 As Button
    Friend WithEvents Button13 As Button
    Friend WithEvents Button14 As Button
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents CheckBox2 As CheckBox
    Friend WithEvents CheckBox3 As CheckBox
    Friend WithEvents CheckBox4 As CheckBox
    Friend WithEvents CheckBox5 As CheckBox
    Friend WithEvents CheckBox6 As CheckBox
    Friend WithEvents CheckBox7 As CheckBox
    Friend WithEvents CheckBox8 As CheckBox
    Friend WithEvents CheckBox9 As CheckBox
    Friend WithEvents CheckBox10 As CheckBox
    Friend WithEvents CheckBox11 As CheckBox
    Friend WithEvents Column1 As DataGridViewTextBoxColumn
    Friend WithEvents Column3 As DataGridViewComboBoxColumn
    Friend WithEvents Column6 As DataGridViewImageColumn
    Friend WithEvents Column7 As DataGridViewImageColumn
    Friend WithEvents Column8 As DataGridViewTextBoxColumn
    Friend WithEvents Column9 As DataGridViewComboBoxColumn
    Friend WithEvents Column10 As DataGridViewTextBoxColumn
    Friend WithEvents Column11 As DataGridViewTextBoxColumn
    Friend WithEvents Column33 As DataGridViewTextBoxColumn
    Friend WithEvents Column34 As DataGridViewTextBoxColumn
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents ComboBox2 As ComboBox
    Friend WithEvents ComboBox3 As ComboBox
    Friend WithEvents ComboBox4 As ComboBox
    Friend WithEvents ComboBox5 As ComboBox
    Friend WithEvents ComboBox6 As ComboBox
    Friend WithEvents ComboBox7 As ComboBox
    Friend WithEvents ComboBox8 As ComboBox
    Friend WithEvents ComboBox9 As ComboBox
    Friend WithEvents ComboBox10 As ComboBox
    Friend WithEvents ComboBox11 As ComboBox
    Friend WithEvents ComboBox12 As ComboBox
    Friend WithEvents ComboBox13 As ComboBox
    Friend WithEvents ComboBox14 As ComboBox
    Friend WithEvents ComboBox15 As ComboBox
    Friend WithEvents ComboBox16 As ComboBox
    Friend WithEvents ComboBox17 As ComboBox
    Friend WithEvents ComboBox18 As ComboBox
    Friend WithEvents ComboBox19 As ComboBox
    Friend WithEvents ComboBox20 As ComboBox
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents ContextMenuStrip2 As ContextMenuStrip
    Friend WithEvents ContextMenuStrip3 As ContextMenuStrip
    Friend WithEvents ContextMenuStrip4 As ContextMenuStrip
    Friend WithEvents ContextMenuStrip5 As ContextMenuStrip
    Friend WithEvents ContextMenuStrip6 As ContextMenuStrip
    Friend WithEvents ContextMenuStrip22 As ContextMenuStrip
    Friend WithEvents ContextMenuStrip100 As ContextMenuStrip
    Friend WithEvents ContextMenuStrip101 As ContextMenuStrip
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents DataGridView2 As DataGridView
    Friend WithEvents DataGridView3 As DataGridView
    Friend WithEvents DataGridView4 As DataGridView
    Friend WithEvents DataGridView5 As DataGridView
    Friend WithEvents DataGridView10 As DataGridView
    Friend WithEvents DataGridView22 As DataGridView
    Friend WithEvents DataGridViewButtonColumn1 As DataGridViewButtonColumn
    Friend WithEvents DataGridViewCheckBoxColumn2 As DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn3 As DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn4 As DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn5 As DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn6 As DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn7 As DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn8 As DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn9 As DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn10 As DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewComboBoxColumn1 As DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewComboBoxColumn3 As DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewComboBoxColumn5 As DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewComboBoxColumn6 As DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewComboBoxColumn7 As DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewComboBoxColumn8 As DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewImageColumn1 As DataGridViewImageColumn
    Friend WithEvents DataGridViewImageColumn3 As DataGridViewImageColumn
    Friend WithEvents DataGridViewImageColumn4 As DataGridViewImageColumn
    Friend WithEvents DataGridViewImageColumn5 As DataGridViewImageColumn
    Friend WithEvents DataGridViewImageColumn6 As DataGridViewImageColumn
    Friend WithEvents DataGridViewImageColumn7 As DataGridViewImageColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn11 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn12 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn13 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn14 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn15 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn16 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn17 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn18 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn19 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn20 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn21 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn22 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn23 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn24 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn25 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn26 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn27 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn28 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn29 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn30 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn31 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn32 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn33 As DataGridViewTextBoxColumn
    Friend WithEvents Database1DataSet1 As Database1DataSet1
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents Label24 As Label
    Friend WithEvents Label25 As Label
    Friend WithEvents Label26 As Label
    Friend WithEvents Label27 As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents Label31 As Label
    Friend WithEvents Label32 As Label
    Friend WithEvents Label33 As Label
    Friend WithEvents Label34 As Label
    Friend WithEvents Label35 As Label
    Friend WithEvents Label37 As Label
    Friend WithEvents Label38 As Label
    Friend WithEvents Label39 As Label
    Friend WithEvents Label40 As Label
    Friend WithEvents Label41 As Label
    Friend WithEvents Label42 As Label
    Friend WithEvents Label43 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents PictureBox4 As PictureBox
    Friend WithEvents PictureBox5 As PictureBox
    Friend WithEvents PictureBox6 As PictureBox
    Friend WithEvents PictureBox7 As PictureBox
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents RadioButton1 As RadioButton
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents RadioButton4 As RadioButton
    Friend WithEvents RichTextBox1 As RichTextBox
    Friend WithEvents RichTextBox2 As RichTextBox
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabControl2 As TabControl
    Friend WithEvents TabControl3 As TabControl
    Friend WithEvents TabControl4 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents TabPage5 As TabPage
    Friend WithEvents TabPage6 As TabPage
    Friend WithEvents TabPage7 As TabPage
    Friend WithEvents TabPage8 As TabPage
    Friend WithEvents TabPage9 As TabPage
    Friend WithEvents TabPage10 As TabPage
    Friend WithEvents TabPage11 As TabPage
    Friend WithEvents TabPage12 As TabPage
    Friend WithEvents TabPage13 As TabPage
    Friend WithEvents TabPage14 As TabPage
    Friend WithEvents TabPage15 As TabPage
    Friend WithEvents TableAdapterManager As Database1DataSet1TableAdapters.TableAdapterManager
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents TextBox4 As TextBox
    Friend WithEvents TextBox5 As TextBox
    Friend WithEvents TextBox6 As TextBox
    Friend WithEvents TextBox7 As TextBox
    Friend WithEvents TextBox8 As TextBox
    Friend WithEvents TextBox9 As TextBox
    Friend WithEvents TextBox10 As TextBox
    Friend WithEvents TextBox11 As TextBox
    Friend WithEvents TextBox12 As TextBox
    Friend WithEvents TextBox13 As TextBox
    Friend WithEvents TextBox14 As TextBox
    Friend WithEvents TextBox15 As TextBox
    Friend WithEvents TextBox16 As TextBox
    Friend WithEvents TextBox17 As TextBox
    Friend WithEvents TextBox18 As TextBox
    Friend WithEvents TextBox19 As TextBox
    Friend WithEvents Timer3 As Timer
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStrip2 As ToolStrip
    Friend WithEvents ToolStrip3 As ToolStrip
    Friend WithEvents ToolStrip4 As ToolStrip
    Friend WithEvents ToolStripButton2 As ToolStripButton
    Friend WithEvents ToolStripButton3 As ToolStripButton
    Friend WithEvents ToolStripButton4 As ToolStripButton
    Friend WithEvents ToolStripButton5 As ToolStripButton
    Friend WithEvents ToolStripButton6 As ToolStripButton
    Friend WithEvents ToolStripButton7 As ToolStripButton
    Friend WithEvents ToolStripButton9 As ToolStripButton
    Friend WithEvents ToolStripButton10 As ToolStripButton
    Friend WithEvents ToolStripButton13 As ToolStripButton
    Friend WithEvents ToolStripButton14 As ToolStripButton
    Friend WithEvents ToolStripButton15 As ToolStripButton
    Friend WithEvents ToolStripButton17 As ToolStripButton
    Friend WithEvents ToolStripButton18 As ToolStripButton
    Friend WithEvents ToolStripButton19 As ToolStripButton
    Friend WithEvents ToolStripButton23 As ToolStripButton
    Friend WithEvents ToolStripButton24 As ToolStripButton
    Friend WithEvents ToolStripButton25 As ToolStripButton
    Friend WithEvents ToolStripComboBox1 As ToolStripComboBox
    Friend WithEvents ToolStripMenuItem3 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem13 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem14 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem15 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem16 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem17 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem18 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem19 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem20 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem21 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem22 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem23 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem24 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem25 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem26 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem27 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem28 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem29 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem30 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem31 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem32 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem33 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem34 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem35 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem36 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem37 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem38 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem39 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem40 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem41 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem42 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem43 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem44 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem45 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem49 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem50 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem52 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem53 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem55 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem56 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem57 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem58 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem59 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem60 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem61 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem62 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem63 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem64 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem65 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem66 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem67 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem68 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem69 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem70 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem71 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem72 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem73 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem74 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
    Friend WithEvents ToolStripSplitButton1 As ToolStripSplitButton
    Friend WithEvents ToolStripSplitButton2 As ToolStripSplitButton
    Friend WithEvents ToolStripSplitButton3 As ToolStripSplitButton
    Friend WithEvents ToolStripSplitButton4 As ToolStripSplitButton
    Friend WithEvents ToolStripSplitButton5 As ToolStripSplitButton
    Friend WithEvents ToolStripStatusLabel1 As ToolStripStatusLabel
    Friend WithEvents ToolStripTextBox1 As ToolStripTextBox
    Friend WithEvents ToolStripTextBox2 As ToolStripTextBox
    Friend WithEvents ToolStripTextBox3 As ToolStripTextBox
    Friend WithEvents ToolStripTextBox4 As ToolStripTextBox
    Friend WithEvents ToolStripTextBox5 As ToolStripTextBox
    Friend WithEvents ToolStripTextBox6 As ToolStripTextBox
    Friend WithEvents ToolStripTextBox7 As ToolStripTextBox
    Friend WithEvents ToolStripTextBox8 As ToolStripTextBox
    Friend WithEvents ToolStripTextBox9 As ToolStripTextBox
    Friend WithEvents ToolStripTextBox10 As ToolStripTextBox
    Friend WithEvents ToolStripTextBox11 As ToolStripTextBox
    Friend WithEvents ToolStripTextBox12 As ToolStripTextBox
    Friend WithEvents ToolStripTextBox13 As ToolStripTextBox
    Friend WithEvents ToolStripTextBox14 As ToolStripTextBox
    Friend WithEvents ToolStripTextBox15 As ToolStripTextBox
    Friend WithEvents ToolStripTextBox16 As ToolStripTextBox
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents КабельTableAdapter1 As Database1DataSet1TableAdapters.КабельTableAdapter
    Friend WithEvents КаталогTableAdapter1 As Database1DataSet1TableAdapters.КаталогTableAdapter
    Friend WithEvents Каталог_для_КЛTableAdapter1 As Database1DataSet1TableAdapters.Каталог_для_КЛTableAdapter
    Friend WithEvents МаркаОпоры As ComboBox
    Friend WithEvents ОпораTableAdapter1 As Database1DataSet1TableAdapters.ОпораTableAdapter
    Friend WithEvents Провода_УнкомтехBindingSource As BindingSource
    Friend WithEvents Провода_УнкомтехTableAdapter As Database1DataSet1TableAdapters.Провода_УнкомтехTableAdapter
    Friend WithEvents ПроектTableAdapter1 As Database1DataSet1TableAdapters.ПроектTableAdapter
    Friend WithEvents Стойка_ж_бTableAdapter1 As Database1DataSet1TableAdapters.Стойка_ж_бTableAdapter
    Friend WithEvents ТраншеяTableAdapter1 As Database1DataSet1TableAdapters.ТраншеяTableAdapter
End Class
