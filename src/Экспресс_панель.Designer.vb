Partial Class Экспресс_панель
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Экспресс_панель))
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
        Dim DataGridViewCellStyle84 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle85 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle86 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle87 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle88 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle89 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle90 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle91 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle92 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle93 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle94 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle95 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle96 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle97 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle98 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle99 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle100 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle101 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle102 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle103 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle104 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle105 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle106 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle107 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle108 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle109 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle110 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle111 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle112 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle113 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle114 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle115 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle116 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle117 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle118 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle119 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle120 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        ToolStrip1 = New System.Windows.Forms.ToolStrip()
        ToolStripButton20 = New System.Windows.Forms.ToolStripButton()
        ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        ToolStripSplitButton6 = New System.Windows.Forms.ToolStripSplitButton()
        ToolStripMenuItem69 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem70 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem71 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem72 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem73 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem101 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripButton24 = New System.Windows.Forms.ToolStripButton()
        ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        ToolStripSplitButton2 = New System.Windows.Forms.ToolStripSplitButton()
        ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        ToolStripMenuItem18 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripComboBox1 = New System.Windows.Forms.ToolStripComboBox()
        ToolStripMenuItem58 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripComboBox7 = New System.Windows.Forms.ToolStripComboBox()
        ToolStripMenuItem59 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripTextBox4 = New System.Windows.Forms.ToolStripTextBox()
        ToolStripMenuItem60 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem95 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripTextBox12 = New System.Windows.Forms.ToolStripTextBox()
        ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator()
        ToolStripTextBox5 = New System.Windows.Forms.ToolStripTextBox()
        ToolStripMenuItem82 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem83 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator()
        ToolStripMenuItem85 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripTextBox7 = New System.Windows.Forms.ToolStripTextBox()
        ToolStripMenuItem84 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripTextBox8 = New System.Windows.Forms.ToolStripTextBox()
        ToolStripMenuItem89 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem90 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripComboBox11 = New System.Windows.Forms.ToolStripComboBox()
        ToolStripMenuItem91 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripTextBox10 = New System.Windows.Forms.ToolStripTextBox()
        ToolStripMenuItem92 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripTextBox11 = New System.Windows.Forms.ToolStripTextBox()
        ToolStripMenuItem86 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripComboBox2 = New System.Windows.Forms.ToolStripComboBox()
        ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem13 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripComboBox3 = New System.Windows.Forms.ToolStripComboBox()
        ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem76 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem77 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripComboBox9 = New System.Windows.Forms.ToolStripComboBox()
        ToolStripMenuItem103 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem104 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        ToolStripButton13 = New System.Windows.Forms.ToolStripButton()
        ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        ToolStripDropDownButton3 = New System.Windows.Forms.ToolStripDropDownButton()
        ToolStripMenuItem100 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem19 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripComboBox4 = New System.Windows.Forms.ToolStripComboBox()
        ToolStripMenuItem32 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem33 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripTextBox2 = New System.Windows.Forms.ToolStripTextBox()
        ToolStripMenuItem34 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripTextBox3 = New System.Windows.Forms.ToolStripTextBox()
        ToolStripComboBox6 = New System.Windows.Forms.ToolStripComboBox()
        ToolStripMenuItem61 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripComboBox8 = New System.Windows.Forms.ToolStripComboBox()
        ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        ToolStripMenuItem68 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        ToolStripMenuItem75 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        ToolStripMenuItem20 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem21 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem22 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem106 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem23 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem24 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem25 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem93 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem94 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem26 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem27 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        ToolStripMenuItem28 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem29 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem30 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        ToolStripComboBox5 = New System.Windows.Forms.ToolStripComboBox()
        ToolStripMenuItem31 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripTextBox1 = New System.Windows.Forms.ToolStripTextBox()
        ToolStripMenuItem35 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem36 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem37 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem38 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem118 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem39 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem40 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem41 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem80 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem62 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem63 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem66 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripTextBox6 = New System.Windows.Forms.ToolStripTextBox()
        ToolStripMenuItem74 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem42 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem43 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem44 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem45 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem46 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem47 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem48 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem49 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem50 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem51 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem78 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem79 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem65 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem67 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem97 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem98 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem99 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem117 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem52 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem81 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripDropDownButton2 = New System.Windows.Forms.ToolStripDropDownButton()
        ToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        ToolStripMenuItem15 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        ToolStripMenuItem16 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        ToolStripMenuItem17 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        ToolStripMenuItem53 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        ToolStripMenuItem54 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        ToolStripMenuItem55 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        ToolStripMenuItem56 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        ToolStripMenuItem57 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator()
        ToolStripMenuItem96 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripSeparator24 = New System.Windows.Forms.ToolStripSeparator()
        ToolStripMenuItem105 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripSeparator25 = New System.Windows.Forms.ToolStripSeparator()
        ToolStripMenuItem115 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripSeparator31 = New System.Windows.Forms.ToolStripSeparator()
        ToolStripMenuItem102 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripDropDownButton4 = New System.Windows.Forms.ToolStripDropDownButton()
        ToolStripMenuItem107 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripSeparator26 = New System.Windows.Forms.ToolStripSeparator()
        ToolStripMenuItem108 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripSeparator27 = New System.Windows.Forms.ToolStripSeparator()
        ToolStripMenuItem109 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem110 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripMenuItem111 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripSeparator28 = New System.Windows.Forms.ToolStripSeparator()
        ToolStripMenuItem112 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripSeparator29 = New System.Windows.Forms.ToolStripSeparator()
        ToolStripMenuItem113 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripSeparator30 = New System.Windows.Forms.ToolStripSeparator()
        ToolStripMenuItem114 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripSeparator32 = New System.Windows.Forms.ToolStripSeparator()
        ToolStripMenuItem116 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(components)
        ToolStripMenuItem12 = New System.Windows.Forms.ToolStripMenuItem()
        ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(components)
        Panel2 = New System.Windows.Forms.Panel()
        DataGridView22 = New System.Windows.Forms.DataGridView()
        DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewCheckBoxColumn9 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewButtonColumn1 = New System.Windows.Forms.DataGridViewButtonColumn()
        DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewButtonColumn2 = New System.Windows.Forms.DataGridViewButtonColumn()
        DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn19 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewCheckBoxColumn10 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        DataGridViewTextBoxColumn22 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn23 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn24 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn25 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewImageColumn9 = New System.Windows.Forms.DataGridViewImageColumn()
        DataGridViewImageColumn10 = New System.Windows.Forms.DataGridViewImageColumn()
        DataGridViewImageColumn11 = New System.Windows.Forms.DataGridViewImageColumn()
        DataGridViewTextBoxColumn26 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn27 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn28 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn29 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn53 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn54 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn55 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewCheckBoxColumn11 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        DataGridView2 = New System.Windows.Forms.DataGridView()
        DataGridViewTextBoxColumn30 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewCheckBoxColumn1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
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
        DataGridViewCheckBoxColumn7 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        DataGridViewTextBoxColumn42 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn43 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn44 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn45 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewImageColumn6 = New System.Windows.Forms.DataGridViewImageColumn()
        DataGridViewImageColumn7 = New System.Windows.Forms.DataGridViewImageColumn()
        DataGridViewImageColumn8 = New System.Windows.Forms.DataGridViewImageColumn()
        DataGridViewTextBoxColumn46 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn47 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn48 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn49 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn50 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn51 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn52 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewCheckBoxColumn8 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        ToolStripMenuItem64 = New System.Windows.Forms.ToolStripMenuItem()
        DataGridView1 = New System.Windows.Forms.DataGridView()
        DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewCheckBoxColumn2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewButtonColumn5 = New System.Windows.Forms.DataGridViewButtonColumn()
        DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewButtonColumn6 = New System.Windows.Forms.DataGridViewButtonColumn()
        DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn56 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn57 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn58 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewCheckBoxColumn3 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        DataGridViewTextBoxColumn59 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn60 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn61 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn62 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn()
        DataGridViewImageColumn2 = New System.Windows.Forms.DataGridViewImageColumn()
        DataGridViewImageColumn3 = New System.Windows.Forms.DataGridViewImageColumn()
        DataGridViewTextBoxColumn63 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn64 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn65 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn66 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn67 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn68 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn69 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewCheckBoxColumn4 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        ContextMenuStrip3 = New System.Windows.Forms.ContextMenuStrip(components)
        ToolStripMenuItem87 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripComboBox10 = New System.Windows.Forms.ToolStripComboBox()
        ToolStripMenuItem88 = New System.Windows.Forms.ToolStripMenuItem()
        ToolStripTextBox9 = New System.Windows.Forms.ToolStripTextBox()
        DataGridView10 = New System.Windows.Forms.DataGridView()
        DataGridViewTextBoxColumn70 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewCheckBoxColumn5 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        DataGridViewTextBoxColumn71 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn72 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn73 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn74 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn75 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewComboBoxColumn3 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        DataGridViewTextBoxColumn76 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn77 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn78 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn79 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn80 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn81 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn82 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn83 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn84 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn85 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn86 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn87 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn88 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn89 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn90 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn91 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn92 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn93 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewImageColumn4 = New System.Windows.Forms.DataGridViewImageColumn()
        DataGridViewImageColumn5 = New System.Windows.Forms.DataGridViewImageColumn()
        DataGridViewTextBoxColumn94 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn95 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewCheckBoxColumn6 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        DataGridViewCheckBoxColumn12 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        DataGridViewCheckBoxColumn13 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        DataGridViewCheckBoxColumn14 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        DataGridViewCheckBoxColumn15 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        DataGridViewCheckBoxColumn16 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        DataGridViewCheckBoxColumn17 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        DataGridViewCheckBoxColumn18 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Column33 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Column34 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridView3 = New System.Windows.Forms.DataGridView()
        DataGridViewTextBoxColumn96 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewCheckBoxColumn19 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        DataGridViewTextBoxColumn97 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn98 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn99 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn100 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn101 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Column10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Column11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Column12 = New System.Windows.Forms.DataGridViewButtonColumn()
        Column13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Column14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Column15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Column16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Column17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Column18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Column19 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Column20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Column21 = New System.Windows.Forms.DataGridViewImageColumn()
        Column22 = New System.Windows.Forms.DataGridViewImageColumn()
        Column23 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Column24 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Column25 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Column26 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Column27 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Column28 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Column29 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Column30 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Column31 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Column32 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Column35 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Column36 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        ToolStrip1.SuspendLayout()
        ContextMenuStrip1.SuspendLayout()
        Panel2.SuspendLayout()
        CType(DataGridView22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        ContextMenuStrip3.SuspendLayout()
        CType(DataGridView10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(DataGridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' ToolStrip1
        ToolStrip1.AllowDrop = True
        ToolStrip1.BackColor = Color.FromArgb(CByte(224), CByte(224), CByte(224))
        resources.ApplyResources(ToolStrip1, "ToolStrip1")
        ToolStrip1.GripMargin = New Padding(0)
        ToolStrip1.GripStyle = ToolStripGripStyle.Hidden
        ToolStrip1.Items.AddRange(New ToolStripItem() {ToolStripButton20, ToolStripSeparator5, ToolStripSplitButton6, ToolStripButton24, ToolStripSeparator1, ToolStripSplitButton2, ToolStripDropDownButton1, ToolStripSeparator2, ToolStripLabel1, ToolStripButton4, ToolStripButton5, ToolStripSeparator3, ToolStripButton13, ToolStripButton6, ToolStripSeparator4, ToolStripDropDownButton3, ToolStripDropDownButton2, ToolStripDropDownButton4, ToolStripButton2, ToolStripSeparator10, ToolStripButton1})
        ToolStrip1.Name = "ToolStrip1"
        ToolStrip1.RenderMode = ToolStripRenderMode.System
        ' ToolStripButton20
        ToolStripButton20.Alignment = ToolStripItemAlignment.Right
        ToolStripButton20.DisplayStyle = ToolStripItemDisplayStyle.Image
        resources.ApplyResources(ToolStripButton20, "ToolStripButton20")
        ToolStripButton20.Margin = New Padding(0, 1, 3, 2)
        ToolStripButton20.Name = "ToolStripButton20"
        ' ToolStripSeparator5
        ToolStripSeparator5.Margin = New Padding(25, 0, 0, 0)
        ToolStripSeparator5.Name = "ToolStripSeparator5"
        resources.ApplyResources(ToolStripSeparator5, "ToolStripSeparator5")
        ' ToolStripSplitButton6
        ToolStripSplitButton6.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripSplitButton6.DropDownItems.AddRange(New ToolStripItem() {ToolStripMenuItem69, ToolStripMenuItem70, ToolStripMenuItem71, ToolStripMenuItem72, ToolStripMenuItem73, ToolStripMenuItem101})
        resources.ApplyResources(ToolStripSplitButton6, "ToolStripSplitButton6")
        ToolStripSplitButton6.Name = "ToolStripSplitButton6"
        ' ToolStripMenuItem69
        ToolStripMenuItem69.BackColor = Color.Green
        resources.ApplyResources(ToolStripMenuItem69, "ToolStripMenuItem69")
        ToolStripMenuItem69.ForeColor = SystemColors.ControlText
        ToolStripMenuItem69.Name = "ToolStripMenuItem69"
        ' ToolStripMenuItem70
        ToolStripMenuItem70.BackColor = Color.FromArgb(CByte(192), CByte(255), CByte(192))
        resources.ApplyResources(ToolStripMenuItem70, "ToolStripMenuItem70")
        ToolStripMenuItem70.ForeColor = SystemColors.ControlText
        ToolStripMenuItem70.Name = "ToolStripMenuItem70"
        ' ToolStripMenuItem71
        ToolStripMenuItem71.BackColor = Color.Green
        resources.ApplyResources(ToolStripMenuItem71, "ToolStripMenuItem71")
        ToolStripMenuItem71.ForeColor = SystemColors.ControlText
        ToolStripMenuItem71.Name = "ToolStripMenuItem71"
        ' ToolStripMenuItem72
        ToolStripMenuItem72.BackColor = Color.FromArgb(CByte(192), CByte(255), CByte(192))
        resources.ApplyResources(ToolStripMenuItem72, "ToolStripMenuItem72")
        ToolStripMenuItem72.ForeColor = SystemColors.ControlText
        ToolStripMenuItem72.Name = "ToolStripMenuItem72"
        ' ToolStripMenuItem73
        ToolStripMenuItem73.BackColor = Color.Green
        resources.ApplyResources(ToolStripMenuItem73, "ToolStripMenuItem73")
        ToolStripMenuItem73.ForeColor = SystemColors.ControlText
        ToolStripMenuItem73.Name = "ToolStripMenuItem73"
        ' ToolStripMenuItem101
        resources.ApplyResources(ToolStripMenuItem101, "ToolStripMenuItem101")
        ToolStripMenuItem101.Name = "ToolStripMenuItem101"
        ' ToolStripButton24
        resources.ApplyResources(ToolStripButton24, "ToolStripButton24")
        ToolStripButton24.BackColor = Color.FromArgb(CByte(64), CByte(64), CByte(64))
        ToolStripButton24.DisplayStyle = ToolStripItemDisplayStyle.Text
        ToolStripButton24.ForeColor = Color.White
        ToolStripButton24.Margin = New Padding(0, 2, 0, 2)
        ToolStripButton24.Name = "ToolStripButton24"
        ' ToolStripSeparator1
        ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(ToolStripSeparator1, "ToolStripSeparator1")
        ' ToolStripSplitButton2
        resources.ApplyResources(ToolStripSplitButton2, "ToolStripSplitButton2")
        ToolStripSplitButton2.Name = "ToolStripSplitButton2"
        ' ToolStripDropDownButton1
        ToolStripDropDownButton1.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripDropDownButton1.DropDownItems.AddRange(New ToolStripItem() {ToolStripMenuItem18, ToolStripComboBox1, ToolStripMenuItem58, ToolStripMenuItem60, ToolStripMenuItem82, ToolStripMenuItem89, ToolStripMenuItem86, ToolStripSeparator6, ToolStripMenuItem1, ToolStripMenuItem2, ToolStripMenuItem3, ToolStripMenuItem4, ToolStripMenuItem5, ToolStripMenuItem6, ToolStripMenuItem7, ToolStripMenuItem8, ToolStripMenuItem9, ToolStripMenuItem10, ToolStripMenuItem76, ToolStripMenuItem103})
        resources.ApplyResources(ToolStripDropDownButton1, "ToolStripDropDownButton1")
        ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        ' ToolStripMenuItem18
        resources.ApplyResources(ToolStripMenuItem18, "ToolStripMenuItem18")
        ToolStripMenuItem18.Name = "ToolStripMenuItem18"
        ' ToolStripComboBox1
        ToolStripComboBox1.BackColor = Color.White
        ToolStripComboBox1.DropDownStyle = ComboBoxStyle.DropDownList
        resources.ApplyResources(ToolStripComboBox1, "ToolStripComboBox1")
        ToolStripComboBox1.ForeColor = Color.Black
        ToolStripComboBox1.Name = "ToolStripComboBox1"
        ' ToolStripMenuItem58
        ToolStripMenuItem58.DropDownItems.AddRange(New ToolStripItem() {ToolStripComboBox7, ToolStripMenuItem59, ToolStripTextBox4})
        resources.ApplyResources(ToolStripMenuItem58, "ToolStripMenuItem58")
        ToolStripMenuItem58.Name = "ToolStripMenuItem58"
        ' ToolStripComboBox7
        ToolStripComboBox7.DropDownStyle = ComboBoxStyle.DropDownList
        resources.ApplyResources(ToolStripComboBox7, "ToolStripComboBox7")
        ToolStripComboBox7.Items.AddRange(New Object() {resources.GetString("ToolStripComboBox7.Items"), resources.GetString("ToolStripComboBox7.Items1"), resources.GetString("ToolStripComboBox7.Items2")})
        ToolStripComboBox7.Name = "ToolStripComboBox7"
        ' ToolStripMenuItem59
        ToolStripMenuItem59.Name = "ToolStripMenuItem59"
        resources.ApplyResources(ToolStripMenuItem59, "ToolStripMenuItem59")
        ' ToolStripTextBox4
        resources.ApplyResources(ToolStripTextBox4, "ToolStripTextBox4")
        ToolStripTextBox4.Name = "ToolStripTextBox4"
        ' ToolStripMenuItem60
        ToolStripMenuItem60.DropDownItems.AddRange(New ToolStripItem() {ToolStripMenuItem95, ToolStripTextBox12, ToolStripSeparator22, ToolStripTextBox5})
        resources.ApplyResources(ToolStripMenuItem60, "ToolStripMenuItem60")
        ToolStripMenuItem60.Name = "ToolStripMenuItem60"
        ' ToolStripMenuItem95
        ToolStripMenuItem95.Name = "ToolStripMenuItem95"
        resources.ApplyResources(ToolStripMenuItem95, "ToolStripMenuItem95")
        ' ToolStripTextBox12
        resources.ApplyResources(ToolStripTextBox12, "ToolStripTextBox12")
        ToolStripTextBox12.Name = "ToolStripTextBox12"
        ' ToolStripSeparator22
        ToolStripSeparator22.Name = "ToolStripSeparator22"
        resources.ApplyResources(ToolStripSeparator22, "ToolStripSeparator22")
        ' ToolStripTextBox5
        resources.ApplyResources(ToolStripTextBox5, "ToolStripTextBox5")
        ToolStripTextBox5.Name = "ToolStripTextBox5"
        ' ToolStripMenuItem82
        ToolStripMenuItem82.DropDownItems.AddRange(New ToolStripItem() {ToolStripMenuItem83, ToolStripSeparator21, ToolStripMenuItem85, ToolStripTextBox7, ToolStripMenuItem84, ToolStripTextBox8})
        resources.ApplyResources(ToolStripMenuItem82, "ToolStripMenuItem82")
        ToolStripMenuItem82.Name = "ToolStripMenuItem82"
        ' ToolStripMenuItem83
        resources.ApplyResources(ToolStripMenuItem83, "ToolStripMenuItem83")
        ToolStripMenuItem83.Name = "ToolStripMenuItem83"
        ' ToolStripSeparator21
        ToolStripSeparator21.Name = "ToolStripSeparator21"
        resources.ApplyResources(ToolStripSeparator21, "ToolStripSeparator21")
        ' ToolStripMenuItem85
        resources.ApplyResources(ToolStripMenuItem85, "ToolStripMenuItem85")
        ToolStripMenuItem85.Name = "ToolStripMenuItem85"
        ' ToolStripTextBox7
        resources.ApplyResources(ToolStripTextBox7, "ToolStripTextBox7")
        ToolStripTextBox7.Name = "ToolStripTextBox7"
        ' ToolStripMenuItem84
        resources.ApplyResources(ToolStripMenuItem84, "ToolStripMenuItem84")
        ToolStripMenuItem84.Name = "ToolStripMenuItem84"
        ' ToolStripTextBox8
        resources.ApplyResources(ToolStripTextBox8, "ToolStripTextBox8")
        ToolStripTextBox8.Name = "ToolStripTextBox8"
        ' ToolStripMenuItem89
        ToolStripMenuItem89.DropDownItems.AddRange(New ToolStripItem() {ToolStripMenuItem90, ToolStripComboBox11, ToolStripMenuItem91, ToolStripTextBox10, ToolStripMenuItem92, ToolStripTextBox11})
        resources.ApplyResources(ToolStripMenuItem89, "ToolStripMenuItem89")
        ToolStripMenuItem89.Name = "ToolStripMenuItem89"
        ' ToolStripMenuItem90
        ToolStripMenuItem90.Name = "ToolStripMenuItem90"
        resources.ApplyResources(ToolStripMenuItem90, "ToolStripMenuItem90")
        ' ToolStripComboBox11
        ToolStripComboBox11.DropDownStyle = ComboBoxStyle.DropDownList
        resources.ApplyResources(ToolStripComboBox11, "ToolStripComboBox11")
        ToolStripComboBox11.Items.AddRange(New Object() {resources.GetString("ToolStripComboBox11.Items"), resources.GetString("ToolStripComboBox11.Items1"), resources.GetString("ToolStripComboBox11.Items2")})
        ToolStripComboBox11.Name = "ToolStripComboBox11"
        ' ToolStripMenuItem91
        ToolStripMenuItem91.Name = "ToolStripMenuItem91"
        resources.ApplyResources(ToolStripMenuItem91, "ToolStripMenuItem91")
        ' ToolStripTextBox10
        resources.ApplyResources(ToolStripTextBox10, "ToolStripTextBox10")
        ToolStripTextBox10.Name = "ToolStripTextBox10"
        ' ToolStripMenuItem92
        ToolStripMenuItem92.Name = "ToolStripMenuItem92"
        resources.ApplyResources(ToolStripMenuItem92, "ToolStripMenuItem92")
        ' ToolStripTextBox11
        resources.ApplyResources(ToolStripTextBox11, "ToolStripTextBox11")
        ToolStripTextBox11.Name = "ToolStripTextBox11"
        ' ToolStripMenuItem86
        resources.ApplyResources(ToolStripMenuItem86, "ToolStripMenuItem86")
        ToolStripMenuItem86.Name = "ToolStripMenuItem86"
        ' ToolStripSeparator6
        ToolStripSeparator6.Name = "ToolStripSeparator6"
        resources.ApplyResources(ToolStripSeparator6, "ToolStripSeparator6")
        ' ToolStripMenuItem1
        ToolStripMenuItem1.Checked = True
        ToolStripMenuItem1.CheckState = CheckState.Checked
        ToolStripMenuItem1.ForeColor = Color.Black
        ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(ToolStripMenuItem1, "ToolStripMenuItem1")
        ' ToolStripMenuItem2
        ToolStripMenuItem2.ForeColor = Color.Black
        ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        resources.ApplyResources(ToolStripMenuItem2, "ToolStripMenuItem2")
        ' ToolStripMenuItem3
        ToolStripMenuItem3.DropDownItems.AddRange(New ToolStripItem() {ToolStripMenuItem11, ToolStripComboBox2})
        ToolStripMenuItem3.ForeColor = Color.Black
        ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        resources.ApplyResources(ToolStripMenuItem3, "ToolStripMenuItem3")
        ' ToolStripMenuItem11
        ToolStripMenuItem11.ForeColor = Color.Black
        resources.ApplyResources(ToolStripMenuItem11, "ToolStripMenuItem11")
        ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        ' ToolStripComboBox2
        ToolStripComboBox2.DropDownStyle = ComboBoxStyle.DropDownList
        resources.ApplyResources(ToolStripComboBox2, "ToolStripComboBox2")
        ToolStripComboBox2.ForeColor = Color.Black
        ToolStripComboBox2.Name = "ToolStripComboBox2"
        ' ToolStripMenuItem4
        ToolStripMenuItem4.ForeColor = Color.Black
        ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        resources.ApplyResources(ToolStripMenuItem4, "ToolStripMenuItem4")
        ' ToolStripMenuItem5
        ToolStripMenuItem5.ForeColor = Color.Black
        ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        resources.ApplyResources(ToolStripMenuItem5, "ToolStripMenuItem5")
        ' ToolStripMenuItem6
        ToolStripMenuItem6.ForeColor = Color.Black
        ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        resources.ApplyResources(ToolStripMenuItem6, "ToolStripMenuItem6")
        ' ToolStripMenuItem7
        ToolStripMenuItem7.DropDownItems.AddRange(New ToolStripItem() {ToolStripMenuItem13, ToolStripComboBox3})
        ToolStripMenuItem7.ForeColor = Color.Black
        ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        resources.ApplyResources(ToolStripMenuItem7, "ToolStripMenuItem7")
        ' ToolStripMenuItem13
        ToolStripMenuItem13.ForeColor = Color.Black
        resources.ApplyResources(ToolStripMenuItem13, "ToolStripMenuItem13")
        ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        ' ToolStripComboBox3
        ToolStripComboBox3.DropDownStyle = ComboBoxStyle.DropDownList
        resources.ApplyResources(ToolStripComboBox3, "ToolStripComboBox3")
        ToolStripComboBox3.ForeColor = Color.Black
        ToolStripComboBox3.Name = "ToolStripComboBox3"
        ' ToolStripMenuItem8
        ToolStripMenuItem8.ForeColor = Color.Black
        ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        resources.ApplyResources(ToolStripMenuItem8, "ToolStripMenuItem8")
        ' ToolStripMenuItem9
        ToolStripMenuItem9.ForeColor = Color.Black
        ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        resources.ApplyResources(ToolStripMenuItem9, "ToolStripMenuItem9")
        ' ToolStripMenuItem10
        ToolStripMenuItem10.ForeColor = Color.Black
        ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        resources.ApplyResources(ToolStripMenuItem10, "ToolStripMenuItem10")
        ' ToolStripMenuItem76
        ToolStripMenuItem76.DropDownItems.AddRange(New ToolStripItem() {ToolStripMenuItem77, ToolStripComboBox9})
        ToolStripMenuItem76.Name = "ToolStripMenuItem76"
        resources.ApplyResources(ToolStripMenuItem76, "ToolStripMenuItem76")
        ' ToolStripMenuItem77
        resources.ApplyResources(ToolStripMenuItem77, "ToolStripMenuItem77")
        ToolStripMenuItem77.Name = "ToolStripMenuItem77"
        ' ToolStripComboBox9
        ToolStripComboBox9.DropDownStyle = ComboBoxStyle.DropDownList
        resources.ApplyResources(ToolStripComboBox9, "ToolStripComboBox9")
        ToolStripComboBox9.Name = "ToolStripComboBox9"
        ' ToolStripMenuItem103
        ToolStripMenuItem103.DropDownItems.AddRange(New ToolStripItem() {ToolStripMenuItem104})
        resources.ApplyResources(ToolStripMenuItem103, "ToolStripMenuItem103")
        ToolStripMenuItem103.Name = "ToolStripMenuItem103"
        ' ToolStripMenuItem104
        resources.ApplyResources(ToolStripMenuItem104, "ToolStripMenuItem104")
        ToolStripMenuItem104.Name = "ToolStripMenuItem104"
        ' ToolStripSeparator2
        ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(ToolStripSeparator2, "ToolStripSeparator2")
        ' ToolStripLabel1
        resources.ApplyResources(ToolStripLabel1, "ToolStripLabel1")
        ToolStripLabel1.Name = "ToolStripLabel1"
        ' ToolStripButton4
        ToolStripButton4.DisplayStyle = ToolStripItemDisplayStyle.Image
        resources.ApplyResources(ToolStripButton4, "ToolStripButton4")
        ToolStripButton4.Name = "ToolStripButton4"
        ' ToolStripButton5
        ToolStripButton5.DisplayStyle = ToolStripItemDisplayStyle.Image
        resources.ApplyResources(ToolStripButton5, "ToolStripButton5")
        ToolStripButton5.Name = "ToolStripButton5"
        ' ToolStripSeparator3
        ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(ToolStripSeparator3, "ToolStripSeparator3")
        ' ToolStripButton13
        ToolStripButton13.DisplayStyle = ToolStripItemDisplayStyle.Image
        resources.ApplyResources(ToolStripButton13, "ToolStripButton13")
        ToolStripButton13.Name = "ToolStripButton13"
        ' ToolStripButton6
        ToolStripButton6.DisplayStyle = ToolStripItemDisplayStyle.Image
        resources.ApplyResources(ToolStripButton6, "ToolStripButton6")
        ToolStripButton6.Name = "ToolStripButton6"
        ' ToolStripSeparator4
        ToolStripSeparator4.Name = "ToolStripSeparator4"
        resources.ApplyResources(ToolStripSeparator4, "ToolStripSeparator4")
        ' ToolStripDropDownButton3
        ToolStripDropDownButton3.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripDropDownButton3.DropDownItems.AddRange(New ToolStripItem() {ToolStripMenuItem100, ToolStripMenuItem19, ToolStripComboBox4, ToolStripMenuItem32, ToolStripComboBox6, ToolStripMenuItem61, ToolStripComboBox8, ToolStripSeparator7, ToolStripMenuItem68, ToolStripSeparator11, ToolStripMenuItem75, ToolStripSeparator12, ToolStripMenuItem20, ToolStripMenuItem21, ToolStripMenuItem22, ToolStripMenuItem23, ToolStripMenuItem24, ToolStripMenuItem25, ToolStripMenuItem26, ToolStripMenuItem35, ToolStripMenuItem42, ToolStripMenuItem43, ToolStripMenuItem44, ToolStripMenuItem45, ToolStripMenuItem46, ToolStripMenuItem49, ToolStripMenuItem52, ToolStripMenuItem81})
        resources.ApplyResources(ToolStripDropDownButton3, "ToolStripDropDownButton3")
        ToolStripDropDownButton3.Name = "ToolStripDropDownButton3"
        ' ToolStripMenuItem100
        resources.ApplyResources(ToolStripMenuItem100, "ToolStripMenuItem100")
        ToolStripMenuItem100.Name = "ToolStripMenuItem100"
        ' ToolStripMenuItem19
        ToolStripMenuItem19.Name = "ToolStripMenuItem19"
        resources.ApplyResources(ToolStripMenuItem19, "ToolStripMenuItem19")
        ' ToolStripComboBox4
        ToolStripComboBox4.BackColor = Color.White
        ToolStripComboBox4.DropDownStyle = ComboBoxStyle.DropDownList
        resources.ApplyResources(ToolStripComboBox4, "ToolStripComboBox4")
        ToolStripComboBox4.ForeColor = Color.Black
        ToolStripComboBox4.Name = "ToolStripComboBox4"
        ' ToolStripMenuItem32
        ToolStripMenuItem32.DropDownItems.AddRange(New ToolStripItem() {ToolStripMenuItem33, ToolStripTextBox2, ToolStripMenuItem34, ToolStripTextBox3})
        ToolStripMenuItem32.Name = "ToolStripMenuItem32"
        resources.ApplyResources(ToolStripMenuItem32, "ToolStripMenuItem32")
        ' ToolStripMenuItem33
        ToolStripMenuItem33.Name = "ToolStripMenuItem33"
        resources.ApplyResources(ToolStripMenuItem33, "ToolStripMenuItem33")
        ' ToolStripTextBox2
        resources.ApplyResources(ToolStripTextBox2, "ToolStripTextBox2")
        ToolStripTextBox2.Name = "ToolStripTextBox2"
        ' ToolStripMenuItem34
        ToolStripMenuItem34.Name = "ToolStripMenuItem34"
        resources.ApplyResources(ToolStripMenuItem34, "ToolStripMenuItem34")
        ' ToolStripTextBox3
        resources.ApplyResources(ToolStripTextBox3, "ToolStripTextBox3")
        ToolStripTextBox3.Name = "ToolStripTextBox3"
        ' ToolStripComboBox6
        ToolStripComboBox6.DropDownStyle = ComboBoxStyle.DropDownList
        resources.ApplyResources(ToolStripComboBox6, "ToolStripComboBox6")
        ToolStripComboBox6.Items.AddRange(New Object() {resources.GetString("ToolStripComboBox6.Items"), resources.GetString("ToolStripComboBox6.Items1"), resources.GetString("ToolStripComboBox6.Items2")})
        ToolStripComboBox6.Name = "ToolStripComboBox6"
        ' ToolStripMenuItem61
        ToolStripMenuItem61.Name = "ToolStripMenuItem61"
        resources.ApplyResources(ToolStripMenuItem61, "ToolStripMenuItem61")
        ' ToolStripComboBox8
        ToolStripComboBox8.DropDownStyle = ComboBoxStyle.DropDownList
        resources.ApplyResources(ToolStripComboBox8, "ToolStripComboBox8")
        ToolStripComboBox8.Items.AddRange(New Object() {resources.GetString("ToolStripComboBox8.Items"), resources.GetString("ToolStripComboBox8.Items1"), resources.GetString("ToolStripComboBox8.Items2"), resources.GetString("ToolStripComboBox8.Items3"), resources.GetString("ToolStripComboBox8.Items4")})
        ToolStripComboBox8.Name = "ToolStripComboBox8"
        ' ToolStripSeparator7
        ToolStripSeparator7.Name = "ToolStripSeparator7"
        resources.ApplyResources(ToolStripSeparator7, "ToolStripSeparator7")
        ' ToolStripMenuItem68
        resources.ApplyResources(ToolStripMenuItem68, "ToolStripMenuItem68")
        ToolStripMenuItem68.Name = "ToolStripMenuItem68"
        ' ToolStripSeparator11
        ToolStripSeparator11.Name = "ToolStripSeparator11"
        resources.ApplyResources(ToolStripSeparator11, "ToolStripSeparator11")
        ' ToolStripMenuItem75
        resources.ApplyResources(ToolStripMenuItem75, "ToolStripMenuItem75")
        ToolStripMenuItem75.Name = "ToolStripMenuItem75"
        ' ToolStripSeparator12
        ToolStripSeparator12.Name = "ToolStripSeparator12"
        resources.ApplyResources(ToolStripSeparator12, "ToolStripSeparator12")
        ' ToolStripMenuItem20
        resources.ApplyResources(ToolStripMenuItem20, "ToolStripMenuItem20")
        ToolStripMenuItem20.Name = "ToolStripMenuItem20"
        ' ToolStripMenuItem21
        ToolStripMenuItem21.ForeColor = SystemColors.ControlText
        resources.ApplyResources(ToolStripMenuItem21, "ToolStripMenuItem21")
        ToolStripMenuItem21.Name = "ToolStripMenuItem21"
        ' ToolStripMenuItem22
        ToolStripMenuItem22.DropDownItems.AddRange(New ToolStripItem() {ToolStripMenuItem106})
        resources.ApplyResources(ToolStripMenuItem22, "ToolStripMenuItem22")
        ToolStripMenuItem22.Name = "ToolStripMenuItem22"
        ' ToolStripMenuItem106
        resources.ApplyResources(ToolStripMenuItem106, "ToolStripMenuItem106")
        ToolStripMenuItem106.Name = "ToolStripMenuItem106"
        ' ToolStripMenuItem23
        resources.ApplyResources(ToolStripMenuItem23, "ToolStripMenuItem23")
        ToolStripMenuItem23.Name = "ToolStripMenuItem23"
        ' ToolStripMenuItem24
        resources.ApplyResources(ToolStripMenuItem24, "ToolStripMenuItem24")
        ToolStripMenuItem24.Name = "ToolStripMenuItem24"
        ' ToolStripMenuItem25
        ToolStripMenuItem25.DropDownItems.AddRange(New ToolStripItem() {ToolStripMenuItem93, ToolStripMenuItem94})
        resources.ApplyResources(ToolStripMenuItem25, "ToolStripMenuItem25")
        ToolStripMenuItem25.Name = "ToolStripMenuItem25"
        ' ToolStripMenuItem93
        resources.ApplyResources(ToolStripMenuItem93, "ToolStripMenuItem93")
        ToolStripMenuItem93.Name = "ToolStripMenuItem93"
        ' ToolStripMenuItem94
        resources.ApplyResources(ToolStripMenuItem94, "ToolStripMenuItem94")
        ToolStripMenuItem94.Name = "ToolStripMenuItem94"
        ' ToolStripMenuItem26
        ToolStripMenuItem26.DropDownItems.AddRange(New ToolStripItem() {ToolStripMenuItem27, ToolStripSeparator8, ToolStripMenuItem28, ToolStripMenuItem29, ToolStripMenuItem30, ToolStripSeparator9, ToolStripComboBox5, ToolStripMenuItem31, ToolStripTextBox1})
        resources.ApplyResources(ToolStripMenuItem26, "ToolStripMenuItem26")
        ToolStripMenuItem26.Name = "ToolStripMenuItem26"
        ' ToolStripMenuItem27
        resources.ApplyResources(ToolStripMenuItem27, "ToolStripMenuItem27")
        ToolStripMenuItem27.Name = "ToolStripMenuItem27"
        ' ToolStripSeparator8
        ToolStripSeparator8.Name = "ToolStripSeparator8"
        resources.ApplyResources(ToolStripSeparator8, "ToolStripSeparator8")
        ' ToolStripMenuItem28
        ToolStripMenuItem28.Checked = True
        ToolStripMenuItem28.CheckState = CheckState.Checked
        ToolStripMenuItem28.Name = "ToolStripMenuItem28"
        resources.ApplyResources(ToolStripMenuItem28, "ToolStripMenuItem28")
        ' ToolStripMenuItem29
        ToolStripMenuItem29.Name = "ToolStripMenuItem29"
        resources.ApplyResources(ToolStripMenuItem29, "ToolStripMenuItem29")
        ' ToolStripMenuItem30
        ToolStripMenuItem30.Name = "ToolStripMenuItem30"
        resources.ApplyResources(ToolStripMenuItem30, "ToolStripMenuItem30")
        ' ToolStripSeparator9
        ToolStripSeparator9.Name = "ToolStripSeparator9"
        resources.ApplyResources(ToolStripSeparator9, "ToolStripSeparator9")
        ' ToolStripComboBox5
        ToolStripComboBox5.DropDownStyle = ComboBoxStyle.DropDownList
        resources.ApplyResources(ToolStripComboBox5, "ToolStripComboBox5")
        ToolStripComboBox5.Items.AddRange(New Object() {resources.GetString("ToolStripComboBox5.Items"), resources.GetString("ToolStripComboBox5.Items1"), resources.GetString("ToolStripComboBox5.Items2")})
        ToolStripComboBox5.Name = "ToolStripComboBox5"
        ' ToolStripMenuItem31
        ToolStripMenuItem31.Name = "ToolStripMenuItem31"
        resources.ApplyResources(ToolStripMenuItem31, "ToolStripMenuItem31")
        ' ToolStripTextBox1
        ToolStripTextBox1.BackColor = Color.White
        resources.ApplyResources(ToolStripTextBox1, "ToolStripTextBox1")
        ToolStripTextBox1.ForeColor = Color.Black
        ToolStripTextBox1.Name = "ToolStripTextBox1"
        ' ToolStripMenuItem35
        ToolStripMenuItem35.DropDownItems.AddRange(New ToolStripItem() {ToolStripMenuItem36, ToolStripMenuItem37, ToolStripMenuItem38, ToolStripMenuItem39, ToolStripMenuItem40, ToolStripMenuItem41, ToolStripMenuItem80, ToolStripMenuItem62, ToolStripMenuItem63, ToolStripMenuItem74})
        resources.ApplyResources(ToolStripMenuItem35, "ToolStripMenuItem35")
        ToolStripMenuItem35.Name = "ToolStripMenuItem35"
        ' ToolStripMenuItem36
        resources.ApplyResources(ToolStripMenuItem36, "ToolStripMenuItem36")
        ToolStripMenuItem36.Name = "ToolStripMenuItem36"
        ' ToolStripMenuItem37
        resources.ApplyResources(ToolStripMenuItem37, "ToolStripMenuItem37")
        ToolStripMenuItem37.Name = "ToolStripMenuItem37"
        ' ToolStripMenuItem38
        ToolStripMenuItem38.DropDownItems.AddRange(New ToolStripItem() {ToolStripMenuItem118})
        resources.ApplyResources(ToolStripMenuItem38, "ToolStripMenuItem38")
        ToolStripMenuItem38.Name = "ToolStripMenuItem38"
        ' ToolStripMenuItem118
        ToolStripMenuItem118.CheckOnClick = True
        ToolStripMenuItem118.Name = "ToolStripMenuItem118"
        resources.ApplyResources(ToolStripMenuItem118, "ToolStripMenuItem118")
        ' ToolStripMenuItem39
        resources.ApplyResources(ToolStripMenuItem39, "ToolStripMenuItem39")
        ToolStripMenuItem39.Name = "ToolStripMenuItem39"
        ' ToolStripMenuItem40
        resources.ApplyResources(ToolStripMenuItem40, "ToolStripMenuItem40")
        ToolStripMenuItem40.Name = "ToolStripMenuItem40"
        ' ToolStripMenuItem41
        resources.ApplyResources(ToolStripMenuItem41, "ToolStripMenuItem41")
        ToolStripMenuItem41.Name = "ToolStripMenuItem41"
        ' ToolStripMenuItem80
        resources.ApplyResources(ToolStripMenuItem80, "ToolStripMenuItem80")
        ToolStripMenuItem80.Name = "ToolStripMenuItem80"
        ' ToolStripMenuItem62
        resources.ApplyResources(ToolStripMenuItem62, "ToolStripMenuItem62")
        ToolStripMenuItem62.Name = "ToolStripMenuItem62"
        ' ToolStripMenuItem63
        ToolStripMenuItem63.DropDownItems.AddRange(New ToolStripItem() {ToolStripMenuItem66, ToolStripTextBox6})
        resources.ApplyResources(ToolStripMenuItem63, "ToolStripMenuItem63")
        ToolStripMenuItem63.Name = "ToolStripMenuItem63"
        ' ToolStripMenuItem66
        resources.ApplyResources(ToolStripMenuItem66, "ToolStripMenuItem66")
        ToolStripMenuItem66.Name = "ToolStripMenuItem66"
        ' ToolStripTextBox6
        resources.ApplyResources(ToolStripTextBox6, "ToolStripTextBox6")
        ToolStripTextBox6.Name = "ToolStripTextBox6"
        ' ToolStripMenuItem74
        resources.ApplyResources(ToolStripMenuItem74, "ToolStripMenuItem74")
        ToolStripMenuItem74.Name = "ToolStripMenuItem74"
        ' ToolStripMenuItem42
        resources.ApplyResources(ToolStripMenuItem42, "ToolStripMenuItem42")
        ToolStripMenuItem42.Name = "ToolStripMenuItem42"
        ' ToolStripMenuItem43
        resources.ApplyResources(ToolStripMenuItem43, "ToolStripMenuItem43")
        ToolStripMenuItem43.Name = "ToolStripMenuItem43"
        ' ToolStripMenuItem44
        resources.ApplyResources(ToolStripMenuItem44, "ToolStripMenuItem44")
        ToolStripMenuItem44.Name = "ToolStripMenuItem44"
        ' ToolStripMenuItem45
        resources.ApplyResources(ToolStripMenuItem45, "ToolStripMenuItem45")
        ToolStripMenuItem45.Name = "ToolStripMenuItem45"
        ' ToolStripMenuItem46
        ToolStripMenuItem46.DropDownItems.AddRange(New ToolStripItem() {ToolStripMenuItem47, ToolStripMenuItem48})
        resources.ApplyResources(ToolStripMenuItem46, "ToolStripMenuItem46")
        ToolStripMenuItem46.Name = "ToolStripMenuItem46"
        ' ToolStripMenuItem47
        resources.ApplyResources(ToolStripMenuItem47, "ToolStripMenuItem47")
        ToolStripMenuItem47.Name = "ToolStripMenuItem47"
        ' ToolStripMenuItem48
        resources.ApplyResources(ToolStripMenuItem48, "ToolStripMenuItem48")
        ToolStripMenuItem48.Name = "ToolStripMenuItem48"
        ' ToolStripMenuItem49
        ToolStripMenuItem49.DropDownItems.AddRange(New ToolStripItem() {ToolStripMenuItem50, ToolStripMenuItem51, ToolStripMenuItem65, ToolStripMenuItem67, ToolStripMenuItem97, ToolStripMenuItem98, ToolStripMenuItem99, ToolStripMenuItem117})
        resources.ApplyResources(ToolStripMenuItem49, "ToolStripMenuItem49")
        ToolStripMenuItem49.Name = "ToolStripMenuItem49"
        ' ToolStripMenuItem50
        resources.ApplyResources(ToolStripMenuItem50, "ToolStripMenuItem50")
        ToolStripMenuItem50.Name = "ToolStripMenuItem50"
        ' ToolStripMenuItem51
        ToolStripMenuItem51.DropDownItems.AddRange(New ToolStripItem() {ToolStripMenuItem78, ToolStripMenuItem79})
        resources.ApplyResources(ToolStripMenuItem51, "ToolStripMenuItem51")
        ToolStripMenuItem51.Name = "ToolStripMenuItem51"
        ' ToolStripMenuItem78
        resources.ApplyResources(ToolStripMenuItem78, "ToolStripMenuItem78")
        ToolStripMenuItem78.Name = "ToolStripMenuItem78"
        ' ToolStripMenuItem79
        resources.ApplyResources(ToolStripMenuItem79, "ToolStripMenuItem79")
        ToolStripMenuItem79.Name = "ToolStripMenuItem79"
        ' ToolStripMenuItem65
        resources.ApplyResources(ToolStripMenuItem65, "ToolStripMenuItem65")
        ToolStripMenuItem65.Name = "ToolStripMenuItem65"
        ' ToolStripMenuItem67
        resources.ApplyResources(ToolStripMenuItem67, "ToolStripMenuItem67")
        ToolStripMenuItem67.Name = "ToolStripMenuItem67"
        ' ToolStripMenuItem97
        resources.ApplyResources(ToolStripMenuItem97, "ToolStripMenuItem97")
        ToolStripMenuItem97.Name = "ToolStripMenuItem97"
        ' ToolStripMenuItem98
        resources.ApplyResources(ToolStripMenuItem98, "ToolStripMenuItem98")
        ToolStripMenuItem98.Name = "ToolStripMenuItem98"
        ' ToolStripMenuItem99
        resources.ApplyResources(ToolStripMenuItem99, "ToolStripMenuItem99")
        ToolStripMenuItem99.Name = "ToolStripMenuItem99"
        ' ToolStripMenuItem117
        resources.ApplyResources(ToolStripMenuItem117, "ToolStripMenuItem117")
        ToolStripMenuItem117.Name = "ToolStripMenuItem117"
        ' ToolStripMenuItem52
        resources.ApplyResources(ToolStripMenuItem52, "ToolStripMenuItem52")
        ToolStripMenuItem52.Name = "ToolStripMenuItem52"
        ' ToolStripMenuItem81
        resources.ApplyResources(ToolStripMenuItem81, "ToolStripMenuItem81")
        ToolStripMenuItem81.Name = "ToolStripMenuItem81"
        ' ToolStripDropDownButton2
        ToolStripDropDownButton2.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripDropDownButton2.DropDownItems.AddRange(New ToolStripItem() {ToolStripMenuItem14, ToolStripSeparator13, ToolStripMenuItem15, ToolStripSeparator14, ToolStripMenuItem16, ToolStripSeparator15, ToolStripMenuItem17, ToolStripSeparator16, ToolStripMenuItem53, ToolStripSeparator17, ToolStripMenuItem54, ToolStripSeparator18, ToolStripMenuItem55, ToolStripSeparator19, ToolStripMenuItem56, ToolStripSeparator20, ToolStripMenuItem57, ToolStripSeparator23, ToolStripMenuItem96, ToolStripSeparator24, ToolStripMenuItem105, ToolStripSeparator25, ToolStripMenuItem115, ToolStripSeparator31, ToolStripMenuItem102})
        resources.ApplyResources(ToolStripDropDownButton2, "ToolStripDropDownButton2")
        ToolStripDropDownButton2.Name = "ToolStripDropDownButton2"
        ' ToolStripMenuItem14
        ToolStripMenuItem14.BackColor = Color.White
        ToolStripMenuItem14.ForeColor = Color.Black
        resources.ApplyResources(ToolStripMenuItem14, "ToolStripMenuItem14")
        ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        ' ToolStripSeparator13
        ToolStripSeparator13.Name = "ToolStripSeparator13"
        resources.ApplyResources(ToolStripSeparator13, "ToolStripSeparator13")
        ' ToolStripMenuItem15
        ToolStripMenuItem15.BackColor = Color.White
        resources.ApplyResources(ToolStripMenuItem15, "ToolStripMenuItem15")
        ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        ' ToolStripSeparator14
        ToolStripSeparator14.Name = "ToolStripSeparator14"
        resources.ApplyResources(ToolStripSeparator14, "ToolStripSeparator14")
        ' ToolStripMenuItem16
        ToolStripMenuItem16.BackColor = Color.White
        ToolStripMenuItem16.ForeColor = Color.Black
        resources.ApplyResources(ToolStripMenuItem16, "ToolStripMenuItem16")
        ToolStripMenuItem16.Name = "ToolStripMenuItem16"
        ' ToolStripSeparator15
        ToolStripSeparator15.Name = "ToolStripSeparator15"
        resources.ApplyResources(ToolStripSeparator15, "ToolStripSeparator15")
        ' ToolStripMenuItem17
        ToolStripMenuItem17.BackColor = Color.White
        ToolStripMenuItem17.ForeColor = Color.Black
        resources.ApplyResources(ToolStripMenuItem17, "ToolStripMenuItem17")
        ToolStripMenuItem17.Name = "ToolStripMenuItem17"
        ' ToolStripSeparator16
        ToolStripSeparator16.Name = "ToolStripSeparator16"
        resources.ApplyResources(ToolStripSeparator16, "ToolStripSeparator16")
        ' ToolStripMenuItem53
        resources.ApplyResources(ToolStripMenuItem53, "ToolStripMenuItem53")
        ToolStripMenuItem53.Name = "ToolStripMenuItem53"
        ' ToolStripSeparator17
        ToolStripSeparator17.Name = "ToolStripSeparator17"
        resources.ApplyResources(ToolStripSeparator17, "ToolStripSeparator17")
        ' ToolStripMenuItem54
        resources.ApplyResources(ToolStripMenuItem54, "ToolStripMenuItem54")
        ToolStripMenuItem54.Name = "ToolStripMenuItem54"
        ' ToolStripSeparator18
        ToolStripSeparator18.Name = "ToolStripSeparator18"
        resources.ApplyResources(ToolStripSeparator18, "ToolStripSeparator18")
        ' ToolStripMenuItem55
        resources.ApplyResources(ToolStripMenuItem55, "ToolStripMenuItem55")
        ToolStripMenuItem55.Name = "ToolStripMenuItem55"
        ' ToolStripSeparator19
        ToolStripSeparator19.Name = "ToolStripSeparator19"
        resources.ApplyResources(ToolStripSeparator19, "ToolStripSeparator19")
        ' ToolStripMenuItem56
        resources.ApplyResources(ToolStripMenuItem56, "ToolStripMenuItem56")
        ToolStripMenuItem56.Name = "ToolStripMenuItem56"
        ' ToolStripSeparator20
        ToolStripSeparator20.Name = "ToolStripSeparator20"
        resources.ApplyResources(ToolStripSeparator20, "ToolStripSeparator20")
        ' ToolStripMenuItem57
        resources.ApplyResources(ToolStripMenuItem57, "ToolStripMenuItem57")
        ToolStripMenuItem57.Name = "ToolStripMenuItem57"
        ' ToolStripSeparator23
        ToolStripSeparator23.Name = "ToolStripSeparator23"
        resources.ApplyResources(ToolStripSeparator23, "ToolStripSeparator23")
        ' ToolStripMenuItem96
        resources.ApplyResources(ToolStripMenuItem96, "ToolStripMenuItem96")
        ToolStripMenuItem96.Name = "ToolStripMenuItem96"
        ' ToolStripSeparator24
        ToolStripSeparator24.Name = "ToolStripSeparator24"
        resources.ApplyResources(ToolStripSeparator24, "ToolStripSeparator24")
        ' ToolStripMenuItem105
        ToolStripMenuItem105.ForeColor = SystemColors.ControlText
        resources.ApplyResources(ToolStripMenuItem105, "ToolStripMenuItem105")
        ToolStripMenuItem105.Name = "ToolStripMenuItem105"
        ' ToolStripSeparator25
        ToolStripSeparator25.Name = "ToolStripSeparator25"
        resources.ApplyResources(ToolStripSeparator25, "ToolStripSeparator25")
        ' ToolStripMenuItem115
        resources.ApplyResources(ToolStripMenuItem115, "ToolStripMenuItem115")
        ToolStripMenuItem115.Name = "ToolStripMenuItem115"
        ' ToolStripSeparator31
        ToolStripSeparator31.Name = "ToolStripSeparator31"
        resources.ApplyResources(ToolStripSeparator31, "ToolStripSeparator31")
        ' ToolStripMenuItem102
        resources.ApplyResources(ToolStripMenuItem102, "ToolStripMenuItem102")
        ToolStripMenuItem102.Name = "ToolStripMenuItem102"
        ' ToolStripDropDownButton4
        ToolStripDropDownButton4.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripDropDownButton4.DropDownItems.AddRange(New ToolStripItem() {ToolStripMenuItem107, ToolStripSeparator26, ToolStripMenuItem108, ToolStripSeparator27, ToolStripMenuItem109, ToolStripSeparator28, ToolStripMenuItem112, ToolStripSeparator29, ToolStripMenuItem113, ToolStripSeparator30, ToolStripMenuItem114, ToolStripSeparator32, ToolStripMenuItem116})
        resources.ApplyResources(ToolStripDropDownButton4, "ToolStripDropDownButton4")
        ToolStripDropDownButton4.Name = "ToolStripDropDownButton4"
        ' ToolStripMenuItem107
        resources.ApplyResources(ToolStripMenuItem107, "ToolStripMenuItem107")
        ToolStripMenuItem107.Name = "ToolStripMenuItem107"
        ' ToolStripSeparator26
        ToolStripSeparator26.Name = "ToolStripSeparator26"
        resources.ApplyResources(ToolStripSeparator26, "ToolStripSeparator26")
        ' ToolStripMenuItem108
        resources.ApplyResources(ToolStripMenuItem108, "ToolStripMenuItem108")
        ToolStripMenuItem108.Name = "ToolStripMenuItem108"
        ' ToolStripSeparator27
        ToolStripSeparator27.Name = "ToolStripSeparator27"
        resources.ApplyResources(ToolStripSeparator27, "ToolStripSeparator27")
        ' ToolStripMenuItem109
        ToolStripMenuItem109.DropDownItems.AddRange(New ToolStripItem() {ToolStripMenuItem110, ToolStripMenuItem111})
        resources.ApplyResources(ToolStripMenuItem109, "ToolStripMenuItem109")
        ToolStripMenuItem109.Name = "ToolStripMenuItem109"
        ' ToolStripMenuItem110
        resources.ApplyResources(ToolStripMenuItem110, "ToolStripMenuItem110")
        ToolStripMenuItem110.Name = "ToolStripMenuItem110"
        ' ToolStripMenuItem111
        resources.ApplyResources(ToolStripMenuItem111, "ToolStripMenuItem111")
        ToolStripMenuItem111.Name = "ToolStripMenuItem111"
        ' ToolStripSeparator28
        ToolStripSeparator28.Name = "ToolStripSeparator28"
        resources.ApplyResources(ToolStripSeparator28, "ToolStripSeparator28")
        ' ToolStripMenuItem112
        resources.ApplyResources(ToolStripMenuItem112, "ToolStripMenuItem112")
        ToolStripMenuItem112.Name = "ToolStripMenuItem112"
        ' ToolStripSeparator29
        ToolStripSeparator29.Name = "ToolStripSeparator29"
        resources.ApplyResources(ToolStripSeparator29, "ToolStripSeparator29")
        ' ToolStripMenuItem113
        resources.ApplyResources(ToolStripMenuItem113, "ToolStripMenuItem113")
        ToolStripMenuItem113.Name = "ToolStripMenuItem113"
        ' ToolStripSeparator30
        ToolStripSeparator30.Name = "ToolStripSeparator30"
        resources.ApplyResources(ToolStripSeparator30, "ToolStripSeparator30")
        ' ToolStripMenuItem114
        resources.ApplyResources(ToolStripMenuItem114, "ToolStripMenuItem114")
        ToolStripMenuItem114.Name = "ToolStripMenuItem114"
        ' ToolStripSeparator32
        ToolStripSeparator32.Name = "ToolStripSeparator32"
        resources.ApplyResources(ToolStripSeparator32, "ToolStripSeparator32")
        ' ToolStripMenuItem116
        resources.ApplyResources(ToolStripMenuItem116, "ToolStripMenuItem116")
        ToolStripMenuItem116.Name = "ToolStripMenuItem116"
        ' ToolStripButton2
        ToolStripButton2.Alignment = ToolStripItemAlignment.Right
        ToolStripButton2.DisplayStyle = ToolStripItemDisplayStyle.Image
        resources.ApplyResources(ToolStripButton2, "ToolStripButton2")
        ToolStripButton2.Name = "ToolStripButton2"
        ' ToolStripSeparator10
        ToolStripSeparator10.Name = "ToolStripSeparator10"
        resources.ApplyResources(ToolStripSeparator10, "ToolStripSeparator10")
        ' ToolStripButton1
        resources.ApplyResources(ToolStripButton1, "ToolStripButton1")
        ToolStripButton1.Name = "ToolStripButton1"
        ' ContextMenuStrip1
        ContextMenuStrip1.Items.AddRange(New ToolStripItem() {ToolStripMenuItem12})
        ContextMenuStrip1.Name = "ContextMenuStrip1"
        resources.ApplyResources(ContextMenuStrip1, "ContextMenuStrip1")
        ' ToolStripMenuItem12
        ToolStripMenuItem12.BackColor = Color.White
        ToolStripMenuItem12.ForeColor = Color.Black
        resources.ApplyResources(ToolStripMenuItem12, "ToolStripMenuItem12")
        ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        ' ContextMenuStrip2
        ContextMenuStrip2.BackColor = Color.White
        ContextMenuStrip2.Name = "ContextMenuStrip1"
        ContextMenuStrip2.ShowImageMargin = False
        resources.ApplyResources(ContextMenuStrip2, "ContextMenuStrip2")
        ' Panel2
        Panel2.Controls.Add(DataGridView22)
        Panel2.Controls.Add(DataGridView2)
        resources.ApplyResources(Panel2, "Panel2")
        Panel2.Name = "Panel2"
        ' DataGridView22
        DataGridView22.AllowUserToAddRows = False
        DataGridView22.AllowUserToDeleteRows = False
        DataGridView22.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = Color.White
        DataGridView22.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        DataGridView22.BackgroundColor = Color.FromArgb(CByte(192), CByte(255), CByte(192))
        DataGridView22.BorderStyle = BorderStyle.Fixed3D
        DataGridView22.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
        DataGridViewCellStyle2.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = Color.Green
        DataGridViewCellStyle2.Font = New Font("Times New Roman", 12F, FontStyle.Underline, GraphicsUnit.Point, CByte(204))
        DataGridViewCellStyle2.ForeColor = Color.White
        DataGridViewCellStyle2.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = DataGridViewTriState.True
        DataGridView22.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        DataGridView22.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridView22.Columns.AddRange(New DataGridViewColumn() {DataGridViewTextBoxColumn1, DataGridViewCheckBoxColumn9, DataGridViewTextBoxColumn9, DataGridViewTextBoxColumn12, DataGridViewTextBoxColumn13, DataGridViewButtonColumn1, DataGridViewTextBoxColumn14, DataGridViewButtonColumn2, DataGridViewTextBoxColumn15, DataGridViewTextBoxColumn16, DataGridViewTextBoxColumn17, DataGridViewTextBoxColumn18, DataGridViewTextBoxColumn19, DataGridViewTextBoxColumn20, DataGridViewTextBoxColumn21, DataGridViewCheckBoxColumn10, DataGridViewTextBoxColumn22, DataGridViewTextBoxColumn23, DataGridViewTextBoxColumn24, DataGridViewTextBoxColumn25, DataGridViewImageColumn9, DataGridViewImageColumn10, DataGridViewImageColumn11, DataGridViewTextBoxColumn26, DataGridViewTextBoxColumn27, DataGridViewTextBoxColumn28, DataGridViewTextBoxColumn29, DataGridViewTextBoxColumn53, DataGridViewTextBoxColumn54, DataGridViewTextBoxColumn55, DataGridViewCheckBoxColumn11})
        DataGridViewCellStyle3.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = Color.White
        DataGridViewCellStyle3.Font = New Font("Times New Roman", 12F, FontStyle.Underline, GraphicsUnit.Point, CByte(204))
        DataGridViewCellStyle3.ForeColor = Color.Black
        DataGridViewCellStyle3.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = DataGridViewTriState.[False]
        DataGridView22.DefaultCellStyle = DataGridViewCellStyle3
        DataGridView22.EnableHeadersVisualStyles = False
        DataGridView22.GridColor = Color.Black
        resources.ApplyResources(DataGridView22, "DataGridView22")
        DataGridView22.Name = "DataGridView22"
        DataGridView22.RowHeadersBorderStyle = DataGridViewHeaderBorderStyle.Sunken
        DataGridViewCellStyle4.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = Color.Green
        DataGridViewCellStyle4.Font = New Font("Times New Roman", 12F, FontStyle.Underline, GraphicsUnit.Point, CByte(204))
        DataGridViewCellStyle4.ForeColor = Color.Black
        DataGridViewCellStyle4.SelectionBackColor = Color.FromArgb(CByte(0), CByte(64), CByte(0))
        DataGridViewCellStyle4.SelectionForeColor = Color.Black
        DataGridViewCellStyle4.WrapMode = DataGridViewTriState.True
        DataGridView22.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        DataGridViewCellStyle5.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = Color.White
        DataGridViewCellStyle5.SelectionBackColor = Color.FromArgb(CByte(0), CByte(64), CByte(0))
        DataGridView22.RowsDefaultCellStyle = DataGridViewCellStyle5
        ' DataGridViewTextBoxColumn1
        DataGridViewCellStyle6.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = Color.White
        DataGridViewCellStyle6.Font = New Font("Times New Roman", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(204))
        DataGridViewCellStyle6.ForeColor = Color.Black
        DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle6
        DataGridViewTextBoxColumn1.Frozen = True
        resources.ApplyResources(DataGridViewTextBoxColumn1, "DataGridViewTextBoxColumn1")
        DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        DataGridViewTextBoxColumn1.ReadOnly = True
        DataGridViewTextBoxColumn1.Resizable = DataGridViewTriState.[False]
        DataGridViewTextBoxColumn1.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewCheckBoxColumn9
        DataGridViewCheckBoxColumn9.Frozen = True
        resources.ApplyResources(DataGridViewCheckBoxColumn9, "DataGridViewCheckBoxColumn9")
        DataGridViewCheckBoxColumn9.Name = "DataGridViewCheckBoxColumn9"
        DataGridViewCheckBoxColumn9.Resizable = DataGridViewTriState.[False]
        ' DataGridViewTextBoxColumn9
        DataGridViewCellStyle7.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn9.DefaultCellStyle = DataGridViewCellStyle7
        DataGridViewTextBoxColumn9.Frozen = True
        resources.ApplyResources(DataGridViewTextBoxColumn9, "DataGridViewTextBoxColumn9")
        DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        DataGridViewTextBoxColumn9.ReadOnly = True
        DataGridViewTextBoxColumn9.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewTextBoxColumn12
        DataGridViewCellStyle8.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.NullValue = Nothing
        DataGridViewTextBoxColumn12.DefaultCellStyle = DataGridViewCellStyle8
        DataGridViewTextBoxColumn12.Frozen = True
        resources.ApplyResources(DataGridViewTextBoxColumn12, "DataGridViewTextBoxColumn12")
        DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        DataGridViewTextBoxColumn12.ReadOnly = True
        DataGridViewTextBoxColumn12.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewTextBoxColumn13
        DataGridViewCellStyle9.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn13.DefaultCellStyle = DataGridViewCellStyle9
        resources.ApplyResources(DataGridViewTextBoxColumn13, "DataGridViewTextBoxColumn13")
        DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        DataGridViewTextBoxColumn13.ReadOnly = True
        DataGridViewTextBoxColumn13.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewButtonColumn1
        DataGridViewCellStyle10.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.Font = New Font("Times New Roman", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(204))
        DataGridViewCellStyle10.ForeColor = Color.Black
        DataGridViewButtonColumn1.DefaultCellStyle = DataGridViewCellStyle10
        resources.ApplyResources(DataGridViewButtonColumn1, "DataGridViewButtonColumn1")
        DataGridViewButtonColumn1.Name = "DataGridViewButtonColumn1"
        DataGridViewButtonColumn1.Resizable = DataGridViewTriState.[True]
        DataGridViewButtonColumn1.Text = "Открыть"
        DataGridViewButtonColumn1.UseColumnTextForButtonValue = True
        ' DataGridViewTextBoxColumn14
        DataGridViewCellStyle11.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn14.DefaultCellStyle = DataGridViewCellStyle11
        resources.ApplyResources(DataGridViewTextBoxColumn14, "DataGridViewTextBoxColumn14")
        DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        DataGridViewTextBoxColumn14.ReadOnly = True
        DataGridViewTextBoxColumn14.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewButtonColumn2
        DataGridViewCellStyle12.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.BackColor = Color.White
        DataGridViewCellStyle12.Font = New Font("Times New Roman", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(204))
        DataGridViewCellStyle12.ForeColor = Color.Black
        DataGridViewButtonColumn2.DefaultCellStyle = DataGridViewCellStyle12
        resources.ApplyResources(DataGridViewButtonColumn2, "DataGridViewButtonColumn2")
        DataGridViewButtonColumn2.Name = "DataGridViewButtonColumn2"
        DataGridViewButtonColumn2.Resizable = DataGridViewTriState.[True]
        DataGridViewButtonColumn2.SortMode = DataGridViewColumnSortMode.Automatic
        DataGridViewButtonColumn2.Text = "Открыть"
        DataGridViewButtonColumn2.UseColumnTextForButtonValue = True
        ' DataGridViewTextBoxColumn15
        DataGridViewCellStyle13.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn15.DefaultCellStyle = DataGridViewCellStyle13
        resources.ApplyResources(DataGridViewTextBoxColumn15, "DataGridViewTextBoxColumn15")
        DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        DataGridViewTextBoxColumn15.ReadOnly = True
        DataGridViewTextBoxColumn15.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewTextBoxColumn16
        DataGridViewCellStyle14.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn16.DefaultCellStyle = DataGridViewCellStyle14
        resources.ApplyResources(DataGridViewTextBoxColumn16, "DataGridViewTextBoxColumn16")
        DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        DataGridViewTextBoxColumn16.ReadOnly = True
        DataGridViewTextBoxColumn16.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewTextBoxColumn17
        DataGridViewCellStyle15.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn17.DefaultCellStyle = DataGridViewCellStyle15
        resources.ApplyResources(DataGridViewTextBoxColumn17, "DataGridViewTextBoxColumn17")
        DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        DataGridViewTextBoxColumn17.ReadOnly = True
        DataGridViewTextBoxColumn17.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewTextBoxColumn18
        DataGridViewCellStyle16.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn18.DefaultCellStyle = DataGridViewCellStyle16
        resources.ApplyResources(DataGridViewTextBoxColumn18, "DataGridViewTextBoxColumn18")
        DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        DataGridViewTextBoxColumn18.ReadOnly = True
        DataGridViewTextBoxColumn18.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewTextBoxColumn19
        DataGridViewCellStyle17.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn19.DefaultCellStyle = DataGridViewCellStyle17
        resources.ApplyResources(DataGridViewTextBoxColumn19, "DataGridViewTextBoxColumn19")
        DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        DataGridViewTextBoxColumn19.ReadOnly = True
        DataGridViewTextBoxColumn19.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewTextBoxColumn20
        DataGridViewCellStyle18.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn20.DefaultCellStyle = DataGridViewCellStyle18
        resources.ApplyResources(DataGridViewTextBoxColumn20, "DataGridViewTextBoxColumn20")
        DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        DataGridViewTextBoxColumn20.ReadOnly = True
        DataGridViewTextBoxColumn20.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewTextBoxColumn21
        DataGridViewCellStyle19.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle19.WrapMode = DataGridViewTriState.[True]
        DataGridViewTextBoxColumn21.DefaultCellStyle = DataGridViewCellStyle19
        resources.ApplyResources(DataGridViewTextBoxColumn21, "DataGridViewTextBoxColumn21")
        DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        DataGridViewTextBoxColumn21.ReadOnly = True
        DataGridViewTextBoxColumn21.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewCheckBoxColumn10
        resources.ApplyResources(DataGridViewCheckBoxColumn10, "DataGridViewCheckBoxColumn10")
        DataGridViewCheckBoxColumn10.Name = "DataGridViewCheckBoxColumn10"
        DataGridViewCheckBoxColumn10.Resizable = DataGridViewTriState.[True]
        ' DataGridViewTextBoxColumn22
        DataGridViewCellStyle20.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn22.DefaultCellStyle = DataGridViewCellStyle20
        resources.ApplyResources(DataGridViewTextBoxColumn22, "DataGridViewTextBoxColumn22")
        DataGridViewTextBoxColumn22.Name = "DataGridViewTextBoxColumn22"
        DataGridViewTextBoxColumn22.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewTextBoxColumn23
        resources.ApplyResources(DataGridViewTextBoxColumn23, "DataGridViewTextBoxColumn23")
        DataGridViewTextBoxColumn23.Name = "DataGridViewTextBoxColumn23"
        ' DataGridViewTextBoxColumn24
        resources.ApplyResources(DataGridViewTextBoxColumn24, "DataGridViewTextBoxColumn24")
        DataGridViewTextBoxColumn24.Name = "DataGridViewTextBoxColumn24"
        ' DataGridViewTextBoxColumn25
        DataGridViewCellStyle21.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle21.ForeColor = Color.DarkRed
        DataGridViewTextBoxColumn25.DefaultCellStyle = DataGridViewCellStyle21
        resources.ApplyResources(DataGridViewTextBoxColumn25, "DataGridViewTextBoxColumn25")
        DataGridViewTextBoxColumn25.Name = "DataGridViewTextBoxColumn25"
        DataGridViewTextBoxColumn25.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewImageColumn9
        DataGridViewCellStyle22.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle22.BackColor = Color.FromArgb(CByte(224), CByte(224), CByte(224))
        DataGridViewCellStyle22.NullValue = Nothing
        DataGridViewImageColumn9.DefaultCellStyle = DataGridViewCellStyle22
        resources.ApplyResources(DataGridViewImageColumn9, "DataGridViewImageColumn9")
        DataGridViewImageColumn9.ImageLayout = DataGridViewImageCellLayout.Zoom
        DataGridViewImageColumn9.Name = "DataGridViewImageColumn9"
        DataGridViewImageColumn9.Resizable = DataGridViewTriState.[False]
        ' DataGridViewImageColumn10
        DataGridViewCellStyle23.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle23.BackColor = Color.FromArgb(CByte(224), CByte(224), CByte(224))
        DataGridViewCellStyle23.NullValue = Nothing
        DataGridViewImageColumn10.DefaultCellStyle = DataGridViewCellStyle23
        resources.ApplyResources(DataGridViewImageColumn10, "DataGridViewImageColumn10")
        DataGridViewImageColumn10.ImageLayout = DataGridViewImageCellLayout.Zoom
        DataGridViewImageColumn10.Name = "DataGridViewImageColumn10"
        DataGridViewImageColumn10.Resizable = DataGridViewTriState.[False]
        ' DataGridViewImageColumn11
        DataGridViewCellStyle24.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle24.BackColor = Color.FromArgb(CByte(224), CByte(224), CByte(224))
        DataGridViewCellStyle24.NullValue = Nothing
        DataGridViewImageColumn11.DefaultCellStyle = DataGridViewCellStyle24
        resources.ApplyResources(DataGridViewImageColumn11, "DataGridViewImageColumn11")
        DataGridViewImageColumn11.ImageLayout = DataGridViewImageCellLayout.Zoom
        DataGridViewImageColumn11.Name = "DataGridViewImageColumn11"
        DataGridViewImageColumn11.Resizable = DataGridViewTriState.[False]
        ' DataGridViewTextBoxColumn26
        resources.ApplyResources(DataGridViewTextBoxColumn26, "DataGridViewTextBoxColumn26")
        DataGridViewTextBoxColumn26.Name = "DataGridViewTextBoxColumn26"
        DataGridViewTextBoxColumn26.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewTextBoxColumn27
        resources.ApplyResources(DataGridViewTextBoxColumn27, "DataGridViewTextBoxColumn27")
        DataGridViewTextBoxColumn27.Name = "DataGridViewTextBoxColumn27"
        ' DataGridViewTextBoxColumn28
        resources.ApplyResources(DataGridViewTextBoxColumn28, "DataGridViewTextBoxColumn28")
        DataGridViewTextBoxColumn28.Name = "DataGridViewTextBoxColumn28"
        ' DataGridViewTextBoxColumn29
        resources.ApplyResources(DataGridViewTextBoxColumn29, "DataGridViewTextBoxColumn29")
        DataGridViewTextBoxColumn29.Name = "DataGridViewTextBoxColumn29"
        ' DataGridViewTextBoxColumn53
        resources.ApplyResources(DataGridViewTextBoxColumn53, "DataGridViewTextBoxColumn53")
        DataGridViewTextBoxColumn53.Name = "DataGridViewTextBoxColumn53"
        ' DataGridViewTextBoxColumn54
        resources.ApplyResources(DataGridViewTextBoxColumn54, "DataGridViewTextBoxColumn54")
        DataGridViewTextBoxColumn54.Name = "DataGridViewTextBoxColumn54"
        DataGridViewTextBoxColumn54.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewTextBoxColumn55
        resources.ApplyResources(DataGridViewTextBoxColumn55, "DataGridViewTextBoxColumn55")
        DataGridViewTextBoxColumn55.Name = "DataGridViewTextBoxColumn55"
        DataGridViewTextBoxColumn55.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewCheckBoxColumn11
        resources.ApplyResources(DataGridViewCheckBoxColumn11, "DataGridViewCheckBoxColumn11")
        DataGridViewCheckBoxColumn11.Name = "DataGridViewCheckBoxColumn11"
        DataGridViewCheckBoxColumn11.Resizable = DataGridViewTriState.[True]
        ' DataGridView2
        DataGridView2.AllowUserToAddRows = False
        DataGridView2.AllowUserToDeleteRows = False
        DataGridView2.AllowUserToResizeRows = False
        DataGridViewCellStyle25.BackColor = Color.White
        DataGridView2.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle25
        DataGridView2.BackgroundColor = Color.FromArgb(CByte(192), CByte(255), CByte(192))
        DataGridView2.BorderStyle = BorderStyle.Fixed3D
        DataGridView2.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
        DataGridViewCellStyle26.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle26.BackColor = Color.Green
        DataGridViewCellStyle26.Font = New Font("Times New Roman", 12F, FontStyle.Underline, GraphicsUnit.Point, CByte(204))
        DataGridViewCellStyle26.ForeColor = Color.White
        DataGridViewCellStyle26.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle26.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle26.WrapMode = DataGridViewTriState.True
        DataGridView2.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle26
        DataGridView2.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridView2.Columns.AddRange(New DataGridViewColumn() {DataGridViewTextBoxColumn30, DataGridViewCheckBoxColumn1, DataGridViewTextBoxColumn31, DataGridViewTextBoxColumn32, DataGridViewTextBoxColumn33, DataGridViewButtonColumn3, DataGridViewTextBoxColumn34, DataGridViewButtonColumn4, DataGridViewTextBoxColumn35, DataGridViewTextBoxColumn36, DataGridViewTextBoxColumn37, DataGridViewTextBoxColumn38, DataGridViewTextBoxColumn39, DataGridViewTextBoxColumn40, DataGridViewTextBoxColumn41, DataGridViewCheckBoxColumn7, DataGridViewTextBoxColumn42, DataGridViewTextBoxColumn43, DataGridViewTextBoxColumn44, DataGridViewTextBoxColumn45, DataGridViewImageColumn6, DataGridViewImageColumn7, DataGridViewImageColumn8, DataGridViewTextBoxColumn46, DataGridViewTextBoxColumn47, DataGridViewTextBoxColumn48, DataGridViewTextBoxColumn49, DataGridViewTextBoxColumn50, DataGridViewTextBoxColumn51, DataGridViewTextBoxColumn52, DataGridViewCheckBoxColumn8})
        DataGridViewCellStyle27.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle27.BackColor = Color.White
        DataGridViewCellStyle27.Font = New Font("Times New Roman", 12F, FontStyle.Underline, GraphicsUnit.Point, CByte(204))
        DataGridViewCellStyle27.ForeColor = Color.Black
        DataGridViewCellStyle27.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle27.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle27.WrapMode = DataGridViewTriState.[False]
        DataGridView2.DefaultCellStyle = DataGridViewCellStyle27
        DataGridView2.EnableHeadersVisualStyles = False
        DataGridView2.GridColor = Color.Black
        resources.ApplyResources(DataGridView2, "DataGridView2")
        DataGridView2.Name = "DataGridView2"
        DataGridView2.RowHeadersBorderStyle = DataGridViewHeaderBorderStyle.Sunken
        DataGridViewCellStyle28.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle28.BackColor = Color.Green
        DataGridViewCellStyle28.Font = New Font("Times New Roman", 12F, FontStyle.Underline, GraphicsUnit.Point, CByte(204))
        DataGridViewCellStyle28.ForeColor = Color.Black
        DataGridViewCellStyle28.SelectionBackColor = Color.FromArgb(CByte(0), CByte(64), CByte(0))
        DataGridViewCellStyle28.SelectionForeColor = Color.Black
        DataGridViewCellStyle28.WrapMode = DataGridViewTriState.True
        DataGridView2.RowHeadersDefaultCellStyle = DataGridViewCellStyle28
        DataGridViewCellStyle29.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle29.BackColor = Color.White
        DataGridViewCellStyle29.SelectionBackColor = Color.FromArgb(CByte(0), CByte(64), CByte(0))
        DataGridView2.RowsDefaultCellStyle = DataGridViewCellStyle29
        ' DataGridViewTextBoxColumn30
        DataGridViewCellStyle30.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle30.BackColor = Color.White
        DataGridViewCellStyle30.Font = New Font("Times New Roman", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(204))
        DataGridViewCellStyle30.ForeColor = Color.Black
        DataGridViewTextBoxColumn30.DefaultCellStyle = DataGridViewCellStyle30
        DataGridViewTextBoxColumn30.Frozen = True
        resources.ApplyResources(DataGridViewTextBoxColumn30, "DataGridViewTextBoxColumn30")
        DataGridViewTextBoxColumn30.Name = "DataGridViewTextBoxColumn30"
        DataGridViewTextBoxColumn30.ReadOnly = True
        DataGridViewTextBoxColumn30.Resizable = DataGridViewTriState.[False]
        DataGridViewTextBoxColumn30.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewCheckBoxColumn1
        DataGridViewCheckBoxColumn1.Frozen = True
        resources.ApplyResources(DataGridViewCheckBoxColumn1, "DataGridViewCheckBoxColumn1")
        DataGridViewCheckBoxColumn1.Name = "DataGridViewCheckBoxColumn1"
        DataGridViewCheckBoxColumn1.Resizable = DataGridViewTriState.[False]
        ' DataGridViewTextBoxColumn31
        DataGridViewCellStyle31.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn31.DefaultCellStyle = DataGridViewCellStyle31
        DataGridViewTextBoxColumn31.Frozen = True
        resources.ApplyResources(DataGridViewTextBoxColumn31, "DataGridViewTextBoxColumn31")
        DataGridViewTextBoxColumn31.Name = "DataGridViewTextBoxColumn31"
        DataGridViewTextBoxColumn31.ReadOnly = True
        DataGridViewTextBoxColumn31.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewTextBoxColumn32
        DataGridViewCellStyle32.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle32.NullValue = Nothing
        DataGridViewTextBoxColumn32.DefaultCellStyle = DataGridViewCellStyle32
        DataGridViewTextBoxColumn32.Frozen = True
        resources.ApplyResources(DataGridViewTextBoxColumn32, "DataGridViewTextBoxColumn32")
        DataGridViewTextBoxColumn32.Name = "DataGridViewTextBoxColumn32"
        DataGridViewTextBoxColumn32.ReadOnly = True
        DataGridViewTextBoxColumn32.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewTextBoxColumn33
        DataGridViewCellStyle33.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn33.DefaultCellStyle = DataGridViewCellStyle33
        resources.ApplyResources(DataGridViewTextBoxColumn33, "DataGridViewTextBoxColumn33")
        DataGridViewTextBoxColumn33.Name = "DataGridViewTextBoxColumn33"
        DataGridViewTextBoxColumn33.ReadOnly = True
        DataGridViewTextBoxColumn33.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewButtonColumn3
        DataGridViewCellStyle34.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle34.Font = New Font("Times New Roman", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(204))
        DataGridViewCellStyle34.ForeColor = Color.Black
        DataGridViewButtonColumn3.DefaultCellStyle = DataGridViewCellStyle34
        resources.ApplyResources(DataGridViewButtonColumn3, "DataGridViewButtonColumn3")
        DataGridViewButtonColumn3.Name = "DataGridViewButtonColumn3"
        DataGridViewButtonColumn3.Resizable = DataGridViewTriState.[True]
        DataGridViewButtonColumn3.Text = "Открыть"
        DataGridViewButtonColumn3.UseColumnTextForButtonValue = True
        ' DataGridViewTextBoxColumn34
        DataGridViewCellStyle35.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn34.DefaultCellStyle = DataGridViewCellStyle35
        resources.ApplyResources(DataGridViewTextBoxColumn34, "DataGridViewTextBoxColumn34")
        DataGridViewTextBoxColumn34.Name = "DataGridViewTextBoxColumn34"
        DataGridViewTextBoxColumn34.ReadOnly = True
        DataGridViewTextBoxColumn34.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewButtonColumn4
        DataGridViewCellStyle36.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle36.BackColor = Color.White
        DataGridViewCellStyle36.Font = New Font("Times New Roman", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(204))
        DataGridViewCellStyle36.ForeColor = Color.Black
        DataGridViewButtonColumn4.DefaultCellStyle = DataGridViewCellStyle36
        resources.ApplyResources(DataGridViewButtonColumn4, "DataGridViewButtonColumn4")
        DataGridViewButtonColumn4.Name = "DataGridViewButtonColumn4"
        DataGridViewButtonColumn4.Resizable = DataGridViewTriState.[True]
        DataGridViewButtonColumn4.SortMode = DataGridViewColumnSortMode.Automatic
        DataGridViewButtonColumn4.Text = "Открыть"
        DataGridViewButtonColumn4.UseColumnTextForButtonValue = True
        ' DataGridViewTextBoxColumn35
        DataGridViewCellStyle37.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn35.DefaultCellStyle = DataGridViewCellStyle37
        resources.ApplyResources(DataGridViewTextBoxColumn35, "DataGridViewTextBoxColumn35")
        DataGridViewTextBoxColumn35.Name = "DataGridViewTextBoxColumn35"
        DataGridViewTextBoxColumn35.ReadOnly = True
        DataGridViewTextBoxColumn35.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewTextBoxColumn36
        DataGridViewCellStyle38.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn36.DefaultCellStyle = DataGridViewCellStyle38
        resources.ApplyResources(DataGridViewTextBoxColumn36, "DataGridViewTextBoxColumn36")
        DataGridViewTextBoxColumn36.Name = "DataGridViewTextBoxColumn36"
        DataGridViewTextBoxColumn36.ReadOnly = True
        DataGridViewTextBoxColumn36.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewTextBoxColumn37
        DataGridViewCellStyle39.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn37.DefaultCellStyle = DataGridViewCellStyle39
        resources.ApplyResources(DataGridViewTextBoxColumn37, "DataGridViewTextBoxColumn37")
        DataGridViewTextBoxColumn37.Name = "DataGridViewTextBoxColumn37"
        DataGridViewTextBoxColumn37.ReadOnly = True
        DataGridViewTextBoxColumn37.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewTextBoxColumn38
        DataGridViewCellStyle40.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn38.DefaultCellStyle = DataGridViewCellStyle40
        resources.ApplyResources(DataGridViewTextBoxColumn38, "DataGridViewTextBoxColumn38")
        DataGridViewTextBoxColumn38.Name = "DataGridViewTextBoxColumn38"
        DataGridViewTextBoxColumn38.ReadOnly = True
        DataGridViewTextBoxColumn38.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewTextBoxColumn39
        DataGridViewCellStyle41.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn39.DefaultCellStyle = DataGridViewCellStyle41
        resources.ApplyResources(DataGridViewTextBoxColumn39, "DataGridViewTextBoxColumn39")
        DataGridViewTextBoxColumn39.Name = "DataGridViewTextBoxColumn39"
        DataGridViewTextBoxColumn39.ReadOnly = True
        DataGridViewTextBoxColumn39.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewTextBoxColumn40
        DataGridViewCellStyle42.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn40.DefaultCellStyle = DataGridViewCellStyle42
        resources.ApplyResources(DataGridViewTextBoxColumn40, "DataGridViewTextBoxColumn40")
        DataGridViewTextBoxColumn40.Name = "DataGridViewTextBoxColumn40"
        DataGridViewTextBoxColumn40.ReadOnly = True
        DataGridViewTextBoxColumn40.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewTextBoxColumn41
        DataGridViewCellStyle43.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle43.WrapMode = DataGridViewTriState.[True]
        DataGridViewTextBoxColumn41.DefaultCellStyle = DataGridViewCellStyle43
        resources.ApplyResources(DataGridViewTextBoxColumn41, "DataGridViewTextBoxColumn41")
        DataGridViewTextBoxColumn41.Name = "DataGridViewTextBoxColumn41"
        DataGridViewTextBoxColumn41.ReadOnly = True
        DataGridViewTextBoxColumn41.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewCheckBoxColumn7
        resources.ApplyResources(DataGridViewCheckBoxColumn7, "DataGridViewCheckBoxColumn7")
        DataGridViewCheckBoxColumn7.Name = "DataGridViewCheckBoxColumn7"
        DataGridViewCheckBoxColumn7.Resizable = DataGridViewTriState.[True]
        ' DataGridViewTextBoxColumn42
        DataGridViewCellStyle44.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn42.DefaultCellStyle = DataGridViewCellStyle44
        resources.ApplyResources(DataGridViewTextBoxColumn42, "DataGridViewTextBoxColumn42")
        DataGridViewTextBoxColumn42.Name = "DataGridViewTextBoxColumn42"
        DataGridViewTextBoxColumn42.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewTextBoxColumn43
        resources.ApplyResources(DataGridViewTextBoxColumn43, "DataGridViewTextBoxColumn43")
        DataGridViewTextBoxColumn43.Name = "DataGridViewTextBoxColumn43"
        ' DataGridViewTextBoxColumn44
        resources.ApplyResources(DataGridViewTextBoxColumn44, "DataGridViewTextBoxColumn44")
        DataGridViewTextBoxColumn44.Name = "DataGridViewTextBoxColumn44"
        ' DataGridViewTextBoxColumn45
        DataGridViewCellStyle45.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle45.ForeColor = Color.DarkRed
        DataGridViewTextBoxColumn45.DefaultCellStyle = DataGridViewCellStyle45
        resources.ApplyResources(DataGridViewTextBoxColumn45, "DataGridViewTextBoxColumn45")
        DataGridViewTextBoxColumn45.Name = "DataGridViewTextBoxColumn45"
        DataGridViewTextBoxColumn45.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewImageColumn6
        DataGridViewCellStyle46.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle46.BackColor = Color.FromArgb(CByte(224), CByte(224), CByte(224))
        DataGridViewCellStyle46.NullValue = Nothing
        DataGridViewImageColumn6.DefaultCellStyle = DataGridViewCellStyle46
        resources.ApplyResources(DataGridViewImageColumn6, "DataGridViewImageColumn6")
        DataGridViewImageColumn6.ImageLayout = DataGridViewImageCellLayout.Zoom
        DataGridViewImageColumn6.Name = "DataGridViewImageColumn6"
        DataGridViewImageColumn6.Resizable = DataGridViewTriState.[False]
        ' DataGridViewImageColumn7
        DataGridViewCellStyle47.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle47.BackColor = Color.FromArgb(CByte(224), CByte(224), CByte(224))
        DataGridViewCellStyle47.NullValue = Nothing
        DataGridViewImageColumn7.DefaultCellStyle = DataGridViewCellStyle47
        resources.ApplyResources(DataGridViewImageColumn7, "DataGridViewImageColumn7")
        DataGridViewImageColumn7.ImageLayout = DataGridViewImageCellLayout.Zoom
        DataGridViewImageColumn7.Name = "DataGridViewImageColumn7"
        DataGridViewImageColumn7.Resizable = DataGridViewTriState.[False]
        ' DataGridViewImageColumn8
        DataGridViewCellStyle48.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle48.BackColor = Color.FromArgb(CByte(224), CByte(224), CByte(224))
        DataGridViewCellStyle48.NullValue = Nothing
        DataGridViewImageColumn8.DefaultCellStyle = DataGridViewCellStyle48
        resources.ApplyResources(DataGridViewImageColumn8, "DataGridViewImageColumn8")
        DataGridViewImageColumn8.ImageLayout = DataGridViewImageCellLayout.Zoom
        DataGridViewImageColumn8.Name = "DataGridViewImageColumn8"
        DataGridViewImageColumn8.Resizable = DataGridViewTriState.[False]
        ' DataGridViewTextBoxColumn46
        resources.ApplyResources(DataGridViewTextBoxColumn46, "DataGridViewTextBoxColumn46")
        DataGridViewTextBoxColumn46.Name = "DataGridViewTextBoxColumn46"
        DataGridViewTextBoxColumn46.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewTextBoxColumn47
        resources.ApplyResources(DataGridViewTextBoxColumn47, "DataGridViewTextBoxColumn47")
        DataGridViewTextBoxColumn47.Name = "DataGridViewTextBoxColumn47"
        ' DataGridViewTextBoxColumn48
        resources.ApplyResources(DataGridViewTextBoxColumn48, "DataGridViewTextBoxColumn48")
        DataGridViewTextBoxColumn48.Name = "DataGridViewTextBoxColumn48"
        ' DataGridViewTextBoxColumn49
        resources.ApplyResources(DataGridViewTextBoxColumn49, "DataGridViewTextBoxColumn49")
        DataGridViewTextBoxColumn49.Name = "DataGridViewTextBoxColumn49"
        ' DataGridViewTextBoxColumn50
        resources.ApplyResources(DataGridViewTextBoxColumn50, "DataGridViewTextBoxColumn50")
        DataGridViewTextBoxColumn50.Name = "DataGridViewTextBoxColumn50"
        ' DataGridViewTextBoxColumn51
        resources.ApplyResources(DataGridViewTextBoxColumn51, "DataGridViewTextBoxColumn51")
        DataGridViewTextBoxColumn51.Name = "DataGridViewTextBoxColumn51"
        DataGridViewTextBoxColumn51.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewTextBoxColumn52
        resources.ApplyResources(DataGridViewTextBoxColumn52, "DataGridViewTextBoxColumn52")
        DataGridViewTextBoxColumn52.Name = "DataGridViewTextBoxColumn52"
        DataGridViewTextBoxColumn52.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewCheckBoxColumn8
        resources.ApplyResources(DataGridViewCheckBoxColumn8, "DataGridViewCheckBoxColumn8")
        DataGridViewCheckBoxColumn8.Name = "DataGridViewCheckBoxColumn8"
        DataGridViewCheckBoxColumn8.Resizable = DataGridViewTriState.[True]
        ' ToolStripMenuItem64
        ToolStripMenuItem64.Name = "ToolStripMenuItem64"
        resources.ApplyResources(ToolStripMenuItem64, "ToolStripMenuItem64")
        ' DataGridView1
        DataGridView1.AllowUserToAddRows = False
        DataGridView1.AllowUserToDeleteRows = False
        DataGridView1.AllowUserToResizeRows = False
        DataGridViewCellStyle49.BackColor = Color.White
        DataGridView1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle49
        DataGridView1.BackgroundColor = Color.FromArgb(CByte(192), CByte(255), CByte(192))
        DataGridView1.BorderStyle = BorderStyle.Fixed3D
        DataGridView1.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
        DataGridViewCellStyle50.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle50.BackColor = Color.Green
        DataGridViewCellStyle50.Font = New Font("Times New Roman", 12F, FontStyle.Underline, GraphicsUnit.Point, CByte(204))
        DataGridViewCellStyle50.ForeColor = Color.White
        DataGridViewCellStyle50.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle50.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle50.WrapMode = DataGridViewTriState.True
        DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle50
        DataGridView1.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridView1.Columns.AddRange(New DataGridViewColumn() {DataGridViewTextBoxColumn2, DataGridViewCheckBoxColumn2, DataGridViewTextBoxColumn3, DataGridViewTextBoxColumn4, DataGridViewTextBoxColumn5, DataGridViewButtonColumn5, DataGridViewTextBoxColumn6, DataGridViewButtonColumn6, DataGridViewTextBoxColumn7, DataGridViewTextBoxColumn8, DataGridViewTextBoxColumn10, DataGridViewTextBoxColumn11, DataGridViewTextBoxColumn56, DataGridViewTextBoxColumn57, DataGridViewTextBoxColumn58, DataGridViewCheckBoxColumn3, DataGridViewTextBoxColumn59, DataGridViewTextBoxColumn60, DataGridViewTextBoxColumn61, DataGridViewTextBoxColumn62, DataGridViewImageColumn1, DataGridViewImageColumn2, DataGridViewImageColumn3, DataGridViewTextBoxColumn63, DataGridViewTextBoxColumn64, DataGridViewTextBoxColumn65, DataGridViewTextBoxColumn66, DataGridViewTextBoxColumn67, DataGridViewTextBoxColumn68, DataGridViewTextBoxColumn69, DataGridViewCheckBoxColumn4})
        DataGridViewCellStyle51.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle51.BackColor = Color.White
        DataGridViewCellStyle51.Font = New Font("Times New Roman", 12F, FontStyle.Underline, GraphicsUnit.Point, CByte(204))
        DataGridViewCellStyle51.ForeColor = Color.Black
        DataGridViewCellStyle51.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle51.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle51.WrapMode = DataGridViewTriState.[False]
        DataGridView1.DefaultCellStyle = DataGridViewCellStyle51
        DataGridView1.EnableHeadersVisualStyles = False
        DataGridView1.GridColor = Color.Black
        resources.ApplyResources(DataGridView1, "DataGridView1")
        DataGridView1.Name = "DataGridView1"
        DataGridView1.RowHeadersBorderStyle = DataGridViewHeaderBorderStyle.Sunken
        DataGridViewCellStyle52.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle52.BackColor = Color.Green
        DataGridViewCellStyle52.Font = New Font("Times New Roman", 12F, FontStyle.Underline, GraphicsUnit.Point, CByte(204))
        DataGridViewCellStyle52.ForeColor = Color.Black
        DataGridViewCellStyle52.SelectionBackColor = Color.FromArgb(CByte(0), CByte(64), CByte(0))
        DataGridViewCellStyle52.SelectionForeColor = Color.Black
        DataGridViewCellStyle52.WrapMode = DataGridViewTriState.True
        DataGridView1.RowHeadersDefaultCellStyle = DataGridViewCellStyle52
        DataGridViewCellStyle53.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle53.BackColor = Color.White
        DataGridViewCellStyle53.SelectionBackColor = Color.FromArgb(CByte(0), CByte(64), CByte(0))
        DataGridView1.RowsDefaultCellStyle = DataGridViewCellStyle53
        ' DataGridViewTextBoxColumn2
        DataGridViewCellStyle54.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle54.BackColor = Color.White
        DataGridViewCellStyle54.Font = New Font("Times New Roman", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(204))
        DataGridViewCellStyle54.ForeColor = Color.Black
        DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle54
        DataGridViewTextBoxColumn2.Frozen = True
        resources.ApplyResources(DataGridViewTextBoxColumn2, "DataGridViewTextBoxColumn2")
        DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        DataGridViewTextBoxColumn2.ReadOnly = True
        DataGridViewTextBoxColumn2.Resizable = DataGridViewTriState.[False]
        DataGridViewTextBoxColumn2.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewCheckBoxColumn2
        DataGridViewCheckBoxColumn2.Frozen = True
        resources.ApplyResources(DataGridViewCheckBoxColumn2, "DataGridViewCheckBoxColumn2")
        DataGridViewCheckBoxColumn2.Name = "DataGridViewCheckBoxColumn2"
        DataGridViewCheckBoxColumn2.Resizable = DataGridViewTriState.[False]
        ' DataGridViewTextBoxColumn3
        DataGridViewCellStyle55.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle55
        DataGridViewTextBoxColumn3.Frozen = True
        resources.ApplyResources(DataGridViewTextBoxColumn3, "DataGridViewTextBoxColumn3")
        DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        DataGridViewTextBoxColumn3.ReadOnly = True
        DataGridViewTextBoxColumn3.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewTextBoxColumn4
        DataGridViewCellStyle56.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle56.NullValue = Nothing
        DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle56
        DataGridViewTextBoxColumn4.Frozen = True
        resources.ApplyResources(DataGridViewTextBoxColumn4, "DataGridViewTextBoxColumn4")
        DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        DataGridViewTextBoxColumn4.ReadOnly = True
        DataGridViewTextBoxColumn4.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewTextBoxColumn5
        DataGridViewCellStyle57.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle57
        resources.ApplyResources(DataGridViewTextBoxColumn5, "DataGridViewTextBoxColumn5")
        DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        DataGridViewTextBoxColumn5.ReadOnly = True
        DataGridViewTextBoxColumn5.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewButtonColumn5
        DataGridViewCellStyle58.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle58.Font = New Font("Times New Roman", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(204))
        DataGridViewCellStyle58.ForeColor = Color.Black
        DataGridViewButtonColumn5.DefaultCellStyle = DataGridViewCellStyle58
        resources.ApplyResources(DataGridViewButtonColumn5, "DataGridViewButtonColumn5")
        DataGridViewButtonColumn5.Name = "DataGridViewButtonColumn5"
        DataGridViewButtonColumn5.Resizable = DataGridViewTriState.[True]
        DataGridViewButtonColumn5.Text = "Открыть"
        DataGridViewButtonColumn5.UseColumnTextForButtonValue = True
        ' DataGridViewTextBoxColumn6
        DataGridViewCellStyle59.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle59
        resources.ApplyResources(DataGridViewTextBoxColumn6, "DataGridViewTextBoxColumn6")
        DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        DataGridViewTextBoxColumn6.ReadOnly = True
        DataGridViewTextBoxColumn6.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewButtonColumn6
        DataGridViewCellStyle60.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle60.BackColor = Color.White
        DataGridViewCellStyle60.Font = New Font("Times New Roman", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(204))
        DataGridViewCellStyle60.ForeColor = Color.Black
        DataGridViewButtonColumn6.DefaultCellStyle = DataGridViewCellStyle60
        resources.ApplyResources(DataGridViewButtonColumn6, "DataGridViewButtonColumn6")
        DataGridViewButtonColumn6.Name = "DataGridViewButtonColumn6"
        DataGridViewButtonColumn6.Resizable = DataGridViewTriState.[True]
        DataGridViewButtonColumn6.SortMode = DataGridViewColumnSortMode.Automatic
        DataGridViewButtonColumn6.Text = "Открыть"
        DataGridViewButtonColumn6.UseColumnTextForButtonValue = True
        ' DataGridViewTextBoxColumn7
        DataGridViewCellStyle61.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn7.DefaultCellStyle = DataGridViewCellStyle61
        resources.ApplyResources(DataGridViewTextBoxColumn7, "DataGridViewTextBoxColumn7")
        DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        DataGridViewTextBoxColumn7.ReadOnly = True
        DataGridViewTextBoxColumn7.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewTextBoxColumn8
        DataGridViewCellStyle62.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn8.DefaultCellStyle = DataGridViewCellStyle62
        resources.ApplyResources(DataGridViewTextBoxColumn8, "DataGridViewTextBoxColumn8")
        DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        DataGridViewTextBoxColumn8.ReadOnly = True
        DataGridViewTextBoxColumn8.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewTextBoxColumn10
        DataGridViewCellStyle63.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn10.DefaultCellStyle = DataGridViewCellStyle63
        resources.ApplyResources(DataGridViewTextBoxColumn10, "DataGridViewTextBoxColumn10")
        DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        DataGridViewTextBoxColumn10.ReadOnly = True
        DataGridViewTextBoxColumn10.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewTextBoxColumn11
        DataGridViewCellStyle64.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn11.DefaultCellStyle = DataGridViewCellStyle64
        resources.ApplyResources(DataGridViewTextBoxColumn11, "DataGridViewTextBoxColumn11")
        DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        DataGridViewTextBoxColumn11.ReadOnly = True
        DataGridViewTextBoxColumn11.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewTextBoxColumn56
        DataGridViewCellStyle65.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn56.DefaultCellStyle = DataGridViewCellStyle65
        resources.ApplyResources(DataGridViewTextBoxColumn56, "DataGridViewTextBoxColumn56")
        DataGridViewTextBoxColumn56.Name = "DataGridViewTextBoxColumn56"
        DataGridViewTextBoxColumn56.ReadOnly = True
        DataGridViewTextBoxColumn56.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewTextBoxColumn57
        DataGridViewCellStyle66.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn57.DefaultCellStyle = DataGridViewCellStyle66
        resources.ApplyResources(DataGridViewTextBoxColumn57, "DataGridViewTextBoxColumn57")
        DataGridViewTextBoxColumn57.Name = "DataGridViewTextBoxColumn57"
        DataGridViewTextBoxColumn57.ReadOnly = True
        DataGridViewTextBoxColumn57.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewTextBoxColumn58
        DataGridViewCellStyle67.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle67.WrapMode = DataGridViewTriState.True
        DataGridViewTextBoxColumn58.DefaultCellStyle = DataGridViewCellStyle67
        resources.ApplyResources(DataGridViewTextBoxColumn58, "DataGridViewTextBoxColumn58")
        DataGridViewTextBoxColumn58.Name = "DataGridViewTextBoxColumn58"
        DataGridViewTextBoxColumn58.ReadOnly = True
        DataGridViewTextBoxColumn58.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewCheckBoxColumn3
        resources.ApplyResources(DataGridViewCheckBoxColumn3, "DataGridViewCheckBoxColumn3")
        DataGridViewCheckBoxColumn3.Name = "DataGridViewCheckBoxColumn3"
        DataGridViewCheckBoxColumn3.Resizable = DataGridViewTriState.[True]
        ' DataGridViewTextBoxColumn59
        DataGridViewCellStyle68.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn59.DefaultCellStyle = DataGridViewCellStyle68
        resources.ApplyResources(DataGridViewTextBoxColumn59, "DataGridViewTextBoxColumn59")
        DataGridViewTextBoxColumn59.Name = "DataGridViewTextBoxColumn59"
        DataGridViewTextBoxColumn59.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewTextBoxColumn60
        resources.ApplyResources(DataGridViewTextBoxColumn60, "DataGridViewTextBoxColumn60")
        DataGridViewTextBoxColumn60.Name = "DataGridViewTextBoxColumn60"
        ' DataGridViewTextBoxColumn61
        resources.ApplyResources(DataGridViewTextBoxColumn61, "DataGridViewTextBoxColumn61")
        DataGridViewTextBoxColumn61.Name = "DataGridViewTextBoxColumn61"
        ' DataGridViewTextBoxColumn62
        DataGridViewCellStyle69.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle69.ForeColor = Color.DarkRed
        DataGridViewTextBoxColumn62.DefaultCellStyle = DataGridViewCellStyle69
        resources.ApplyResources(DataGridViewTextBoxColumn62, "DataGridViewTextBoxColumn62")
        DataGridViewTextBoxColumn62.Name = "DataGridViewTextBoxColumn62"
        DataGridViewTextBoxColumn62.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewImageColumn1
        DataGridViewCellStyle70.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle70.BackColor = Color.FromArgb(CByte(224), CByte(224), CByte(224))
        DataGridViewCellStyle70.NullValue = Nothing
        DataGridViewImageColumn1.DefaultCellStyle = DataGridViewCellStyle70
        resources.ApplyResources(DataGridViewImageColumn1, "DataGridViewImageColumn1")
        DataGridViewImageColumn1.ImageLayout = DataGridViewImageCellLayout.Zoom
        DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        DataGridViewImageColumn1.Resizable = DataGridViewTriState.[False]
        ' DataGridViewImageColumn2
        DataGridViewCellStyle71.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle71.BackColor = Color.FromArgb(CByte(224), CByte(224), CByte(224))
        DataGridViewCellStyle71.NullValue = Nothing
        DataGridViewImageColumn2.DefaultCellStyle = DataGridViewCellStyle71
        resources.ApplyResources(DataGridViewImageColumn2, "DataGridViewImageColumn2")
        DataGridViewImageColumn2.ImageLayout = DataGridViewImageCellLayout.Zoom
        DataGridViewImageColumn2.Name = "DataGridViewImageColumn2"
        DataGridViewImageColumn2.Resizable = DataGridViewTriState.[False]
        ' DataGridViewImageColumn3
        DataGridViewCellStyle72.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle72.BackColor = Color.FromArgb(CByte(224), CByte(224), CByte(224))
        DataGridViewCellStyle72.NullValue = Nothing
        DataGridViewImageColumn3.DefaultCellStyle = DataGridViewCellStyle72
        resources.ApplyResources(DataGridViewImageColumn3, "DataGridViewImageColumn3")
        DataGridViewImageColumn3.ImageLayout = DataGridViewImageCellLayout.Zoom
        DataGridViewImageColumn3.Name = "DataGridViewImageColumn3"
        DataGridViewImageColumn3.Resizable = DataGridViewTriState.[False]
        ' DataGridViewTextBoxColumn63
        resources.ApplyResources(DataGridViewTextBoxColumn63, "DataGridViewTextBoxColumn63")
        DataGridViewTextBoxColumn63.Name = "DataGridViewTextBoxColumn63"
        DataGridViewTextBoxColumn63.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewTextBoxColumn64
        resources.ApplyResources(DataGridViewTextBoxColumn64, "DataGridViewTextBoxColumn64")
        DataGridViewTextBoxColumn64.Name = "DataGridViewTextBoxColumn64"
        ' DataGridViewTextBoxColumn65
        resources.ApplyResources(DataGridViewTextBoxColumn65, "DataGridViewTextBoxColumn65")
        DataGridViewTextBoxColumn65.Name = "DataGridViewTextBoxColumn65"
        ' DataGridViewTextBoxColumn66
        resources.ApplyResources(DataGridViewTextBoxColumn66, "DataGridViewTextBoxColumn66")
        DataGridViewTextBoxColumn66.Name = "DataGridViewTextBoxColumn66"
        ' DataGridViewTextBoxColumn67
        resources.ApplyResources(DataGridViewTextBoxColumn67, "DataGridViewTextBoxColumn67")
        DataGridViewTextBoxColumn67.Name = "DataGridViewTextBoxColumn67"
        ' DataGridViewTextBoxColumn68
        resources.ApplyResources(DataGridViewTextBoxColumn68, "DataGridViewTextBoxColumn68")
        DataGridViewTextBoxColumn68.Name = "DataGridViewTextBoxColumn68"
        DataGridViewTextBoxColumn68.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewTextBoxColumn69
        resources.ApplyResources(DataGridViewTextBoxColumn69, "DataGridViewTextBoxColumn69")
        DataGridViewTextBoxColumn69.Name = "DataGridViewTextBoxColumn69"
        DataGridViewTextBoxColumn69.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewCheckBoxColumn4
        resources.ApplyResources(DataGridViewCheckBoxColumn4, "DataGridViewCheckBoxColumn4")
        DataGridViewCheckBoxColumn4.Name = "DataGridViewCheckBoxColumn4"
        DataGridViewCheckBoxColumn4.Resizable = DataGridViewTriState.[True]
        ' OpenFileDialog1
        OpenFileDialog1.FileName = "OpenFileDialog1"
        ' ContextMenuStrip3
        ContextMenuStrip3.BackColor = SystemColors.Control
        ContextMenuStrip3.Items.AddRange(New ToolStripItem() {ToolStripMenuItem87, ToolStripComboBox10, ToolStripMenuItem88, ToolStripTextBox9})
        ContextMenuStrip3.Name = "ContextMenuStrip3"
        resources.ApplyResources(ContextMenuStrip3, "ContextMenuStrip3")
        ' ToolStripMenuItem87
        ToolStripMenuItem87.Name = "ToolStripMenuItem87"
        resources.ApplyResources(ToolStripMenuItem87, "ToolStripMenuItem87")
        ' ToolStripComboBox10
        ToolStripComboBox10.DropDownStyle = ComboBoxStyle.DropDownList
        resources.ApplyResources(ToolStripComboBox10, "ToolStripComboBox10")
        ToolStripComboBox10.Items.AddRange(New Object() {resources.GetString("ToolStripComboBox10.Items"), resources.GetString("ToolStripComboBox10.Items1"), resources.GetString("ToolStripComboBox10.Items2")})
        ToolStripComboBox10.Name = "ToolStripComboBox10"
        ' ToolStripMenuItem88
        ToolStripMenuItem88.Name = "ToolStripMenuItem88"
        resources.ApplyResources(ToolStripMenuItem88, "ToolStripMenuItem88")
        ' ToolStripTextBox9
        resources.ApplyResources(ToolStripTextBox9, "ToolStripTextBox9")
        ToolStripTextBox9.Name = "ToolStripTextBox9"
        ' DataGridView10
        DataGridView10.AllowUserToAddRows = False
        DataGridView10.AllowUserToDeleteRows = False
        DataGridView10.AllowUserToResizeRows = False
        DataGridViewCellStyle73.BackColor = Color.White
        DataGridView10.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle73
        DataGridView10.BackgroundColor = Color.White
        DataGridView10.BorderStyle = BorderStyle.Fixed3D
        DataGridView10.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
        DataGridViewCellStyle74.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle74.BackColor = Color.Green
        DataGridViewCellStyle74.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(204))
        DataGridViewCellStyle74.ForeColor = Color.White
        DataGridViewCellStyle74.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle74.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle74.WrapMode = DataGridViewTriState.True
        DataGridView10.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle74
        DataGridView10.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridView10.Columns.AddRange(New DataGridViewColumn() {DataGridViewTextBoxColumn70, DataGridViewCheckBoxColumn5, DataGridViewTextBoxColumn71, DataGridViewTextBoxColumn72, DataGridViewTextBoxColumn73, DataGridViewTextBoxColumn74, DataGridViewTextBoxColumn75, DataGridViewComboBoxColumn3, DataGridViewTextBoxColumn76, DataGridViewTextBoxColumn77, DataGridViewTextBoxColumn78, DataGridViewTextBoxColumn79, DataGridViewTextBoxColumn80, DataGridViewTextBoxColumn81, DataGridViewTextBoxColumn82, DataGridViewTextBoxColumn83, DataGridViewTextBoxColumn84, DataGridViewTextBoxColumn85, DataGridViewTextBoxColumn86, DataGridViewTextBoxColumn87, DataGridViewTextBoxColumn88, DataGridViewTextBoxColumn89, DataGridViewTextBoxColumn90, DataGridViewTextBoxColumn91, DataGridViewTextBoxColumn92, DataGridViewTextBoxColumn93, DataGridViewImageColumn4, DataGridViewImageColumn5, DataGridViewTextBoxColumn94, DataGridViewTextBoxColumn95, DataGridViewCheckBoxColumn6, DataGridViewCheckBoxColumn12, DataGridViewCheckBoxColumn13, DataGridViewCheckBoxColumn14, DataGridViewCheckBoxColumn15, DataGridViewCheckBoxColumn16, DataGridViewCheckBoxColumn17, DataGridViewCheckBoxColumn18, Column33, Column34, Column1})
        DataGridViewCellStyle75.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle75.BackColor = Color.White
        DataGridViewCellStyle75.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(204))
        DataGridViewCellStyle75.ForeColor = Color.Black
        DataGridViewCellStyle75.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle75.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle75.WrapMode = DataGridViewTriState.[False]
        DataGridView10.DefaultCellStyle = DataGridViewCellStyle75
        DataGridView10.EnableHeadersVisualStyles = False
        DataGridView10.GridColor = Color.Black
        resources.ApplyResources(DataGridView10, "DataGridView10")
        DataGridView10.Name = "DataGridView10"
        DataGridView10.RowHeadersVisible = False
        DataGridViewCellStyle76.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle76.BackColor = Color.White
        DataGridView10.RowsDefaultCellStyle = DataGridViewCellStyle76
        ' DataGridViewTextBoxColumn70
        DataGridViewCellStyle77.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle77.BackColor = Color.White
        DataGridViewCellStyle77.Font = New Font("Times New Roman", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(204))
        DataGridViewCellStyle77.ForeColor = Color.Black
        DataGridViewTextBoxColumn70.DefaultCellStyle = DataGridViewCellStyle77
        DataGridViewTextBoxColumn70.Frozen = True
        resources.ApplyResources(DataGridViewTextBoxColumn70, "DataGridViewTextBoxColumn70")
        DataGridViewTextBoxColumn70.Name = "DataGridViewTextBoxColumn70"
        DataGridViewTextBoxColumn70.ReadOnly = True
        DataGridViewTextBoxColumn70.Resizable = DataGridViewTriState.[False]
        DataGridViewTextBoxColumn70.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewCheckBoxColumn5
        DataGridViewCheckBoxColumn5.ContextMenuStrip = ContextMenuStrip1
        DataGridViewCheckBoxColumn5.Frozen = True
        resources.ApplyResources(DataGridViewCheckBoxColumn5, "DataGridViewCheckBoxColumn5")
        DataGridViewCheckBoxColumn5.Name = "DataGridViewCheckBoxColumn5"
        DataGridViewCheckBoxColumn5.Resizable = DataGridViewTriState.[False]
        ' DataGridViewTextBoxColumn71
        DataGridViewCellStyle78.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn71.DefaultCellStyle = DataGridViewCellStyle78
        DataGridViewTextBoxColumn71.Frozen = True
        resources.ApplyResources(DataGridViewTextBoxColumn71, "DataGridViewTextBoxColumn71")
        DataGridViewTextBoxColumn71.Name = "DataGridViewTextBoxColumn71"
        DataGridViewTextBoxColumn71.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewTextBoxColumn72
        DataGridViewCellStyle79.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle79.NullValue = Nothing
        DataGridViewTextBoxColumn72.DefaultCellStyle = DataGridViewCellStyle79
        DataGridViewTextBoxColumn72.Frozen = True
        resources.ApplyResources(DataGridViewTextBoxColumn72, "DataGridViewTextBoxColumn72")
        DataGridViewTextBoxColumn72.Name = "DataGridViewTextBoxColumn72"
        DataGridViewTextBoxColumn72.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewTextBoxColumn73
        DataGridViewCellStyle80.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn73.DefaultCellStyle = DataGridViewCellStyle80
        resources.ApplyResources(DataGridViewTextBoxColumn73, "DataGridViewTextBoxColumn73")
        DataGridViewTextBoxColumn73.Name = "DataGridViewTextBoxColumn73"
        DataGridViewTextBoxColumn73.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewTextBoxColumn74
        DataGridViewCellStyle81.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn74.DefaultCellStyle = DataGridViewCellStyle81
        resources.ApplyResources(DataGridViewTextBoxColumn74, "DataGridViewTextBoxColumn74")
        DataGridViewTextBoxColumn74.Name = "DataGridViewTextBoxColumn74"
        DataGridViewTextBoxColumn74.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewTextBoxColumn75
        DataGridViewCellStyle82.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn75.DefaultCellStyle = DataGridViewCellStyle82
        resources.ApplyResources(DataGridViewTextBoxColumn75, "DataGridViewTextBoxColumn75")
        DataGridViewTextBoxColumn75.Name = "DataGridViewTextBoxColumn75"
        DataGridViewTextBoxColumn75.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewComboBoxColumn3
        DataGridViewCellStyle83.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewComboBoxColumn3.DefaultCellStyle = DataGridViewCellStyle83
        DataGridViewComboBoxColumn3.DisplayStyle = DataGridViewComboBoxDisplayStyle.ComboBox
        resources.ApplyResources(DataGridViewComboBoxColumn3, "DataGridViewComboBoxColumn3")
        DataGridViewComboBoxColumn3.Items.AddRange(New Object() {"Магистральная линия", "Ответвительная линия"})
        DataGridViewComboBoxColumn3.Name = "DataGridViewComboBoxColumn3"
        DataGridViewComboBoxColumn3.Resizable = DataGridViewTriState.[True]
        ' DataGridViewTextBoxColumn76
        DataGridViewCellStyle84.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn76.DefaultCellStyle = DataGridViewCellStyle84
        resources.ApplyResources(DataGridViewTextBoxColumn76, "DataGridViewTextBoxColumn76")
        DataGridViewTextBoxColumn76.Name = "DataGridViewTextBoxColumn76"
        DataGridViewTextBoxColumn76.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewTextBoxColumn77
        DataGridViewCellStyle85.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn77.DefaultCellStyle = DataGridViewCellStyle85
        resources.ApplyResources(DataGridViewTextBoxColumn77, "DataGridViewTextBoxColumn77")
        DataGridViewTextBoxColumn77.Name = "DataGridViewTextBoxColumn77"
        DataGridViewTextBoxColumn77.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewTextBoxColumn78
        DataGridViewCellStyle86.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn78.DefaultCellStyle = DataGridViewCellStyle86
        resources.ApplyResources(DataGridViewTextBoxColumn78, "DataGridViewTextBoxColumn78")
        DataGridViewTextBoxColumn78.Name = "DataGridViewTextBoxColumn78"
        DataGridViewTextBoxColumn78.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewTextBoxColumn79
        DataGridViewCellStyle87.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn79.DefaultCellStyle = DataGridViewCellStyle87
        resources.ApplyResources(DataGridViewTextBoxColumn79, "DataGridViewTextBoxColumn79")
        DataGridViewTextBoxColumn79.Name = "DataGridViewTextBoxColumn79"
        DataGridViewTextBoxColumn79.ReadOnly = True
        DataGridViewTextBoxColumn79.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewTextBoxColumn80
        DataGridViewCellStyle88.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn80.DefaultCellStyle = DataGridViewCellStyle88
        resources.ApplyResources(DataGridViewTextBoxColumn80, "DataGridViewTextBoxColumn80")
        DataGridViewTextBoxColumn80.Name = "DataGridViewTextBoxColumn80"
        DataGridViewTextBoxColumn80.ReadOnly = True
        DataGridViewTextBoxColumn80.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewTextBoxColumn81
        DataGridViewCellStyle89.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn81.DefaultCellStyle = DataGridViewCellStyle89
        resources.ApplyResources(DataGridViewTextBoxColumn81, "DataGridViewTextBoxColumn81")
        DataGridViewTextBoxColumn81.Name = "DataGridViewTextBoxColumn81"
        DataGridViewTextBoxColumn81.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewTextBoxColumn82
        DataGridViewCellStyle90.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn82.DefaultCellStyle = DataGridViewCellStyle90
        resources.ApplyResources(DataGridViewTextBoxColumn82, "DataGridViewTextBoxColumn82")
        DataGridViewTextBoxColumn82.Name = "DataGridViewTextBoxColumn82"
        DataGridViewTextBoxColumn82.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewTextBoxColumn83
        DataGridViewCellStyle91.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn83.DefaultCellStyle = DataGridViewCellStyle91
        resources.ApplyResources(DataGridViewTextBoxColumn83, "DataGridViewTextBoxColumn83")
        DataGridViewTextBoxColumn83.Name = "DataGridViewTextBoxColumn83"
        DataGridViewTextBoxColumn83.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewTextBoxColumn84
        DataGridViewCellStyle92.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn84.DefaultCellStyle = DataGridViewCellStyle92
        resources.ApplyResources(DataGridViewTextBoxColumn84, "DataGridViewTextBoxColumn84")
        DataGridViewTextBoxColumn84.Name = "DataGridViewTextBoxColumn84"
        DataGridViewTextBoxColumn84.ReadOnly = True
        DataGridViewTextBoxColumn84.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewTextBoxColumn85
        DataGridViewCellStyle93.Font = New Font("Times New Roman", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(204))
        DataGridViewTextBoxColumn85.DefaultCellStyle = DataGridViewCellStyle93
        resources.ApplyResources(DataGridViewTextBoxColumn85, "DataGridViewTextBoxColumn85")
        DataGridViewTextBoxColumn85.Name = "DataGridViewTextBoxColumn85"
        DataGridViewTextBoxColumn85.Resizable = DataGridViewTriState.[True]
        DataGridViewTextBoxColumn85.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewTextBoxColumn86
        resources.ApplyResources(DataGridViewTextBoxColumn86, "DataGridViewTextBoxColumn86")
        DataGridViewTextBoxColumn86.Name = "DataGridViewTextBoxColumn86"
        ' DataGridViewTextBoxColumn87
        resources.ApplyResources(DataGridViewTextBoxColumn87, "DataGridViewTextBoxColumn87")
        DataGridViewTextBoxColumn87.Name = "DataGridViewTextBoxColumn87"
        ' DataGridViewTextBoxColumn88
        resources.ApplyResources(DataGridViewTextBoxColumn88, "DataGridViewTextBoxColumn88")
        DataGridViewTextBoxColumn88.Name = "DataGridViewTextBoxColumn88"
        ' DataGridViewTextBoxColumn89
        resources.ApplyResources(DataGridViewTextBoxColumn89, "DataGridViewTextBoxColumn89")
        DataGridViewTextBoxColumn89.Name = "DataGridViewTextBoxColumn89"
        ' DataGridViewTextBoxColumn90
        resources.ApplyResources(DataGridViewTextBoxColumn90, "DataGridViewTextBoxColumn90")
        DataGridViewTextBoxColumn90.Name = "DataGridViewTextBoxColumn90"
        ' DataGridViewTextBoxColumn91
        resources.ApplyResources(DataGridViewTextBoxColumn91, "DataGridViewTextBoxColumn91")
        DataGridViewTextBoxColumn91.Name = "DataGridViewTextBoxColumn91"
        ' DataGridViewTextBoxColumn92
        resources.ApplyResources(DataGridViewTextBoxColumn92, "DataGridViewTextBoxColumn92")
        DataGridViewTextBoxColumn92.Name = "DataGridViewTextBoxColumn92"
        ' DataGridViewTextBoxColumn93
        resources.ApplyResources(DataGridViewTextBoxColumn93, "DataGridViewTextBoxColumn93")
        DataGridViewTextBoxColumn93.Name = "DataGridViewTextBoxColumn93"
        ' DataGridViewImageColumn4
        DataGridViewCellStyle94.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle94.BackColor = Color.FromArgb(CByte(224), CByte(224), CByte(224))
        DataGridViewCellStyle94.NullValue = Nothing
        DataGridViewImageColumn4.DefaultCellStyle = DataGridViewCellStyle94
        resources.ApplyResources(DataGridViewImageColumn4, "DataGridViewImageColumn4")
        DataGridViewImageColumn4.Image = CType(resources.GetObject("DataGridViewImageColumn4.Image"), Image)
        DataGridViewImageColumn4.ImageLayout = DataGridViewImageCellLayout.Zoom
        DataGridViewImageColumn4.Name = "DataGridViewImageColumn4"
        DataGridViewImageColumn4.Resizable = DataGridViewTriState.[False]
        ' DataGridViewImageColumn5
        DataGridViewCellStyle95.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle95.BackColor = Color.FromArgb(CByte(224), CByte(224), CByte(224))
        DataGridViewCellStyle95.NullValue = Nothing
        DataGridViewImageColumn5.DefaultCellStyle = DataGridViewCellStyle95
        resources.ApplyResources(DataGridViewImageColumn5, "DataGridViewImageColumn5")
        DataGridViewImageColumn5.Image = CType(resources.GetObject("DataGridViewImageColumn5.Image"), Image)
        DataGridViewImageColumn5.ImageLayout = DataGridViewImageCellLayout.Zoom
        DataGridViewImageColumn5.Name = "DataGridViewImageColumn5"
        DataGridViewImageColumn5.Resizable = DataGridViewTriState.[False]
        ' DataGridViewTextBoxColumn94
        resources.ApplyResources(DataGridViewTextBoxColumn94, "DataGridViewTextBoxColumn94")
        DataGridViewTextBoxColumn94.Name = "DataGridViewTextBoxColumn94"
        DataGridViewTextBoxColumn94.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewTextBoxColumn95
        resources.ApplyResources(DataGridViewTextBoxColumn95, "DataGridViewTextBoxColumn95")
        DataGridViewTextBoxColumn95.Name = "DataGridViewTextBoxColumn95"
        DataGridViewTextBoxColumn95.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewCheckBoxColumn6
        resources.ApplyResources(DataGridViewCheckBoxColumn6, "DataGridViewCheckBoxColumn6")
        DataGridViewCheckBoxColumn6.Name = "DataGridViewCheckBoxColumn6"
        DataGridViewCheckBoxColumn6.Resizable = DataGridViewTriState.[True]
        ' DataGridViewCheckBoxColumn12
        resources.ApplyResources(DataGridViewCheckBoxColumn12, "DataGridViewCheckBoxColumn12")
        DataGridViewCheckBoxColumn12.Name = "DataGridViewCheckBoxColumn12"
        DataGridViewCheckBoxColumn12.Resizable = DataGridViewTriState.[True]
        ' DataGridViewCheckBoxColumn13
        resources.ApplyResources(DataGridViewCheckBoxColumn13, "DataGridViewCheckBoxColumn13")
        DataGridViewCheckBoxColumn13.Name = "DataGridViewCheckBoxColumn13"
        DataGridViewCheckBoxColumn13.Resizable = DataGridViewTriState.[True]
        ' DataGridViewCheckBoxColumn14
        resources.ApplyResources(DataGridViewCheckBoxColumn14, "DataGridViewCheckBoxColumn14")
        DataGridViewCheckBoxColumn14.Name = "DataGridViewCheckBoxColumn14"
        ' DataGridViewCheckBoxColumn15
        resources.ApplyResources(DataGridViewCheckBoxColumn15, "DataGridViewCheckBoxColumn15")
        DataGridViewCheckBoxColumn15.Name = "DataGridViewCheckBoxColumn15"
        DataGridViewCheckBoxColumn15.Resizable = DataGridViewTriState.[True]
        ' DataGridViewCheckBoxColumn16
        resources.ApplyResources(DataGridViewCheckBoxColumn16, "DataGridViewCheckBoxColumn16")
        DataGridViewCheckBoxColumn16.Name = "DataGridViewCheckBoxColumn16"
        ' DataGridViewCheckBoxColumn17
        resources.ApplyResources(DataGridViewCheckBoxColumn17, "DataGridViewCheckBoxColumn17")
        DataGridViewCheckBoxColumn17.Name = "DataGridViewCheckBoxColumn17"
        ' DataGridViewCheckBoxColumn18
        resources.ApplyResources(DataGridViewCheckBoxColumn18, "DataGridViewCheckBoxColumn18")
        DataGridViewCheckBoxColumn18.Name = "DataGridViewCheckBoxColumn18"
        ' Column33
        DataGridViewCellStyle96.Format = "N6"
        DataGridViewCellStyle96.NullValue = Nothing
        Column33.DefaultCellStyle = DataGridViewCellStyle96
        resources.ApplyResources(Column33, "Column33")
        Column33.Name = "Column33"
        Column33.SortMode = DataGridViewColumnSortMode.NotSortable
        ' Column34
        resources.ApplyResources(Column34, "Column34")
        Column34.Name = "Column34"
        ' Column1
        resources.ApplyResources(Column1, "Column1")
        Column1.Name = "Column1"
        ' DataGridView3
        DataGridView3.AllowUserToAddRows = False
        DataGridView3.AllowUserToDeleteRows = False
        DataGridView3.AllowUserToResizeRows = False
        DataGridViewCellStyle97.BackColor = Color.White
        DataGridView3.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle97
        DataGridView3.BackgroundColor = Color.White
        DataGridView3.BorderStyle = BorderStyle.Fixed3D
        DataGridView3.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
        DataGridViewCellStyle98.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle98.BackColor = Color.Green
        DataGridViewCellStyle98.Font = New Font("Times New Roman", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(204))
        DataGridViewCellStyle98.ForeColor = Color.White
        DataGridViewCellStyle98.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle98.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle98.WrapMode = DataGridViewTriState.True
        DataGridView3.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle98
        DataGridView3.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridView3.Columns.AddRange(New DataGridViewColumn() {DataGridViewTextBoxColumn96, DataGridViewCheckBoxColumn19, DataGridViewTextBoxColumn97, DataGridViewTextBoxColumn98, DataGridViewTextBoxColumn99, DataGridViewTextBoxColumn100, DataGridViewTextBoxColumn101, Column2, Column3, Column4, Column5, Column6, Column7, Column8, Column9, Column10, Column11, Column12, Column13, Column14, Column15, Column16, Column17, Column18, Column19, Column20, Column21, Column22, Column23, Column24, Column25, Column26, Column27, Column28, Column29, Column30, Column31, Column32, Column35, Column36})
        DataGridViewCellStyle99.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle99.BackColor = Color.White
        DataGridViewCellStyle99.Font = New Font("Times New Roman", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(204))
        DataGridViewCellStyle99.ForeColor = Color.Black
        DataGridViewCellStyle99.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle99.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle99.WrapMode = DataGridViewTriState.[False]
        DataGridView3.DefaultCellStyle = DataGridViewCellStyle99
        DataGridView3.EnableHeadersVisualStyles = False
        DataGridView3.GridColor = Color.Black
        resources.ApplyResources(DataGridView3, "DataGridView3")
        DataGridView3.Name = "DataGridView3"
        DataGridView3.RowHeadersBorderStyle = DataGridViewHeaderBorderStyle.Sunken
        DataGridViewCellStyle100.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle100.BackColor = Color.Green
        DataGridViewCellStyle100.Font = New Font("Times New Roman", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(204))
        DataGridViewCellStyle100.ForeColor = Color.Black
        DataGridViewCellStyle100.SelectionBackColor = Color.FromArgb(CByte(0), CByte(64), CByte(0))
        DataGridViewCellStyle100.SelectionForeColor = Color.Black
        DataGridViewCellStyle100.WrapMode = DataGridViewTriState.True
        DataGridView3.RowHeadersDefaultCellStyle = DataGridViewCellStyle100
        DataGridViewCellStyle101.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle101.BackColor = Color.White
        DataGridView3.RowsDefaultCellStyle = DataGridViewCellStyle101
        ' DataGridViewTextBoxColumn96
        DataGridViewCellStyle102.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle102.BackColor = Color.White
        DataGridViewCellStyle102.Font = New Font("Times New Roman", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(204))
        DataGridViewCellStyle102.ForeColor = Color.Black
        DataGridViewTextBoxColumn96.DefaultCellStyle = DataGridViewCellStyle102
        DataGridViewTextBoxColumn96.Frozen = True
        resources.ApplyResources(DataGridViewTextBoxColumn96, "DataGridViewTextBoxColumn96")
        DataGridViewTextBoxColumn96.Name = "DataGridViewTextBoxColumn96"
        DataGridViewTextBoxColumn96.ReadOnly = True
        DataGridViewTextBoxColumn96.Resizable = DataGridViewTriState.[False]
        DataGridViewTextBoxColumn96.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewCheckBoxColumn19
        DataGridViewCheckBoxColumn19.DividerWidth = 2
        DataGridViewCheckBoxColumn19.Frozen = True
        resources.ApplyResources(DataGridViewCheckBoxColumn19, "DataGridViewCheckBoxColumn19")
        DataGridViewCheckBoxColumn19.Name = "DataGridViewCheckBoxColumn19"
        DataGridViewCheckBoxColumn19.Resizable = DataGridViewTriState.[False]
        ' DataGridViewTextBoxColumn97
        DataGridViewCellStyle103.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn97.DefaultCellStyle = DataGridViewCellStyle103
        DataGridViewTextBoxColumn97.Frozen = True
        resources.ApplyResources(DataGridViewTextBoxColumn97, "DataGridViewTextBoxColumn97")
        DataGridViewTextBoxColumn97.Name = "DataGridViewTextBoxColumn97"
        DataGridViewTextBoxColumn97.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewTextBoxColumn98
        DataGridViewCellStyle104.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle104.NullValue = Nothing
        DataGridViewTextBoxColumn98.DefaultCellStyle = DataGridViewCellStyle104
        DataGridViewTextBoxColumn98.DividerWidth = 2
        DataGridViewTextBoxColumn98.Frozen = True
        resources.ApplyResources(DataGridViewTextBoxColumn98, "DataGridViewTextBoxColumn98")
        DataGridViewTextBoxColumn98.Name = "DataGridViewTextBoxColumn98"
        DataGridViewTextBoxColumn98.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewTextBoxColumn99
        DataGridViewCellStyle105.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn99.DefaultCellStyle = DataGridViewCellStyle105
        resources.ApplyResources(DataGridViewTextBoxColumn99, "DataGridViewTextBoxColumn99")
        DataGridViewTextBoxColumn99.Name = "DataGridViewTextBoxColumn99"
        DataGridViewTextBoxColumn99.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewTextBoxColumn100
        DataGridViewCellStyle106.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn100.DefaultCellStyle = DataGridViewCellStyle106
        resources.ApplyResources(DataGridViewTextBoxColumn100, "DataGridViewTextBoxColumn100")
        DataGridViewTextBoxColumn100.Name = "DataGridViewTextBoxColumn100"
        DataGridViewTextBoxColumn100.SortMode = DataGridViewColumnSortMode.NotSortable
        ' DataGridViewTextBoxColumn101
        DataGridViewCellStyle107.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewTextBoxColumn101.DefaultCellStyle = DataGridViewCellStyle107
        resources.ApplyResources(DataGridViewTextBoxColumn101, "DataGridViewTextBoxColumn101")
        DataGridViewTextBoxColumn101.Name = "DataGridViewTextBoxColumn101"
        DataGridViewTextBoxColumn101.SortMode = DataGridViewColumnSortMode.NotSortable
        ' Column2
        DataGridViewCellStyle108.Alignment = DataGridViewContentAlignment.MiddleCenter
        Column2.DefaultCellStyle = DataGridViewCellStyle108
        resources.ApplyResources(Column2, "Column2")
        Column2.Name = "Column2"
        Column2.ReadOnly = True
        Column2.Resizable = DataGridViewTriState.[True]
        Column2.SortMode = DataGridViewColumnSortMode.NotSortable
        ' Column3
        DataGridViewCellStyle109.Alignment = DataGridViewContentAlignment.MiddleCenter
        Column3.DefaultCellStyle = DataGridViewCellStyle109
        resources.ApplyResources(Column3, "Column3")
        Column3.Name = "Column3"
        Column3.ReadOnly = True
        Column3.SortMode = DataGridViewColumnSortMode.NotSortable
        ' Column4
        DataGridViewCellStyle110.Alignment = DataGridViewContentAlignment.MiddleCenter
        Column4.DefaultCellStyle = DataGridViewCellStyle110
        resources.ApplyResources(Column4, "Column4")
        Column4.Name = "Column4"
        Column4.ReadOnly = True
        Column4.SortMode = DataGridViewColumnSortMode.NotSortable
        ' Column5
        DataGridViewCellStyle111.Alignment = DataGridViewContentAlignment.MiddleCenter
        Column5.DefaultCellStyle = DataGridViewCellStyle111
        resources.ApplyResources(Column5, "Column5")
        Column5.Name = "Column5"
        Column5.ReadOnly = True
        Column5.SortMode = DataGridViewColumnSortMode.NotSortable
        ' Column6
        DataGridViewCellStyle112.Alignment = DataGridViewContentAlignment.MiddleCenter
        Column6.DefaultCellStyle = DataGridViewCellStyle112
        resources.ApplyResources(Column6, "Column6")
        Column6.Name = "Column6"
        Column6.ReadOnly = True
        Column6.SortMode = DataGridViewColumnSortMode.NotSortable
        ' Column7
        DataGridViewCellStyle113.Alignment = DataGridViewContentAlignment.MiddleCenter
        Column7.DefaultCellStyle = DataGridViewCellStyle113
        resources.ApplyResources(Column7, "Column7")
        Column7.Name = "Column7"
        Column7.ReadOnly = True
        Column7.SortMode = DataGridViewColumnSortMode.NotSortable
        ' Column8
        DataGridViewCellStyle114.Alignment = DataGridViewContentAlignment.MiddleCenter
        Column8.DefaultCellStyle = DataGridViewCellStyle114
        resources.ApplyResources(Column8, "Column8")
        Column8.Name = "Column8"
        Column8.SortMode = DataGridViewColumnSortMode.NotSortable
        ' Column9
        DataGridViewCellStyle115.Alignment = DataGridViewContentAlignment.MiddleCenter
        Column9.DefaultCellStyle = DataGridViewCellStyle115
        resources.ApplyResources(Column9, "Column9")
        Column9.Name = "Column9"
        Column9.ReadOnly = True
        Column9.SortMode = DataGridViewColumnSortMode.NotSortable
        ' Column10
        DataGridViewCellStyle116.Alignment = DataGridViewContentAlignment.MiddleCenter
        Column10.DefaultCellStyle = DataGridViewCellStyle116
        resources.ApplyResources(Column10, "Column10")
        Column10.Name = "Column10"
        Column10.ReadOnly = True
        Column10.SortMode = DataGridViewColumnSortMode.NotSortable
        ' Column11
        DataGridViewCellStyle117.Alignment = DataGridViewContentAlignment.MiddleCenter
        Column11.DefaultCellStyle = DataGridViewCellStyle117
        resources.ApplyResources(Column11, "Column11")
        Column11.Name = "Column11"
        Column11.ReadOnly = True
        Column11.SortMode = DataGridViewColumnSortMode.NotSortable
        ' Column12
        DataGridViewCellStyle118.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle118.Font = New Font("Times New Roman", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(204))
        Column12.DefaultCellStyle = DataGridViewCellStyle118
        resources.ApplyResources(Column12, "Column12")
        Column12.Name = "Column12"
        Column12.Resizable = DataGridViewTriState.[True]
        Column12.Text = "Открыть"
        Column12.UseColumnTextForButtonValue = True
        ' Column13
        resources.ApplyResources(Column13, "Column13")
        Column13.Name = "Column13"
        ' Column14
        resources.ApplyResources(Column14, "Column14")
        Column14.Name = "Column14"
        ' Column15
        resources.ApplyResources(Column15, "Column15")
        Column15.Name = "Column15"
        ' Column16
        resources.ApplyResources(Column16, "Column16")
        Column16.Name = "Column16"
        ' Column17
        resources.ApplyResources(Column17, "Column17")
        Column17.Name = "Column17"
        ' Column18
        resources.ApplyResources(Column18, "Column18")
        Column18.Name = "Column18"
        ' Column19
        resources.ApplyResources(Column19, "Column19")
        Column19.Name = "Column19"
        ' Column20
        resources.ApplyResources(Column20, "Column20")
        Column20.Name = "Column20"
        ' Column21
        DataGridViewCellStyle119.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle119.BackColor = Color.FromArgb(CByte(224), CByte(224), CByte(224))
        DataGridViewCellStyle119.NullValue = Nothing
        Column21.DefaultCellStyle = DataGridViewCellStyle119
        resources.ApplyResources(Column21, "Column21")
        Column21.Image = CType(resources.GetObject("Column21.Image"), Image)
        Column21.ImageLayout = DataGridViewImageCellLayout.Zoom
        Column21.Name = "Column21"
        Column21.Resizable = DataGridViewTriState.[False]
        ' Column22
        DataGridViewCellStyle120.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle120.BackColor = Color.FromArgb(CByte(224), CByte(224), CByte(224))
        DataGridViewCellStyle120.NullValue = Nothing
        Column22.DefaultCellStyle = DataGridViewCellStyle120
        resources.ApplyResources(Column22, "Column22")
        Column22.Image = CType(resources.GetObject("Column22.Image"), Image)
        Column22.ImageLayout = DataGridViewImageCellLayout.Zoom
        Column22.Name = "Column22"
        Column22.Resizable = DataGridViewTriState.[False]
        ' Column23
        resources.ApplyResources(Column23, "Column23")
        Column23.Name = "Column23"
        Column23.SortMode = DataGridViewColumnSortMode.NotSortable
        ' Column24
        resources.ApplyResources(Column24, "Column24")
        Column24.Name = "Column24"
        Column24.SortMode = DataGridViewColumnSortMode.NotSortable
        ' Column25
        resources.ApplyResources(Column25, "Column25")
        Column25.Name = "Column25"
        Column25.Resizable = DataGridViewTriState.[True]
        ' Column26
        resources.ApplyResources(Column26, "Column26")
        Column26.Name = "Column26"
        Column26.Resizable = DataGridViewTriState.[True]
        ' Column27
        resources.ApplyResources(Column27, "Column27")
        Column27.Name = "Column27"
        Column27.Resizable = DataGridViewTriState.[True]
        ' Column28
        resources.ApplyResources(Column28, "Column28")
        Column28.Name = "Column28"
        ' Column29
        resources.ApplyResources(Column29, "Column29")
        Column29.Name = "Column29"
        Column29.Resizable = DataGridViewTriState.[True]
        ' Column30
        resources.ApplyResources(Column30, "Column30")
        Column30.Name = "Column30"
        ' Column31
        resources.ApplyResources(Column31, "Column31")
        Column31.Name = "Column31"
        ' Column32
        resources.ApplyResources(Column32, "Column32")
        Column32.Name = "Column32"
        ' Column35
        resources.ApplyResources(Column35, "Column35")
        Column35.Name = "Column35"
        ' Column36
        resources.ApplyResources(Column36, "Column36")
        Column36.Name = "Column36"
        ' Экспресс_панель
        resources.ApplyResources(Me, "$this")
        AutoScaleMode = AutoScaleMode.Font
        AutoValidate = AutoValidate.EnableAllowFocusChange
        BackColor = Color.FromArgb(CByte(64), CByte(64), CByte(64))
        ControlBox = False
        Controls.Add(DataGridView3)
        Controls.Add(ToolStrip1)
        Controls.Add(Panel2)
        Controls.Add(DataGridView1)
        Controls.Add(DataGridView10)
        Cursor = Cursors.Default
        ForeColor = Color.Black
        FormBorderStyle = FormBorderStyle.None
        KeyPreview = True
        Name = "Экспресс_панель"
        SizeGripStyle = SizeGripStyle.Hide
        TopMost = True
        ToolStrip1.ResumeLayout(False)
        ToolStrip1.PerformLayout()
        ContextMenuStrip1.ResumeLayout(False)
        Panel2.ResumeLayout(False)
        CType(DataGridView22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        ContextMenuStrip3.ResumeLayout(False)
        ContextMenuStrip3.PerformLayout()
        CType(DataGridView10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(DataGridView3, System.ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStripButton20 As ToolStripButton
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem101 As ToolStripMenuItem
    Friend WithEvents ToolStripButton24 As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripSplitButton2 As ToolStripSplitButton
    Friend WithEvents ToolStripMenuItem18 As ToolStripMenuItem
    Friend WithEvents ToolStripComboBox1 As ToolStripComboBox
    Friend WithEvents ToolStripMenuItem95 As ToolStripMenuItem
    Friend WithEvents ToolStripTextBox12 As ToolStripTextBox
    Friend WithEvents ToolStripSeparator22 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As ToolStripMenuItem
    Friend WithEvents ToolStripComboBox2 As ToolStripComboBox
    Friend WithEvents ToolStripMenuItem4 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem13 As ToolStripMenuItem
    Friend WithEvents ToolStripComboBox3 As ToolStripComboBox
    Friend WithEvents ToolStripMenuItem8 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem103 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem104 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ToolStripLabel1 As ToolStripLabel
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem19 As ToolStripMenuItem
    Friend WithEvents ToolStripComboBox4 As ToolStripComboBox
    Friend WithEvents ToolStripTextBox2 As ToolStripTextBox
    Friend WithEvents ToolStripTextBox3 As ToolStripTextBox
    Friend WithEvents ToolStripMenuItem21 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem22 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem106 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem23 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem24 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem25 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem93 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem94 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem27 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator9 As ToolStripSeparator
    Friend WithEvents ToolStripComboBox5 As ToolStripComboBox
    Friend WithEvents ToolStripMenuItem31 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem35 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem36 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem37 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem118 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem39 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem40 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem41 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem42 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem43 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem44 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem45 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem46 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem47 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem48 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem49 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem50 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem51 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem97 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem98 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem99 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem117 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem52 As ToolStripMenuItem
    Friend WithEvents ToolStripDropDownButton2 As ToolStripDropDownButton
    Friend WithEvents ToolStripMenuItem14 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem15 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem53 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem54 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem55 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem56 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator23 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem96 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator24 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem105 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator25 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem115 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator31 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem102 As ToolStripMenuItem
    Friend WithEvents ToolStripDropDownButton4 As ToolStripDropDownButton
    Friend WithEvents ToolStripMenuItem107 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator26 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem108 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator27 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem109 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem110 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem111 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator28 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem112 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator29 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem113 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator30 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem114 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator32 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem116 As ToolStripMenuItem
    Friend WithEvents ToolStripButton2 As ToolStripButton
    Friend WithEvents ToolStripSeparator10 As ToolStripSeparator
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents ToolStripMenuItem12 As ToolStripMenuItem
    Friend WithEvents ContextMenuStrip2 As ContextMenuStrip
    Friend WithEvents DataGridViewCheckBoxColumn8 As DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn73 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn74 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn75 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewComboBoxColumn3 As DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn76 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn77 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn78 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn79 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn80 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn81 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn82 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn83 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn84 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn85 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn86 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn87 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn88 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn89 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn90 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn91 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn92 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn93 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn4 As DataGridViewImageColumn
    Friend WithEvents DataGridViewImageColumn5 As DataGridViewImageColumn
    Friend WithEvents DataGridViewTextBoxColumn94 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn95 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn6 As DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn12 As DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn13 As DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn14 As DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn15 As DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn16 As DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn17 As DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn18 As DataGridViewCheckBoxColumn
    Friend WithEvents Column33 As DataGridViewTextBoxColumn
    Friend WithEvents Column34 As DataGridViewTextBoxColumn
    Friend WithEvents Column1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn96 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn19 As DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn97 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn98 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn99 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn100 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn101 As DataGridViewTextBoxColumn
    Friend WithEvents Column2 As DataGridViewTextBoxColumn
    Friend WithEvents Column3 As DataGridViewTextBoxColumn
    Friend WithEvents Column4 As DataGridViewTextBoxColumn
    Friend WithEvents Column5 As DataGridViewTextBoxColumn
    Friend WithEvents Column6 As DataGridViewTextBoxColumn
    Friend WithEvents Column7 As DataGridViewTextBoxColumn
    Friend WithEvents Column8 As DataGridViewTextBoxColumn
    Friend WithEvents Column9 As DataGridViewTextBoxColumn
    Friend WithEvents Column10 As DataGridViewTextBoxColumn
    Friend WithEvents Column11 As DataGridViewTextBoxColumn
    Friend WithEvents Column12 As DataGridViewButtonColumn
    Friend WithEvents Column13 As DataGridViewTextBoxColumn
    Friend WithEvents Column14 As DataGridViewTextBoxColumn
    Friend WithEvents Column15 As DataGridViewTextBoxColumn
    Friend WithEvents Column16 As DataGridViewTextBoxColumn
    Friend WithEvents Column17 As DataGridViewTextBoxColumn
    Friend WithEvents Column18 As DataGridViewTextBoxColumn
    Friend WithEvents Column19 As DataGridViewTextBoxColumn
    Friend WithEvents Column20 As DataGridViewTextBoxColumn
    Friend WithEvents Column21 As DataGridViewImageColumn
    Friend WithEvents Column22 As DataGridViewImageColumn
    Friend WithEvents Column23 As DataGridViewTextBoxColumn
    Friend WithEvents Column24 As DataGridViewTextBoxColumn
    Friend WithEvents Column25 As DataGridViewCheckBoxColumn
    Friend WithEvents Column26 As DataGridViewCheckBoxColumn
    Friend WithEvents Column27 As DataGridViewCheckBoxColumn
    Friend WithEvents Column28 As DataGridViewCheckBoxColumn
    Friend WithEvents Column29 As DataGridViewCheckBoxColumn
    Friend WithEvents Column30 As DataGridViewCheckBoxColumn
    Friend WithEvents Column31 As DataGridViewCheckBoxColumn
    Friend WithEvents Column32 As DataGridViewCheckBoxColumn
    Friend WithEvents Column35 As DataGridViewCheckBoxColumn
    Friend WithEvents Column36 As DataGridViewCheckBoxColumn
End Class
