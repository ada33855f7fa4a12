Imports System.IO

Public Class Form1Tests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("ZENTATIX_CAD_DRAWING", Nothing) : Environment.SetEnvironmentVariable("ZENTATIX_CAD_PICKS", Nothing)
    End Sub

    ' A new drawing, the picks script and Form1 set for project "ВЛ 0,4 кВ", pole П10-1, wire СИП-2 3х50, line ВЛ-1.
    Private Shared Function Setup(ParamArray picks() As String) As ZENTATIX.Form1
        Dim d = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Environment.SetEnvironmentVariable("ZENTATIX_CAD_DRAWING", d & ".dwg")
        File.WriteAllLines(d & ".txt", picks) : Environment.SetEnvironmentVariable("ZENTATIX_CAD_PICKS", d & ".txt")
        Dim f = ZENTATIX.My.MyProject.Forms.Form1
        f.ComboBox1.Items.Clear() : f.ComboBox1.Items.Add("ВЛ 0,4 кВ") : f.ComboBox1.SelectedIndex = 0
        f.МаркаОпоры.Items.Add("П10-1") : f.МаркаОпоры.SelectedIndex = 0
        f.TextBox1.Text = "ВЛ-1" : f.ComboBox7.SelectedIndex = 0
        f.DataGridView2.Rows.Clear() : f.DataGridView2.Rows.Add("СИП-2 3х50", "1")
        Return f
    End Function

    Private Shared Function Poles() As List(Of Object)
        Return CType(CreateObject("AutoCAD.Application").ActiveDocument.ModelSpace, IEnumerable).Cast(Of Object).Where(Function(o) o.EffectiveName = "Блок_Опора_Нилед").ToList()
    End Function

    ' Three picked points give three poles on the line's layer, numbered, each with its span to the next.
    <Fact>
    Public Sub LineOfPolesFromPickedPoints()
        Setup("0,0", "30,40", "60,40").POSTROENIE(False)
        Dim p = Poles()
        Assert.Equal(3, p.Count)
        Assert.Equal({"1\PП10-1", "2\PП10-1", "3\PП10-1"}, p.Select(Function(o) CStr(o.GetAttributes()(1).TextString)))
        Assert.All(p, Sub(o) Assert.Equal("ВЛ-1", o.Layer))
        Assert.Equal("СИП-2 3х50", p(0).GetAttributes()(0).TextString)
        Assert.Equal({50.0, 30.0, 0.0}, p.Select(Function(o) CDbl(o.GetDynamicBlockProperties()(0).Value)))
    End Sub

    ' L=40 m (Длина_пролёта) on a 100 m leg: equal spans within it, spans of it with the rest last; «строго» refuses it.
    <Theory>
    <InlineData(2, "33,3 33,3 33,3")>
    <InlineData(3, "40,0 40,0 20,0")>
    <InlineData(1, "")>
    Public Sub SpanLimits(mode As Integer, spans As String)
        Dim f = Setup("0,0", "60,80")
        f.ToolStripButton13.PerformClick()
        ZENTATIX.My.MyProject.Forms.Длина_пролёта.TextBox14.Text = "40" : ZENTATIX.My.MyProject.Forms.Длина_пролёта.Button1.PerformClick()
        f.ComboBox14.SelectedIndex = 3 : f.ComboBox7.SelectedIndex = mode
        If mode = 1 Then Answer("OK", 1)
        f.ToolStripButton4.PerformClick()
        Dim p = Poles()
        Assert.Equal(spans, String.Join(" ", p.Take(p.Count - 1).Select(Function(o) Format(o.GetDynamicBlockProperties()(0).Value, "0.0"))))
    End Sub

    ' Continuing the line: the last pole's span reaches the first new pole; numbers go on.
    <Fact>
    Public Sub ContinuedLineJoinsTheLastPole()
        Dim f = Setup("0,0", "0,20")
        f.POSTROENIE(False)
        File.WriteAllLines(Environment.GetEnvironmentVariable("ZENTATIX_CAD_PICKS"), {"0,50"})
        File.SetLastWriteTimeUtc(Environment.GetEnvironmentVariable("ZENTATIX_CAD_PICKS"), Date.UtcNow.AddMinutes(1))
        f.POSTROENIE(True)
        Dim p = Poles()
        Assert.Equal(3, p.Count)
        Assert.Equal(30.0, CDbl(p(1).GetDynamicBlockProperties()(0).Value), 6)
        Assert.Equal("3\PП10-1", p(2).GetAttributes()(1).TextString)
    End Sub

    ' The statement of poles has one row a pole after the header.
    <Fact>
    Public Sub StatementOfPolesOneRowAPole()
        Dim f = Setup("0,0", "30,40", "60,40")
        f.POSTROENIE(False)
        Dim doc = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ".docx")
        f.VEDOMOSTOPOR(doc)
        Dim t = CreateObject("Word.Application").Documents.Open(doc).Tables(1)
        Assert.Equal(4, t.Rows.Count)
        Assert.StartsWith("2", CStr(t.Cell(3, 1).Range.Text))
        Assert.StartsWith("П10-1", CStr(t.Cell(3, 2).Range.Text))
        Assert.StartsWith("30,00; 40,00", CStr(t.Cell(3, 4).Range.Text).Replace(".", ","))
    End Sub

    ' Length of the route in plan and its poles by brand (scale 1:1000, coefficient 1).
    <Fact>
    Public Sub RouteLengthAndPoles()
        Dim f = Setup("0,0", "30,40", "60,40")
        f.POSTROENIE(False)
        f.ComboBox6.Text = "" : f.ComboBox14.SelectedIndex = 3 : f.TextBox16.Text = "1"
        f.ToolStripButton7.PerformClick()
        Assert.Equal(Format(80, "0.0"), f.TextBox9.Text)
        Assert.Equal("Опор: 3" & vbLf & "П10-1: 3", f.RichTextBox2.Text)
    End Sub

    ' The statement of coordinates with pickets: number, X, Y and the chainage of each pole.
    <Fact>
    Public Sub StatementOfCoordinatesWithPickets()
        Dim f = Setup("0,0", "30,40", "160,40")
        f.POSTROENIE(False)
        f.ComboBox14.SelectedIndex = 3
        Dim doc = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ".docx")
        f.VEDOMOSTKOORD(doc, True)
        Dim t = CreateObject("Word.Application").Documents.Open(doc).Tables(1)
        Assert.Equal(4, t.Rows.Count)
        Assert.StartsWith("ПК1+" & Format(80, "0.00"), CStr(t.Cell(4, 4).Range.Text))
    End Sub

    ' Reversal: numbers run the other way, the first pole now spans to the second.
    <Fact>
    Public Sub RouteReversal()
        Dim f = Setup("0,0", "30,40", "60,40")
        f.POSTROENIE(False)
        f.ToolStripMenuItem17.PerformClick()
        Dim p = Poles()
        Assert.Equal({"3\PП10-1", "2\PП10-1", "1\PП10-1"}, p.Select(Function(o) CStr(o.GetAttributes()(1).TextString)))
        Assert.Equal({0.0, 50.0, 30.0}, p.Select(Function(o) CDbl(o.GetDynamicBlockProperties()(0).Value)))
    End Sub

    ' The typical project's poles: the main ones by role in MassivOpor rows 0–3 (name, turn-angle limit), others after.
    <Fact>
    Public Sub ProjectPolesByRole()
        Dim f = ZENTATIX.My.MyProject.Forms.Form1, t = f.Database1DataSet1.Опора
        For Each x In {({"П1", "5", "ОП"}), ({"УА1", "90", "ОУА"}), ({"К1", "", "ОА"}), ({"ПП1", "30", ""})}
            Dim r = t.NewRow() : r(1) = x(0) : r(9) = x(1) : r(14) = x(2) : r(11) = "Проект Т" : t.Rows.Add(r)
        Next
        Try
            f.ComboBox1.Items.Clear() : f.ComboBox1.Items.Add("Проект Т") : f.ComboBox1.SelectedIndex = 0
            Assert.Equal({"П1", "5", Nothing, "УА1", "К1", "ПП1"}, {f.MassivOpor(0, 0), f.MassivOpor(0, 5), f.MassivOpor(1, 0), f.MassivOpor(2, 0), f.MassivOpor(3, 0), f.MassivOpor(4, 0)})
            Assert.Equal(4, f.МаркаОпоры.Items.Count)
        Finally
            t.RejectChanges()
        End Try
    End Sub

    ' The typical-project menu of ComboBox1 lists the projects by voltage (column 3) and picks one.
    <Fact>
    Public Sub TypicalProjectMenu()
        Dim f = ZENTATIX.My.MyProject.Forms.Form1, t = f.Database1DataSet1.Проект
        Dim r = t.NewRow() : r.ItemArray = {Nothing, "Проект М", "", "ВЛ 0,4кВ", "", "", "", ""} : t.Rows.Add(r)
        Try
            f.ComboBox1.Items.Clear() : f.ComboBox1.Items.AddRange({"Проект М", "Проект Н"})
            f.ContextMenuStrip5.Show(f.ComboBox1, 0, 0)
            Assert.Equal({"Проект М"}, f.ToolStripMenuItem31.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text))
            f.ToolStripMenuItem31.DropDownItems(0).PerformClick()
            f.ContextMenuStrip5.Close()
            Assert.Equal("Проект М", f.ComboBox1.Text)
        Finally
            t.RejectChanges()
        End Try
    End Sub

    ' Repeated wires become "n х(...)"; single ones stay as they are.
    <Fact>
    Public Sub WireCalloutGroupsRepeats()
        Dim r = ""
        ZENTATIX.My.MyProject.Forms.Form1.VINOSKAOB1("СИП-2 3х50; СИП-2 3х50; СИП-4 2х16", r, "")
        Assert.Equal("2х(СИП-2 3х50); СИП-4 2х16", r)
    End Sub

    ' Первоначальная.Button10 opens the overhead-line window.
    <Fact>
    Public Sub OpenedFromTheStart()
        Dim s = ZENTATIX.My.MyProject.Forms.Первоначальная
        s.MOZHNO10 = 1 : s.Show()
        GetType(Button).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(s.Button10, {EventArgs.Empty})
        Assert.True(ZENTATIX.My.MyProject.Forms.Form1.Visible)
        Assert.Equal("ЛЭП ПРО", ZENTATIX.My.MyProject.Forms.Form1.Text)
        ZENTATIX.My.MyProject.Forms.Form1.Hide() : s.Show()
    End Sub
End Class
