Partial Class Редактор_БАЗЫ
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Редактор_БАЗЫ))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle34 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle41 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle42 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle35 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle36 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle37 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle38 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle45 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle46 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle43 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle44 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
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
        Dim DataGridViewCellStyle84 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle85 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton14 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripTextBox1 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripSplitButton1 = New System.Windows.Forms.ToolStripSplitButton()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ComboBox24 = New System.Windows.Forms.ComboBox()
        Me.ComboBox23 = New System.Windows.Forms.ComboBox()
        Me.ComboBox22 = New System.Windows.Forms.ComboBox()
        Me.ComboBox21 = New System.Windows.Forms.ComboBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.НомерDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ШифрDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ТипDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.НапряжениеDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ТяжениеDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Доп1DataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Доп2DataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Доп3DataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.ПроектBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Database1DataSet1 = New ZENTATIX.Database1DataSet1()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.НомерDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.СИПDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.МаркаПроводаDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.НаружныйДиаметрМмDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.МассаПроводаКгкмDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.РасшифровкаСИПDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ИзображениеПроводаDataGridViewImageColumn = New System.Windows.Forms.DataGridViewImageColumn()
        Me.ИзготовительDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ПрочностьDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.СопротивлениеЖилыDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ПроектDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SжилыDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.R0DataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.X0DataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IдопDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SнесDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ГОСТDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.КЗDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ТминDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ТмаксDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ТмонDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NфазныхDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NнесущихDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.МодульDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.КоэффициентDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Доп1DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Доп2DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Доп3DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewImageColumn2 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.ПроводаУнкомтехBindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.DataGridView3 = New System.Windows.Forms.DataGridView()
        Me.ОпораBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.DataGridView4 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.НомерDataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.МаркаDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ТипDataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ИзгибDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.МорозостойкостьDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ВодонепроницаемостьDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ФотоDataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.ТипажDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ИзготовительDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ГОСТDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewImageColumn6 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewImageColumn7 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.СтойкаЖбBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.DataGridView5 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.НомерDataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ПозицияDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ИмяDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.НазначениеDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.МассаDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.НагрузкаDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ТипDataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ФотоDataGridViewImageColumn2 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Спецификация1DataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Спецификация2DataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ПроизводительDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ФайлDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ГОСТDataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ЕденицаDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.АналогDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.НапряжениеDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ПроводDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ОтветвлениеDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.СТОDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ИсторияDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ДОП1DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ДОП2DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ДОП3DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewImageColumn8 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewImageColumn9 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.КаталогBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DataGridView6 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewImageColumn3 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewTextBoxColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn19 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn22 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn23 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn24 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn25 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn26 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn27 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn28 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn29 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn30 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn31 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn32 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewImageColumn10 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewImageColumn11 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.DataGridView10 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.DataGridView20 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.DataGridView30 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.DataGridView40 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.DataGridView50 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridView60 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn33 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn34 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn35 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn36 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn37 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn38 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn39 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn40 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewImageColumn12 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewTextBoxColumn41 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn42 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn43 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn44 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn45 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn46 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn47 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn48 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn49 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn50 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn51 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn52 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn53 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn54 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn55 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewImageColumn13 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewImageColumn14 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewImageColumn15 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.ПроектTableAdapter1 = New ZENTATIX.Database1DataSet1TableAdapters.ПроектTableAdapter()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ПроводаУнкомтехBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Провода_УнкомтехTableAdapter = New ZENTATIX.Database1DataSet1TableAdapters.Провода_УнкомтехTableAdapter()
        Me.ОпораTableAdapter = New ZENTATIX.Database1DataSet1TableAdapters.ОпораTableAdapter()
        Me.Стойка_ж_бTableAdapter = New ZENTATIX.Database1DataSet1TableAdapters.Стойка_ж_бTableAdapter()
        Me.КаталогTableAdapter = New ZENTATIX.Database1DataSet1TableAdapters.КаталогTableAdapter()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.НомерDataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ИмяDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ТипDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ЦепьDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.СтойкаDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NстDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HстDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GстDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SстDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.УголDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ФотоDataGridViewImageColumn = New System.Windows.Forms.DataGridViewImageColumn()
        Me.ПроектDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.СпецификацияDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.КартинкаDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ВыборDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ОттяжкаDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ДополнениеDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ПроводDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Дополнительно1DataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Дополнительно2DataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ДопСпецификацияDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.СсылкаDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Оборудование = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Доп1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Доп2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Доп3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewImageColumn4 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewImageColumn5 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ПроектBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Database1DataSet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ПроводаУнкомтехBindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ОпораBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage7.SuspendLayout()
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.СтойкаЖбBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage9.SuspendLayout()
        CType(Me.DataGridView5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.КаталогBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.DataGridView10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.DataGridView20, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage6.SuspendLayout()
        CType(Me.DataGridView30, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage8.SuspendLayout()
        CType(Me.DataGridView40, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage10.SuspendLayout()
        CType(Me.DataGridView50, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView60, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ПроводаУнкомтехBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'ToolStrip1
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton14, Me.ToolStripLabel1, Me.ToolStripTextBox1, Me.ToolStripSplitButton1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1384, 30)
        Me.ToolStrip1.TabIndex = 10
        Me.ToolStrip1.Text = "ToolStrip1"
        'ToolStripButton14
        Me.ToolStripButton14.AutoSize = False
        Me.ToolStripButton14.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToolStripButton14.ForeColor = System.Drawing.Color.Black
        Me.ToolStripButton14.Image = CType(resources.GetObject("ToolStripButton14.Image"), System.Drawing.Image)
        Me.ToolStripButton14.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton14.Margin = New System.Windows.Forms.Padding(3, 1, 2, 2)
        Me.ToolStripButton14.Name = "ToolStripButton14"
        Me.ToolStripButton14.Padding = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ToolStripButton14.Size = New System.Drawing.Size(165, 23)
        Me.ToolStripButton14.Text = "ЗАГРУЗИТЬ Базу Данных"
        Me.ToolStripButton14.ToolTipText = "Открыть каталог"
        'ToolStripLabel1
        Me.ToolStripLabel1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripLabel1.ForeColor = System.Drawing.Color.White
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(155, 27)
        Me.ToolStripLabel1.Text = "База данных НЕ загружена!"
        'ToolStripTextBox1
        Me.ToolStripTextBox1.BackColor = System.Drawing.Color.White
        Me.ToolStripTextBox1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStripTextBox1.ForeColor = System.Drawing.Color.Red
        Me.ToolStripTextBox1.Name = "ToolStripTextBox1"
        Me.ToolStripTextBox1.Size = New System.Drawing.Size(200, 30)
        Me.ToolStripTextBox1.Text = "Идет процесс сохранения...!!!"
        Me.ToolStripTextBox1.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolStripTextBox1.Visible = False
        'ToolStripSplitButton1
        Me.ToolStripSplitButton1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSplitButton1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToolStripSplitButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem6, Me.ToolStripMenuItem1, Me.ToolStripMenuItem2, Me.ToolStripMenuItem3, Me.ToolStripMenuItem4, Me.ToolStripMenuItem5})
        Me.ToolStripSplitButton1.ForeColor = System.Drawing.Color.White
        Me.ToolStripSplitButton1.Image = CType(resources.GetObject("ToolStripSplitButton1.Image"), System.Drawing.Image)
        Me.ToolStripSplitButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSplitButton1.Name = "ToolStripSplitButton1"
        Me.ToolStripSplitButton1.Size = New System.Drawing.Size(101, 27)
        Me.ToolStripSplitButton1.Text = "ДОБАВИТЬ"
        Me.ToolStripSplitButton1.ToolTipText = "ДОБАВИТЬ из Вашей Базы Данных!"
        Me.ToolStripSplitButton1.Visible = False
        'ToolStripMenuItem6
        Me.ToolStripMenuItem6.BackColor = System.Drawing.Color.White
        Me.ToolStripMenuItem6.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem6.Image = CType(resources.GetObject("ToolStripMenuItem6.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(283, 22)
        Me.ToolStripMenuItem6.Text = "ДОБАВИТЬ ВСЁ!!!"
        'ToolStripMenuItem1
        Me.ToolStripMenuItem1.BackColor = System.Drawing.Color.Green
        Me.ToolStripMenuItem1.ForeColor = System.Drawing.Color.White
        Me.ToolStripMenuItem1.Image = CType(resources.GetObject("ToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(283, 22)
        Me.ToolStripMenuItem1.Text = "1. Добавить новые Типовые Проекты!"
        'ToolStripMenuItem2
        Me.ToolStripMenuItem2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToolStripMenuItem2.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem2.Image = CType(resources.GetObject("ToolStripMenuItem2.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(283, 22)
        Me.ToolStripMenuItem2.Text = "2. Добавить новые Провода!"
        'ToolStripMenuItem3
        Me.ToolStripMenuItem3.BackColor = System.Drawing.Color.Green
        Me.ToolStripMenuItem3.ForeColor = System.Drawing.Color.White
        Me.ToolStripMenuItem3.Image = CType(resources.GetObject("ToolStripMenuItem3.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(283, 22)
        Me.ToolStripMenuItem3.Text = "3. Добавить новые Опоры!"
        'ToolStripMenuItem4
        Me.ToolStripMenuItem4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToolStripMenuItem4.ForeColor = System.Drawing.Color.Black
        Me.ToolStripMenuItem4.Image = CType(resources.GetObject("ToolStripMenuItem4.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(283, 22)
        Me.ToolStripMenuItem4.Text = "4. Добавить новые Стойки!"
        'ToolStripMenuItem5
        Me.ToolStripMenuItem5.BackColor = System.Drawing.Color.Green
        Me.ToolStripMenuItem5.ForeColor = System.Drawing.Color.White
        Me.ToolStripMenuItem5.Image = CType(resources.GetObject("ToolStripMenuItem5.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(283, 22)
        Me.ToolStripMenuItem5.Text = "5. Добавить новые Позиции!"
        'GroupBox1
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.ComboBox24)
        Me.GroupBox1.Controls.Add(Me.ComboBox23)
        Me.GroupBox1.Controls.Add(Me.ComboBox22)
        Me.GroupBox1.Controls.Add(Me.ComboBox21)
        Me.GroupBox1.Controls.Add(Me.ComboBox2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.ComboBox1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.ForeColor = System.Drawing.Color.White
        Me.GroupBox1.Location = New System.Drawing.Point(12, 33)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1360, 85)
        Me.GroupBox1.TabIndex = 114
        Me.GroupBox1.TabStop = False
        'ComboBox24
        Me.ComboBox24.BackColor = System.Drawing.Color.White
        Me.ComboBox24.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox24.Enabled = False
        Me.ComboBox24.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox24.ForeColor = System.Drawing.Color.Black
        Me.ComboBox24.FormattingEnabled = True
        Me.ComboBox24.Items.AddRange(New Object() {"Показать всё!", "Скрыть одинаковые позиции!", "Показать только новые позиции!", "Показать только откорректированные позиции!"})
        Me.ComboBox24.Location = New System.Drawing.Point(154, 51)
        Me.ComboBox24.Name = "ComboBox24"
        Me.ComboBox24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox24.Size = New System.Drawing.Size(350, 25)
        Me.ComboBox24.TabIndex = 122
        'ComboBox23
        Me.ComboBox23.BackColor = System.Drawing.Color.White
        Me.ComboBox23.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox23.Enabled = False
        Me.ComboBox23.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox23.ForeColor = System.Drawing.Color.Black
        Me.ComboBox23.FormattingEnabled = True
        Me.ComboBox23.Items.AddRange(New Object() {"Показать всё!", "Скрыть одинаковые позиции!", "Показать только новые позиции!", "Показать только откорректированные позиции!"})
        Me.ComboBox23.Location = New System.Drawing.Point(154, 51)
        Me.ComboBox23.Name = "ComboBox23"
        Me.ComboBox23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox23.Size = New System.Drawing.Size(350, 25)
        Me.ComboBox23.TabIndex = 121
        'ComboBox22
        Me.ComboBox22.BackColor = System.Drawing.Color.White
        Me.ComboBox22.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox22.Enabled = False
        Me.ComboBox22.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox22.ForeColor = System.Drawing.Color.Black
        Me.ComboBox22.FormattingEnabled = True
        Me.ComboBox22.Items.AddRange(New Object() {"Показать всё!", "Скрыть одинаковые позиции!", "Показать только новые позиции!", "Показать только откорректированные позиции!"})
        Me.ComboBox22.Location = New System.Drawing.Point(154, 51)
        Me.ComboBox22.Name = "ComboBox22"
        Me.ComboBox22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox22.Size = New System.Drawing.Size(350, 25)
        Me.ComboBox22.TabIndex = 120
        'ComboBox21
        Me.ComboBox21.BackColor = System.Drawing.Color.White
        Me.ComboBox21.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox21.Enabled = False
        Me.ComboBox21.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox21.ForeColor = System.Drawing.Color.Black
        Me.ComboBox21.FormattingEnabled = True
        Me.ComboBox21.Items.AddRange(New Object() {"Показать всё!", "Скрыть одинаковые позиции!", "Показать только новые позиции!", "Показать только откорректированные позиции!"})
        Me.ComboBox21.Location = New System.Drawing.Point(154, 51)
        Me.ComboBox21.Name = "ComboBox21"
        Me.ComboBox21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox21.Size = New System.Drawing.Size(350, 25)
        Me.ComboBox21.TabIndex = 119
        'ComboBox2
        Me.ComboBox2.BackColor = System.Drawing.Color.White
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.Enabled = False
        Me.ComboBox2.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox2.ForeColor = System.Drawing.Color.Black
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Items.AddRange(New Object() {"Показать всё!", "Скрыть одинаковые позиции!", "Показать только новые позиции!", "Показать только откорректированные позиции!"})
        Me.ComboBox2.Location = New System.Drawing.Point(154, 51)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox2.Size = New System.Drawing.Size(350, 25)
        Me.ComboBox2.TabIndex = 118
        'Label1
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) _
                Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(7, 53)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(141, 19)
        Me.Label1.TabIndex = 117
        Me.Label1.Text = "Фильтр таблицы:"
        'ComboBox1
        Me.ComboBox1.BackColor = System.Drawing.Color.White
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Enabled = False
        Me.ComboBox1.Font = New System.Drawing.Font("Times New Roman", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox1.ForeColor = System.Drawing.Color.Black
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"Проектирование ВЛ", "Проектирование КЛ"})
        Me.ComboBox1.Location = New System.Drawing.Point(154, 19)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox1.Size = New System.Drawing.Size(350, 25)
        Me.ComboBox1.TabIndex = 116
        'Label2
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Times New Roman", 12.0!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) _
                Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(7, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(129, 19)
        Me.Label2.TabIndex = 115
        Me.Label2.Text = "Выбор таблицы:"
        'SplitContainer1
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.BackColor = System.Drawing.Color.White
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer1.ForeColor = System.Drawing.Color.White
        Me.SplitContainer1.Location = New System.Drawing.Point(12, 121)
        Me.SplitContainer1.Name = "SplitContainer1"
        'SplitContainer1.Panel1
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.Color.Green
        Me.SplitContainer1.Panel1.Controls.Add(Me.TabControl2)
        Me.SplitContainer1.Panel1MinSize = 300
        'SplitContainer1.Panel2
        Me.SplitContainer1.Panel2.BackColor = System.Drawing.Color.Green
        Me.SplitContainer1.Panel2.Controls.Add(Me.TabControl1)
        Me.SplitContainer1.Panel2MinSize = 300
        Me.SplitContainer1.Size = New System.Drawing.Size(1360, 429)
        Me.SplitContainer1.SplitterDistance = 680
        Me.SplitContainer1.SplitterWidth = 3
        Me.SplitContainer1.TabIndex = 115
        'TabControl2
        Me.TabControl2.Controls.Add(Me.TabPage4)
        Me.TabControl2.Controls.Add(Me.TabPage2)
        Me.TabControl2.Controls.Add(Me.TabPage5)
        Me.TabControl2.Controls.Add(Me.TabPage7)
        Me.TabControl2.Controls.Add(Me.TabPage9)
        Me.TabControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl2.Location = New System.Drawing.Point(0, 0)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(676, 425)
        Me.TabControl2.TabIndex = 34
        'TabPage4
        Me.TabPage4.BackColor = System.Drawing.Color.Green
        Me.TabPage4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage4.Controls.Add(Me.DataGridView1)
        Me.TabPage4.Location = New System.Drawing.Point(4, 28)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(668, 393)
        Me.TabPage4.TabIndex = 0
        Me.TabPage4.Text = " Типовой проект "
        'DataGridView1
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        Me.DataGridView1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView1.AutoGenerateColumns = False
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView1.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.НомерDataGridViewTextBoxColumn, Me.ШифрDataGridViewTextBoxColumn, Me.ТипDataGridViewTextBoxColumn, Me.НапряжениеDataGridViewTextBoxColumn, Me.ТяжениеDataGridViewTextBoxColumn, Me.Доп1DataGridViewTextBoxColumn, Me.Доп2DataGridViewTextBoxColumn, Me.Доп3DataGridViewTextBoxColumn, Me.Column2, Me.Column3})
        Me.DataGridView1.DataSource = Me.ПроектBindingSource
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.EnableHeadersVisualStyles = False
        Me.DataGridView1.GridColor = System.Drawing.Color.Black
        Me.DataGridView1.Location = New System.Drawing.Point(3, 3)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowHeadersWidth = 10
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.White
        Me.DataGridView1.RowsDefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridView1.Size = New System.Drawing.Size(658, 383)
        Me.DataGridView1.TabIndex = 119
        'Column1
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle3
        Me.Column1.HeaderText = "№"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column1.ToolTipText = "Номер типового проекта"
        Me.Column1.Width = 50
        'НомерDataGridViewTextBoxColumn
        Me.НомерDataGridViewTextBoxColumn.DataPropertyName = "Номер"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.Black
        Me.НомерDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle6
        Me.НомерDataGridViewTextBoxColumn.HeaderText = "Номер"
        Me.НомерDataGridViewTextBoxColumn.Name = "НомерDataGridViewTextBoxColumn"
        Me.НомерDataGridViewTextBoxColumn.ReadOnly = True
        Me.НомерDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.НомерDataGridViewTextBoxColumn.ToolTipText = "Номер типового проекта"
        Me.НомерDataGridViewTextBoxColumn.Visible = False
        Me.НомерDataGridViewTextBoxColumn.Width = 50
        'ШифрDataGridViewTextBoxColumn
        Me.ШифрDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ШифрDataGridViewTextBoxColumn.DataPropertyName = "Шифр"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.Black
        Me.ШифрDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle7
        Me.ШифрDataGridViewTextBoxColumn.HeaderText = "Шифр проекта"
        Me.ШифрDataGridViewTextBoxColumn.Name = "ШифрDataGridViewTextBoxColumn"
        Me.ШифрDataGridViewTextBoxColumn.ReadOnly = True
        Me.ШифрDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ШифрDataGridViewTextBoxColumn.ToolTipText = "Шифр типового проекта"
        'ТипDataGridViewTextBoxColumn
        Me.ТипDataGridViewTextBoxColumn.DataPropertyName = "Тип"
        Me.ТипDataGridViewTextBoxColumn.HeaderText = "Тип"
        Me.ТипDataGridViewTextBoxColumn.Name = "ТипDataGridViewTextBoxColumn"
        Me.ТипDataGridViewTextBoxColumn.Visible = False
        'НапряжениеDataGridViewTextBoxColumn
        Me.НапряжениеDataGridViewTextBoxColumn.DataPropertyName = "Напряжение"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle12.ForeColor = System.Drawing.Color.Black
        Me.НапряжениеDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle12
        Me.НапряжениеDataGridViewTextBoxColumn.HeaderText = "Категория проекта"
        Me.НапряжениеDataGridViewTextBoxColumn.Name = "НапряжениеDataGridViewTextBoxColumn"
        Me.НапряжениеDataGridViewTextBoxColumn.ReadOnly = True
        Me.НапряжениеDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.НапряжениеDataGridViewTextBoxColumn.ToolTipText = "Категория типового проекта"
        Me.НапряжениеDataGridViewTextBoxColumn.Width = 150
        'ТяжениеDataGridViewTextBoxColumn
        Me.ТяжениеDataGridViewTextBoxColumn.DataPropertyName = "Тяжение"
        Me.ТяжениеDataGridViewTextBoxColumn.HeaderText = "Тяжение"
        Me.ТяжениеDataGridViewTextBoxColumn.Name = "ТяжениеDataGridViewTextBoxColumn"
        Me.ТяжениеDataGridViewTextBoxColumn.Visible = False
        'Доп1DataGridViewTextBoxColumn
        Me.Доп1DataGridViewTextBoxColumn.DataPropertyName = "Доп1"
        Me.Доп1DataGridViewTextBoxColumn.HeaderText = "Доп1"
        Me.Доп1DataGridViewTextBoxColumn.Name = "Доп1DataGridViewTextBoxColumn"
        Me.Доп1DataGridViewTextBoxColumn.Visible = False
        'Доп2DataGridViewTextBoxColumn
        Me.Доп2DataGridViewTextBoxColumn.DataPropertyName = "Доп2"
        Me.Доп2DataGridViewTextBoxColumn.HeaderText = "Доп2"
        Me.Доп2DataGridViewTextBoxColumn.Name = "Доп2DataGridViewTextBoxColumn"
        Me.Доп2DataGridViewTextBoxColumn.Visible = False
        'Доп3DataGridViewTextBoxColumn
        Me.Доп3DataGridViewTextBoxColumn.DataPropertyName = "Доп3"
        Me.Доп3DataGridViewTextBoxColumn.HeaderText = "Доп3"
        Me.Доп3DataGridViewTextBoxColumn.Name = "Доп3DataGridViewTextBoxColumn"
        Me.Доп3DataGridViewTextBoxColumn.Visible = False
        'Column2
        Me.Column2.HeaderText = ""
        Me.Column2.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.Column2.Name = "Column2"
        Me.Column2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column2.ToolTipText = "Столбец соответствия типовому проекту!"
        Me.Column2.Visible = False
        Me.Column2.Width = 30
        'Column3
        Me.Column3.HeaderText = ""
        Me.Column3.Image = CType(resources.GetObject("Column3.Image"), System.Drawing.Image)
        Me.Column3.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.Column3.Name = "Column3"
        Me.Column3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column3.ToolTipText = "Информация о соответствии!"
        Me.Column3.Width = 30
        'ПроектBindingSource
        Me.ПроектBindingSource.DataMember = "Проект"
        Me.ПроектBindingSource.DataSource = Me.Database1DataSet1
        'Database1DataSet1
        Me.Database1DataSet1.DataSetName = "Database1DataSet1"
        Me.Database1DataSet1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        'TabPage2
        Me.TabPage2.BackColor = System.Drawing.Color.Green
        Me.TabPage2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage2.Controls.Add(Me.DataGridView2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(668, 399)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = " Провод "
        'DataGridView2
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.AllowUserToResizeRows = False
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.White
        Me.DataGridView2.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle8
        Me.DataGridView2.AutoGenerateColumns = False
        Me.DataGridView2.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView2.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView2.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn2, Me.НомерDataGridViewTextBoxColumn1, Me.СИПDataGridViewTextBoxColumn, Me.МаркаПроводаDataGridViewTextBoxColumn, Me.НаружныйДиаметрМмDataGridViewTextBoxColumn, Me.МассаПроводаКгкмDataGridViewTextBoxColumn, Me.РасшифровкаСИПDataGridViewTextBoxColumn, Me.ИзображениеПроводаDataGridViewImageColumn, Me.ИзготовительDataGridViewTextBoxColumn, Me.ПрочностьDataGridViewTextBoxColumn, Me.СопротивлениеЖилыDataGridViewTextBoxColumn, Me.ПроектDataGridViewTextBoxColumn, Me.SжилыDataGridViewTextBoxColumn, Me.R0DataGridViewTextBoxColumn, Me.X0DataGridViewTextBoxColumn, Me.IдопDataGridViewTextBoxColumn, Me.SнесDataGridViewTextBoxColumn, Me.ГОСТDataGridViewTextBoxColumn, Me.КЗDataGridViewTextBoxColumn, Me.ТминDataGridViewTextBoxColumn, Me.ТмаксDataGridViewTextBoxColumn, Me.ТмонDataGridViewTextBoxColumn, Me.NфазныхDataGridViewTextBoxColumn, Me.NнесущихDataGridViewTextBoxColumn, Me.МодульDataGridViewTextBoxColumn, Me.КоэффициентDataGridViewTextBoxColumn, Me.Доп1DataGridViewTextBoxColumn1, Me.Доп2DataGridViewTextBoxColumn1, Me.Доп3DataGridViewTextBoxColumn1, Me.DataGridViewImageColumn1, Me.DataGridViewImageColumn2})
        Me.DataGridView2.DataSource = Me.ПроводаУнкомтехBindingSource1
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView2.DefaultCellStyle = DataGridViewCellStyle11
        Me.DataGridView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView2.EnableHeadersVisualStyles = False
        Me.DataGridView2.GridColor = System.Drawing.Color.Black
        Me.DataGridView2.Location = New System.Drawing.Point(3, 3)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.RowHeadersVisible = False
        Me.DataGridView2.RowHeadersWidth = 10
        DataGridViewCellStyle13.BackColor = System.Drawing.Color.White
        Me.DataGridView2.RowsDefaultCellStyle = DataGridViewCellStyle13
        Me.DataGridView2.Size = New System.Drawing.Size(658, 389)
        Me.DataGridView2.TabIndex = 120
        'DataGridViewTextBoxColumn2
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle10.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle10
        Me.DataGridViewTextBoxColumn2.HeaderText = "№"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn2.ToolTipText = "Номер провода"
        Me.DataGridViewTextBoxColumn2.Width = 50
        'НомерDataGridViewTextBoxColumn1
        Me.НомерDataGridViewTextBoxColumn1.DataPropertyName = "Номер"
        Me.НомерDataGridViewTextBoxColumn1.HeaderText = "Номер"
        Me.НомерDataGridViewTextBoxColumn1.Name = "НомерDataGridViewTextBoxColumn1"
        Me.НомерDataGridViewTextBoxColumn1.Visible = False
        'СИПDataGridViewTextBoxColumn
        Me.СИПDataGridViewTextBoxColumn.DataPropertyName = "СИП"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle14.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle14.ForeColor = System.Drawing.Color.Black
        Me.СИПDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle14
        Me.СИПDataGridViewTextBoxColumn.HeaderText = "Тип"
        Me.СИПDataGridViewTextBoxColumn.Name = "СИПDataGridViewTextBoxColumn"
        Me.СИПDataGridViewTextBoxColumn.ReadOnly = True
        Me.СИПDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.СИПDataGridViewTextBoxColumn.ToolTipText = "Тип провода"
        Me.СИПDataGridViewTextBoxColumn.Width = 130
        'МаркаПроводаDataGridViewTextBoxColumn
        Me.МаркаПроводаDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.МаркаПроводаDataGridViewTextBoxColumn.DataPropertyName = "Марка провода"
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle17.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle17.ForeColor = System.Drawing.Color.Black
        Me.МаркаПроводаDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle17
        Me.МаркаПроводаDataGridViewTextBoxColumn.HeaderText = "Марка"
        Me.МаркаПроводаDataGridViewTextBoxColumn.Name = "МаркаПроводаDataGridViewTextBoxColumn"
        Me.МаркаПроводаDataGridViewTextBoxColumn.ReadOnly = True
        Me.МаркаПроводаDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.МаркаПроводаDataGridViewTextBoxColumn.ToolTipText = "Марка провода"
        'НаружныйДиаметрМмDataGridViewTextBoxColumn
        Me.НаружныйДиаметрМмDataGridViewTextBoxColumn.DataPropertyName = "Наружный диаметр, мм"
        Me.НаружныйДиаметрМмDataGridViewTextBoxColumn.HeaderText = "Наружный диаметр, мм"
        Me.НаружныйДиаметрМмDataGridViewTextBoxColumn.Name = "НаружныйДиаметрМмDataGridViewTextBoxColumn"
        Me.НаружныйДиаметрМмDataGridViewTextBoxColumn.Visible = False
        'МассаПроводаКгкмDataGridViewTextBoxColumn
        Me.МассаПроводаКгкмDataGridViewTextBoxColumn.DataPropertyName = "Масса провода, кг/км"
        Me.МассаПроводаКгкмDataGridViewTextBoxColumn.HeaderText = "Масса провода, кг/км"
        Me.МассаПроводаКгкмDataGridViewTextBoxColumn.Name = "МассаПроводаКгкмDataGridViewTextBoxColumn"
        Me.МассаПроводаКгкмDataGridViewTextBoxColumn.Visible = False
        'РасшифровкаСИПDataGridViewTextBoxColumn
        Me.РасшифровкаСИПDataGridViewTextBoxColumn.DataPropertyName = "Расшифровка СИП"
        Me.РасшифровкаСИПDataGridViewTextBoxColumn.HeaderText = "Расшифровка СИП"
        Me.РасшифровкаСИПDataGridViewTextBoxColumn.Name = "РасшифровкаСИПDataGridViewTextBoxColumn"
        Me.РасшифровкаСИПDataGridViewTextBoxColumn.Visible = False
        'ИзображениеПроводаDataGridViewImageColumn
        Me.ИзображениеПроводаDataGridViewImageColumn.DataPropertyName = "Изображение провода"
        Me.ИзображениеПроводаDataGridViewImageColumn.HeaderText = "Изображение провода"
        Me.ИзображениеПроводаDataGridViewImageColumn.Name = "ИзображениеПроводаDataGridViewImageColumn"
        Me.ИзображениеПроводаDataGridViewImageColumn.Visible = False
        'ИзготовительDataGridViewTextBoxColumn
        Me.ИзготовительDataGridViewTextBoxColumn.DataPropertyName = "Изготовитель"
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle15.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle15.ForeColor = System.Drawing.Color.Black
        Me.ИзготовительDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle15
        Me.ИзготовительDataGridViewTextBoxColumn.HeaderText = "Изготовитель"
        Me.ИзготовительDataGridViewTextBoxColumn.Name = "ИзготовительDataGridViewTextBoxColumn"
        Me.ИзготовительDataGridViewTextBoxColumn.ReadOnly = True
        Me.ИзготовительDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ИзготовительDataGridViewTextBoxColumn.ToolTipText = "Завод-изготовитель"
        Me.ИзготовительDataGridViewTextBoxColumn.Width = 230
        'ПрочностьDataGridViewTextBoxColumn
        Me.ПрочностьDataGridViewTextBoxColumn.DataPropertyName = "Прочность"
        Me.ПрочностьDataGridViewTextBoxColumn.HeaderText = "Прочность"
        Me.ПрочностьDataGridViewTextBoxColumn.Name = "ПрочностьDataGridViewTextBoxColumn"
        Me.ПрочностьDataGridViewTextBoxColumn.Visible = False
        'СопротивлениеЖилыDataGridViewTextBoxColumn
        Me.СопротивлениеЖилыDataGridViewTextBoxColumn.DataPropertyName = "Сопротивление жилы"
        Me.СопротивлениеЖилыDataGridViewTextBoxColumn.HeaderText = "Сопротивление жилы"
        Me.СопротивлениеЖилыDataGridViewTextBoxColumn.Name = "СопротивлениеЖилыDataGridViewTextBoxColumn"
        Me.СопротивлениеЖилыDataGridViewTextBoxColumn.Visible = False
        'ПроектDataGridViewTextBoxColumn
        Me.ПроектDataGridViewTextBoxColumn.DataPropertyName = "Проект"
        Me.ПроектDataGridViewTextBoxColumn.HeaderText = "Проект"
        Me.ПроектDataGridViewTextBoxColumn.Name = "ПроектDataGridViewTextBoxColumn"
        Me.ПроектDataGridViewTextBoxColumn.Visible = False
        'SжилыDataGridViewTextBoxColumn
        Me.SжилыDataGridViewTextBoxColumn.DataPropertyName = "Sжилы"
        Me.SжилыDataGridViewTextBoxColumn.HeaderText = "Sжилы"
        Me.SжилыDataGridViewTextBoxColumn.Name = "SжилыDataGridViewTextBoxColumn"
        Me.SжилыDataGridViewTextBoxColumn.Visible = False
        'R0DataGridViewTextBoxColumn
        Me.R0DataGridViewTextBoxColumn.DataPropertyName = "R0"
        Me.R0DataGridViewTextBoxColumn.HeaderText = "R0"
        Me.R0DataGridViewTextBoxColumn.Name = "R0DataGridViewTextBoxColumn"
        Me.R0DataGridViewTextBoxColumn.Visible = False
        'X0DataGridViewTextBoxColumn
        Me.X0DataGridViewTextBoxColumn.DataPropertyName = "X0"
        Me.X0DataGridViewTextBoxColumn.HeaderText = "X0"
        Me.X0DataGridViewTextBoxColumn.Name = "X0DataGridViewTextBoxColumn"
        Me.X0DataGridViewTextBoxColumn.Visible = False
        'IдопDataGridViewTextBoxColumn
        Me.IдопDataGridViewTextBoxColumn.DataPropertyName = "Iдоп"
        Me.IдопDataGridViewTextBoxColumn.HeaderText = "Iдоп"
        Me.IдопDataGridViewTextBoxColumn.Name = "IдопDataGridViewTextBoxColumn"
        Me.IдопDataGridViewTextBoxColumn.Visible = False
        'SнесDataGridViewTextBoxColumn
        Me.SнесDataGridViewTextBoxColumn.DataPropertyName = "Sнес"
        Me.SнесDataGridViewTextBoxColumn.HeaderText = "Sнес"
        Me.SнесDataGridViewTextBoxColumn.Name = "SнесDataGridViewTextBoxColumn"
        Me.SнесDataGridViewTextBoxColumn.Visible = False
        'ГОСТDataGridViewTextBoxColumn
        Me.ГОСТDataGridViewTextBoxColumn.DataPropertyName = "ГОСТ"
        Me.ГОСТDataGridViewTextBoxColumn.HeaderText = "ГОСТ"
        Me.ГОСТDataGridViewTextBoxColumn.Name = "ГОСТDataGridViewTextBoxColumn"
        Me.ГОСТDataGridViewTextBoxColumn.Visible = False
        'КЗDataGridViewTextBoxColumn
        Me.КЗDataGridViewTextBoxColumn.DataPropertyName = "КЗ"
        Me.КЗDataGridViewTextBoxColumn.HeaderText = "КЗ"
        Me.КЗDataGridViewTextBoxColumn.Name = "КЗDataGridViewTextBoxColumn"
        Me.КЗDataGridViewTextBoxColumn.Visible = False
        'ТминDataGridViewTextBoxColumn
        Me.ТминDataGridViewTextBoxColumn.DataPropertyName = "Тмин"
        Me.ТминDataGridViewTextBoxColumn.HeaderText = "Тмин"
        Me.ТминDataGridViewTextBoxColumn.Name = "ТминDataGridViewTextBoxColumn"
        Me.ТминDataGridViewTextBoxColumn.Visible = False
        'ТмаксDataGridViewTextBoxColumn
        Me.ТмаксDataGridViewTextBoxColumn.DataPropertyName = "Тмакс"
        Me.ТмаксDataGridViewTextBoxColumn.HeaderText = "Тмакс"
        Me.ТмаксDataGridViewTextBoxColumn.Name = "ТмаксDataGridViewTextBoxColumn"
        Me.ТмаксDataGridViewTextBoxColumn.Visible = False
        'ТмонDataGridViewTextBoxColumn
        Me.ТмонDataGridViewTextBoxColumn.DataPropertyName = "Тмон"
        Me.ТмонDataGridViewTextBoxColumn.HeaderText = "Тмон"
        Me.ТмонDataGridViewTextBoxColumn.Name = "ТмонDataGridViewTextBoxColumn"
        Me.ТмонDataGridViewTextBoxColumn.Visible = False
        'NфазныхDataGridViewTextBoxColumn
        Me.NфазныхDataGridViewTextBoxColumn.DataPropertyName = "Nфазных"
        Me.NфазныхDataGridViewTextBoxColumn.HeaderText = "Nфазных"
        Me.NфазныхDataGridViewTextBoxColumn.Name = "NфазныхDataGridViewTextBoxColumn"
        Me.NфазныхDataGridViewTextBoxColumn.Visible = False
        'NнесущихDataGridViewTextBoxColumn
        Me.NнесущихDataGridViewTextBoxColumn.DataPropertyName = "Nнесущих"
        Me.NнесущихDataGridViewTextBoxColumn.HeaderText = "Nнесущих"
        Me.NнесущихDataGridViewTextBoxColumn.Name = "NнесущихDataGridViewTextBoxColumn"
        Me.NнесущихDataGridViewTextBoxColumn.Visible = False
        'МодульDataGridViewTextBoxColumn
        Me.МодульDataGridViewTextBoxColumn.DataPropertyName = "Модуль"
        Me.МодульDataGridViewTextBoxColumn.HeaderText = "Модуль"
        Me.МодульDataGridViewTextBoxColumn.Name = "МодульDataGridViewTextBoxColumn"
        Me.МодульDataGridViewTextBoxColumn.Visible = False
        'КоэффициентDataGridViewTextBoxColumn
        Me.КоэффициентDataGridViewTextBoxColumn.DataPropertyName = "Коэффициент"
        Me.КоэффициентDataGridViewTextBoxColumn.HeaderText = "Коэффициент"
        Me.КоэффициентDataGridViewTextBoxColumn.Name = "КоэффициентDataGridViewTextBoxColumn"
        Me.КоэффициентDataGridViewTextBoxColumn.Visible = False
        'Доп1DataGridViewTextBoxColumn1
        Me.Доп1DataGridViewTextBoxColumn1.DataPropertyName = "Доп1"
        Me.Доп1DataGridViewTextBoxColumn1.HeaderText = "Доп1"
        Me.Доп1DataGridViewTextBoxColumn1.Name = "Доп1DataGridViewTextBoxColumn1"
        Me.Доп1DataGridViewTextBoxColumn1.Visible = False
        'Доп2DataGridViewTextBoxColumn1
        Me.Доп2DataGridViewTextBoxColumn1.DataPropertyName = "Доп2"
        Me.Доп2DataGridViewTextBoxColumn1.HeaderText = "Доп2"
        Me.Доп2DataGridViewTextBoxColumn1.Name = "Доп2DataGridViewTextBoxColumn1"
        Me.Доп2DataGridViewTextBoxColumn1.Visible = False
        'Доп3DataGridViewTextBoxColumn1
        Me.Доп3DataGridViewTextBoxColumn1.DataPropertyName = "Доп3"
        Me.Доп3DataGridViewTextBoxColumn1.HeaderText = "Доп3"
        Me.Доп3DataGridViewTextBoxColumn1.Name = "Доп3DataGridViewTextBoxColumn1"
        Me.Доп3DataGridViewTextBoxColumn1.Visible = False
        'DataGridViewImageColumn1
        Me.DataGridViewImageColumn1.HeaderText = ""
        Me.DataGridViewImageColumn1.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        Me.DataGridViewImageColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn1.ToolTipText = "Столбец соответствия типовому проекту!"
        Me.DataGridViewImageColumn1.Visible = False
        Me.DataGridViewImageColumn1.Width = 30
        'DataGridViewImageColumn2
        Me.DataGridViewImageColumn2.HeaderText = ""
        Me.DataGridViewImageColumn2.Image = CType(resources.GetObject("DataGridViewImageColumn2.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn2.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn2.Name = "DataGridViewImageColumn2"
        Me.DataGridViewImageColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn2.ToolTipText = "Информация о соответствии!"
        Me.DataGridViewImageColumn2.Width = 30
        'ПроводаУнкомтехBindingSource1
        Me.ПроводаУнкомтехBindingSource1.DataMember = "Провода Ункомтех"
        Me.ПроводаУнкомтехBindingSource1.DataSource = Me.Database1DataSet1
        'TabPage5
        Me.TabPage5.BackColor = System.Drawing.Color.Green
        Me.TabPage5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage5.Controls.Add(Me.DataGridView3)
        Me.TabPage5.Location = New System.Drawing.Point(4, 28)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(668, 393)
        Me.TabPage5.TabIndex = 2
        Me.TabPage5.Text = " Опора "
        'DataGridView3
        Me.DataGridView3.AllowUserToAddRows = False
        Me.DataGridView3.AllowUserToDeleteRows = False
        Me.DataGridView3.AllowUserToResizeRows = False
        DataGridViewCellStyle18.BackColor = System.Drawing.Color.White
        Me.DataGridView3.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle18
        Me.DataGridView3.AutoGenerateColumns = False
        Me.DataGridView3.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView3.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle19.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle19.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView3.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle19
        Me.DataGridView3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView3.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn4, Me.НомерDataGridViewTextBoxColumn2, Me.ИмяDataGridViewTextBoxColumn, Me.ТипDataGridViewTextBoxColumn1, Me.ЦепьDataGridViewTextBoxColumn, Me.СтойкаDataGridViewTextBoxColumn, Me.NстDataGridViewTextBoxColumn, Me.HстDataGridViewTextBoxColumn, Me.GстDataGridViewTextBoxColumn, Me.SстDataGridViewTextBoxColumn, Me.УголDataGridViewTextBoxColumn, Me.ФотоDataGridViewImageColumn, Me.ПроектDataGridViewTextBoxColumn1, Me.СпецификацияDataGridViewTextBoxColumn, Me.КартинкаDataGridViewTextBoxColumn, Me.ВыборDataGridViewTextBoxColumn, Me.ОттяжкаDataGridViewTextBoxColumn, Me.ДополнениеDataGridViewTextBoxColumn, Me.ПроводDataGridViewTextBoxColumn, Me.Дополнительно1DataGridViewTextBoxColumn, Me.Дополнительно2DataGridViewTextBoxColumn, Me.ДопСпецификацияDataGridViewTextBoxColumn, Me.СсылкаDataGridViewTextBoxColumn, Me.Оборудование, Me.Доп1, Me.Доп2, Me.Доп3, Me.DataGridViewImageColumn4, Me.DataGridViewImageColumn5})
        Me.DataGridView3.DataSource = Me.ОпораBindingSource
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle21.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle21.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle21.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle21.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle21.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle21.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView3.DefaultCellStyle = DataGridViewCellStyle21
        Me.DataGridView3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView3.EnableHeadersVisualStyles = False
        Me.DataGridView3.GridColor = System.Drawing.Color.Black
        Me.DataGridView3.Location = New System.Drawing.Point(3, 3)
        Me.DataGridView3.Name = "DataGridView3"
        Me.DataGridView3.RowHeadersVisible = False
        Me.DataGridView3.RowHeadersWidth = 10
        DataGridViewCellStyle22.BackColor = System.Drawing.Color.White
        Me.DataGridView3.RowsDefaultCellStyle = DataGridViewCellStyle22
        Me.DataGridView3.Size = New System.Drawing.Size(658, 383)
        Me.DataGridView3.TabIndex = 121
        'ОпораBindingSource
        Me.ОпораBindingSource.DataMember = "Опора"
        Me.ОпораBindingSource.DataSource = Me.Database1DataSet1
        'TabPage7
        Me.TabPage7.BackColor = System.Drawing.Color.Green
        Me.TabPage7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage7.Controls.Add(Me.DataGridView4)
        Me.TabPage7.Location = New System.Drawing.Point(4, 28)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(668, 393)
        Me.TabPage7.TabIndex = 3
        Me.TabPage7.Text = " Стойка "
        'DataGridView4
        Me.DataGridView4.AllowUserToAddRows = False
        Me.DataGridView4.AllowUserToDeleteRows = False
        Me.DataGridView4.AllowUserToResizeRows = False
        DataGridViewCellStyle23.BackColor = System.Drawing.Color.White
        Me.DataGridView4.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle23
        Me.DataGridView4.AutoGenerateColumns = False
        Me.DataGridView4.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView4.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle24.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle24.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle24.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle24.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle24.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle24.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView4.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle24
        Me.DataGridView4.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView4.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn6, Me.НомерDataGridViewTextBoxColumn3, Me.МаркаDataGridViewTextBoxColumn, Me.ТипDataGridViewTextBoxColumn2, Me.LDataGridViewTextBoxColumn, Me.VDataGridViewTextBoxColumn, Me.MDataGridViewTextBoxColumn, Me.ИзгибDataGridViewTextBoxColumn, Me.МорозостойкостьDataGridViewTextBoxColumn, Me.ВодонепроницаемостьDataGridViewTextBoxColumn, Me.ФотоDataGridViewImageColumn1, Me.ТипажDataGridViewTextBoxColumn, Me.ИзготовительDataGridViewTextBoxColumn1, Me.ГОСТDataGridViewTextBoxColumn1, Me.DataGridViewImageColumn6, Me.DataGridViewImageColumn7})
        Me.DataGridView4.DataSource = Me.СтойкаЖбBindingSource
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle26.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle26.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle26.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle26.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle26.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle26.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView4.DefaultCellStyle = DataGridViewCellStyle26
        Me.DataGridView4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView4.EnableHeadersVisualStyles = False
        Me.DataGridView4.GridColor = System.Drawing.Color.Black
        Me.DataGridView4.Location = New System.Drawing.Point(3, 3)
        Me.DataGridView4.Name = "DataGridView4"
        Me.DataGridView4.RowHeadersVisible = False
        Me.DataGridView4.RowHeadersWidth = 10
        DataGridViewCellStyle27.BackColor = System.Drawing.Color.White
        Me.DataGridView4.RowsDefaultCellStyle = DataGridViewCellStyle27
        Me.DataGridView4.Size = New System.Drawing.Size(658, 383)
        Me.DataGridView4.TabIndex = 122
        'DataGridViewTextBoxColumn6
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle25.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle25.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle25
        Me.DataGridViewTextBoxColumn6.HeaderText = "№"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn6.ToolTipText = "Номер провода"
        Me.DataGridViewTextBoxColumn6.Width = 50
        'НомерDataGridViewTextBoxColumn3
        Me.НомерDataGridViewTextBoxColumn3.DataPropertyName = "Номер"
        Me.НомерDataGridViewTextBoxColumn3.HeaderText = "Номер"
        Me.НомерDataGridViewTextBoxColumn3.Name = "НомерDataGridViewTextBoxColumn3"
        Me.НомерDataGridViewTextBoxColumn3.Visible = False
        'МаркаDataGridViewTextBoxColumn
        Me.МаркаDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.МаркаDataGridViewTextBoxColumn.DataPropertyName = "Марка"
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle28.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle28.ForeColor = System.Drawing.Color.Black
        Me.МаркаDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle28
        Me.МаркаDataGridViewTextBoxColumn.HeaderText = "Марка"
        Me.МаркаDataGridViewTextBoxColumn.Name = "МаркаDataGridViewTextBoxColumn"
        Me.МаркаDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.МаркаDataGridViewTextBoxColumn.ToolTipText = "Марка стойки"
        'ТипDataGridViewTextBoxColumn2
        Me.ТипDataGridViewTextBoxColumn2.DataPropertyName = "Тип"
        Me.ТипDataGridViewTextBoxColumn2.HeaderText = "Тип"
        Me.ТипDataGridViewTextBoxColumn2.Name = "ТипDataGridViewTextBoxColumn2"
        Me.ТипDataGridViewTextBoxColumn2.Visible = False
        'LDataGridViewTextBoxColumn
        Me.LDataGridViewTextBoxColumn.DataPropertyName = "L"
        Me.LDataGridViewTextBoxColumn.HeaderText = "L"
        Me.LDataGridViewTextBoxColumn.Name = "LDataGridViewTextBoxColumn"
        Me.LDataGridViewTextBoxColumn.Visible = False
        'VDataGridViewTextBoxColumn
        Me.VDataGridViewTextBoxColumn.DataPropertyName = "V"
        Me.VDataGridViewTextBoxColumn.HeaderText = "V"
        Me.VDataGridViewTextBoxColumn.Name = "VDataGridViewTextBoxColumn"
        Me.VDataGridViewTextBoxColumn.Visible = False
        'MDataGridViewTextBoxColumn
        Me.MDataGridViewTextBoxColumn.DataPropertyName = "m"
        Me.MDataGridViewTextBoxColumn.HeaderText = "m"
        Me.MDataGridViewTextBoxColumn.Name = "MDataGridViewTextBoxColumn"
        Me.MDataGridViewTextBoxColumn.Visible = False
        'ИзгибDataGridViewTextBoxColumn
        Me.ИзгибDataGridViewTextBoxColumn.DataPropertyName = "Изгиб"
        Me.ИзгибDataGridViewTextBoxColumn.HeaderText = "Изгиб"
        Me.ИзгибDataGridViewTextBoxColumn.Name = "ИзгибDataGridViewTextBoxColumn"
        Me.ИзгибDataGridViewTextBoxColumn.Visible = False
        'МорозостойкостьDataGridViewTextBoxColumn
        Me.МорозостойкостьDataGridViewTextBoxColumn.DataPropertyName = "Морозостойкость"
        Me.МорозостойкостьDataGridViewTextBoxColumn.HeaderText = "Морозостойкость"
        Me.МорозостойкостьDataGridViewTextBoxColumn.Name = "МорозостойкостьDataGridViewTextBoxColumn"
        Me.МорозостойкостьDataGridViewTextBoxColumn.Visible = False
        'ВодонепроницаемостьDataGridViewTextBoxColumn
        Me.ВодонепроницаемостьDataGridViewTextBoxColumn.DataPropertyName = "Водонепроницаемость"
        Me.ВодонепроницаемостьDataGridViewTextBoxColumn.HeaderText = "Водонепроницаемость"
        Me.ВодонепроницаемостьDataGridViewTextBoxColumn.Name = "ВодонепроницаемостьDataGridViewTextBoxColumn"
        Me.ВодонепроницаемостьDataGridViewTextBoxColumn.Visible = False
        'ФотоDataGridViewImageColumn1
        Me.ФотоDataGridViewImageColumn1.DataPropertyName = "Фото"
        Me.ФотоDataGridViewImageColumn1.HeaderText = "Фото"
        Me.ФотоDataGridViewImageColumn1.Name = "ФотоDataGridViewImageColumn1"
        Me.ФотоDataGridViewImageColumn1.Visible = False
        'ТипажDataGridViewTextBoxColumn
        Me.ТипажDataGridViewTextBoxColumn.DataPropertyName = "Типаж"
        Me.ТипажDataGridViewTextBoxColumn.HeaderText = "Типаж"
        Me.ТипажDataGridViewTextBoxColumn.Name = "ТипажDataGridViewTextBoxColumn"
        Me.ТипажDataGridViewTextBoxColumn.Visible = False
        'ИзготовительDataGridViewTextBoxColumn1
        Me.ИзготовительDataGridViewTextBoxColumn1.DataPropertyName = "Изготовитель"
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle29.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle29.ForeColor = System.Drawing.Color.Black
        Me.ИзготовительDataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle29
        Me.ИзготовительDataGridViewTextBoxColumn1.HeaderText = "Изготовитель"
        Me.ИзготовительDataGridViewTextBoxColumn1.Name = "ИзготовительDataGridViewTextBoxColumn1"
        Me.ИзготовительDataGridViewTextBoxColumn1.ReadOnly = True
        Me.ИзготовительDataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ИзготовительDataGridViewTextBoxColumn1.ToolTipText = "Завод-изготовитель"
        Me.ИзготовительDataGridViewTextBoxColumn1.Width = 250
        'ГОСТDataGridViewTextBoxColumn1
        Me.ГОСТDataGridViewTextBoxColumn1.DataPropertyName = "ГОСТ"
        Me.ГОСТDataGridViewTextBoxColumn1.HeaderText = "ГОСТ"
        Me.ГОСТDataGridViewTextBoxColumn1.Name = "ГОСТDataGridViewTextBoxColumn1"
        Me.ГОСТDataGridViewTextBoxColumn1.Visible = False
        'DataGridViewImageColumn6
        Me.DataGridViewImageColumn6.HeaderText = ""
        Me.DataGridViewImageColumn6.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn6.Name = "DataGridViewImageColumn6"
        Me.DataGridViewImageColumn6.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn6.ToolTipText = "Столбец соответствия!"
        Me.DataGridViewImageColumn6.Visible = False
        Me.DataGridViewImageColumn6.Width = 30
        'DataGridViewImageColumn7
        Me.DataGridViewImageColumn7.HeaderText = ""
        Me.DataGridViewImageColumn7.Image = CType(resources.GetObject("DataGridViewImageColumn7.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn7.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn7.Name = "DataGridViewImageColumn7"
        Me.DataGridViewImageColumn7.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn7.ToolTipText = "Информация о соответствии!"
        Me.DataGridViewImageColumn7.Width = 30
        'СтойкаЖбBindingSource
        Me.СтойкаЖбBindingSource.DataMember = "Стойка ж/б"
        Me.СтойкаЖбBindingSource.DataSource = Me.Database1DataSet1
        'TabPage9
        Me.TabPage9.BackColor = System.Drawing.Color.Green
        Me.TabPage9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage9.Controls.Add(Me.DataGridView5)
        Me.TabPage9.Controls.Add(Me.DataGridView6)
        Me.TabPage9.Location = New System.Drawing.Point(4, 22)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage9.Size = New System.Drawing.Size(668, 399)
        Me.TabPage9.TabIndex = 4
        Me.TabPage9.Text = " Каталог "
        'DataGridView5
        Me.DataGridView5.AllowUserToAddRows = False
        Me.DataGridView5.AllowUserToDeleteRows = False
        Me.DataGridView5.AllowUserToResizeRows = False
        DataGridViewCellStyle31.BackColor = System.Drawing.Color.White
        Me.DataGridView5.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle31
        Me.DataGridView5.AutoGenerateColumns = False
        Me.DataGridView5.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView5.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle32.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle32.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle32.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle32.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle32.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle32.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView5.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle32
        Me.DataGridView5.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn8, Me.НомерDataGridViewTextBoxColumn4, Me.ПозицияDataGridViewTextBoxColumn, Me.ИмяDataGridViewTextBoxColumn1, Me.НазначениеDataGridViewTextBoxColumn, Me.МассаDataGridViewTextBoxColumn, Me.НагрузкаDataGridViewTextBoxColumn, Me.ТипDataGridViewTextBoxColumn3, Me.ФотоDataGridViewImageColumn2, Me.Спецификация1DataGridViewTextBoxColumn, Me.Спецификация2DataGridViewTextBoxColumn, Me.ПроизводительDataGridViewTextBoxColumn, Me.ФайлDataGridViewTextBoxColumn, Me.ГОСТDataGridViewTextBoxColumn2, Me.ЕденицаDataGridViewTextBoxColumn, Me.АналогDataGridViewTextBoxColumn, Me.НапряжениеDataGridViewTextBoxColumn1, Me.ПроводDataGridViewTextBoxColumn1, Me.ОтветвлениеDataGridViewTextBoxColumn, Me.СТОDataGridViewTextBoxColumn, Me.ИсторияDataGridViewTextBoxColumn, Me.ДОП1DataGridViewTextBoxColumn2, Me.ДОП2DataGridViewTextBoxColumn2, Me.ДОП3DataGridViewTextBoxColumn2, Me.DataGridViewImageColumn8, Me.DataGridViewImageColumn9})
        Me.DataGridView5.DataSource = Me.КаталогBindingSource
        DataGridViewCellStyle34.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle34.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle34.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle34.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle34.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle34.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle34.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView5.DefaultCellStyle = DataGridViewCellStyle34
        Me.DataGridView5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView5.EnableHeadersVisualStyles = False
        Me.DataGridView5.GridColor = System.Drawing.Color.Black
        Me.DataGridView5.Location = New System.Drawing.Point(3, 3)
        Me.DataGridView5.Name = "DataGridView5"
        Me.DataGridView5.RowHeadersVisible = False
        Me.DataGridView5.RowHeadersWidth = 10
        DataGridViewCellStyle35.BackColor = System.Drawing.Color.White
        Me.DataGridView5.RowsDefaultCellStyle = DataGridViewCellStyle35
        Me.DataGridView5.Size = New System.Drawing.Size(658, 389)
        Me.DataGridView5.TabIndex = 123
        'DataGridViewTextBoxColumn8
        DataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle33.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle33.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn8.DefaultCellStyle = DataGridViewCellStyle33
        Me.DataGridViewTextBoxColumn8.HeaderText = "№"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        Me.DataGridViewTextBoxColumn8.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn8.ToolTipText = "Номер провода"
        Me.DataGridViewTextBoxColumn8.Width = 50
        'НомерDataGridViewTextBoxColumn4
        Me.НомерDataGridViewTextBoxColumn4.DataPropertyName = "Номер"
        Me.НомерDataGridViewTextBoxColumn4.HeaderText = "Номер"
        Me.НомерDataGridViewTextBoxColumn4.Name = "НомерDataGridViewTextBoxColumn4"
        Me.НомерDataGridViewTextBoxColumn4.Visible = False
        'ПозицияDataGridViewTextBoxColumn
        Me.ПозицияDataGridViewTextBoxColumn.DataPropertyName = "Позиция"
        DataGridViewCellStyle36.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle36.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle36.ForeColor = System.Drawing.Color.Black
        Me.ПозицияDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle36
        Me.ПозицияDataGridViewTextBoxColumn.HeaderText = "Марка"
        Me.ПозицияDataGridViewTextBoxColumn.Name = "ПозицияDataGridViewTextBoxColumn"
        Me.ПозицияDataGridViewTextBoxColumn.ReadOnly = True
        Me.ПозицияDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ПозицияDataGridViewTextBoxColumn.ToolTipText = "Марка позиции каталога"
        Me.ПозицияDataGridViewTextBoxColumn.Width = 150
        'ИмяDataGridViewTextBoxColumn1
        Me.ИмяDataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ИмяDataGridViewTextBoxColumn1.DataPropertyName = "Имя"
        DataGridViewCellStyle37.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle37.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle37.ForeColor = System.Drawing.Color.Black
        Me.ИмяDataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle37
        Me.ИмяDataGridViewTextBoxColumn1.HeaderText = "Описание"
        Me.ИмяDataGridViewTextBoxColumn1.Name = "ИмяDataGridViewTextBoxColumn1"
        Me.ИмяDataGridViewTextBoxColumn1.ReadOnly = True
        Me.ИмяDataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ИмяDataGridViewTextBoxColumn1.ToolTipText = "Описание позиции каталога"
        'НазначениеDataGridViewTextBoxColumn
        Me.НазначениеDataGridViewTextBoxColumn.DataPropertyName = "Назначение"
        Me.НазначениеDataGridViewTextBoxColumn.HeaderText = "Назначение"
        Me.НазначениеDataGridViewTextBoxColumn.Name = "НазначениеDataGridViewTextBoxColumn"
        Me.НазначениеDataGridViewTextBoxColumn.Visible = False
        'МассаDataGridViewTextBoxColumn
        Me.МассаDataGridViewTextBoxColumn.DataPropertyName = "Масса"
        Me.МассаDataGridViewTextBoxColumn.HeaderText = "Масса"
        Me.МассаDataGridViewTextBoxColumn.Name = "МассаDataGridViewTextBoxColumn"
        Me.МассаDataGridViewTextBoxColumn.Visible = False
        'НагрузкаDataGridViewTextBoxColumn
        Me.НагрузкаDataGridViewTextBoxColumn.DataPropertyName = "Нагрузка"
        Me.НагрузкаDataGridViewTextBoxColumn.HeaderText = "Нагрузка"
        Me.НагрузкаDataGridViewTextBoxColumn.Name = "НагрузкаDataGridViewTextBoxColumn"
        Me.НагрузкаDataGridViewTextBoxColumn.Visible = False
        'ТипDataGridViewTextBoxColumn3
        Me.ТипDataGridViewTextBoxColumn3.DataPropertyName = "Тип"
        Me.ТипDataGridViewTextBoxColumn3.HeaderText = "Тип"
        Me.ТипDataGridViewTextBoxColumn3.Name = "ТипDataGridViewTextBoxColumn3"
        Me.ТипDataGridViewTextBoxColumn3.Visible = False
        'ФотоDataGridViewImageColumn2
        Me.ФотоDataGridViewImageColumn2.DataPropertyName = "Фото"
        Me.ФотоDataGridViewImageColumn2.HeaderText = "Фото"
        Me.ФотоDataGridViewImageColumn2.Name = "ФотоDataGridViewImageColumn2"
        Me.ФотоDataGridViewImageColumn2.Visible = False
        'Спецификация1DataGridViewTextBoxColumn
        Me.Спецификация1DataGridViewTextBoxColumn.DataPropertyName = "Спецификация1"
        Me.Спецификация1DataGridViewTextBoxColumn.HeaderText = "Спецификация1"
        Me.Спецификация1DataGridViewTextBoxColumn.Name = "Спецификация1DataGridViewTextBoxColumn"
        Me.Спецификация1DataGridViewTextBoxColumn.Visible = False
        'Спецификация2DataGridViewTextBoxColumn
        Me.Спецификация2DataGridViewTextBoxColumn.DataPropertyName = "Спецификация2"
        Me.Спецификация2DataGridViewTextBoxColumn.HeaderText = "Спецификация2"
        Me.Спецификация2DataGridViewTextBoxColumn.Name = "Спецификация2DataGridViewTextBoxColumn"
        Me.Спецификация2DataGridViewTextBoxColumn.Visible = False
        'ПроизводительDataGridViewTextBoxColumn
        Me.ПроизводительDataGridViewTextBoxColumn.DataPropertyName = "Производитель"
        DataGridViewCellStyle38.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle38.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle38.ForeColor = System.Drawing.Color.Black
        Me.ПроизводительDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle38
        Me.ПроизводительDataGridViewTextBoxColumn.HeaderText = "Изготовитель"
        Me.ПроизводительDataGridViewTextBoxColumn.Name = "ПроизводительDataGridViewTextBoxColumn"
        Me.ПроизводительDataGridViewTextBoxColumn.ReadOnly = True
        Me.ПроизводительDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ПроизводительDataGridViewTextBoxColumn.ToolTipText = "Завод-изготовитель"
        Me.ПроизводительDataGridViewTextBoxColumn.Width = 200
        'ФайлDataGridViewTextBoxColumn
        Me.ФайлDataGridViewTextBoxColumn.DataPropertyName = "Файл"
        Me.ФайлDataGridViewTextBoxColumn.HeaderText = "Файл"
        Me.ФайлDataGridViewTextBoxColumn.Name = "ФайлDataGridViewTextBoxColumn"
        Me.ФайлDataGridViewTextBoxColumn.Visible = False
        'ГОСТDataGridViewTextBoxColumn2
        Me.ГОСТDataGridViewTextBoxColumn2.DataPropertyName = "ГОСТ"
        Me.ГОСТDataGridViewTextBoxColumn2.HeaderText = "ГОСТ"
        Me.ГОСТDataGridViewTextBoxColumn2.Name = "ГОСТDataGridViewTextBoxColumn2"
        Me.ГОСТDataGridViewTextBoxColumn2.Visible = False
        'ЕденицаDataGridViewTextBoxColumn
        Me.ЕденицаDataGridViewTextBoxColumn.DataPropertyName = "Еденица"
        Me.ЕденицаDataGridViewTextBoxColumn.HeaderText = "Еденица"
        Me.ЕденицаDataGridViewTextBoxColumn.Name = "ЕденицаDataGridViewTextBoxColumn"
        Me.ЕденицаDataGridViewTextBoxColumn.Visible = False
        'АналогDataGridViewTextBoxColumn
        Me.АналогDataGridViewTextBoxColumn.DataPropertyName = "Аналог"
        Me.АналогDataGridViewTextBoxColumn.HeaderText = "Аналог"
        Me.АналогDataGridViewTextBoxColumn.Name = "АналогDataGridViewTextBoxColumn"
        Me.АналогDataGridViewTextBoxColumn.Visible = False
        'НапряжениеDataGridViewTextBoxColumn1
        Me.НапряжениеDataGridViewTextBoxColumn1.DataPropertyName = "Напряжение"
        Me.НапряжениеDataGridViewTextBoxColumn1.HeaderText = "Напряжение"
        Me.НапряжениеDataGridViewTextBoxColumn1.Name = "НапряжениеDataGridViewTextBoxColumn1"
        Me.НапряжениеDataGridViewTextBoxColumn1.Visible = False
        'ПроводDataGridViewTextBoxColumn1
        Me.ПроводDataGridViewTextBoxColumn1.DataPropertyName = "Провод"
        Me.ПроводDataGridViewTextBoxColumn1.HeaderText = "Провод"
        Me.ПроводDataGridViewTextBoxColumn1.Name = "ПроводDataGridViewTextBoxColumn1"
        Me.ПроводDataGridViewTextBoxColumn1.Visible = False
        'ОтветвлениеDataGridViewTextBoxColumn
        Me.ОтветвлениеDataGridViewTextBoxColumn.DataPropertyName = "Ответвление"
        Me.ОтветвлениеDataGridViewTextBoxColumn.HeaderText = "Ответвление"
        Me.ОтветвлениеDataGridViewTextBoxColumn.Name = "ОтветвлениеDataGridViewTextBoxColumn"
        Me.ОтветвлениеDataGridViewTextBoxColumn.Visible = False
        'СТОDataGridViewTextBoxColumn
        Me.СТОDataGridViewTextBoxColumn.DataPropertyName = "СТО"
        Me.СТОDataGridViewTextBoxColumn.HeaderText = "СТО"
        Me.СТОDataGridViewTextBoxColumn.Name = "СТОDataGridViewTextBoxColumn"
        Me.СТОDataGridViewTextBoxColumn.Visible = False
        'ИсторияDataGridViewTextBoxColumn
        Me.ИсторияDataGridViewTextBoxColumn.DataPropertyName = "История"
        Me.ИсторияDataGridViewTextBoxColumn.HeaderText = "История"
        Me.ИсторияDataGridViewTextBoxColumn.Name = "ИсторияDataGridViewTextBoxColumn"
        Me.ИсторияDataGridViewTextBoxColumn.Visible = False
        'ДОП1DataGridViewTextBoxColumn2
        Me.ДОП1DataGridViewTextBoxColumn2.DataPropertyName = "ДОП1"
        Me.ДОП1DataGridViewTextBoxColumn2.HeaderText = "ДОП1"
        Me.ДОП1DataGridViewTextBoxColumn2.Name = "ДОП1DataGridViewTextBoxColumn2"
        Me.ДОП1DataGridViewTextBoxColumn2.Visible = False
        'ДОП2DataGridViewTextBoxColumn2
        Me.ДОП2DataGridViewTextBoxColumn2.DataPropertyName = "ДОП2"
        Me.ДОП2DataGridViewTextBoxColumn2.HeaderText = "ДОП2"
        Me.ДОП2DataGridViewTextBoxColumn2.Name = "ДОП2DataGridViewTextBoxColumn2"
        Me.ДОП2DataGridViewTextBoxColumn2.Visible = False
        'ДОП3DataGridViewTextBoxColumn2
        Me.ДОП3DataGridViewTextBoxColumn2.DataPropertyName = "ДОП3"
        Me.ДОП3DataGridViewTextBoxColumn2.HeaderText = "ДОП3"
        Me.ДОП3DataGridViewTextBoxColumn2.Name = "ДОП3DataGridViewTextBoxColumn2"
        Me.ДОП3DataGridViewTextBoxColumn2.Visible = False
        'DataGridViewImageColumn8
        Me.DataGridViewImageColumn8.HeaderText = ""
        Me.DataGridViewImageColumn8.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn8.Name = "DataGridViewImageColumn8"
        Me.DataGridViewImageColumn8.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn8.ToolTipText = "Столбец соответствия!"
        Me.DataGridViewImageColumn8.Visible = False
        Me.DataGridViewImageColumn8.Width = 30
        'DataGridViewImageColumn9
        Me.DataGridViewImageColumn9.HeaderText = ""
        Me.DataGridViewImageColumn9.Image = CType(resources.GetObject("DataGridViewImageColumn9.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn9.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn9.Name = "DataGridViewImageColumn9"
        Me.DataGridViewImageColumn9.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn9.ToolTipText = "Информация о соответствии!"
        Me.DataGridViewImageColumn9.Width = 30
        'КаталогBindingSource
        Me.КаталогBindingSource.DataMember = "Каталог"
        Me.КаталогBindingSource.DataSource = Me.Database1DataSet1
        'DataGridView6
        Me.DataGridView6.AllowUserToAddRows = False
        Me.DataGridView6.AllowUserToDeleteRows = False
        Me.DataGridView6.AllowUserToResizeRows = False
        DataGridViewCellStyle41.BackColor = System.Drawing.Color.White
        Me.DataGridView6.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle41
        Me.DataGridView6.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView6.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle42.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle42.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle42.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle42.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle42.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle42.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle42.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView6.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle42
        Me.DataGridView6.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn10, Me.DataGridViewTextBoxColumn11, Me.DataGridViewTextBoxColumn12, Me.DataGridViewTextBoxColumn13, Me.DataGridViewTextBoxColumn14, Me.DataGridViewTextBoxColumn15, Me.DataGridViewTextBoxColumn16, Me.DataGridViewTextBoxColumn17, Me.DataGridViewImageColumn3, Me.DataGridViewTextBoxColumn18, Me.DataGridViewTextBoxColumn19, Me.DataGridViewTextBoxColumn20, Me.DataGridViewTextBoxColumn21, Me.DataGridViewTextBoxColumn22, Me.DataGridViewTextBoxColumn23, Me.DataGridViewTextBoxColumn24, Me.DataGridViewTextBoxColumn25, Me.DataGridViewTextBoxColumn26, Me.DataGridViewTextBoxColumn27, Me.DataGridViewTextBoxColumn28, Me.DataGridViewTextBoxColumn29, Me.DataGridViewTextBoxColumn30, Me.DataGridViewTextBoxColumn31, Me.DataGridViewTextBoxColumn32, Me.DataGridViewImageColumn10, Me.DataGridViewImageColumn11, Me.Column4})
        DataGridViewCellStyle44.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle44.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle44.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle44.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle44.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle44.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle44.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView6.DefaultCellStyle = DataGridViewCellStyle44
        Me.DataGridView6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView6.EnableHeadersVisualStyles = False
        Me.DataGridView6.GridColor = System.Drawing.Color.Black
        Me.DataGridView6.Location = New System.Drawing.Point(3, 3)
        Me.DataGridView6.Name = "DataGridView6"
        Me.DataGridView6.RowHeadersVisible = False
        Me.DataGridView6.RowHeadersWidth = 10
        DataGridViewCellStyle45.BackColor = System.Drawing.Color.White
        Me.DataGridView6.RowsDefaultCellStyle = DataGridViewCellStyle45
        Me.DataGridView6.Size = New System.Drawing.Size(658, 389)
        Me.DataGridView6.TabIndex = 124
        Me.DataGridView6.Visible = False
        'DataGridViewTextBoxColumn10
        DataGridViewCellStyle43.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle43.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle43.ForeColor = System.Drawing.Color.Red
        Me.DataGridViewTextBoxColumn10.DefaultCellStyle = DataGridViewCellStyle43
        Me.DataGridViewTextBoxColumn10.HeaderText = "№"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.ReadOnly = True
        Me.DataGridViewTextBoxColumn10.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn10.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn10.ToolTipText = "Номер провода"
        Me.DataGridViewTextBoxColumn10.Width = 50
        'DataGridViewTextBoxColumn11
        Me.DataGridViewTextBoxColumn11.HeaderText = "Номер"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.Visible = False
        'DataGridViewTextBoxColumn12
        DataGridViewCellStyle46.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle46.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle46.ForeColor = System.Drawing.Color.Red
        Me.DataGridViewTextBoxColumn12.DefaultCellStyle = DataGridViewCellStyle46
        Me.DataGridViewTextBoxColumn12.HeaderText = "Марка"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.ReadOnly = True
        Me.DataGridViewTextBoxColumn12.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn12.ToolTipText = "Марка позиции каталога"
        Me.DataGridViewTextBoxColumn12.Width = 150
        'DataGridViewTextBoxColumn13
        Me.DataGridViewTextBoxColumn13.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle47.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle47.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle47.ForeColor = System.Drawing.Color.Red
        Me.DataGridViewTextBoxColumn13.DefaultCellStyle = DataGridViewCellStyle47
        Me.DataGridViewTextBoxColumn13.HeaderText = "Описание"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.ReadOnly = True
        Me.DataGridViewTextBoxColumn13.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn13.ToolTipText = "Описание позиции каталога"
        'DataGridViewTextBoxColumn14
        Me.DataGridViewTextBoxColumn14.HeaderText = "Назначение"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.Visible = False
        'DataGridViewTextBoxColumn15
        Me.DataGridViewTextBoxColumn15.HeaderText = "Масса"
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.Visible = False
        'DataGridViewTextBoxColumn16
        Me.DataGridViewTextBoxColumn16.HeaderText = "Нагрузка"
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.Visible = False
        'DataGridViewTextBoxColumn17
        Me.DataGridViewTextBoxColumn17.HeaderText = "Тип"
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.Visible = False
        'DataGridViewImageColumn3
        Me.DataGridViewImageColumn3.HeaderText = "Фото"
        Me.DataGridViewImageColumn3.Name = "DataGridViewImageColumn3"
        Me.DataGridViewImageColumn3.Visible = False
        'DataGridViewTextBoxColumn18
        Me.DataGridViewTextBoxColumn18.HeaderText = "Спецификация1"
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn18.Visible = False
        'DataGridViewTextBoxColumn19
        Me.DataGridViewTextBoxColumn19.HeaderText = "Спецификация2"
        Me.DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        Me.DataGridViewTextBoxColumn19.Visible = False
        'DataGridViewTextBoxColumn20
        DataGridViewCellStyle48.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle48.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle48.ForeColor = System.Drawing.Color.Red
        Me.DataGridViewTextBoxColumn20.DefaultCellStyle = DataGridViewCellStyle48
        Me.DataGridViewTextBoxColumn20.HeaderText = "Изготовитель"
        Me.DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        Me.DataGridViewTextBoxColumn20.ReadOnly = True
        Me.DataGridViewTextBoxColumn20.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn20.ToolTipText = "Завод-изготовитель"
        Me.DataGridViewTextBoxColumn20.Width = 200
        'DataGridViewTextBoxColumn21
        Me.DataGridViewTextBoxColumn21.HeaderText = "Файл"
        Me.DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        Me.DataGridViewTextBoxColumn21.Visible = False
        'DataGridViewTextBoxColumn22
        Me.DataGridViewTextBoxColumn22.HeaderText = "ГОСТ"
        Me.DataGridViewTextBoxColumn22.Name = "DataGridViewTextBoxColumn22"
        Me.DataGridViewTextBoxColumn22.Visible = False
        'DataGridViewTextBoxColumn23
        Me.DataGridViewTextBoxColumn23.HeaderText = "Еденица"
        Me.DataGridViewTextBoxColumn23.Name = "DataGridViewTextBoxColumn23"
        Me.DataGridViewTextBoxColumn23.Visible = False
        'DataGridViewTextBoxColumn24
        Me.DataGridViewTextBoxColumn24.HeaderText = "Аналог"
        Me.DataGridViewTextBoxColumn24.Name = "DataGridViewTextBoxColumn24"
        Me.DataGridViewTextBoxColumn24.Visible = False
        'DataGridViewTextBoxColumn25
        Me.DataGridViewTextBoxColumn25.HeaderText = "Напряжение"
        Me.DataGridViewTextBoxColumn25.Name = "DataGridViewTextBoxColumn25"
        Me.DataGridViewTextBoxColumn25.Visible = False
        'DataGridViewTextBoxColumn26
        Me.DataGridViewTextBoxColumn26.HeaderText = "Провод"
        Me.DataGridViewTextBoxColumn26.Name = "DataGridViewTextBoxColumn26"
        Me.DataGridViewTextBoxColumn26.Visible = False
        'DataGridViewTextBoxColumn27
        Me.DataGridViewTextBoxColumn27.HeaderText = "Ответвление"
        Me.DataGridViewTextBoxColumn27.Name = "DataGridViewTextBoxColumn27"
        Me.DataGridViewTextBoxColumn27.Visible = False
        'DataGridViewTextBoxColumn28
        Me.DataGridViewTextBoxColumn28.HeaderText = "СТО"
        Me.DataGridViewTextBoxColumn28.Name = "DataGridViewTextBoxColumn28"
        Me.DataGridViewTextBoxColumn28.Visible = False
        'DataGridViewTextBoxColumn29
        Me.DataGridViewTextBoxColumn29.HeaderText = "История"
        Me.DataGridViewTextBoxColumn29.Name = "DataGridViewTextBoxColumn29"
        Me.DataGridViewTextBoxColumn29.Visible = False
        'DataGridViewTextBoxColumn30
        Me.DataGridViewTextBoxColumn30.HeaderText = "ДОП1"
        Me.DataGridViewTextBoxColumn30.Name = "DataGridViewTextBoxColumn30"
        Me.DataGridViewTextBoxColumn30.Visible = False
        'DataGridViewTextBoxColumn31
        Me.DataGridViewTextBoxColumn31.HeaderText = "ДОП2"
        Me.DataGridViewTextBoxColumn31.Name = "DataGridViewTextBoxColumn31"
        Me.DataGridViewTextBoxColumn31.Visible = False
        'DataGridViewTextBoxColumn32
        Me.DataGridViewTextBoxColumn32.HeaderText = "ДОП3"
        Me.DataGridViewTextBoxColumn32.Name = "DataGridViewTextBoxColumn32"
        Me.DataGridViewTextBoxColumn32.Visible = False
        'DataGridViewImageColumn10
        Me.DataGridViewImageColumn10.HeaderText = ""
        Me.DataGridViewImageColumn10.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn10.Name = "DataGridViewImageColumn10"
        Me.DataGridViewImageColumn10.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn10.ToolTipText = "Столбец соответствия!"
        Me.DataGridViewImageColumn10.Width = 30
        'DataGridViewImageColumn11
        Me.DataGridViewImageColumn11.HeaderText = ""
        Me.DataGridViewImageColumn11.Image = CType(resources.GetObject("DataGridViewImageColumn11.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn11.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn11.Name = "DataGridViewImageColumn11"
        Me.DataGridViewImageColumn11.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn11.ToolTipText = "Информация о соответствии!"
        Me.DataGridViewImageColumn11.Width = 30
        'Column4
        Me.Column4.HeaderText = ""
        Me.Column4.Image = My.Resources.Resources.button_ok_9181
        Me.Column4.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.Column4.Name = "Column4"
        Me.Column4.ToolTipText = """Добавить изменения в базу!"""
        Me.Column4.Visible = False
        Me.Column4.Width = 30
        'TabControl1
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage8)
        Me.TabControl1.Controls.Add(Me.TabPage10)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(673, 425)
        Me.TabControl1.TabIndex = 35
        Me.TabControl1.Visible = False
        'TabPage1
        Me.TabPage1.BackColor = System.Drawing.Color.Green
        Me.TabPage1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage1.Controls.Add(Me.DataGridView10)
        Me.TabPage1.Location = New System.Drawing.Point(4, 28)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(665, 393)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = " Типовой проект "
        'DataGridView10
        Me.DataGridView10.AllowUserToAddRows = False
        Me.DataGridView10.AllowUserToDeleteRows = False
        Me.DataGridView10.AllowUserToResizeRows = False
        DataGridViewCellStyle49.BackColor = System.Drawing.Color.White
        Me.DataGridView10.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle49
        Me.DataGridView10.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView10.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle50.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle50.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle50.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle50.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle50.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle50.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle50.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView10.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle50
        Me.DataGridView10.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView10.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1})
        DataGridViewCellStyle51.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle51.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle51.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle51.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle51.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle51.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle51.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView10.DefaultCellStyle = DataGridViewCellStyle51
        Me.DataGridView10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView10.EnableHeadersVisualStyles = False
        Me.DataGridView10.GridColor = System.Drawing.Color.Black
        Me.DataGridView10.Location = New System.Drawing.Point(3, 3)
        Me.DataGridView10.Name = "DataGridView10"
        Me.DataGridView10.RowHeadersVisible = False
        Me.DataGridView10.RowHeadersWidth = 10
        DataGridViewCellStyle52.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle52.ForeColor = System.Drawing.Color.Black
        Me.DataGridView10.RowsDefaultCellStyle = DataGridViewCellStyle52
        Me.DataGridView10.Size = New System.Drawing.Size(655, 383)
        Me.DataGridView10.TabIndex = 119
        'DataGridViewTextBoxColumn1
        DataGridViewCellStyle53.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle53.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle53.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle53
        Me.DataGridViewTextBoxColumn1.HeaderText = "№"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn1.ToolTipText = "Номер типового проекта"
        Me.DataGridViewTextBoxColumn1.Width = 50
        'TabPage3
        Me.TabPage3.BackColor = System.Drawing.Color.Green
        Me.TabPage3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage3.Controls.Add(Me.DataGridView20)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(665, 399)
        Me.TabPage3.TabIndex = 1
        Me.TabPage3.Text = " Провод "
        'DataGridView20
        Me.DataGridView20.AllowUserToAddRows = False
        Me.DataGridView20.AllowUserToDeleteRows = False
        Me.DataGridView20.AllowUserToResizeRows = False
        DataGridViewCellStyle54.BackColor = System.Drawing.Color.White
        Me.DataGridView20.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle54
        Me.DataGridView20.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView20.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView20.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle55.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle55.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle55.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle55.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle55.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle55.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle55.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView20.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle55
        Me.DataGridView20.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView20.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn3})
        DataGridViewCellStyle56.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle56.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle56.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle56.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle56.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle56.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle56.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView20.DefaultCellStyle = DataGridViewCellStyle56
        Me.DataGridView20.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView20.EnableHeadersVisualStyles = False
        Me.DataGridView20.GridColor = System.Drawing.Color.Black
        Me.DataGridView20.Location = New System.Drawing.Point(3, 3)
        Me.DataGridView20.Name = "DataGridView20"
        Me.DataGridView20.RowHeadersVisible = False
        Me.DataGridView20.RowHeadersWidth = 10
        DataGridViewCellStyle57.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle57.ForeColor = System.Drawing.Color.Black
        Me.DataGridView20.RowsDefaultCellStyle = DataGridViewCellStyle57
        Me.DataGridView20.Size = New System.Drawing.Size(655, 389)
        Me.DataGridView20.TabIndex = 120
        'DataGridViewTextBoxColumn3
        DataGridViewCellStyle58.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle58.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle58.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle58
        Me.DataGridViewTextBoxColumn3.HeaderText = "№"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn3.ToolTipText = "Номер типового проекта"
        Me.DataGridViewTextBoxColumn3.Width = 50
        'TabPage6
        Me.TabPage6.BackColor = System.Drawing.Color.Green
        Me.TabPage6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage6.Controls.Add(Me.DataGridView30)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(665, 399)
        Me.TabPage6.TabIndex = 2
        Me.TabPage6.Text = " Опора "
        'DataGridView30
        Me.DataGridView30.AllowUserToAddRows = False
        Me.DataGridView30.AllowUserToDeleteRows = False
        Me.DataGridView30.AllowUserToResizeRows = False
        DataGridViewCellStyle59.BackColor = System.Drawing.Color.White
        Me.DataGridView30.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle59
        Me.DataGridView30.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView30.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView30.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle60.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle60.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle60.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle60.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle60.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle60.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle60.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView30.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle60
        Me.DataGridView30.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView30.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn5})
        DataGridViewCellStyle61.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle61.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle61.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle61.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle61.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle61.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle61.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView30.DefaultCellStyle = DataGridViewCellStyle61
        Me.DataGridView30.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView30.EnableHeadersVisualStyles = False
        Me.DataGridView30.GridColor = System.Drawing.Color.Black
        Me.DataGridView30.Location = New System.Drawing.Point(3, 3)
        Me.DataGridView30.Name = "DataGridView30"
        Me.DataGridView30.RowHeadersVisible = False
        Me.DataGridView30.RowHeadersWidth = 10
        DataGridViewCellStyle62.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle62.ForeColor = System.Drawing.Color.Black
        Me.DataGridView30.RowsDefaultCellStyle = DataGridViewCellStyle62
        Me.DataGridView30.Size = New System.Drawing.Size(655, 389)
        Me.DataGridView30.TabIndex = 122
        'DataGridViewTextBoxColumn5
        DataGridViewCellStyle63.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle63.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle63.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle63
        Me.DataGridViewTextBoxColumn5.HeaderText = "№"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn5.ToolTipText = "Номер провода"
        Me.DataGridViewTextBoxColumn5.Width = 50
        'TabPage8
        Me.TabPage8.BackColor = System.Drawing.Color.Green
        Me.TabPage8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage8.Controls.Add(Me.DataGridView40)
        Me.TabPage8.Location = New System.Drawing.Point(4, 28)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage8.Size = New System.Drawing.Size(665, 393)
        Me.TabPage8.TabIndex = 3
        Me.TabPage8.Text = " Стойка "
        'DataGridView40
        Me.DataGridView40.AllowUserToAddRows = False
        Me.DataGridView40.AllowUserToDeleteRows = False
        Me.DataGridView40.AllowUserToResizeRows = False
        DataGridViewCellStyle64.BackColor = System.Drawing.Color.White
        Me.DataGridView40.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle64
        Me.DataGridView40.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView40.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView40.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle65.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle65.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle65.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle65.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle65.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle65.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle65.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView40.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle65
        Me.DataGridView40.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView40.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn7})
        DataGridViewCellStyle66.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle66.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle66.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle66.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle66.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle66.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle66.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView40.DefaultCellStyle = DataGridViewCellStyle66
        Me.DataGridView40.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView40.EnableHeadersVisualStyles = False
        Me.DataGridView40.GridColor = System.Drawing.Color.Black
        Me.DataGridView40.Location = New System.Drawing.Point(3, 3)
        Me.DataGridView40.Name = "DataGridView40"
        Me.DataGridView40.RowHeadersVisible = False
        Me.DataGridView40.RowHeadersWidth = 10
        DataGridViewCellStyle67.BackColor = System.Drawing.Color.White
        Me.DataGridView40.RowsDefaultCellStyle = DataGridViewCellStyle67
        Me.DataGridView40.Size = New System.Drawing.Size(655, 383)
        Me.DataGridView40.TabIndex = 123
        'DataGridViewTextBoxColumn7
        DataGridViewCellStyle68.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle68.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle68.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn7.DefaultCellStyle = DataGridViewCellStyle68
        Me.DataGridViewTextBoxColumn7.HeaderText = "№"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn7.ToolTipText = "Номер провода"
        Me.DataGridViewTextBoxColumn7.Width = 50
        'TabPage10
        Me.TabPage10.BackColor = System.Drawing.Color.Green
        Me.TabPage10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage10.Controls.Add(Me.DataGridView50)
        Me.TabPage10.Controls.Add(Me.DataGridView60)
        Me.TabPage10.Location = New System.Drawing.Point(4, 22)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage10.Size = New System.Drawing.Size(665, 399)
        Me.TabPage10.TabIndex = 4
        Me.TabPage10.Text = " Каталог "
        'DataGridView50
        Me.DataGridView50.AllowUserToAddRows = False
        Me.DataGridView50.AllowUserToDeleteRows = False
        Me.DataGridView50.AllowUserToResizeRows = False
        DataGridViewCellStyle69.BackColor = System.Drawing.Color.White
        Me.DataGridView50.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle69
        Me.DataGridView50.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView50.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView50.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle70.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle70.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle70.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle70.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle70.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle70.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle70.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView50.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle70
        Me.DataGridView50.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView50.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn9})
        DataGridViewCellStyle71.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle71.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle71.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle71.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle71.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle71.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle71.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView50.DefaultCellStyle = DataGridViewCellStyle71
        Me.DataGridView50.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView50.EnableHeadersVisualStyles = False
        Me.DataGridView50.GridColor = System.Drawing.Color.Black
        Me.DataGridView50.Location = New System.Drawing.Point(3, 3)
        Me.DataGridView50.Name = "DataGridView50"
        Me.DataGridView50.RowHeadersVisible = False
        Me.DataGridView50.RowHeadersWidth = 10
        DataGridViewCellStyle72.BackColor = System.Drawing.Color.White
        Me.DataGridView50.RowsDefaultCellStyle = DataGridViewCellStyle72
        Me.DataGridView50.Size = New System.Drawing.Size(655, 389)
        Me.DataGridView50.TabIndex = 124
        'DataGridViewTextBoxColumn9
        DataGridViewCellStyle73.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle73.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle73.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn9.DefaultCellStyle = DataGridViewCellStyle73
        Me.DataGridViewTextBoxColumn9.HeaderText = "№"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        Me.DataGridViewTextBoxColumn9.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn9.ToolTipText = "Номер провода"
        Me.DataGridViewTextBoxColumn9.Width = 50
        'DataGridView60
        Me.DataGridView60.AllowUserToAddRows = False
        Me.DataGridView60.AllowUserToDeleteRows = False
        Me.DataGridView60.AllowUserToResizeRows = False
        DataGridViewCellStyle74.BackColor = System.Drawing.Color.White
        Me.DataGridView60.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle74
        Me.DataGridView60.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView60.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView60.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle75.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle75.BackColor = System.Drawing.Color.Green
        DataGridViewCellStyle75.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle75.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle75.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle75.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle75.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView60.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle75
        Me.DataGridView60.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn33, Me.DataGridViewTextBoxColumn34, Me.DataGridViewTextBoxColumn35, Me.DataGridViewTextBoxColumn36, Me.DataGridViewTextBoxColumn37, Me.DataGridViewTextBoxColumn38, Me.DataGridViewTextBoxColumn39, Me.DataGridViewTextBoxColumn40, Me.DataGridViewImageColumn12, Me.DataGridViewTextBoxColumn41, Me.DataGridViewTextBoxColumn42, Me.DataGridViewTextBoxColumn43, Me.DataGridViewTextBoxColumn44, Me.DataGridViewTextBoxColumn45, Me.DataGridViewTextBoxColumn46, Me.DataGridViewTextBoxColumn47, Me.DataGridViewTextBoxColumn48, Me.DataGridViewTextBoxColumn49, Me.DataGridViewTextBoxColumn50, Me.DataGridViewTextBoxColumn51, Me.DataGridViewTextBoxColumn52, Me.DataGridViewTextBoxColumn53, Me.DataGridViewTextBoxColumn54, Me.DataGridViewTextBoxColumn55, Me.DataGridViewImageColumn13, Me.DataGridViewImageColumn14, Me.DataGridViewImageColumn15})
        DataGridViewCellStyle77.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle77.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle77.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle77.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle77.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle77.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle77.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView60.DefaultCellStyle = DataGridViewCellStyle77
        Me.DataGridView60.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView60.EnableHeadersVisualStyles = False
        Me.DataGridView60.GridColor = System.Drawing.Color.Black
        Me.DataGridView60.Location = New System.Drawing.Point(3, 3)
        Me.DataGridView60.Name = "DataGridView60"
        Me.DataGridView60.RowHeadersVisible = False
        Me.DataGridView60.RowHeadersWidth = 10
        DataGridViewCellStyle78.BackColor = System.Drawing.Color.White
        Me.DataGridView60.RowsDefaultCellStyle = DataGridViewCellStyle78
        Me.DataGridView60.Size = New System.Drawing.Size(655, 389)
        Me.DataGridView60.TabIndex = 125
        Me.DataGridView60.Visible = False
        'DataGridViewTextBoxColumn33
        DataGridViewCellStyle76.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle76.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle76.ForeColor = System.Drawing.Color.Red
        Me.DataGridViewTextBoxColumn33.DefaultCellStyle = DataGridViewCellStyle76
        Me.DataGridViewTextBoxColumn33.HeaderText = "№"
        Me.DataGridViewTextBoxColumn33.Name = "DataGridViewTextBoxColumn33"
        Me.DataGridViewTextBoxColumn33.ReadOnly = True
        Me.DataGridViewTextBoxColumn33.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn33.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn33.ToolTipText = "Номер провода"
        Me.DataGridViewTextBoxColumn33.Width = 50
        'DataGridViewTextBoxColumn34
        Me.DataGridViewTextBoxColumn34.HeaderText = "Номер"
        Me.DataGridViewTextBoxColumn34.Name = "DataGridViewTextBoxColumn34"
        Me.DataGridViewTextBoxColumn34.Visible = False
        'DataGridViewTextBoxColumn35
        DataGridViewCellStyle79.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle79.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle79.ForeColor = System.Drawing.Color.Red
        Me.DataGridViewTextBoxColumn35.DefaultCellStyle = DataGridViewCellStyle79
        Me.DataGridViewTextBoxColumn35.HeaderText = "Марка"
        Me.DataGridViewTextBoxColumn35.Name = "DataGridViewTextBoxColumn35"
        Me.DataGridViewTextBoxColumn35.ReadOnly = True
        Me.DataGridViewTextBoxColumn35.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn35.ToolTipText = "Марка позиции каталога"
        Me.DataGridViewTextBoxColumn35.Width = 150
        'DataGridViewTextBoxColumn36
        Me.DataGridViewTextBoxColumn36.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle80.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle80.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle80.ForeColor = System.Drawing.Color.Red
        Me.DataGridViewTextBoxColumn36.DefaultCellStyle = DataGridViewCellStyle80
        Me.DataGridViewTextBoxColumn36.HeaderText = "Описание"
        Me.DataGridViewTextBoxColumn36.Name = "DataGridViewTextBoxColumn36"
        Me.DataGridViewTextBoxColumn36.ReadOnly = True
        Me.DataGridViewTextBoxColumn36.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn36.ToolTipText = "Описание позиции каталога"
        'DataGridViewTextBoxColumn37
        Me.DataGridViewTextBoxColumn37.HeaderText = "Назначение"
        Me.DataGridViewTextBoxColumn37.Name = "DataGridViewTextBoxColumn37"
        Me.DataGridViewTextBoxColumn37.Visible = False
        'DataGridViewTextBoxColumn38
        Me.DataGridViewTextBoxColumn38.HeaderText = "Масса"
        Me.DataGridViewTextBoxColumn38.Name = "DataGridViewTextBoxColumn38"
        Me.DataGridViewTextBoxColumn38.Visible = False
        'DataGridViewTextBoxColumn39
        Me.DataGridViewTextBoxColumn39.HeaderText = "Нагрузка"
        Me.DataGridViewTextBoxColumn39.Name = "DataGridViewTextBoxColumn39"
        Me.DataGridViewTextBoxColumn39.Visible = False
        'DataGridViewTextBoxColumn40
        Me.DataGridViewTextBoxColumn40.HeaderText = "Тип"
        Me.DataGridViewTextBoxColumn40.Name = "DataGridViewTextBoxColumn40"
        Me.DataGridViewTextBoxColumn40.Visible = False
        'DataGridViewImageColumn12
        Me.DataGridViewImageColumn12.HeaderText = "Фото"
        Me.DataGridViewImageColumn12.Name = "DataGridViewImageColumn12"
        Me.DataGridViewImageColumn12.Visible = False
        'DataGridViewTextBoxColumn41
        Me.DataGridViewTextBoxColumn41.HeaderText = "Спецификация1"
        Me.DataGridViewTextBoxColumn41.Name = "DataGridViewTextBoxColumn41"
        Me.DataGridViewTextBoxColumn41.Visible = False
        'DataGridViewTextBoxColumn42
        Me.DataGridViewTextBoxColumn42.HeaderText = "Спецификация2"
        Me.DataGridViewTextBoxColumn42.Name = "DataGridViewTextBoxColumn42"
        Me.DataGridViewTextBoxColumn42.Visible = False
        'DataGridViewTextBoxColumn43
        DataGridViewCellStyle81.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle81.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle81.ForeColor = System.Drawing.Color.Red
        Me.DataGridViewTextBoxColumn43.DefaultCellStyle = DataGridViewCellStyle81
        Me.DataGridViewTextBoxColumn43.HeaderText = "Изготовитель"
        Me.DataGridViewTextBoxColumn43.Name = "DataGridViewTextBoxColumn43"
        Me.DataGridViewTextBoxColumn43.ReadOnly = True
        Me.DataGridViewTextBoxColumn43.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn43.ToolTipText = "Завод-изготовитель"
        Me.DataGridViewTextBoxColumn43.Width = 200
        'DataGridViewTextBoxColumn44
        Me.DataGridViewTextBoxColumn44.HeaderText = "Файл"
        Me.DataGridViewTextBoxColumn44.Name = "DataGridViewTextBoxColumn44"
        Me.DataGridViewTextBoxColumn44.Visible = False
        'DataGridViewTextBoxColumn45
        Me.DataGridViewTextBoxColumn45.HeaderText = "ГОСТ"
        Me.DataGridViewTextBoxColumn45.Name = "DataGridViewTextBoxColumn45"
        Me.DataGridViewTextBoxColumn45.Visible = False
        'DataGridViewTextBoxColumn46
        Me.DataGridViewTextBoxColumn46.HeaderText = "Еденица"
        Me.DataGridViewTextBoxColumn46.Name = "DataGridViewTextBoxColumn46"
        Me.DataGridViewTextBoxColumn46.Visible = False
        'DataGridViewTextBoxColumn47
        Me.DataGridViewTextBoxColumn47.HeaderText = "Аналог"
        Me.DataGridViewTextBoxColumn47.Name = "DataGridViewTextBoxColumn47"
        Me.DataGridViewTextBoxColumn47.Visible = False
        'DataGridViewTextBoxColumn48
        Me.DataGridViewTextBoxColumn48.HeaderText = "Напряжение"
        Me.DataGridViewTextBoxColumn48.Name = "DataGridViewTextBoxColumn48"
        Me.DataGridViewTextBoxColumn48.Visible = False
        'DataGridViewTextBoxColumn49
        Me.DataGridViewTextBoxColumn49.HeaderText = "Провод"
        Me.DataGridViewTextBoxColumn49.Name = "DataGridViewTextBoxColumn49"
        Me.DataGridViewTextBoxColumn49.Visible = False
        'DataGridViewTextBoxColumn50
        Me.DataGridViewTextBoxColumn50.HeaderText = "Ответвление"
        Me.DataGridViewTextBoxColumn50.Name = "DataGridViewTextBoxColumn50"
        Me.DataGridViewTextBoxColumn50.Visible = False
        'DataGridViewTextBoxColumn51
        Me.DataGridViewTextBoxColumn51.HeaderText = "СТО"
        Me.DataGridViewTextBoxColumn51.Name = "DataGridViewTextBoxColumn51"
        Me.DataGridViewTextBoxColumn51.Visible = False
        'DataGridViewTextBoxColumn52
        Me.DataGridViewTextBoxColumn52.HeaderText = "История"
        Me.DataGridViewTextBoxColumn52.Name = "DataGridViewTextBoxColumn52"
        Me.DataGridViewTextBoxColumn52.Visible = False
        'DataGridViewTextBoxColumn53
        Me.DataGridViewTextBoxColumn53.HeaderText = "ДОП1"
        Me.DataGridViewTextBoxColumn53.Name = "DataGridViewTextBoxColumn53"
        Me.DataGridViewTextBoxColumn53.Visible = False
        'DataGridViewTextBoxColumn54
        Me.DataGridViewTextBoxColumn54.HeaderText = "ДОП2"
        Me.DataGridViewTextBoxColumn54.Name = "DataGridViewTextBoxColumn54"
        Me.DataGridViewTextBoxColumn54.Visible = False
        'DataGridViewTextBoxColumn55
        Me.DataGridViewTextBoxColumn55.HeaderText = "ДОП3"
        Me.DataGridViewTextBoxColumn55.Name = "DataGridViewTextBoxColumn55"
        Me.DataGridViewTextBoxColumn55.Visible = False
        'DataGridViewImageColumn13
        Me.DataGridViewImageColumn13.HeaderText = ""
        Me.DataGridViewImageColumn13.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn13.Name = "DataGridViewImageColumn13"
        Me.DataGridViewImageColumn13.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn13.ToolTipText = "Столбец соответствия!"
        Me.DataGridViewImageColumn13.Width = 30
        'DataGridViewImageColumn14
        Me.DataGridViewImageColumn14.HeaderText = ""
        Me.DataGridViewImageColumn14.Image = CType(resources.GetObject("DataGridViewImageColumn14.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn14.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn14.Name = "DataGridViewImageColumn14"
        Me.DataGridViewImageColumn14.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn14.ToolTipText = "Информация о соответствии!"
        Me.DataGridViewImageColumn14.Width = 30
        'DataGridViewImageColumn15
        Me.DataGridViewImageColumn15.HeaderText = ""
        Me.DataGridViewImageColumn15.Image = My.Resources.Resources.button_ok_9181
        Me.DataGridViewImageColumn15.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn15.Name = "DataGridViewImageColumn15"
        Me.DataGridViewImageColumn15.ToolTipText = """Добавить изменения в базу!"""
        Me.DataGridViewImageColumn15.Width = 30
        'ПроектTableAdapter1
        Me.ПроектTableAdapter1.ClearBeforeFill = True
        'OpenFileDialog1
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        'ПроводаУнкомтехBindingSource
        Me.ПроводаУнкомтехBindingSource.DataMember = "Провода Ункомтех"
        Me.ПроводаУнкомтехBindingSource.DataSource = Me.Database1DataSet1
        'Провода_УнкомтехTableAdapter
        Me.Провода_УнкомтехTableAdapter.ClearBeforeFill = True
        'ОпораTableAdapter
        Me.ОпораTableAdapter.ClearBeforeFill = True
        'Стойка_ж_бTableAdapter
        Me.Стойка_ж_бTableAdapter.ClearBeforeFill = True
        'КаталогTableAdapter
        Me.КаталогTableAdapter.ClearBeforeFill = True
        'ProgressBar1
        Me.ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ProgressBar1.Location = New System.Drawing.Point(12, 42)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(1358, 70)
        Me.ProgressBar1.TabIndex = 116
        Me.ProgressBar1.Visible = False
        'DataGridViewTextBoxColumn4
        DataGridViewCellStyle83.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle83.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle83.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle83
        Me.DataGridViewTextBoxColumn4.HeaderText = "№"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn4.ToolTipText = "Номер провода"
        Me.DataGridViewTextBoxColumn4.Width = 50
        'НомерDataGridViewTextBoxColumn2
        Me.НомерDataGridViewTextBoxColumn2.DataPropertyName = "Номер"
        Me.НомерDataGridViewTextBoxColumn2.HeaderText = "Номер"
        Me.НомерDataGridViewTextBoxColumn2.Name = "НомерDataGridViewTextBoxColumn2"
        Me.НомерDataGridViewTextBoxColumn2.Visible = False
        'ИмяDataGridViewTextBoxColumn
        Me.ИмяDataGridViewTextBoxColumn.DataPropertyName = "Имя"
        DataGridViewCellStyle84.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle84.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle84.ForeColor = System.Drawing.Color.Black
        Me.ИмяDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle84
        Me.ИмяDataGridViewTextBoxColumn.HeaderText = "Марка"
        Me.ИмяDataGridViewTextBoxColumn.Name = "ИмяDataGridViewTextBoxColumn"
        Me.ИмяDataGridViewTextBoxColumn.ReadOnly = True
        Me.ИмяDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ИмяDataGridViewTextBoxColumn.ToolTipText = "Марка опоры"
        Me.ИмяDataGridViewTextBoxColumn.Width = 180
        'ТипDataGridViewTextBoxColumn1
        Me.ТипDataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ТипDataGridViewTextBoxColumn1.DataPropertyName = "Тип"
        DataGridViewCellStyle85.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle85.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle85.ForeColor = System.Drawing.Color.Black
        Me.ТипDataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle85
        Me.ТипDataGridViewTextBoxColumn1.HeaderText = "Описание"
        Me.ТипDataGridViewTextBoxColumn1.Name = "ТипDataGridViewTextBoxColumn1"
        Me.ТипDataGridViewTextBoxColumn1.ReadOnly = True
        Me.ТипDataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ТипDataGridViewTextBoxColumn1.ToolTipText = "Описание опоры"
        'ЦепьDataGridViewTextBoxColumn
        Me.ЦепьDataGridViewTextBoxColumn.DataPropertyName = "Цепь"
        Me.ЦепьDataGridViewTextBoxColumn.HeaderText = "Цепь"
        Me.ЦепьDataGridViewTextBoxColumn.Name = "ЦепьDataGridViewTextBoxColumn"
        Me.ЦепьDataGridViewTextBoxColumn.Visible = False
        'СтойкаDataGridViewTextBoxColumn
        Me.СтойкаDataGridViewTextBoxColumn.DataPropertyName = "Стойка"
        Me.СтойкаDataGridViewTextBoxColumn.HeaderText = "Стойка"
        Me.СтойкаDataGridViewTextBoxColumn.Name = "СтойкаDataGridViewTextBoxColumn"
        Me.СтойкаDataGridViewTextBoxColumn.Visible = False
        'NстDataGridViewTextBoxColumn
        Me.NстDataGridViewTextBoxColumn.DataPropertyName = "Nст"
        Me.NстDataGridViewTextBoxColumn.HeaderText = "Nст"
        Me.NстDataGridViewTextBoxColumn.Name = "NстDataGridViewTextBoxColumn"
        Me.NстDataGridViewTextBoxColumn.Visible = False
        'HстDataGridViewTextBoxColumn
        Me.HстDataGridViewTextBoxColumn.DataPropertyName = "Hст"
        Me.HстDataGridViewTextBoxColumn.HeaderText = "Hст"
        Me.HстDataGridViewTextBoxColumn.Name = "HстDataGridViewTextBoxColumn"
        Me.HстDataGridViewTextBoxColumn.Visible = False
        'GстDataGridViewTextBoxColumn
        Me.GстDataGridViewTextBoxColumn.DataPropertyName = "gст"
        Me.GстDataGridViewTextBoxColumn.HeaderText = "gст"
        Me.GстDataGridViewTextBoxColumn.Name = "GстDataGridViewTextBoxColumn"
        Me.GстDataGridViewTextBoxColumn.Visible = False
        'SстDataGridViewTextBoxColumn
        Me.SстDataGridViewTextBoxColumn.DataPropertyName = "Sст"
        Me.SстDataGridViewTextBoxColumn.HeaderText = "Sст"
        Me.SстDataGridViewTextBoxColumn.Name = "SстDataGridViewTextBoxColumn"
        Me.SстDataGridViewTextBoxColumn.Visible = False
        'УголDataGridViewTextBoxColumn
        Me.УголDataGridViewTextBoxColumn.DataPropertyName = "Угол"
        Me.УголDataGridViewTextBoxColumn.HeaderText = "Угол"
        Me.УголDataGridViewTextBoxColumn.Name = "УголDataGridViewTextBoxColumn"
        Me.УголDataGridViewTextBoxColumn.Visible = False
        'ФотоDataGridViewImageColumn
        Me.ФотоDataGridViewImageColumn.DataPropertyName = "Фото"
        Me.ФотоDataGridViewImageColumn.HeaderText = "Фото"
        Me.ФотоDataGridViewImageColumn.Name = "ФотоDataGridViewImageColumn"
        Me.ФотоDataGridViewImageColumn.Visible = False
        'ПроектDataGridViewTextBoxColumn1
        Me.ПроектDataGridViewTextBoxColumn1.DataPropertyName = "Проект"
        DataGridViewCellStyle82.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle82.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle82.ForeColor = System.Drawing.Color.Black
        Me.ПроектDataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle82
        Me.ПроектDataGridViewTextBoxColumn1.HeaderText = "Типовой проект"
        Me.ПроектDataGridViewTextBoxColumn1.Name = "ПроектDataGridViewTextBoxColumn1"
        Me.ПроектDataGridViewTextBoxColumn1.ReadOnly = True
        Me.ПроектDataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ПроектDataGridViewTextBoxColumn1.ToolTipText = "Типовой проект"
        Me.ПроектDataGridViewTextBoxColumn1.Width = 160
        'СпецификацияDataGridViewTextBoxColumn
        Me.СпецификацияDataGridViewTextBoxColumn.DataPropertyName = "Спецификация"
        Me.СпецификацияDataGridViewTextBoxColumn.HeaderText = "Спецификация"
        Me.СпецификацияDataGridViewTextBoxColumn.Name = "СпецификацияDataGridViewTextBoxColumn"
        Me.СпецификацияDataGridViewTextBoxColumn.Visible = False
        'КартинкаDataGridViewTextBoxColumn
        Me.КартинкаDataGridViewTextBoxColumn.DataPropertyName = "Картинка"
        Me.КартинкаDataGridViewTextBoxColumn.HeaderText = "Картинка"
        Me.КартинкаDataGridViewTextBoxColumn.Name = "КартинкаDataGridViewTextBoxColumn"
        Me.КартинкаDataGridViewTextBoxColumn.Visible = False
        'ВыборDataGridViewTextBoxColumn
        Me.ВыборDataGridViewTextBoxColumn.DataPropertyName = "Выбор"
        Me.ВыборDataGridViewTextBoxColumn.HeaderText = "Выбор"
        Me.ВыборDataGridViewTextBoxColumn.Name = "ВыборDataGridViewTextBoxColumn"
        Me.ВыборDataGridViewTextBoxColumn.Visible = False
        'ОттяжкаDataGridViewTextBoxColumn
        Me.ОттяжкаDataGridViewTextBoxColumn.DataPropertyName = "Оттяжка"
        Me.ОттяжкаDataGridViewTextBoxColumn.HeaderText = "Оттяжка"
        Me.ОттяжкаDataGridViewTextBoxColumn.Name = "ОттяжкаDataGridViewTextBoxColumn"
        Me.ОттяжкаDataGridViewTextBoxColumn.Visible = False
        'ДополнениеDataGridViewTextBoxColumn
        Me.ДополнениеDataGridViewTextBoxColumn.DataPropertyName = "Дополнение"
        Me.ДополнениеDataGridViewTextBoxColumn.HeaderText = "Дополнение"
        Me.ДополнениеDataGridViewTextBoxColumn.Name = "ДополнениеDataGridViewTextBoxColumn"
        Me.ДополнениеDataGridViewTextBoxColumn.Visible = False
        'ПроводDataGridViewTextBoxColumn
        Me.ПроводDataGridViewTextBoxColumn.DataPropertyName = "Провод"
        Me.ПроводDataGridViewTextBoxColumn.HeaderText = "Провод"
        Me.ПроводDataGridViewTextBoxColumn.Name = "ПроводDataGridViewTextBoxColumn"
        Me.ПроводDataGridViewTextBoxColumn.Visible = False
        'Дополнительно1DataGridViewTextBoxColumn
        Me.Дополнительно1DataGridViewTextBoxColumn.DataPropertyName = "Дополнительно1"
        Me.Дополнительно1DataGridViewTextBoxColumn.HeaderText = "Дополнительно1"
        Me.Дополнительно1DataGridViewTextBoxColumn.Name = "Дополнительно1DataGridViewTextBoxColumn"
        Me.Дополнительно1DataGridViewTextBoxColumn.Visible = False
        'Дополнительно2DataGridViewTextBoxColumn
        Me.Дополнительно2DataGridViewTextBoxColumn.DataPropertyName = "Дополнительно2"
        Me.Дополнительно2DataGridViewTextBoxColumn.HeaderText = "Дополнительно2"
        Me.Дополнительно2DataGridViewTextBoxColumn.Name = "Дополнительно2DataGridViewTextBoxColumn"
        Me.Дополнительно2DataGridViewTextBoxColumn.Visible = False
        'ДопСпецификацияDataGridViewTextBoxColumn
        Me.ДопСпецификацияDataGridViewTextBoxColumn.DataPropertyName = "Доп_ спецификация"
        Me.ДопСпецификацияDataGridViewTextBoxColumn.HeaderText = "Доп_ спецификация"
        Me.ДопСпецификацияDataGridViewTextBoxColumn.Name = "ДопСпецификацияDataGridViewTextBoxColumn"
        Me.ДопСпецификацияDataGridViewTextBoxColumn.Visible = False
        'СсылкаDataGridViewTextBoxColumn
        Me.СсылкаDataGridViewTextBoxColumn.DataPropertyName = "Ссылка"
        Me.СсылкаDataGridViewTextBoxColumn.HeaderText = "Ссылка"
        Me.СсылкаDataGridViewTextBoxColumn.Name = "СсылкаDataGridViewTextBoxColumn"
        Me.СсылкаDataGridViewTextBoxColumn.Visible = False
        'Оборудование
        Me.Оборудование.DataPropertyName = "Оборудование"
        Me.Оборудование.HeaderText = "Оборудование"
        Me.Оборудование.Name = "Оборудование"
        Me.Оборудование.Visible = False
        'Доп1
        Me.Доп1.DataPropertyName = "Доп1"
        Me.Доп1.HeaderText = "Доп1"
        Me.Доп1.Name = "Доп1"
        Me.Доп1.Visible = False
        'Доп2
        Me.Доп2.DataPropertyName = "Доп2"
        Me.Доп2.HeaderText = "Доп2"
        Me.Доп2.Name = "Доп2"
        Me.Доп2.Visible = False
        'Доп3
        Me.Доп3.DataPropertyName = "Доп3"
        Me.Доп3.HeaderText = "Доп3"
        Me.Доп3.Name = "Доп3"
        Me.Доп3.Visible = False
        'DataGridViewImageColumn4
        Me.DataGridViewImageColumn4.HeaderText = ""
        Me.DataGridViewImageColumn4.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn4.Name = "DataGridViewImageColumn4"
        Me.DataGridViewImageColumn4.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn4.ToolTipText = "Столбец соответствия!"
        Me.DataGridViewImageColumn4.Visible = False
        Me.DataGridViewImageColumn4.Width = 30
        'DataGridViewImageColumn5
        Me.DataGridViewImageColumn5.HeaderText = ""
        Me.DataGridViewImageColumn5.Image = CType(resources.GetObject("DataGridViewImageColumn5.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn5.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.DataGridViewImageColumn5.Name = "DataGridViewImageColumn5"
        Me.DataGridViewImageColumn5.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn5.ToolTipText = "Информация о соответствии!"
        Me.DataGridViewImageColumn5.Width = 30
        'Редактор_БАЗЫ
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Green
        Me.ClientSize = New System.Drawing.Size(1384, 562)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "Редактор_БАЗЫ"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Редактор базы данных"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ПроектBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Database1DataSet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ПроводаУнкомтехBindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ОпораBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage7.ResumeLayout(False)
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.СтойкаЖбBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage9.ResumeLayout(False)
        CType(Me.DataGridView5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.КаталогBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.DataGridView10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        CType(Me.DataGridView20, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage6.ResumeLayout(False)
        CType(Me.DataGridView30, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage8.ResumeLayout(False)
        CType(Me.DataGridView40, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage10.ResumeLayout(False)
        CType(Me.DataGridView50, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView60, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ПроводаУнкомтехBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
