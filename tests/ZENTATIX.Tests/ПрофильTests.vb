Imports System.IO

Public Class ПрофильTests

    Private Shared Function Dwg(ParamArray lines As String()) As Object
        Dim p = Path.Combine(Path.GetTempPath(), "prof" & Guid.NewGuid().ToString("N") & ".dwg")
        File.WriteAllLines(p, {"ZENTATIX-CAD 1"}.Concat(lines.Select(Function(l) l.Replace("|", vbTab))))
        Return CreateObject("AutoCAD.Application").Documents.Open(p)
    End Function

    Private Shared answered As Integer

    ' Answers Yes/OK to each message box as it comes up (the timer ticks inside its modal loop).
    Private Shared Function AnswerYes() As Timer
        Dim t As New Timer() With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each m As Form In Application.OpenForms
                                   If m.GetType().Name.Contains("MessageBox") Then answered += 1 : m.DialogResult = DialogResult.Yes : Exit For
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    ' ПрофильГНБ_корректировка run on the drawing: vertical and horizontal scales, the shift and, where given, the well
    ' diameter box ticked with that diameter; each message answered Yes, then the form closed.
    Private Shared Sub Скорректировать(d As Object, vertical As String, horizontal As String, shift As String, Optional diameter As String = Nothing)
        Dim f = ZENTATIX.My.MyProject.Forms.ПрофильГНБ_корректировка
        f.Activdoc0 = d
        f.ComboBox1.Text = vertical : f.ComboBox2.Text = horizontal : f.TextBox5.Text = shift : f.TextBox6.Text = "Ш1"
        f.CheckBox1.Checked = diameter IsNot Nothing : f.TextBox1.Text = diameter
        f.Show()
        Dim t = AnswerYes()
        f.Button9.PerformClick()
        t.Stop()
        If Not f.IsDisposed Then f.Close()
    End Sub

    ' A ground line of three points in a 1:100 / 1:100 profile: the horizontal scale set to 1:200
    ' halves its X and the drawing keeps the new scale.
    <Fact>
    Public Sub CorrectingTheScaleRedrawsTheProfile()
        Dim d = Dwg("CUSTOM|Масштаб вертикальный|100", "CUSTOM|Масштаб горизонтальный|100", "CUSTOM|Шифр проекта|Ш1", "CUSTOM|Точка отсчета|100.00",
                    "ENT|M|AcDbLine|StartPoint=[10,20,0]|EndPoint=[20,30,0]", "ENT|M|AcDbLine|StartPoint=[20,30,0]|EndPoint=[40,25,0]")
        Скорректировать(d, "1:100", "1:200", "0")
        Assert.Equal(New Double() {5, 20, 0}, d.ModelSpace.Item(0).StartPoint)
        Assert.Equal(New Double() {20, 25, 0}, d.ModelSpace.Item(1).EndPoint)
        Dim v As Object = Nothing
        d.SummaryInfo.GetCustomByKey("Масштаб горизонтальный", v)
        Assert.Equal("200", v)
    End Sub

    ' The vertical scale 1:100 set to 1:200, the horizontal kept: the Y of a line, a well and the drilling rig is
    ' halved and their X kept, and the scale ellipse (a circle at (30, 10)) is drawn again centred at y 5, twice as wide as high.
    <Fact>
    Public Sub CorrectingTheVerticalScaleRedrawsTheProfile()
        Dim d = Dwg({"CUSTOM|Масштаб вертикальный|100", "CUSTOM|Масштаб горизонтальный|100", "CUSTOM|Шифр проекта|Ш1", "CUSTOM|Точка отсчета|100.00",
                    "ENT|M|AcDbLine|StartPoint=[10,20,0]|EndPoint=[20,30,0]", "ENT|M|AcDbBlockReference|Name=Скважина ГНБ|EffectiveName=Скважина ГНБ|InsertionPoint=[40,20,0]"}.Concat(
                    Enumerable.Range(0, 22).Select(Function(i) "DYN|p" & i & "|#" & If(i = 2, 10, 0))).Concat(
                    {"ENT|M|AcDbBlockReference|Name=Машина ГНБ|EffectiveName=Машина ГНБ|InsertionPoint=[15,20,0]"}).Concat(Enumerable.Range(0, 36).Select(Function(i) "DYN|m" & i & "|#0")).Concat({"ENT|M|AcDbEllipse|Center=[30,10,0]|MajorAxis=[0,1,0]|RadiusRatio=#1"}).ToArray())
        Скорректировать(d, "1:200", "1:100", "0")
        Assert.Equal(New Double() {10, 10, 0}, d.ModelSpace.Item(0).StartPoint)
        Assert.Equal(New Double() {40, 10, 0}, d.ModelSpace.Item(1).InsertionPoint)
        Assert.Equal(New Double() {15, 10, 0}, d.ModelSpace.Item(2).InsertionPoint)
        Assert.Equal(4, d.ModelSpace.Count)
        Dim el = d.ModelSpace.Item(3)
        Assert.Equal("AcDbEllipse", el.ObjectName)
        Assert.Equal(New Double() {30, 5, 2, 0, 0.5}, New Double() {el.Center(0), el.Center(1), el.MajorAxis(0), el.MajorAxis(1), el.RadiusRatio})
    End Sub

    ' A correction that stops leaves the drawing as it was (line, ellipse, scale and reference point): the
    ' profile lowered below the scale (shift -50 under a line at 20), a shift that is no number, and the
    ' well diameter box ticked with no diameter.
    <Fact>
    Public Sub StoppedCorrectionLeavesTheDrawing()
        For Each c As String() In {New String() {"-50", Nothing}, New String() {"abc", Nothing}, New String() {"0", ""}}
            Dim d = Dwg("CUSTOM|Масштаб вертикальный|100", "CUSTOM|Масштаб горизонтальный|100", "CUSTOM|Шифр проекта|Ш1", "CUSTOM|Точка отсчета|100.00",
                        "ENT|M|AcDbLine|StartPoint=[10,20,0]|EndPoint=[20,30,0]", "ENT|M|AcDbEllipse|Center=[30,10,0]|MajorAxis=[0,1,0]|RadiusRatio=#1")
            Скорректировать(d, "1:100", "1:200", c(0), c(1))
            Assert.Equal(New Double() {10, 20, 0}, d.ModelSpace.Item(0).StartPoint)
            Assert.Equal(2, d.ModelSpace.Count)
            Assert.Equal(New Double() {30, 10, 0}, d.ModelSpace.Item(1).Center)
            Dim v As Object = Nothing, o As Object = Nothing
            d.SummaryInfo.GetCustomByKey("Масштаб горизонтальный", v)
            d.SummaryInfo.GetCustomByKey("Точка отсчета", o)
            Assert.Equal({"100", "100.00"}, {v, o})
        Next
    End Sub

    ' With a crossing bound (a ГНБ block 50 long at 0 rad from (100, 200)), СОЗДАТЬ fills the
    ' entry/exit table of Профиль_земля and shows it.
    <Fact>
    Public Sub CreateWithABoundCrossingFillsTheGroundTable()
        Dim d = Dwg("BLOCK|ГНБ", "DYNDEF|p0|#0", "DYNDEF|p1|#0", "DYNDEF|p2|#0", "DYNDEF|p3|#0", "DYNDEF|Длина|#50", "DYNDEF|Угол|#0", "ENDBLOCK",
                    "ENT|M|AcDbBlockReference|Handle=1F0|Name=ГНБ|EffectiveName=ГНБ|InsertionPoint=[100,200,0]",
                    "DYN|p0|#0", "DYN|p1|#0", "DYN|p2|#0", "DYN|p3|#0", "DYN|Длина|#50", "DYN|Угол|#0")
        Dim f = ZENTATIX.My.MyProject.Forms.ПрофильГНБ_корректировка
        f.Activdoc0 = d : f.GNBHandle = "1F0"
        f.TextBox2.Text = "1" : f.TextBox3.Text = "2" : f.TextBox4.Text = "120" : f.TextBox7.Text = "118" : f.TextBox8.Text = "50"
        f.Show()
        f.Button1.PerformClick()
        Dim g = ZENTATIX.My.MyProject.Forms.Профиль_земля.DataGridView3
        Assert.True(ZENTATIX.My.MyProject.Forms.Профиль_земля.Visible)
        Assert.Equal(3, g.ColumnCount)
        Assert.Equal("ЗП", g(1, 0).Value)
        Assert.Equal("120", g(1, 2).Value)
        Assert.Equal("118", g(2, 2).Value)
        Assert.Equal(150.0, g(2, 1).Tag)
        ZENTATIX.My.MyProject.Forms.Профиль_земля.Close()
        f.Close()
    End Sub

    ' Without the points' numbers the table is not made.
    <Fact>
    Public Sub CreateWithoutPointNumbersStops()
        Dim f = ZENTATIX.My.MyProject.Forms.ПрофильГНБ_корректировка
        f.GNBHandle = "1F0" : f.TextBox2.Text = "" : f.TextBox3.Text = ""
        f.Show()
        Dim t = AnswerYes()
        f.Button1.PerformClick()
        t.Stop()
        Assert.False(ZENTATIX.My.MyProject.Forms.Профиль_земля.Visible)
        f.Close()
    End Sub

    ' A pipe from x 100 to 200 (its line at height 10) crossed by a gas main at x 100, height 40:
    ' the clearance table lists it (40 - 10 - pipe 0.5); a crossing beyond the pipe and a hidden
    ' one are left out.
    <Fact>
    Public Sub CrossedUtilitiesAreListedWithTheirClearance()
        Dim dyn = Enumerable.Range(0, 21).Select(Function(i) "DYNDEF|d" & i & "|#0").ToList()
        Dim v = {"#100", "#0", "#200", "#0", "#0", "#0", "#0", "#0", "5). С трубой", "#0", "#0", "#0", "#0", "#0", "#0", "#0", "#0.5", "#0", "#0", "#0", "#0.1"}
        Dim lines As New List(Of String) From {"INFO|Subject|Профиль трассы", "CUSTOM|Масштаб вертикальный|50", "CUSTOM|Масштаб горизонтальный|500", "CUSTOM|Точка отсчета|0", "BLOCK|Кабель"}
        lines.AddRange(dyn) : lines.Add("ENDBLOCK")
        lines.AddRange({"BLOCK|Коммуникация", "ATTDEF|a0|", "ATTDEF|a1|", "DYNDEF|h|#0", "ENDBLOCK", "ENT|M|AcDbBlockReference|Handle=200|Name=Кабель|EffectiveName=Кабель|InsertionPoint=[0,10,0]"})
        lines.AddRange(v.Select(Function(x, i) "DYN|d" & i & "|" & x))
        For Each c In {"100|True|Газ", "300|True|Вода", "150|False|Связь"}
            Dim k = c.Split("|"c)
            lines.AddRange({"ENT|M|AcDbBlockReference|Name=Коммуникация|EffectiveName=Коммуникация|Visible=?" & k(1) & "|InsertionPoint=[" & k(0) & ",40,0]", "ATT|TagString=a0|TextString=" & k(2), "ATT|TagString=a1|TextString=1", "DYN|h|#40"})
        Next
        Dwg(lines.ToArray())
        Dim picks = Path.GetTempFileName()
        File.WriteAllLines(picks, {"200"})
        Environment.SetEnvironmentVariable("ZENTATIX_CAD_PICKS", picks)
        Dim f = ZENTATIX.My.MyProject.Forms.Профиль_Редактирование
        f.Show()
        f.ToolStripButton28.PerformClick()
        Dim g = ZENTATIX.My.MyProject.Forms.Профиль_Габарит.DataGridView1
        Assert.Equal(1, g.RowCount)
        Assert.Equal("Газ", g(0, 0).Value)
        Assert.Equal(100.0, g(3, 0).Value)
        Assert.Equal(Format(29.5, "0.00"), g(1, 0).Value)
        ZENTATIX.My.MyProject.Forms.Профиль_Габарит.Close()
        f.Close()
    End Sub

    ' A pipe from x 100 to 200 under a red ground line at 20, no crossings: with a recommended
    ' depth of 2 (scale 1:50) both pipe ends are laid at 20 - 2.
    <Fact>
    Public Sub PipeIsLaidAtTheRecommendedDepth()
        Dim p = ПроложитьТрубу({}, {"ENT|M|AcDbLine|Layer=Профиль_Красные отметки|StartPoint=[0,20,0]|EndPoint=[300,20,0]"})
        Assert.Equal(18.0, p(1).Value)
        Assert.Equal(18.0, p(3).Value)
    End Sub

    ' The same pipe with no ground line over it: the command stops with a message and the pipe stays where it was.
    <Fact>
    Public Sub PipeWithoutGroundLineStaysPut()
        Dim p = ПроложитьТрубу({}, {})
        Assert.Equal(-5.0, CDbl(p(1).Value))
        Assert.Equal(1, answered)
    End Sub

    ' The same pipe with a gas pipe just above its line (bottom 18.2, top 18.7, gap 0.5, pipe casing 0.1): the pipe
    ' goes under it, 0.5 below its bottom (line at 18.2 - 0.5 - 0.1), not into it.
    <Fact>
    Public Sub PipeUnderAUtilityKeepsTheGap()
        Dim defs As New List(Of String) From {"BLOCK|Коммуникация", "ATTDEF|a0|", "ATTDEF|a1|"}
        defs.AddRange(Enumerable.Range(0, 9).Select(Function(i) "DYNDEF|k" & i & "|#0")) : defs.Add("ENDBLOCK")
        Dim p = ПроложитьТрубу(defs.ToArray(), {"ENT|M|AcDbLine|Layer=Профиль_Красные отметки|StartPoint=[0,20,0]|EndPoint=[300,20,0]",
            "ENT|M|AcDbBlockReference|Name=Коммуникация|EffectiveName=Коммуникация|InsertionPoint=[150,18.2,0]", "ATT|TagString=a0|TextString=Газ", "ATT|TagString=a1|TextString=0,5",
            "DYN|k0|#18.2", "DYN|k1|#0", "DYN|k2|#0.5", "DYN|k3|#0", "DYN|k4|#0", "DYN|k5|#0", "DYN|k6|#0", "DYN|k7|#0", "DYN|k8|1) Труба"})
        Assert.Equal(17.6, CDbl(p(1).Value), 6)
    End Sub

    ' Lays a pipe from x 100 to 200 (its line at -5) at a recommended depth of 2 (scale 1:50), in a drawing with the further
    ' block definitions defs and, after the pipe, the entities ents; gives the pipe's dynamic properties.
    Private Function ПроложитьТрубу(defs As String(), ents As String()) As Object
        Dim v = Enumerable.Repeat("#0", 30).ToArray()
        v(0) = "#100" : v(1) = "#-5" : v(2) = "#200" : v(3) = "#-5" : v(8) = "5). С трубой" : v(20) = "#0.1"
        Dim lines As New List(Of String) From {"INFO|Subject|Профиль трассы", "CUSTOM|Масштаб вертикальный|50", "CUSTOM|Масштаб горизонтальный|500", "CUSTOM|Точка отсчета|0", "BLOCK|Кабель"}
        lines.AddRange(v.Select(Function(x, i) "DYNDEF|d" & i & "|#0")) : lines.Add("ENDBLOCK")
        lines.AddRange(defs)
        lines.Add("ENT|M|AcDbBlockReference|Handle=200|Name=Кабель|EffectiveName=Кабель|InsertionPoint=[0,0,0]")
        lines.AddRange(v.Select(Function(x, i) "DYN|d" & i & "|" & x))
        lines.AddRange(ents)
        Dim d = Dwg(lines.ToArray())
        Dim picks = Path.GetTempFileName()
        File.WriteAllLines(picks, {"200"})
        Environment.SetEnvironmentVariable("ZENTATIX_CAD_PICKS", picks)
        Dim f = ZENTATIX.My.MyProject.Forms.Профиль_Редактирование
        f.TextBox1.Text = "1" : f.TextBox2.Text = "3" : f.TextBoxS.Text = "2"
        f.Show()
        answered = 0
        Dim t = AnswerYes()
        f.ToolStripButton20.PerformClick()
        t.Stop()
        f.Close()
        Return d.HandleToObject("200").GetDynamicBlockProperties
    End Function

    ' Without the allowed depth range nothing is laid.
    <Fact>
    Public Sub NoDepthRangeNoChange()
        Dim f = ZENTATIX.My.MyProject.Forms.Профиль_Редактирование
        f.TextBox1.Text = "" : f.TextBox2.Text = "3" : f.TextBoxS.Text = "2"
        f.Show()
        answered = 0
        Dim t = AnswerYes()
        f.ToolStripButton20.PerformClick()
        t.Stop()
        Assert.Equal(1, answered)
        f.Close()
    End Sub
End Class
