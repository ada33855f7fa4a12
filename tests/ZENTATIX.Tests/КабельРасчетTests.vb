Public Class КабельРасчетTests
    Implements IDisposable

    ' The catalogue rows added for a test leave with it.
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each r In Таблица().Select("Поле1 LIKE 'АПвПу2г 1x*'")
            r.Delete()
        Next
    End Sub

    Private Shared Function Таблица() As DataTable
        Return CType(ZENTATIX.My.MyProject.Forms.Первоначальная_База.DataGridView7.DataSource, DataView).Table
    End Function

    ' АПвПу2г 1x240/35-10 in the catalogue, picked by brand on the form.
    Private Shared Function Форма() As ZENTATIX.Кабель_Расчет
        Dim s = ZENTATIX.My.MyProject.Forms.Первоначальная
        s.MOZHNO10 = 1
        s.Show() : s.Hide()
        Dim t = Таблица()
        For Each q In {"50|8,0|0,641|28", "240|18,1|0,125|40"}
            Dim a = q.Split("|"c)
            If t.Select("Поле1 = 'АПвПу2г 1x" & a(0) & "/35-10'").Length > 0 Then Continue For
            Dim v = {"АПвПу2г 1x" & a(0) & "/35-10", "", "", "Завод", "10", a(0), "Алюминий", "многопроволочная", a(1), a(2), a(3), "90", "35", "Медь", "проволоки", "0,8", "0,5", "80", a(0), "", "4", "0,5", "0,5", "0,5", "0,2", "3,5", "3,5", "6", "250", "350", "0", "2400000", "2400000", "0,001", "2,5", "Нет", "", "1600"}
            Dim r = t.NewRow()
            For i = 0 To v.Length - 1 : r(i + 1) = v(i) : Next
            t.Rows.Add(r)
        Next
        Dim f = ZENTATIX.My.MyProject.Forms.Кабель_Расчет
        f.Show()
        f.FILTR()
        f.ToolStripComboBox3.SelectedItem = "Завод" : f.FILTR()
        f.ToolStripComboBox1.Text = "АПвПу2г 1x240/35-10 Завод"
        Return f
    End Function

    <Fact>
    Public Sub Cable10kVGivesHeatingAndShortCircuit()
        Dim f = Форма()
        Assert.Equal("10", f.DataGridView1.Item(1, 3).Value)
        Assert.Equal("240", f.DataGridView1.Item(1, 5).Value)
        Входные(f)
        f.TRAN = 1
        f.ToolStripButton2.PerformClick()
        Assert.Equal("300", f.TextBox100.Text)
        Assert.InRange(CDbl(f.TextBox101.Text), 300, 700)
        Assert.InRange(CDbl(f.TextBox102.Text), 15, 90)
        Assert.True(CDbl(f.TextBox104.Text) > 10 AndAlso CDbl(f.TextBox105.Text) > 1)
        f.TRAN = 0 : f.Hide()
    End Sub

    Private Shared Sub Входные(f As ZENTATIX.Кабель_Расчет)
        f.TextBox1.Text = "10" : f.TextBox4.Text = "300" : f.TextBox5.Text = "20000" : f.TextBox6.Text = "5000" : f.TextBox7.Text = "1" : f.TextBox8.Text = "1"
        f.ComboBox201.SelectedIndex = 1 : f.ComboBox202.SelectedIndex = 6 : f.ComboBox203.SelectedIndex = 1
        f.ComboBox211.Text = "Нет" : f.ComboBox212.Text = "Нет" : f.ComboBox216.Text = "Нет" : f.TextBox502.Text = "20"
        f.TextBox221.Text = "0,7" : f.TextBox501.Text = "15" : f.TextBox503.Text = "1,2" : f.TextBox504.Text = "1,2" : f.TextBox505.Text = "100"
        f.DataGridView10.Rows.Clear()
        f.DataGridView10.Rows.Add("1", "1000", "0", "0", "0", "0", "0", "0", "0")
    End Sub

    ' ПОДБОР passes over the 50 mm² cable (Iдоп below 300 A) and stops at 240 mm².
    <Fact>
    Public Sub SelectionPicksTheFirstCableThatCarriesTheLoad()
        Dim f = Форма()
        Входные(f)
        Assert.Equal("АПвПу2г 1x240/35-10 Завод", f.PODBOR())
        Assert.Equal("240", f.DataGridView1.Item(1, 5).Value)
        f.TextBox4.Text = "5000"
        Assert.Equal("", f.PODBOR())
        f.Hide()
    End Sub

    ' The voltage filter keeps only the catalogue rows of that voltage.
    <Fact>
    Public Sub VoltageFilterLeavesOtherCablesOut()
        Dim f = Форма()
        f.ToolStripComboBox2.Text = "110"
        f.FILTR()
        Assert.DoesNotContain("АПвПу2г 1x240/35-10 Завод", f.ToolStripComboBox1.Items.Cast(Of String))
        f.ToolStripComboBox2.Text = "10"
        f.FILTR()
        Assert.Contains("АПвПу2г 1x240/35-10 Завод", f.ToolStripComboBox1.Items.Cast(Of String))
        f.Hide()
    End Sub

    ' A saved calculation loads back into the fields and tables; the PDF keeps its Cyrillic text.
    <Fact>
    Public Sub SaveLoadAndPdf()
        Dim f = Форма()
        Входные(f)
        Dim j = IO.Path.GetTempFileName(), p = IO.Path.GetTempFileName()
        f.SOHRANIT(j)
        f.TextBox4.Text = "1" : f.DataGridView10.Rows.Clear() : f.DataGridView1.Item(1, 5).Value = ""
        f.ZAGRUZIT(j)
        Assert.Equal("300", f.TextBox4.Text)
        Assert.Equal("1000", f.DataGridView10.Item(1, 0).Value)
        Assert.Equal("240", f.DataGridView1.Item(1, 5).Value)
        f.PDF(p)
        Assert.Contains("РАСЧЕТ кабеля: АПвПу2г 1x240/35-10 Завод", ТекстPdf(p))
        f.Hide()
    End Sub

    ' The trench window hands the other lines of the trench to the neighbour table.
    <Fact>
    Public Sub TrenchLinesBecomeNeighbours()
        Dim f = Форма()
        Dim t = ZENTATIX.My.MyProject.Forms.Кабель_Расчёт_траншеи
        t.Show()
        f.TextBox112.Text = "30" : f.TextBox221.Text = "0,7"
        t.ToolStripButton1.PerformClick()
        f.TextBox112.Text = "25"
        t.ToolStripButton1.PerformClick()
        t.DataGridView1.Item(2, 1).Value = "0,5"
        t.DataGridView1.CurrentCell = t.DataGridView1.Item(0, 0)
        t.ToolStripButton3.PerformClick()
        Assert.Equal(1, f.DataGridView20.RowCount - If(f.DataGridView20.AllowUserToAddRows, 1, 0))
        Assert.Equal("25" & Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator & "00", f.DataGridView20.Item(1, 0).Value)
        t.Hide() : f.Hide()
    End Sub

    ' Route rows read from the drawing are chained end to start.
    <Fact>
    Public Sub RouteRowsAreChained()
        Dim f = Форма()
        Dim g = f.DataGridView2
        g.Rows.Clear()
        For Each k In {2, 0, 1}
            Dim i = g.Rows.Add()
            g.Item(2, i).Value = "т" & k
            g.Item(12, i).Value = New Double() {k * 10, 0}
            g.Item(13, i).Value = New Double() {k * 10 + 10, 0}
        Next
        f.SORTIROVCA()
        Assert.Equal({"т0", "т1", "т2"}, (From r As DataGridViewRow In g.Rows Where Not r.IsNewRow Select CStr(r.Cells(2).Value)).ToArray())
        f.Hide()
    End Sub
    ' Brings Button2's tab to the front and clicks it, so the window reads the lines of the drawing.
    Private Shared Sub ПрочитатьЧертёж(f As ZENTATIX.Кабель_Расчет)
        Dim p As Control = f.Button2
        Do While p IsNot Nothing
            If TypeOf p Is TabPage Then CType(p.Parent, TabControl).SelectedTab = p
            p = p.Parent
        Loop
        f.Button2.PerformClick()
    End Sub

    ' Line КЛ1 in the drawing (spans of 100 and 200 m and its end point) gives the section lengths.
    <Fact>
    Public Sub RouteLengthsFromTheDrawing()
        КабельРедакторTests.Трасса(New List(Of String), "Кабельная линия")
        Dim f = Форма()
        ПрочитатьЧертёж(f)
        Assert.Contains("КЛ1", f.ComboBox6.Items.Cast(Of String))
        f.ComboBox6.Text = "КЛ1"
        Assert.Equal(3, f.DataGridView2.RowCount)
        f.RadioButton1.Checked = True
        Dim ответ = Threading.Tasks.Task.Run(Sub() Да())
        f.Button1.PerformClick()
        Assert.Equal("1 - 3", f.DataGridView10.Item(0, 0).Value)
        Assert.Equal(Format(300, "0.0"), f.DataGridView10.Item(1, 0).Value)
        Environment.SetEnvironmentVariable("ZENTATIX_CAD_DRAWING", Nothing)
        f.Hide()
    End Sub

    ' A pipe on line КЛ1 laid against the cable (inserted at 60 m, 20 m long, turned by π) is listed in the first
    ' span from its near end, 40 m.
    <Fact>
    Public Sub PipeLaidBackwardsIsListedFromItsNearEnd()
        Dim d = КабельРедакторTests.Трасса(New List(Of String), "Кабельная линия")
        Dim т = d.ModelSpace.InsertBlock(New Double() {60, 0, 0}, "Труба", 1, 1, 1, 0)
        т.Layer = "КЛ1"
        т.GetDynamicBlockProperties()(0).Value = 20.0
        т.GetDynamicBlockProperties()(1).Value = Math.PI
        Dim f = Форма()
        ПрочитатьЧертёж(f)
        f.ComboBox6.Text = "КЛ1"
        Dim r = f.DataGridView2.Rows.Cast(Of DataGridViewRow).Single(Function(x) CStr(x.Cells(2).Value) = "1")
        Assert.Equal("40^20,00", r.Cells(27).ToolTipText)
        Environment.SetEnvironmentVariable("ZENTATIX_CAD_DRAWING", Nothing)
        f.Hide()
    End Sub

    ' A label's text before '#' (the cable's attribute 5, the joint's attribute 20 as «before^after») stays in the Tag of
    ' columns 24/25 beside the pipe lists in their Values, in the line's and in the selection's reader.
    <Fact>
    Public Sub LabelPrefixesStayBesideThePipeLists()
        Dim h As New List(Of String)
        Dim d = КабельРедакторTests.Трасса(h, "Муфта")
        d.HandleToObject(h(0)).GetAttributes()(5).TextString = "А1#Ц1"
        d.HandleToObject(h(1)).GetAttributes()(20).TextString = "Б2^В3#Ц1"
        Dim f = Форма()
        ПрочитатьЧертёж(f)
        Dim g = f.DataGridView2
        f.MASSIVtab1("КЛ1")
        Assert.Equal({"А1", "Б2", "В3"}, {CStr(g.Item(24, 0).Tag), CStr(g.Item(24, 1).Tag), CStr(g.Item(25, 1).Tag)})
        f.MASSIVVIBtab("КЛ1", h.Select(Function(x) d.HandleToObject(x)).ToList())
        Assert.Equal({"А1", "Б2", "В3"}, {CStr(g.Item(24, 0).Tag), CStr(g.Item(24, 1).Tag), CStr(g.Item(25, 1).Tag)})
        Environment.SetEnvironmentVariable("ZENTATIX_CAD_DRAWING", Nothing)
        f.Hide()
    End Sub

    ' The first page's text: the glyph codes of its strings read through the font's ToUnicode table.
    Private Shared Function ТекстPdf(p As String) As String
        Dim r As New iTextSharp.text.pdf.PdfReader(p)
        Dim шрифты = r.GetPageN(1).GetAsDict(iTextSharp.text.pdf.PdfName.Resources).GetAsDict(iTextSharp.text.pdf.PdfName.Font)
        Dim шрифт = шрифты.GetAsDict(шрифты.Keys.Cast(Of iTextSharp.text.pdf.PdfName).First())
        Dim cmap = Text.Encoding.ASCII.GetString(iTextSharp.text.pdf.PdfReader.GetStreamBytes(CType(iTextSharp.text.pdf.PdfReader.GetPdfObject(шрифт.Get(iTextSharp.text.pdf.PdfName.Tounicode)), iTextSharp.text.pdf.PrStream)))
        Dim коды = Text.RegularExpressions.Regex.Matches(cmap, "<(\w{4})>\s*<\w{4}>\s*<(\w{4})>").Cast(Of Text.RegularExpressions.Match).ToDictionary(Function(m) Convert.ToInt32(m.Groups(1).Value, 16), Function(m) ChrW(Convert.ToInt32(m.Groups(2).Value, 16)))
        Dim t As New iTextSharp.text.pdf.PrTokeniser(r.GetPageContent(1)), s As New Text.StringBuilder
        Do While t.NextToken()
            If t.TokenType <> iTextSharp.text.pdf.PrTokeniser.TK_STRING Then Continue Do
            For i = 0 To t.StringValue.Length - 2 Step 2
                s.Append(коды(AscW(t.StringValue(i)) * 256 + AscW(t.StringValue(i + 1))))
            Next
            s.AppendLine()
        Loop
        Return s.ToString()
    End Function

    ' Clicks Yes in the program's question box, as the user would.
    Private Shared Sub Да()
        For k = 1 To 100
            Threading.Thread.Sleep(300)
            Dim psi As New ProcessStartInfo("xdotool", "search --onlyvisible --name ^Yes$ mousemove --window %1 5 5 click 1") With {.UseShellExecute = False}
            Using p = Process.Start(psi)
                p.WaitForExit()
                If p.ExitCode = 0 Then Exit Sub
            End Using
        Next
    End Sub
    ' One circuit (the designer's default, no spacing between circuits) in pipes laid as a triangle at a distance gives a current.
    <Fact>
    Public Sub OneCircuitInSpacedPipesGivesACurrent()
        Dim f = Форма()
        Входные(f)
        f.ComboBox202.SelectedIndex = 11
        f.TextBox204.Text = "160" : f.TextBox205.Text = "9" : f.TextBox207.Text = "400"
        f.TRAN = 1
        f.ToolStripButton2.PerformClick()
        f.TRAN = 0 : f.Hide()
        Assert.InRange(CDbl(f.TextBox101.Text), 100, 1000)
    End Sub
    ' The catalogue's copper screen («Медь») carries more short-circuit current than an aluminium one of the same section.
    <Fact>
    Public Sub CopperScreenCarriesMoreShortCircuitCurrent()
        Dim f = Форма()
        Входные(f)
        f.TRAN = 1
        f.ToolStripButton2.PerformClick()
        Dim медь = CDbl(f.TextBox105.Text)
        f.DataGridView1.Item(1, 13).Value = "Алюминий"
        f.ToolStripButton2.PerformClick()
        f.TRAN = 0 : f.Hide()
        Assert.InRange(медь / CDbl(f.TextBox105.Text), 1.3, 2)
    End Sub
    ' RASCHET with the cable's conductor resistance cell (row 9) left blank reports the error, not silence.
    <Fact>
    Public Sub BlankCableCellInRaschetIsReported()
        Dim f = Форма()
        Входные(f)
        f.DataGridView1.Item(1, 9).Value = ""
        Dim seen As New List(Of String), w = МеханикаTests.Закрывать(seen)
        f.RASCHET()
        w.Stop() : f.Hide()
        Assert.Equal({"Ошибка: Заполните параметры для расчёта!!!"}, seen)
    End Sub
End Class
