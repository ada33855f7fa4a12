Partial Class Выбор_трубы
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        TabControl1 = New TabControl()
        TabPage1 = New TabPage()
        TabPage2 = New TabPage()
        SplitContainer1 = New SplitContainer()
        ToolStrip1 = New ToolStrip()
        ToolStripLabel1 = New ToolStripLabel()
        GroupBox1 = New GroupBox()
        ToolStrip2 = New ToolStrip()
        ToolStripLabel2 = New ToolStripLabel()
        TabPage3 = New TabPage()
        TableLayoutPanel1 = New TableLayoutPanel()
        Label2 = New Label()
        Label1 = New Label()
        ComboBox1 = New ComboBox()
        TableLayoutPanel2 = New TableLayoutPanel()
        Label4 = New Label()
        ComboBox2 = New ComboBox()
        TableLayoutPanel4 = New TableLayoutPanel()
        Label5 = New Label()
        Label6 = New Label()
        TableLayoutPanel3 = New TableLayoutPanel()
        Label3 = New Label()
        ComboBox3 = New ComboBox()
        TextBox1 = New TextBox()
        TableLayoutPanel5 = New TableLayoutPanel()
        Label7 = New Label()
        Label8 = New Label()
        ComboBox4 = New ComboBox()
        TableLayoutPanel6 = New TableLayoutPanel()
        Label9 = New Label()
        Label10 = New Label()
        TextBox2 = New TextBox()
        ToolStripComboBox1 = New ToolStripComboBox()
        ToolStripLabel3 = New ToolStripLabel()
        TableLayoutPanel7 = New TableLayoutPanel()
        Label11 = New Label()
        Label12 = New Label()
        TextBox100 = New TextBox()
        TableLayoutPanel8 = New TableLayoutPanel()
        Label13 = New Label()
        Label14 = New Label()
        TextBox200 = New TextBox()
        TableLayoutPanel9 = New TableLayoutPanel()
        Label15 = New Label()
        Label16 = New Label()
        TextBox300 = New TextBox()
        TableLayoutPanel10 = New TableLayoutPanel()
        Label17 = New Label()
        Label18 = New Label()
        ComboBox100 = New ComboBox()
        GroupBox2 = New GroupBox()
        TableLayoutPanel16 = New TableLayoutPanel()
        Label28 = New Label()
        ComboBox5 = New ComboBox()
        TableLayoutPanel11 = New TableLayoutPanel()
        Label19 = New Label()
        TableLayoutPanel12 = New TableLayoutPanel()
        Label21 = New Label()
        ComboBox6 = New ComboBox()
        Label20 = New Label()
        TextBox3 = New TextBox()
        TableLayoutPanel14 = New TableLayoutPanel()
        Label22 = New Label()
        Label24 = New Label()
        TextBox500 = New TextBox()
        TableLayoutPanel13 = New TableLayoutPanel()
        Label23 = New Label()
        TextBox400 = New TextBox()
        TableLayoutPanel18 = New TableLayoutPanel()
        Label30 = New Label()
        ComboBox7G = New ComboBox()
        TableLayoutPanel51 = New TableLayoutPanel()
        Label86 = New Label()
        Label87 = New Label()
        TextBox1200G = New TextBox()
        TableLayoutPanel52 = New TableLayoutPanel()
        Label88 = New Label()
        Label89 = New Label()
        TextBoxd12 = New TextBox()
        TableLayoutPanel53 = New TableLayoutPanel()
        Label91 = New Label()
        TextBoxd13 = New TextBox()
        Label90 = New Label()
        TableLayoutPanel54 = New TableLayoutPanel()
        Label92 = New Label()
        Label93 = New Label()
        TextBox1300G = New TextBox()
        TableLayoutPanel55 = New TableLayoutPanel()
        Label94 = New Label()
        Label95 = New Label()
        TextBoxd14 = New TextBox()
        GroupBox7 = New GroupBox()
        TableLayoutPanel57 = New TableLayoutPanel()
        Label98 = New Label()
        Label99 = New Label()
        TextBoxd3 = New TextBox()
        TableLayoutPanel56 = New TableLayoutPanel()
        Label96 = New Label()
        Label97 = New Label()
        TextBoxd2 = New TextBox()
        TableLayoutPanel58 = New TableLayoutPanel()
        Label100 = New Label()
        Label101 = New Label()
        TextBox1400G = New TextBox()
        TableLayoutPanel59 = New TableLayoutPanel()
        Label102 = New Label()
        Label103 = New Label()
        TextBox1500G = New TextBox()
        TableLayoutPanel60 = New TableLayoutPanel()
        Label104 = New Label()
        Label105 = New Label()
        TextBox1600G = New TextBox()
        TableLayoutPanel23 = New TableLayoutPanel()
        ComboBox1000 = New ComboBox()
        Label41 = New Label()
        Button1 = New Button()
        TableLayoutPanel61 = New TableLayoutPanel()
        ComboBox1000G = New ComboBox()
        Label106 = New Label()
        Button2 = New Button()
        TabPage4 = New TabPage()
        ToolStrip5 = New ToolStrip()
        ToolStripLabel7 = New ToolStripLabel()
        ToolStripButton2 = New ToolStripButton()
        ToolStripButton10 = New ToolStripButton()
        ToolStripButton10G = New ToolStripButton()
        SaveFileDialog1 = New SaveFileDialog()
        Label31 = New Label()
        TextBox800 = New TextBox()
        TableLayoutPanel17 = New TableLayoutPanel()
        Label27 = New Label()
        Label29 = New Label()
        TextBox700 = New TextBox()
        TableLayoutPanel15 = New TableLayoutPanel()
        Label25 = New Label()
        Label26 = New Label()
        TextBox600 = New TextBox()
        TableLayoutPanel19 = New TableLayoutPanel()
        Label32 = New Label()
        Label33 = New Label()
        TextBox900 = New TextBox()
        TableLayoutPanel20 = New TableLayoutPanel()
        Label34 = New Label()
        Label35 = New Label()
        TextBox1000 = New TextBox()
        ToolStripButton1 = New ToolStripButton()
        SplitContainer2 = New SplitContainer()
        GroupBox4 = New GroupBox()
        TableLayoutPanel26 = New TableLayoutPanel()
        Label44 = New Label()
        Label45 = New Label()
        TextBoxd1 = New TextBox()
        GroupBox3 = New GroupBox()
        TableLayoutPanel21 = New TableLayoutPanel()
        Label36 = New Label()
        Label37 = New Label()
        TextBoxd10 = New TextBox()
        TableLayoutPanel22 = New TableLayoutPanel()
        Label38 = New Label()
        Label39 = New Label()
        TextBoxd11 = New TextBox()
        SplitContainer3 = New SplitContainer()
        GroupBox6 = New GroupBox()
        TableLayoutPanel28 = New TableLayoutPanel()
        Label47 = New Label()
        TextBox2G = New TextBox()
        Label9G = New Label()
        TableLayoutPanel29 = New TableLayoutPanel()
        Label7G = New Label()
        Label50 = New Label()
        ComboBox4G = New ComboBox()
        TableLayoutPanel30 = New TableLayoutPanel()
        Label5G = New Label()
        Label52 = New Label()
        TextBox1G = New TextBox()
        TableLayoutPanel31 = New TableLayoutPanel()
        Label53 = New Label()
        ComboBox3G = New ComboBox()
        TableLayoutPanel32 = New TableLayoutPanel()
        Label54 = New Label()
        ComboBox2G = New ComboBox()
        TableLayoutPanel33 = New TableLayoutPanel()
        Label2G = New Label()
        Label56 = New Label()
        ComboBox1G = New ComboBox()
        ToolStrip3 = New ToolStrip()
        ToolStripLabel4 = New ToolStripLabel()
        ToolStripButton1G = New ToolStripButton()
        ToolStrip4 = New ToolStrip()
        ToolStripLabel5 = New ToolStripLabel()
        ToolStripComboBox1G = New ToolStripComboBox()
        ToolStripLabel6 = New ToolStripLabel()
        GroupBox5 = New GroupBox()
        TableLayoutPanel25 = New TableLayoutPanel()
        Label42 = New Label()
        Label43 = New Label()
        TextBox3G = New TextBox()
        TableLayoutPanel27 = New TableLayoutPanel()
        Label46 = New Label()
        ComboBox5G = New ComboBox()
        TableLayoutPanel24 = New TableLayoutPanel()
        Label40 = New Label()
        Label48 = New Label()
        TextBox4G = New TextBox()
        TableLayoutPanel35 = New TableLayoutPanel()
        Label55 = New Label()
        Label57 = New Label()
        ComboBox6G = New ComboBox()
        TableLayoutPanel34 = New TableLayoutPanel()
        Label49 = New Label()
        Label51 = New Label()
        TextBox5G = New TextBox()
        TableLayoutPanel38 = New TableLayoutPanel()
        Label62 = New Label()
        Label63 = New Label()
        TextBox300G = New TextBox()
        TableLayoutPanel37 = New TableLayoutPanel()
        Label60 = New Label()
        Label61 = New Label()
        TextBox200G = New TextBox()
        TableLayoutPanel36 = New TableLayoutPanel()
        Label58 = New Label()
        Label59 = New Label()
        TextBox100G = New TextBox()
        TableLayoutPanel41 = New TableLayoutPanel()
        Label67 = New Label()
        Label68 = New Label()
        TextBox500G = New TextBox()
        TableLayoutPanel40 = New TableLayoutPanel()
        Label66 = New Label()
        TextBox400G = New TextBox()
        TableLayoutPanel39 = New TableLayoutPanel()
        Label64 = New Label()
        Label65 = New Label()
        ComboBox100G = New ComboBox()
        TableLayoutPanel42 = New TableLayoutPanel()
        Label69 = New Label()
        Label70 = New Label()
        TextBox600G = New TextBox()
        TableLayoutPanel43 = New TableLayoutPanel()
        Label71 = New Label()
        Label72 = New Label()
        TextBox700G = New TextBox()
        TableLayoutPanel44 = New TableLayoutPanel()
        Label73 = New Label()
        Label74 = New Label()
        TextBox800G = New TextBox()
        TableLayoutPanel45 = New TableLayoutPanel()
        Label75 = New Label()
        Label76 = New Label()
        TextBox900G = New TextBox()
        TableLayoutPanel46 = New TableLayoutPanel()
        Label77 = New Label()
        Label78 = New Label()
        TextBox1000G = New TextBox()
        TableLayoutPanel47 = New TableLayoutPanel()
        Label79 = New Label()
        Label80 = New Label()
        ComboBox200G = New ComboBox()
        TableLayoutPanel48 = New TableLayoutPanel()
        Label81 = New Label()
        Label82 = New Label()
        TextBox1100G = New TextBox()
        TableLayoutPanel50 = New TableLayoutPanel()
        Label84 = New Label()
        Label85 = New Label()
        TextBox6G = New TextBox()
        TableLayoutPanel49 = New TableLayoutPanel()
        Label83 = New Label()
        TableLayoutPanel1.ColumnCount = 3
        TableLayoutPanel1.Dock = DockStyle.Top
        TableLayoutPanel1.Height = 30
        TableLayoutPanel2.ColumnCount = 2
        TableLayoutPanel2.Dock = DockStyle.Top
        TableLayoutPanel2.Height = 30
        TableLayoutPanel4.ColumnCount = 2
        TableLayoutPanel4.Dock = DockStyle.Top
        TableLayoutPanel4.Height = 30
        TableLayoutPanel3.ColumnCount = 3
        TableLayoutPanel3.Dock = DockStyle.Top
        TableLayoutPanel3.Height = 30
        TableLayoutPanel5.ColumnCount = 3
        TableLayoutPanel5.Dock = DockStyle.Top
        TableLayoutPanel5.Height = 30
        TableLayoutPanel6.ColumnCount = 3
        TableLayoutPanel6.Dock = DockStyle.Top
        TableLayoutPanel6.Height = 30
        TableLayoutPanel7.ColumnCount = 3
        TableLayoutPanel7.Dock = DockStyle.Top
        TableLayoutPanel7.Height = 30
        TableLayoutPanel8.ColumnCount = 3
        TableLayoutPanel8.Dock = DockStyle.Top
        TableLayoutPanel8.Height = 30
        TableLayoutPanel9.ColumnCount = 3
        TableLayoutPanel9.Dock = DockStyle.Top
        TableLayoutPanel9.Height = 30
        TableLayoutPanel10.ColumnCount = 3
        TableLayoutPanel10.Dock = DockStyle.Top
        TableLayoutPanel10.Height = 30
        TableLayoutPanel16.ColumnCount = 2
        TableLayoutPanel16.Dock = DockStyle.Top
        TableLayoutPanel16.Height = 30
        TableLayoutPanel11.ColumnCount = 1
        TableLayoutPanel11.Dock = DockStyle.Top
        TableLayoutPanel11.Height = 30
        TableLayoutPanel12.ColumnCount = 4
        TableLayoutPanel12.Dock = DockStyle.Top
        TableLayoutPanel12.Height = 30
        TableLayoutPanel14.ColumnCount = 3
        TableLayoutPanel14.Dock = DockStyle.Top
        TableLayoutPanel14.Height = 30
        TableLayoutPanel13.ColumnCount = 2
        TableLayoutPanel13.Dock = DockStyle.Top
        TableLayoutPanel13.Height = 30
        TableLayoutPanel18.ColumnCount = 2
        TableLayoutPanel18.Dock = DockStyle.Top
        TableLayoutPanel18.Height = 30
        TableLayoutPanel51.ColumnCount = 3
        TableLayoutPanel51.Dock = DockStyle.Top
        TableLayoutPanel51.Height = 30
        TableLayoutPanel52.ColumnCount = 3
        TableLayoutPanel52.Dock = DockStyle.Top
        TableLayoutPanel52.Height = 30
        TableLayoutPanel53.ColumnCount = 3
        TableLayoutPanel53.Dock = DockStyle.Top
        TableLayoutPanel53.Height = 30
        TableLayoutPanel54.ColumnCount = 3
        TableLayoutPanel54.Dock = DockStyle.Top
        TableLayoutPanel54.Height = 30
        TableLayoutPanel55.ColumnCount = 3
        TableLayoutPanel55.Dock = DockStyle.Top
        TableLayoutPanel55.Height = 30
        TableLayoutPanel57.ColumnCount = 3
        TableLayoutPanel57.Dock = DockStyle.Top
        TableLayoutPanel57.Height = 30
        TableLayoutPanel56.ColumnCount = 3
        TableLayoutPanel56.Dock = DockStyle.Top
        TableLayoutPanel56.Height = 30
        TableLayoutPanel58.ColumnCount = 3
        TableLayoutPanel58.Dock = DockStyle.Top
        TableLayoutPanel58.Height = 30
        TableLayoutPanel59.ColumnCount = 3
        TableLayoutPanel59.Dock = DockStyle.Top
        TableLayoutPanel59.Height = 30
        TableLayoutPanel60.ColumnCount = 3
        TableLayoutPanel60.Dock = DockStyle.Top
        TableLayoutPanel60.Height = 30
        TableLayoutPanel23.ColumnCount = 3
        TableLayoutPanel23.Dock = DockStyle.Top
        TableLayoutPanel23.Height = 30
        TableLayoutPanel61.ColumnCount = 3
        TableLayoutPanel61.Dock = DockStyle.Top
        TableLayoutPanel61.Height = 30
        TableLayoutPanel17.ColumnCount = 3
        TableLayoutPanel17.Dock = DockStyle.Top
        TableLayoutPanel17.Height = 30
        TableLayoutPanel15.ColumnCount = 3
        TableLayoutPanel15.Dock = DockStyle.Top
        TableLayoutPanel15.Height = 30
        TableLayoutPanel19.ColumnCount = 3
        TableLayoutPanel19.Dock = DockStyle.Top
        TableLayoutPanel19.Height = 30
        TableLayoutPanel20.ColumnCount = 3
        TableLayoutPanel20.Dock = DockStyle.Top
        TableLayoutPanel20.Height = 30
        TableLayoutPanel26.ColumnCount = 3
        TableLayoutPanel26.Dock = DockStyle.Top
        TableLayoutPanel26.Height = 30
        TableLayoutPanel21.ColumnCount = 3
        TableLayoutPanel21.Dock = DockStyle.Top
        TableLayoutPanel21.Height = 30
        TableLayoutPanel22.ColumnCount = 3
        TableLayoutPanel22.Dock = DockStyle.Top
        TableLayoutPanel22.Height = 30
        TableLayoutPanel28.ColumnCount = 3
        TableLayoutPanel28.Dock = DockStyle.Top
        TableLayoutPanel28.Height = 30
        TableLayoutPanel29.ColumnCount = 3
        TableLayoutPanel29.Dock = DockStyle.Top
        TableLayoutPanel29.Height = 30
        TableLayoutPanel30.ColumnCount = 3
        TableLayoutPanel30.Dock = DockStyle.Top
        TableLayoutPanel30.Height = 30
        TableLayoutPanel31.ColumnCount = 2
        TableLayoutPanel31.Dock = DockStyle.Top
        TableLayoutPanel31.Height = 30
        TableLayoutPanel32.ColumnCount = 2
        TableLayoutPanel32.Dock = DockStyle.Top
        TableLayoutPanel32.Height = 30
        TableLayoutPanel33.ColumnCount = 3
        TableLayoutPanel33.Dock = DockStyle.Top
        TableLayoutPanel33.Height = 30
        TableLayoutPanel25.ColumnCount = 2
        TableLayoutPanel25.Dock = DockStyle.Top
        TableLayoutPanel25.Height = 30
        TableLayoutPanel27.ColumnCount = 2
        TableLayoutPanel27.Dock = DockStyle.Top
        TableLayoutPanel27.Height = 30
        TableLayoutPanel24.ColumnCount = 3
        TableLayoutPanel24.Dock = DockStyle.Top
        TableLayoutPanel24.Height = 30
        TableLayoutPanel35.ColumnCount = 3
        TableLayoutPanel35.Dock = DockStyle.Top
        TableLayoutPanel35.Height = 30
        TableLayoutPanel34.ColumnCount = 3
        TableLayoutPanel34.Dock = DockStyle.Top
        TableLayoutPanel34.Height = 30
        TableLayoutPanel38.ColumnCount = 3
        TableLayoutPanel38.Dock = DockStyle.Top
        TableLayoutPanel38.Height = 30
        TableLayoutPanel37.ColumnCount = 3
        TableLayoutPanel37.Dock = DockStyle.Top
        TableLayoutPanel37.Height = 30
        TableLayoutPanel36.ColumnCount = 3
        TableLayoutPanel36.Dock = DockStyle.Top
        TableLayoutPanel36.Height = 30
        TableLayoutPanel41.ColumnCount = 3
        TableLayoutPanel41.Dock = DockStyle.Top
        TableLayoutPanel41.Height = 30
        TableLayoutPanel40.ColumnCount = 2
        TableLayoutPanel40.Dock = DockStyle.Top
        TableLayoutPanel40.Height = 30
        TableLayoutPanel39.ColumnCount = 3
        TableLayoutPanel39.Dock = DockStyle.Top
        TableLayoutPanel39.Height = 30
        TableLayoutPanel42.ColumnCount = 3
        TableLayoutPanel42.Dock = DockStyle.Top
        TableLayoutPanel42.Height = 30
        TableLayoutPanel43.ColumnCount = 3
        TableLayoutPanel43.Dock = DockStyle.Top
        TableLayoutPanel43.Height = 30
        TableLayoutPanel44.ColumnCount = 3
        TableLayoutPanel44.Dock = DockStyle.Top
        TableLayoutPanel44.Height = 30
        TableLayoutPanel45.ColumnCount = 3
        TableLayoutPanel45.Dock = DockStyle.Top
        TableLayoutPanel45.Height = 30
        TableLayoutPanel46.ColumnCount = 3
        TableLayoutPanel46.Dock = DockStyle.Top
        TableLayoutPanel46.Height = 30
        TableLayoutPanel47.ColumnCount = 3
        TableLayoutPanel47.Dock = DockStyle.Top
        TableLayoutPanel47.Height = 30
        TableLayoutPanel48.ColumnCount = 3
        TableLayoutPanel48.Dock = DockStyle.Top
        TableLayoutPanel48.Height = 30
        TableLayoutPanel50.ColumnCount = 3
        TableLayoutPanel50.Dock = DockStyle.Top
        TableLayoutPanel50.Height = 30
        TableLayoutPanel49.ColumnCount = 1
        TableLayoutPanel49.Dock = DockStyle.Top
        TableLayoutPanel49.Height = 30
        TableLayoutPanel1.Controls.Add(Label2)
        TableLayoutPanel1.Controls.Add(Label1)
        TableLayoutPanel1.Controls.Add(ComboBox1)
        TableLayoutPanel2.Controls.Add(Label4)
        TableLayoutPanel2.Controls.Add(ComboBox2)
        TableLayoutPanel4.Controls.Add(Label5)
        TableLayoutPanel4.Controls.Add(Label6)
        TableLayoutPanel3.Controls.Add(Label3)
        TableLayoutPanel3.Controls.Add(ComboBox3)
        TableLayoutPanel3.Controls.Add(TextBox1)
        TableLayoutPanel5.Controls.Add(Label7)
        TableLayoutPanel5.Controls.Add(Label8)
        TableLayoutPanel5.Controls.Add(ComboBox4)
        TableLayoutPanel6.Controls.Add(Label9)
        TableLayoutPanel6.Controls.Add(Label10)
        TableLayoutPanel6.Controls.Add(TextBox2)
        TableLayoutPanel7.Controls.Add(Label11)
        TableLayoutPanel7.Controls.Add(Label12)
        TableLayoutPanel7.Controls.Add(TextBox100)
        TableLayoutPanel8.Controls.Add(Label13)
        TableLayoutPanel8.Controls.Add(Label14)
        TableLayoutPanel8.Controls.Add(TextBox200)
        TableLayoutPanel9.Controls.Add(Label15)
        TableLayoutPanel9.Controls.Add(Label16)
        TableLayoutPanel9.Controls.Add(TextBox300)
        TableLayoutPanel10.Controls.Add(Label17)
        TableLayoutPanel10.Controls.Add(Label18)
        TableLayoutPanel10.Controls.Add(ComboBox100)
        TableLayoutPanel16.Controls.Add(Label28)
        TableLayoutPanel16.Controls.Add(ComboBox5)
        TableLayoutPanel11.Controls.Add(Label19)
        TableLayoutPanel12.Controls.Add(Label21)
        TableLayoutPanel12.Controls.Add(ComboBox6)
        TableLayoutPanel12.Controls.Add(Label20)
        TableLayoutPanel12.Controls.Add(TextBox3)
        TableLayoutPanel14.Controls.Add(Label22)
        TableLayoutPanel14.Controls.Add(Label24)
        TableLayoutPanel14.Controls.Add(TextBox500)
        TableLayoutPanel13.Controls.Add(Label23)
        TableLayoutPanel13.Controls.Add(TextBox400)
        TableLayoutPanel18.Controls.Add(Label30)
        TableLayoutPanel18.Controls.Add(ComboBox7G)
        TableLayoutPanel51.Controls.Add(Label86)
        TableLayoutPanel51.Controls.Add(Label87)
        TableLayoutPanel51.Controls.Add(TextBox1200G)
        TableLayoutPanel52.Controls.Add(Label88)
        TableLayoutPanel52.Controls.Add(Label89)
        TableLayoutPanel52.Controls.Add(TextBoxd12)
        TableLayoutPanel53.Controls.Add(Label91)
        TableLayoutPanel53.Controls.Add(TextBoxd13)
        TableLayoutPanel53.Controls.Add(Label90)
        TableLayoutPanel54.Controls.Add(Label92)
        TableLayoutPanel54.Controls.Add(Label93)
        TableLayoutPanel54.Controls.Add(TextBox1300G)
        TableLayoutPanel55.Controls.Add(Label94)
        TableLayoutPanel55.Controls.Add(Label95)
        TableLayoutPanel55.Controls.Add(TextBoxd14)
        TableLayoutPanel57.Controls.Add(Label98)
        TableLayoutPanel57.Controls.Add(Label99)
        TableLayoutPanel57.Controls.Add(TextBoxd3)
        TableLayoutPanel56.Controls.Add(Label96)
        TableLayoutPanel56.Controls.Add(Label97)
        TableLayoutPanel56.Controls.Add(TextBoxd2)
        TableLayoutPanel58.Controls.Add(Label100)
        TableLayoutPanel58.Controls.Add(Label101)
        TableLayoutPanel58.Controls.Add(TextBox1400G)
        TableLayoutPanel59.Controls.Add(Label102)
        TableLayoutPanel59.Controls.Add(Label103)
        TableLayoutPanel59.Controls.Add(TextBox1500G)
        TableLayoutPanel60.Controls.Add(Label104)
        TableLayoutPanel60.Controls.Add(Label105)
        TableLayoutPanel60.Controls.Add(TextBox1600G)
        TableLayoutPanel23.Controls.Add(ComboBox1000)
        TableLayoutPanel23.Controls.Add(Label41)
        TableLayoutPanel23.Controls.Add(Button1)
        TableLayoutPanel61.Controls.Add(ComboBox1000G)
        TableLayoutPanel61.Controls.Add(Label106)
        TableLayoutPanel61.Controls.Add(Button2)
        TableLayoutPanel17.Controls.Add(Label27)
        TableLayoutPanel17.Controls.Add(Label29)
        TableLayoutPanel17.Controls.Add(TextBox700)
        TableLayoutPanel15.Controls.Add(Label25)
        TableLayoutPanel15.Controls.Add(Label26)
        TableLayoutPanel15.Controls.Add(TextBox600)
        TableLayoutPanel19.Controls.Add(Label32)
        TableLayoutPanel19.Controls.Add(Label33)
        TableLayoutPanel19.Controls.Add(TextBox900)
        TableLayoutPanel20.Controls.Add(Label34)
        TableLayoutPanel20.Controls.Add(Label35)
        TableLayoutPanel20.Controls.Add(TextBox1000)
        TableLayoutPanel26.Controls.Add(Label44)
        TableLayoutPanel26.Controls.Add(Label45)
        TableLayoutPanel26.Controls.Add(TextBoxd1)
        TableLayoutPanel21.Controls.Add(Label36)
        TableLayoutPanel21.Controls.Add(Label37)
        TableLayoutPanel21.Controls.Add(TextBoxd10)
        TableLayoutPanel22.Controls.Add(Label38)
        TableLayoutPanel22.Controls.Add(Label39)
        TableLayoutPanel22.Controls.Add(TextBoxd11)
        TableLayoutPanel28.Controls.Add(Label47)
        TableLayoutPanel28.Controls.Add(TextBox2G)
        TableLayoutPanel28.Controls.Add(Label9G)
        TableLayoutPanel29.Controls.Add(Label7G)
        TableLayoutPanel29.Controls.Add(Label50)
        TableLayoutPanel29.Controls.Add(ComboBox4G)
        TableLayoutPanel30.Controls.Add(Label5G)
        TableLayoutPanel30.Controls.Add(Label52)
        TableLayoutPanel30.Controls.Add(TextBox1G)
        TableLayoutPanel31.Controls.Add(Label53)
        TableLayoutPanel31.Controls.Add(ComboBox3G)
        TableLayoutPanel32.Controls.Add(Label54)
        TableLayoutPanel32.Controls.Add(ComboBox2G)
        TableLayoutPanel33.Controls.Add(Label2G)
        TableLayoutPanel33.Controls.Add(Label56)
        TableLayoutPanel33.Controls.Add(ComboBox1G)
        TableLayoutPanel25.Controls.Add(Label42)
        TableLayoutPanel25.Controls.Add(Label43)
        TableLayoutPanel27.Controls.Add(Label46)
        TableLayoutPanel27.Controls.Add(ComboBox5G)
        TableLayoutPanel24.Controls.Add(Label40)
        TableLayoutPanel24.Controls.Add(Label48)
        TableLayoutPanel24.Controls.Add(TextBox4G)
        TableLayoutPanel35.Controls.Add(Label55)
        TableLayoutPanel35.Controls.Add(Label57)
        TableLayoutPanel35.Controls.Add(ComboBox6G)
        TableLayoutPanel34.Controls.Add(Label49)
        TableLayoutPanel34.Controls.Add(Label51)
        TableLayoutPanel34.Controls.Add(TextBox5G)
        TableLayoutPanel38.Controls.Add(Label62)
        TableLayoutPanel38.Controls.Add(Label63)
        TableLayoutPanel38.Controls.Add(TextBox300G)
        TableLayoutPanel37.Controls.Add(Label60)
        TableLayoutPanel37.Controls.Add(Label61)
        TableLayoutPanel37.Controls.Add(TextBox200G)
        TableLayoutPanel36.Controls.Add(Label58)
        TableLayoutPanel36.Controls.Add(Label59)
        TableLayoutPanel36.Controls.Add(TextBox100G)
        TableLayoutPanel41.Controls.Add(Label67)
        TableLayoutPanel41.Controls.Add(Label68)
        TableLayoutPanel41.Controls.Add(TextBox500G)
        TableLayoutPanel40.Controls.Add(Label66)
        TableLayoutPanel40.Controls.Add(TextBox400G)
        TableLayoutPanel39.Controls.Add(Label64)
        TableLayoutPanel39.Controls.Add(Label65)
        TableLayoutPanel39.Controls.Add(ComboBox100G)
        TableLayoutPanel42.Controls.Add(Label69)
        TableLayoutPanel42.Controls.Add(Label70)
        TableLayoutPanel42.Controls.Add(TextBox600G)
        TableLayoutPanel43.Controls.Add(Label71)
        TableLayoutPanel43.Controls.Add(Label72)
        TableLayoutPanel43.Controls.Add(TextBox700G)
        TableLayoutPanel44.Controls.Add(Label73)
        TableLayoutPanel44.Controls.Add(Label74)
        TableLayoutPanel44.Controls.Add(TextBox800G)
        TableLayoutPanel45.Controls.Add(Label75)
        TableLayoutPanel45.Controls.Add(Label76)
        TableLayoutPanel45.Controls.Add(TextBox900G)
        TableLayoutPanel46.Controls.Add(Label77)
        TableLayoutPanel46.Controls.Add(Label78)
        TableLayoutPanel46.Controls.Add(TextBox1000G)
        TableLayoutPanel47.Controls.Add(Label79)
        TableLayoutPanel47.Controls.Add(Label80)
        TableLayoutPanel47.Controls.Add(ComboBox200G)
        TableLayoutPanel48.Controls.Add(Label81)
        TableLayoutPanel48.Controls.Add(Label82)
        TableLayoutPanel48.Controls.Add(TextBox1100G)
        TableLayoutPanel50.Controls.Add(Label84)
        TableLayoutPanel50.Controls.Add(Label85)
        TableLayoutPanel50.Controls.Add(TextBox6G)
        TableLayoutPanel49.Controls.Add(Label83)
        ToolStrip1.Items.AddRange({ToolStripLabel1})
        ToolStrip2.Items.AddRange({ToolStripLabel2})
        ToolStrip5.Items.AddRange({ToolStripComboBox1, ToolStripLabel3, ToolStripLabel7, ToolStripButton2, ToolStripButton10, ToolStripButton10G, ToolStripButton1})
        ToolStrip3.Items.AddRange({ToolStripLabel4, ToolStripButton1G})
        ToolStrip4.Items.AddRange({ToolStripLabel5, ToolStripComboBox1G, ToolStripLabel6})
        TabPage2.Controls.Add(TableLayoutPanel49)
        TabPage2.Controls.Add(TableLayoutPanel50)
        TabPage2.Controls.Add(TableLayoutPanel48)
        TabPage2.Controls.Add(TableLayoutPanel47)
        TabPage2.Controls.Add(TableLayoutPanel46)
        TabPage2.Controls.Add(TableLayoutPanel45)
        TabPage2.Controls.Add(TableLayoutPanel44)
        TabPage2.Controls.Add(TableLayoutPanel43)
        TabPage2.Controls.Add(TableLayoutPanel42)
        TabPage2.Controls.Add(TableLayoutPanel39)
        TabPage2.Controls.Add(TableLayoutPanel40)
        TabPage2.Controls.Add(TableLayoutPanel41)
        TabPage2.Controls.Add(TableLayoutPanel36)
        TabPage2.Controls.Add(TableLayoutPanel37)
        TabPage2.Controls.Add(TableLayoutPanel38)
        TabPage2.Controls.Add(TableLayoutPanel34)
        TabPage2.Controls.Add(TableLayoutPanel35)
        TabPage2.Controls.Add(TableLayoutPanel24)
        TabPage2.Controls.Add(TableLayoutPanel27)
        TabPage2.Controls.Add(TextBox3G)
        GroupBox5.Controls.Add(TableLayoutPanel25)
        GroupBox5.Dock = DockStyle.Top
        GroupBox5.AutoSize = True
        SplitContainer3.Panel2.Controls.Add(GroupBox5)
        SplitContainer3.Panel1.Controls.Add(ToolStrip4)
        SplitContainer3.Panel1.Controls.Add(ToolStrip3)
        GroupBox6.Controls.Add(TableLayoutPanel33)
        GroupBox6.Controls.Add(TableLayoutPanel32)
        GroupBox6.Controls.Add(TableLayoutPanel31)
        GroupBox6.Controls.Add(TableLayoutPanel30)
        GroupBox6.Controls.Add(TableLayoutPanel29)
        GroupBox6.Controls.Add(TableLayoutPanel28)
        GroupBox6.Dock = DockStyle.Top
        GroupBox6.AutoSize = True
        SplitContainer3.Panel1.Controls.Add(GroupBox6)
        SplitContainer3.Dock = DockStyle.Fill
        TabPage2.Controls.Add(SplitContainer3)
        GroupBox3.Controls.Add(TableLayoutPanel22)
        GroupBox3.Controls.Add(TableLayoutPanel21)
        GroupBox3.Dock = DockStyle.Top
        GroupBox3.AutoSize = True
        SplitContainer2.Panel2.Controls.Add(GroupBox3)
        GroupBox4.Controls.Add(TableLayoutPanel26)
        GroupBox4.Dock = DockStyle.Top
        GroupBox4.AutoSize = True
        SplitContainer2.Panel1.Controls.Add(GroupBox4)
        SplitContainer2.Dock = DockStyle.Fill
        TabPage2.Controls.Add(SplitContainer2)
        TabPage2.Controls.Add(TableLayoutPanel20)
        TabPage2.Controls.Add(TableLayoutPanel19)
        TabPage2.Controls.Add(TableLayoutPanel15)
        TabPage2.Controls.Add(TableLayoutPanel17)
        TabPage2.Controls.Add(TextBox800)
        TabPage2.Controls.Add(Label31)
        TabPage4.Controls.Add(ToolStrip5)
        TabControl1.Controls.Add(TabPage4)
        GroupBox7.Controls.Add(TableLayoutPanel61)
        GroupBox7.Controls.Add(TableLayoutPanel23)
        GroupBox7.Controls.Add(TableLayoutPanel60)
        GroupBox7.Controls.Add(TableLayoutPanel59)
        GroupBox7.Controls.Add(TableLayoutPanel58)
        GroupBox7.Controls.Add(TableLayoutPanel56)
        GroupBox7.Controls.Add(TableLayoutPanel57)
        GroupBox7.Dock = DockStyle.Top
        GroupBox7.AutoSize = True
        TabPage3.Controls.Add(GroupBox7)
        GroupBox2.Controls.Add(TableLayoutPanel55)
        GroupBox2.Controls.Add(TableLayoutPanel54)
        GroupBox2.Controls.Add(TableLayoutPanel53)
        GroupBox2.Controls.Add(TableLayoutPanel52)
        GroupBox2.Controls.Add(TableLayoutPanel51)
        GroupBox2.Controls.Add(TableLayoutPanel18)
        GroupBox2.Controls.Add(TableLayoutPanel13)
        GroupBox2.Controls.Add(TableLayoutPanel14)
        GroupBox2.Controls.Add(TableLayoutPanel12)
        GroupBox2.Controls.Add(TableLayoutPanel11)
        GroupBox2.Controls.Add(TableLayoutPanel16)
        GroupBox2.Dock = DockStyle.Top
        GroupBox2.AutoSize = True
        TabPage3.Controls.Add(GroupBox2)
        TabPage3.Controls.Add(TableLayoutPanel10)
        TabPage3.Controls.Add(TableLayoutPanel9)
        TabPage3.Controls.Add(TableLayoutPanel8)
        TabPage3.Controls.Add(TableLayoutPanel7)
        TabPage3.Controls.Add(TableLayoutPanel6)
        TabPage3.Controls.Add(TableLayoutPanel5)
        TabPage3.Controls.Add(TableLayoutPanel3)
        TabPage3.Controls.Add(TableLayoutPanel4)
        TabPage3.Controls.Add(TableLayoutPanel2)
        TabPage3.Controls.Add(TableLayoutPanel1)
        TabControl1.Controls.Add(TabPage3)
        SplitContainer1.Panel1.Controls.Add(ToolStrip2)
        GroupBox1.Dock = DockStyle.Top
        GroupBox1.AutoSize = True
        SplitContainer1.Panel1.Controls.Add(GroupBox1)
        SplitContainer1.Panel1.Controls.Add(ToolStrip1)
        SplitContainer1.Dock = DockStyle.Fill
        TabPage2.Controls.Add(SplitContainer1)
        TabControl1.Controls.Add(TabPage2)
        TabControl1.Controls.Add(TabPage1)
        TabControl1.Dock = DockStyle.Fill
        TabPage1.Text = "Труба"
        TabPage2.Text = "Труба ГНБ"
        ComboBox7G.Items.AddRange({"0,1", "0,3", "0,5", "0,6", "0,8", "1,0", "1,5"})
        ClientSize = New Size(900, 650)
        Controls.Add(TabControl1)
        Name = "Выбор_трубы"
        Text = "Выбор трубы"
    End Sub

    'результаты расчёта трубы ГНБ стираются при любом изменении исходных данных
    Sub CHISTKAG()
        TextBox1200G.Text = ""
        TextBox1300G.Text = ""
        TextBox1400G.Text = ""
        TextBox1500G.Text = ""
        TextBox1600G.Text = ""
        TextBox300G.Text = ""
        TextBox200G.Text = ""
        TextBox100G.Text = ""
        TextBox500G.Text = ""
        TextBox400G.Text = ""
        TextBox600G.Text = ""
        TextBox700G.Text = ""
        TextBox800G.Text = ""
        TextBox900G.Text = ""
        TextBox1000G.Text = ""
        TextBox1100G.Text = ""
    End Sub
End Class
