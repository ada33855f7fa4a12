Imports System.IO

Public Class ЭкспрессTests
    ' Кабель_основная on a new drawing with one cable line laid by three picks, then the panel from its button.
    Private Shared Function Панель(линия As String) As ZENTATIX.Экспресс_панель
        Dim dir = Path.Combine(Path.GetTempPath(), "ep" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Environment.SetEnvironmentVariable("ZENTATIX_CAD_DRAWING", Path.Combine(dir, "Трасса.dwg"))
        File.WriteAllText(Path.Combine(dir, "picks.txt"), "0,0" & vbLf & "100,0" & vbLf & "100,50" & vbLf)
        Environment.SetEnvironmentVariable("ZENTATIX_CAD_PICKS", Path.Combine(dir, "picks.txt"))
        For Each w In Application.OpenForms.OfType(Of ZENTATIX.Кабель_основная).ToList() : w.Close() : Next
        Dim p = ZENTATIX.My.MyProject.Forms.Первоначальная
        p.MOZHNO10 = 1
        If Not p.Visible Then p.Show()
        p.Button7.PerformClick()
        Dim k = ZENTATIX.My.MyProject.Forms.Кабель_основная
        While k.BackgroundWorker2.IsBusy : Application.DoEvents() : End While
        k.TextBox1.Text = линия
        k.TextBox3.Text = "1"
        k.ComboBox12.SelectedIndex = 0
        k.ToolStripButton4.PerformClick()
        k.ToolStripButton10.PerformClick()
        Return ZENTATIX.My.MyProject.Forms.Экспресс_панель
    End Function

    ' Job 1: the chooser lists the drawing's lines; a chosen cable line becomes Namelinii.
    <Fact>
    Public Sub ВыборЛинии()
        Dim f = Панель("КЛ-5")
        Assert.True(f.Visible)
        f.ToolStripSplitButton2.ShowDropDown()
        Dim it = f.ToolStripSplitButton2.DropDownItems.Cast(Of ToolStripItem).Single(Function(i) i.Text = "КЛ-5")
        f.ToolStripSplitButton2.DropDown.Items(f.ToolStripSplitButton2.DropDownItems.IndexOf(it)).PerformClick()
        Assert.Equal("КЛ-5", f.Namelinii)
        Assert.Equal("", f.NameliniiV)
        Assert.Equal(1, f.linii)
        Assert.Equal("КЛ-5", f.ToolStripSplitButton2.Text)
        f.Close()
    End Sub
    ' Answers the program's dialogs from another thread: each step waits for a window of that name, then runs xdotool on it (ID).
    Private Shared Sub Ответы(ParamArray шаги As String())
        Dim t As New Threading.Thread(Sub()
                                          For i = 0 To шаги.Length - 1 Step 2
                                              Dim id = ""
                                              While id = ""
                                                  Threading.Thread.Sleep(300)
                                                  id = Xdo("search --onlyvisible --name """ & шаги(i) & """").Split(ChrW(10))(0).Trim()
                                              End While
                                              Xdo(шаги(i + 1).Replace("ID", id))
                                          Next
                                      End Sub) With {.IsBackground = True}
        t.Start()
    End Sub

    Private Shared Function Xdo(args As String) As String
        Dim psi As New ProcessStartInfo("xdotool", args) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using p = Process.Start(psi)
            Dim o = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return o
        End Using
    End Function

    ' Job 6: the coordinate statement of the chosen line comes out as a .docx with one row a point.
    <Fact>
    Public Sub ВедомостьКоординат()
        Dim f = Панель("КЛ-6")
        f.Namelinii = "КЛ-6" : f.linii = 1
        f.ToolStripComboBox6.SelectedIndex = 0
        Const Клик = "mousemove --window ID 5 5 click 1"
        Dim doc = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".docx")
        Ответы("^Yes$", Клик, "^File name:$", "mousemove --window ID 150 8 click 1 key ctrl+a type " & doc, "^File name:$", "mousemove --window ID 420 8 click 1", "^OK$", Клик)
        f.ToolStripMenuItem50.PerformClick()
        Assert.True(File.Exists(doc))
        Dim w = CreateObject("Word.Application")
        Dim d = w.Documents.Open(doc)
        Dim tb = d.Tables(1)
        Assert.Equal(4, tb.Rows.Count)
        Assert.StartsWith("т.1", tb.Cell(2, 1).Range.Text)
        Assert.StartsWith("т.3", tb.Cell(4, 1).Range.Text)
        d.Close()
        f.Close()
    End Sub

    ' Job 7: the volume stamp writes one revision row into the title-block table of every drawing chosen in a folder.
    <Fact>
    Public Sub ИзменениеТома()
        Dim f = Панель("КЛ-7")
        Dim dir = Path.Combine(Path.GetTempPath(), "tom" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        For Each n In {"A.dwg", "B.dwg"}
            File.WriteAllText(Path.Combine(dir, n), "ZENTATIX-CAD 1" & vbLf & "INFO" & vbTab & "Title" & vbTab & "Рабочий чертеж" & vbLf &
                "ENT" & vbTab & "P" & vbTab & "AcDbBlockReference" & vbTab & "Name=Рамка" & vbTab & "EffectiveName=Рамка" & vbTab & "InsertionPoint=[0,0,0]" & vbLf &
                "ENT" & vbTab & "P" & vbTab & "AcDbTable" & vbTab & "Width=#65" & vbTab & "Rows=%4" & vbTab & "Columns=%6" & vbTab & "InsertionPoint=[0,0,0]" & vbLf)
        Next
        f.ToolStripMenuItem116.PerformClick()
        Dim t = ZENTATIX.My.MyProject.Forms.Изменение_тома
        t.TextBox2.Text = "1" : t.TextBox1.Text = "-" : t.ComboBox1.SelectedIndex = 0 : t.TextBox4.Text = "17-24"
        Const Клик = "mousemove --window ID 5 5 click 1"
        Ответы("^Yes$", Клик, "^File name:$", "mousemove --window ID 150 8 click 1 sleep 0.5 type " & dir & "/", "^File name:$", "key Return sleep 1 mousemove --window ID 100 -250 click 1 key ctrl+a sleep 0.5 mousemove --window ID 420 8 click 1", "^OK$", Клик)
        t.ToolStripButton1.PerformClick()
        For Each n In {"A.dwg", "B.dwg"}
            Dim ln = File.ReadAllLines(Path.Combine(dir, n)).Where(Function(l) l.StartsWith("CELL")).ToArray()
            Assert.Contains("CELL" & vbTab & "3" & vbTab & "0" & vbTab & "1", ln)
            Assert.Contains("CELL" & vbTab & "3" & vbTab & "3" & vbTab & "17-24", ln)
        Next
        t.Close()
        f.Close()
    End Sub

    ' Job 8: numbering the points of the chosen line writes prefix and number into its blocks, in the order of their numbers.
    <Fact>
    Public Sub НумерацияТочек()
        Dim f = Панель("КЛ-8")
        f.Namelinii = "КЛ-8" : f.linii = 1 : f.NameliniiV = ""
        f.ToolStripMenuItem94.PerformClick()
        Dim n = ZENTATIX.My.MyProject.Forms.Нумерация
        n.TextBox1.Text = "т." : n.TextBox2.Text = "5"
        n.Button1.PerformClick()
        Dim r As New List(Of String)
        For Each o In ZENTATIX.My.MyProject.Forms.Кабель_основная.Activdoc.ModelSpace
            If o.ObjectName = "AcDbBlockReference" AndAlso o.EffectiveName = "Кабельная линия" Then r.Add(o.GetAttributes()(0).TextString & " " & CDbl(o.GetDynamicBlockProperties()(3).Value))
        Next
        Assert.Equal({"т.5 100", "т.6 50", "т.7 0"}, r)
        n.Close()
        f.Close()
    End Sub

    ' Job 9: the HDD statement of one chosen line with a closed crossing (ГНБ) gets a row for that crossing.
    <Fact>
    Public Sub ВедомостьГНБ()
        Dim f = Панель("КЛ-9")
        Dim k = ZENTATIX.My.MyProject.Forms.Кабель_основная
        File.WriteAllText(Environment.GetEnvironmentVariable("ZENTATIX_CAD_PICKS"), "100,50" & vbLf & "100,80" & vbLf & "100,120" & vbLf)
        k.TextBox1G.Text = "КЛ-9" : k.TextBox3G.Text = "4" : k.TextBox7G.Text = "720"
        k.ToolStripButton7.PerformClick()
        Dim dir = Path.Combine(Path.GetTempPath(), "gnb" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        File.WriteAllText(Path.Combine(dir, "Ведомость ГНБ.dwg"), "ZENTATIX-CAD 1" & vbLf & "ENT" & vbTab & "M" & vbTab & "AcDbTable" & vbTab & "Rows=%4" & vbTab & "Columns=%9" & vbTab & "InsertionPoint=[0,0,0]" & vbLf)
        k.put1 = dir & "/"
        f.Namelinii = "КЛ-9" : f.linii = 1 : f.NameliniiV = ""
        f.ToolStripComboBox6.SelectedIndex = 0
        Const Клик = "mousemove --window ID 5 5 click 1"
        Dim dwg = Path.Combine(dir, "gnb.dwg")
        Ответы("^Yes$", Клик, "^File name:$", "mousemove --window ID 150 8 click 1 key ctrl+a type " & dwg, "^File name:$", "mousemove --window ID 420 8 click 1", "^OK$", Клик)
        f.ToolStripMenuItem117.PerformClick()
        Assert.True(File.Exists(dwg))
        Assert.Contains(File.ReadAllLines(dwg), Function(l) l.StartsWith("CELL" & vbTab & "2" & vbTab & "0" & vbTab & "ГНБ т."))
        f.Close()
    End Sub

    ' Three «Опора» poles, numbered 1-3, at (50,-10), (100,-10) and (110,-10) by a road axis (0,-20)-(100,-20)-(100,-120):
    ' beside the first segment, projecting onto the bend and outside the bend. Pickets of 100 m, «ПК», from 0.
    ' Gives the poles' handles and the axis' handle.
    Private Shared Function ОпорыУИзлома(k As ZENTATIX.Кабель_основная) As List(Of String)
        Dim dir = Path.GetDirectoryName(Environment.GetEnvironmentVariable("ZENTATIX_CAD_PICKS"))
        File.WriteAllLines(Path.Combine(dir, "Опора.dwg"), {"ZENTATIX-CAD 1", "BLOCK" & vbTab & "Опора", "ATTDEF" & vbTab & "НОМЕР", "ENDBLOCK"})
        Dim h As New List(Of String)
        For Each x In {50, 100, 110}
            Dim b = k.Activdoc.ModelSpace.InsertBlock(New Double() {x, -10, 0}, Path.Combine(dir, "Опора.dwg"), 1, 1, 1, 0)
            b.GetAttributes()(0).TextString = CStr(h.Count + 1)
            h.Add(b.Handle)
        Next
        h.Add(k.Activdoc.ModelSpace.AddLightweightPolyline(New Double() {0, -20, 100, -20, 100, -120}).Handle)
        k.PICKET = "0" : k.PICKETAZH = "1" : k.PICKETL = "100" : k.TEKST = "ПК" : k.NACH = "0"
        Return h
    End Function

    ' Job 65: the statement of poles by a road (within 20 m of the axis) lists all three poles, the two at the bend at
    ' the bend's chainage.
    <Fact>
    Public Sub ВедомостьОпорДляДороги()
        Dim f = Панель("КЛ-43")
        Dim h = ОпорыУИзлома(ZENTATIX.My.MyProject.Forms.Кабель_основная)
        File.WriteAllText(Environment.GetEnvironmentVariable("ZENTATIX_CAD_PICKS"), h(3) & vbLf & h(0) & vbLf)
        f.ToolStripTextBox6.Text = "20"
        Dim doc = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".docx")
        Answer("OK", 3)
        Ответы("^File name:$", "mousemove --window ID 150 8 click 1 key ctrl+a type " & doc, "^File name:$", "mousemove --window ID 420 8 click 1")
        f.ToolStripMenuItem65.PerformClick()
        Assert.Equal({"1 ПК0+50", "2 ПК1+00", "3 ПК1+00"}, f.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(2).Value & " " & r.Cells(9).Value))
        f.Close()
    End Sub

    ' Job 74: the road chainage labels of the three poles (read into the table from a sample, then «Расставить») are
    ' all placed, the two at the bend at the bend's chainage.
    <Fact>
    Public Sub ПикетажДорогиУИзлома()
        Dim f = Панель("КЛ-74")
        Dim k = ZENTATIX.My.MyProject.Forms.Кабель_основная
        Dim h = ОпорыУИзлома(k)
        File.WriteAllText(Environment.GetEnvironmentVariable("ZENTATIX_CAD_PICKS"), h(0) & vbLf & h(3) & vbLf)
        f.ToolStripMenuItem74.PerformClick()
        Dim r = ZENTATIX.My.MyProject.Forms.Расстановка_размеров
        Answer("Yes", 2)
        r.ToolStripButton1.PerformClick()
        Assert.Equal(3, r.DataGridView1.RowCount)
        Answer("OK", 1)
        r.ToolStripButton6.PerformClick()
        Dim м As New List(Of String)
        For Each o In k.Activdoc.ModelSpace
            If o.ObjectName = "AcDbBlockReference" AndAlso o.EffectiveName = "Пикетаж_дорога" Then м.Add(o.GetAttributes()(0).TextString)
        Next
        Assert.Equal({"ПК0+50", "ПК1+00", "ПК1+00"}, м)
        r.Close()
        f.Close()
    End Sub

    ' Кабель_основная's lay with a bend radius (10) of a line with its fibre (CheckBox4): the stand-in's block has no
    ' fibre points, so the fibre's bend can't be fitted, and a message says so instead of passing over it.
    <Fact>
    Public Sub ПрокладкаСРадиусомСообщаетОшибку()
        Dim f = Панель("КЛ-27")
        Dim k = ZENTATIX.My.MyProject.Forms.Кабель_основная
        File.WriteAllText(Environment.GetEnvironmentVariable("ZENTATIX_CAD_PICKS"), "0,100" & vbLf & "100,100" & vbLf & "100,150" & vbLf)
        k.TextBox1.Text = "КЛ-27В" : k.CheckBox4.Checked = True : k.TextBox7.Text = "0,5"
        k.ComboBox1.SelectedIndex = 1 : k.TextBox9.Text = "10"
        Dim сказано = False, стоп = False
        Dim t As New Threading.Thread(Sub()
                                          Do Until стоп
                                              Threading.Thread.Sleep(300)
                                              If Xdo("search --onlyvisible --name ^OK$") <> "" Then сказано = True : Xdo("search --onlyvisible --name ^OK$ mousemove --window %1 5 5 click 1")
                                          Loop
                                      End Sub) With {.IsBackground = True}
        t.Start()
        k.ToolStripButton4.PerformClick()
        стоп = True
        Assert.True(сказано)
        k.CheckBox4.Checked = False : k.ComboBox1.SelectedIndex = 0
        f.Close()
    End Sub
End Class
