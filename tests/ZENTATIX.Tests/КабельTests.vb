Imports System.IO

Public Class КабельTests
    ' Кабель_основная opened from the start window on a new drawing, with the picks given.
    Friend Shared Function Открыть(picks As String) As ZENTATIX.Кабель_основная
        Dim dir = Path.Combine(Path.GetTempPath(), "kl" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Environment.SetEnvironmentVariable("ZENTATIX_CAD_DRAWING", Path.Combine(dir, "Трасса.dwg"))
        File.WriteAllText(Path.Combine(dir, "picks.txt"), picks)
        Environment.SetEnvironmentVariable("ZENTATIX_CAD_PICKS", Path.Combine(dir, "picks.txt"))
        For Each w In Application.OpenForms.OfType(Of ZENTATIX.Кабель_основная).ToList() : w.Close() : Next
        Dim p = ZENTATIX.My.MyProject.Forms.Первоначальная
        p.MOZHNO10 = 1
        If Not p.Visible Then p.Show()
        p.Button7.PerformClick()
        Dim f = ZENTATIX.My.MyProject.Forms.Кабель_основная
        Ждать(f)
        Return f
    End Function

    ' Answers the next message box with the given button (xdotool), or does что on the window so named.
    Private Shared Sub Ответить(кнопка As String, Optional что As String = "mousemove --window %1 5 5 click 1")
        Threading.Tasks.Task.Run(Sub()
                                     For k = 1 To 100
                                         Threading.Thread.Sleep(300)
                                         Using p = Process.Start(New ProcessStartInfo("xdotool", "search --onlyvisible --name ^" & кнопка & "$ " & что) With {.UseShellExecute = False})
                                             p.WaitForExit()
                                             If p.ExitCode = 0 Then Exit For
                                         End Using
                                     Next
                                 End Sub)
    End Sub

    Friend Shared Sub Ждать(f As ZENTATIX.Кабель_основная)
        While f.BackgroundWorker2.IsBusy : Application.DoEvents() : End While
        Application.DoEvents()
    End Sub

    ' Three picked points (by default 0,0, 100,0 and 100,50), one cable line laid as blocks.
    Friend Shared Function Проложить(имя As String, Optional picks As String = "0,0" & vbLf & "100,0" & vbLf & "100,50" & vbLf) As ZENTATIX.Кабель_основная
        Dim f = Открыть(picks)
        f.TextBox1.Text = имя
        f.TextBox3.Text = "1"
        f.ComboBox12.SelectedIndex = 0
        f.ToolStripButton4.PerformClick()
        Return f
    End Function

    ' Job 1: "Кабельная линия" blocks on the line's layer, numbered, with the segment lengths, and the end point.
    <Fact>
    Public Sub ЛинияПоТремТочкам()
        Dim f = Проложить("КЛ-1")
        Dim r As New List(Of String)
        For Each o In f.Activdoc.ModelSpace
            If o.ObjectName = "AcDbBlockReference" AndAlso o.EffectiveName = "Кабельная линия" Then
                r.Add(o.Layer & " " & o.GetAttributes()(0).TextString & " " & CDbl(o.GetDynamicBlockProperties()(3).Value))
            End If
        Next
        Assert.Equal({"КЛ-1 1 100", "КЛ-1 2 50", "КЛ-1 3 0"}, r)
        f.Close()
    End Sub

    ' Job 12: the refresh lists the drawing's lines; the chosen one becomes the working line.
    <Fact>
    Public Sub ОбновлениеСпискаЛиний()
        Dim f = Проложить("КЛ-7")
        f.ToolStripButton21.PerformClick()
        Ждать(f)
        Assert.Contains("КЛ-7", f.ComboBox6.Items.Cast(Of String))
        f.ComboBox6.SelectedItem = "КЛ-7"
        Assert.Equal("КЛ-7", f.Namelinii)
        Assert.Equal(Drawing.Color.Black, f.ToolStripStatusLabel1.ForeColor)
        f.Close()
    End Sub
    ' Job 11: the route table of a line lists its segments with their plan lengths.
    <Fact>
    Public Sub ТаблицаТрассы()
        Dim f = Проложить("КЛ-3")
        f.DataGridView2.Rows.Clear()
        f.MASSIVtab("КЛ-3")
        Dim r As New List(Of String)
        For Each row As DataGridViewRow In f.DataGridView2.Rows
            If Not row.IsNewRow Then r.Add(row.Cells(4).Value & " " & row.Cells(6).Value & " " & row.Cells(8).Value)
        Next
        r.Sort()
        Assert.Equal({"КЛ-3 Кабельная линия 0", "КЛ-3 Кабельная линия 100", "КЛ-3 Кабельная линия 50"}, r)
        f.Close()
    End Sub
    ' Job 8: a pipe block picked in the drawing fills the Труба tab; an edit applied goes back into the block.
    <Fact>
    Public Sub КорректировкаТрубы()
        Dim f = Открыть("")
        f.InsertBlock1()
        Dim pt() As Double = {10, 10, 0}
        Dim b = f.Activdoc.ModelSpace.InsertBlock(pt, "Труба", 1, 1, 1, 0)
        b.Layer = "0"
        b.GetAttributes()(3).TextString = "2 ПНД %%C110"
        b.GetAttributes()(6).TextString = "Проект#"
        b.GetDynamicBlockProperties()(5).Value = "2) На 2 ЛИНИИ"
        b.GetDynamicBlockProperties()(15).Value = 0.2
        b.GetDynamicBlockProperties()(19).Value = 0.1
        f.SVOISTVA_CHTENIE(b)
        Assert.Equal(b.Handle, f.ObhandleKL)
        Assert.Equal("2 ПНД Ø110", f.TextBox12T.Text)
        Assert.Equal("200", f.TextBox40.Text)
        Assert.True(f.CheckBox23.Checked)
        Assert.False(f.CheckBox22.Checked)
        f.TabControl1.SelectedTab = f.TabPage2
        f.TextBox12T.Text = "3 ПНД Ø160"
        f.Button21.PerformClick()
        Assert.Equal("3 ПНД %%C160", b.GetAttributes()(3).TextString)
        f.Close()
    End Sub
    ' «Применить» on the Труба tab drops every cable row without a name, also two blank rows in a row.
    <Fact>
    Public Sub ТрубаБезПустыхСтрок()
        Dim f = Открыть("")
        f.InsertBlock1()
        Dim pt() As Double = {10, 10, 0}
        Dim b = f.Activdoc.ModelSpace.InsertBlock(pt, "Труба", 1, 1, 1, 0)
        b.GetAttributes()(6).TextString = "Проект#"
        f.SVOISTVA_CHTENIE(b)
        f.TabControl1.SelectedTab = f.TabPage2
        f.DataGridView100.Rows.Clear()
        For Each c In {"", "", "Ц1"}
            Dim r = f.DataGridView100.Rows.Add()
            f.DataGridView100.Item(1, r).Value = c : f.DataGridView100.Item(2, r).Value = "5"
        Next
        f.TextBox12T.Text = "3 ПНД Ø160"
        f.Button21.PerformClick()
        Assert.EndsWith("#Ц1*5", CStr(b.GetAttributes()(6).TextString))
        f.Close()
    End Sub
    ' Кабель_каталог: the list shows the catalogue items that pass the filters and the search.
    <Fact>
    Public Sub КаталогФильтр()
        Открыть("").Close()
        Dim t = CType(ZENTATIX.My.MyProject.Forms.Первоначальная_База.DataGridView6.DataSource, DataView).Table
        For Each r In t.Select() : r.Delete() : Next
        For Each s In {"Труба ПНД 110*Труба*Завод А", "Труба ПНД 160*Труба*Завод Б", "Плита ПЗК*Плита*Завод А"}
            Dim v = s.Split("*"c), r = t.NewRow()
            r(1) = v(0) : r(2) = v(0) : r(3) = v(1) : r(9) = v(2)
            t.Rows.Add(r)
        Next
        Dim k = ZENTATIX.My.MyProject.Forms.Кабель_каталог
        k.Show()
        k.ComboBox3.Text = "Завод А"
        k.TextBox1.Text = "труба"
        Assert.Equal(1, k.DataGridView1.RowCount)
        Assert.Equal("Труба ПНД 110", k.DataGridView1.Item(0, 0).Value)
        k.ComboBox3.SelectedIndex = 0
        Assert.Equal(2, k.DataGridView1.RowCount)
        k.Close()
        t.RejectChanges()
    End Sub
    ' Кабель_нумерация: the elements picked one after another get prefix, number and suffix.
    <Fact>
    Public Sub НумерацияВручную()
        Dim f = Проложить("КЛ-5")
        Dim h As New List(Of String)
        For Each o In f.Activdoc.ModelSpace : h.Add(o.Handle) : Next
        File.WriteAllText(Environment.GetEnvironmentVariable("ZENTATIX_CAD_PICKS"), h(1) & vbLf & h(0) & vbLf)
        Dim n = ZENTATIX.My.MyProject.Forms.Кабель_нумерация
        n.Show()
        n.TextBox1.Text = "КЛ-" : n.TextBox2.Text = "7" : n.TextBox3.Text = "а"
        n.Button5.PerformClick()
        Assert.Equal("КЛ-7а", f.Activdoc.HandleToObject(h(1)).GetAttributes()(0).TextString)
        Assert.Equal("КЛ-8а", f.Activdoc.HandleToObject(h(0)).GetAttributes()(0).TextString)
        Assert.Equal("9", n.TextBox2.Text)
        n.Close()
        f.Close()
    End Sub
    ' Кабель_нумерация: two route lines picked one after the other are both numbered and linked line to line.
    <Fact>
    Public Sub НумерацияЛинийТрассы()
        Dim f = Открыть("")
        Dim h As New List(Of String)
        For k = 0 To 1
            Dim l = f.Activdoc.ModelSpace.AddLightWeightPolyline(New Double() {k * 100, 0, k * 100 + 100, 0})
            l.SetXData(New Short() {1001, 1000, 1000, 1000, 1000, 1000, 1000, 1000}, New Object() {"KVL_proekt", "", "0", "0", "0", "0", "0^0", "0"})
            h.Add(l.Handle)
        Next
        File.WriteAllText(Environment.GetEnvironmentVariable("ZENTATIX_CAD_PICKS"), h(0) & vbLf & h(1) & vbLf)
        Dim n = ZENTATIX.My.MyProject.Forms.Кабель_нумерация
        n.Show()
        n.TextBox1.Text = "КЛ-" : n.TextBox2.Text = "7" : n.TextBox3.Text = "а"
        n.Button5.PerformClick()
        Dim x1 As Object = Nothing, x2 As Object = Nothing, t As Object = Nothing
        f.Activdoc.HandleToObject(h(0)).GetXData("KVL_proekt", t, x1)
        f.Activdoc.HandleToObject(h(1)).GetXData("KVL_proekt", t, x2)
        Assert.Equal({"КЛ-6.1а", "КЛ-6.2а"}, {x1(1), x2(1)})
        Assert.Equal("0^" & h(1), x1(6))
        n.Close()
        f.Close()
    End Sub
    ' A 2024 segment's 27 fields go into its XData and come back; a block without them reads blank.
    <Fact>
    Public Sub ДанныеКЛ2024()
        Dim f = Проложить("КЛ-9")
        Dim b As Object = Nothing
        For Each o In f.Activdoc.ModelSpace : b = o : Next
        f.infoKL2024(b, 1001)
        Assert.Equal("", f.masKABEL2024(1001, 5))
        For i = 0 To 26 : f.masKABEL2024(0, i) = "v" & i : Next
        f.SOHRAN2024(b, 0)
        f.infoKL2024(b, 1001)
        Assert.Equal("v5", f.masKABEL2024(1001, 5))
        Assert.Equal("v26", f.masKABEL2024(1001, 26))
        f.Close()
    End Sub
    ' Кабель_настройки: the clearance values are kept in the settings, a typed point becomes a comma.
    <Fact>
    Public Sub НастройкиГабарит()
        Dim n = ZENTATIX.My.MyProject.Forms.Кабель_настройки
        n.Show()
        n.Text101.Text = "2.5"
        n.Button1K.PerformClick()
        Assert.StartsWith("2,5^1^", ZENTATIX.My.MySettings.Default.НастройкиГабарит)
        n.Button2K.PerformClick()
        Assert.Equal("1", n.Text101.Text)
        n.Close()
    End Sub
    ' Кабель_проект2: the drawing's project is shown by line, variant and circuit; edits go back into "ПРОЕКТ".
    <Fact>
    Public Sub ПроектЛинии()
        Dim f = Открыть("")
        f.Activdoc.SummaryInfo.AddCustomInfo("ПРОЕКТ", "КЛ-1^В1*****" & "*В2******^Ц1*1*0*Ц2*0*1^10*1*2**3*0*0*4*0*5^М1*М2")
        f.ToolStripButton24.PerformClick()
        Dim p = ZENTATIX.My.MyProject.Forms.Кабель_проект2
        Assert.Equal("КЛ-1", p.DataGridView1.Item(1, 0).Value)
        Assert.Equal(2, p.DataGridView2.RowCount)
        Assert.Equal({True, False}, {CBool(p.DataGridView3.Item(3, 0).Value), CBool(p.DataGridView3.Item(3, 1).Value)})
        Assert.Equal("10", p.TextBox1.Text)
        ' Its grids paint: image cells the code leaves DBNull show empty.
        For Each g In {p.DataGridView1, p.DataGridView2}
            Using b As New Drawing.Bitmap(g.Width, g.Height) : g.DrawToBitmap(b, New Drawing.Rectangle(0, 0, g.Width, g.Height)) : End Using
        Next
        p.TextBox1.Text = "20"
        p.DataGridView3.Item(3, 1).Value = True
        p.Close()
        Dim v As String = ""
        f.Activdoc.SummaryInfo.GetCustomByKey("ПРОЕКТ", v)
        Dim so = v.Split("^"c)
        Assert.Equal("Ц1*1*0*Ц2*1*1", so(2))
        Assert.StartsWith("20*1*2*", so(3))
        Assert.Equal("М1*М2", so(4))
        f.Close()
    End Sub
    ' A line without variants, shown after the second variant of another line, lists all its circuits with their equipment.
    <Fact>
    Public Sub ЛинияБезВариантовПослеВарианта()
        Dim f = Открыть("")
        f.Activdoc.SummaryInfo.AddCustomInfo("ПРОЕКТ", "КЛ-1^В1*****" & "*В2******^Ц1*1*0*Ц2*0*1#КЛ-2^^Ц3*Ц4*Ц5^^О1*О2*О3")
        f.ToolStripButton24.PerformClick()
        Dim p = ZENTATIX.My.MyProject.Forms.Кабель_проект2
        p.DataGridView2.CurrentCell = p.DataGridView2.Item(1, 1)
        p.DataGridView1.CurrentCell = p.DataGridView1.Item(1, 1)
        Assert.Equal({"Ц3", "Ц4", "Ц5"}, p.DataGridView3.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value)))
        Assert.Equal({"О1", "О2", "О3"}, p.DataGridView3.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(2).Value)))
        p.Close()
        f.Close()
    End Sub
    ' Closing the project on that line keeps its circuit names in "ПРОЕКТ".
    <Fact>
    Public Sub ЛинияБезВариантовСохраняетЦепи()
        Dim f = Открыть("")
        f.Activdoc.SummaryInfo.AddCustomInfo("ПРОЕКТ", "КЛ-1^В1*****" & "*В2******^Ц1*1*0*Ц2*0*1#КЛ-2^^Ц3*Ц4*Ц5")
        f.ToolStripButton24.PerformClick()
        Dim p = ZENTATIX.My.MyProject.Forms.Кабель_проект2
        p.DataGridView2.CurrentCell = p.DataGridView2.Item(1, 1)
        p.DataGridView1.CurrentCell = p.DataGridView1.Item(1, 1)
        p.Close()
        Dim v As String = ""
        f.Activdoc.SummaryInfo.GetCustomByKey("ПРОЕКТ", v)
        Assert.Equal("Ц3*Ц4*Ц5", v.Split("#"c)(1).Split("^"c)(2))
        f.Close()
    End Sub
    ' Job 1 with the project: the variant's circuits go with the laid blocks and come back as the line's circuits.
    <Fact>
    Public Sub ЛинияСВариантомПроекта()
        Dim f = Открыть("0,0" & vbLf & "100,0" & vbLf)
        f.Activdoc.SummaryInfo.AddCustomInfo("ПРОЕКТ", "КЛ-2^В1*****" & "*В2******^Ц1*1*0*Ц2*0*1")
        f.ToolStripButton21.PerformClick()
        Ждать(f)
        f.TextBox1.Text = "КЛ-2" : f.TextBox3.Text = "1"
        Assert.Equal({"В1", "В2"}, f.ComboBox4.Items.Cast(Of String))
        Assert.Equal("Ц1", f.DataGridView1.Item(1, 0).Value)
        f.ComboBox12.SelectedIndex = 0
        f.ToolStripButton4.PerformClick()
        For Each o In f.Activdoc.ModelSpace : Assert.Equal("В1#Ц1*", o.GetAttributes()(5).TextString) : Next
        f.ToolStripButton21.PerformClick()
        Ждать(f)
        f.ComboBox6.SelectedItem = "КЛ-2"
        Assert.Contains("Ц1", f.ComboBox3.Items.Cast(Of String))
        f.Close()
    End Sub
    ' Templates are found by their kind (Subject); the title block takes the drawing's custom properties.
    <Fact>
    Public Sub ШаблонИШтамп()
        Dim f = Проложить("КЛ-4")
        Dim dir = Path.Combine(Path.GetTempPath(), "sh" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        File.WriteAllText(Path.Combine(dir, "a.dwg"), "ZENTATIX-CAD 1" & vbLf & "INFO" & vbTab & "Subject" & vbTab & "Профиль трассы" & vbLf)
        File.WriteAllText(Path.Combine(dir, "b.dwg"), "ZENTATIX-CAD 1" & vbLf & "INFO" & vbTab & "Subject" & vbTab & "Профиль закрытого перехода" & vbLf & "CUSTOM" & vbTab & "Вариант скважины" & vbTab & "ГНБ-1" & vbLf)
        f.VIBORshablon(dir & "/", "Профиль закрытого перехода")
        Assert.Equal(Path.Combine(dir, "b.dwg"), f.ViborSh)
        Dim p(100) As String
        f.ReadDrawingProperties(f.ViborSh, p)
        Assert.Equal("ГНБ-1", p(6))
        f.Activdoc.SummaryInfo.AddCustomInfo("НОМЕР", "Ш-1")
        f.SHTAMPZapoln(f.Activdoc, 0)
        For Each o In f.Activdoc.ModelSpace : Assert.Equal("Ш-1", o.GetAttributes()(0).TextString) : Next
        f.Close()
    End Sub
    ' Job 4: a joint laid from picked points gives a "Муфта" block followed by the cable, on the line's layer.
    <Fact>
    Public Sub МуфтаИКабель()
        Dim f = Открыть("0,0" & vbLf & "5,0" & vbLf & "60,0" & vbLf)
        f.TextBox1M.Text = "КЛ-6" : f.TextBox3M.Text = "1" : f.TextBox24.Text = "2" : f.TextBox25.Text = "1"
        f.ToolStripButton2.PerformClick()
        Dim r As New List(Of String)
        For Each o In f.Activdoc.ModelSpace
            If o.ObjectName = "AcDbBlockReference" Then r.Add(o.EffectiveName & " " & o.Layer)
        Next
        Assert.Equal("Муфта КЛ-6", r(0))
        Assert.Contains("Кабельная линия КЛ-6", r)
        f.Close()
    End Sub
    ' A joint span of 55 split at 30 in a drawing whose block template holds only the «Муфта»: the cable section that
    ' can't be inserted is left out, and the joint keeps its number, shows and is not linked to itself.
    <Fact>
    Public Sub МуфтаБезБлокаКабеля()
        Dim f = Открыть("0,0" & vbLf & "55,0" & vbLf)
        Dim dir = Path.Combine(Path.GetTempPath(), "mf" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim l = File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Файлы", "Шаблон_кабель.dwg"))
        Dim m = l.SkipWhile(Function(x) x <> "BLOCK" & vbTab & "Муфта").ToList()
        File.WriteAllLines(Path.Combine(dir, "Шаблон_кабель.dwg"), {l(0)}.Concat(m.Take(m.IndexOf("ENDBLOCK") + 1)))
        f.put1 = dir & "/"
        f.TextBox1M.Text = "КЛ-22" : f.TextBox3M.Text = "1" : f.TextBox24.Text = "2" : f.TextBox25.Text = "1"
        f.CheckBox7.Checked = True : f.TextBox11.Text = "30"
        Using New Отвечать()
            f.ToolStripButton2.PerformClick()
        End Using
        Dim r As New List(Of String)
        For Each o In f.Activdoc.ModelSpace
            Dim t As Object = Nothing, v As Object = Nothing
            o.GetXData("KVL_proekt", t, v)
            r.Add(o.EffectiveName & " " & o.GetAttributes()(0).TextString & " " & o.Visible & " " & (v(1) = o.Handle))
        Next
        Assert.Equal({"Муфта 1 True False"}, r)
        f.Close()
    End Sub
    ' Job 5: a closed crossing (ГНБ) laid from picked points gives a "ГНБ" block on the line's layer.
    <Fact>
    Public Sub ЗакрытыйПереход()
        Dim f = Открыть("0,0" & vbLf & "40,0" & vbLf & "90,0" & vbLf)
        f.TextBox1G.Text = "КЛ-8" : f.TextBox3G.Text = "1" : f.TextBox7G.Text = "720"
        f.ToolStripButton7.PerformClick()
        Dim r As New List(Of String)
        For Each o In f.Activdoc.ModelSpace
            If o.ObjectName = "AcDbBlockReference" Then r.Add(o.EffectiveName & " " & o.Layer)
        Next
        Assert.Equal("ГНБ КЛ-8", r(0))
        f.Close()
    End Sub
    ' Job 6: a pipe block bound to a picked cable segment, between two picked points, on the line's layer.
    <Fact>
    Public Sub ТрубаНаКабеле()
        Dim f = Проложить("КЛ-10")
        Dim h As String = Nothing
        For Each o In f.Activdoc.ModelSpace : If h Is Nothing Then h = o.Handle
        Next
        File.WriteAllText(Environment.GetEnvironmentVariable("ZENTATIX_CAD_PICKS"), h & " 50,0" & vbLf & "20,0" & vbLf & "30,0" & vbLf)
        f.TextBox1T.Text = "КЛ-10" : f.TextBox100.Text = "Труба ПНД"
        Ответить("No")
        f.ToolStripButton17.PerformClick()
        Dim r As New List(Of String)
        For Each o In f.Activdoc.ModelSpace
            If o.EffectiveName = "Труба" Then r.Add(o.Layer)
        Next
        Assert.Equal({"КЛ-10"}, r)
        f.Close()
    End Sub
    ' Job 16: the coordinates statement of a line is written as a .docx, one row a point.
    <Fact>
    Public Sub ВедомостьКоординат()
        Dim f = Проложить("КЛ-11")
        f.ToolStripButton21.PerformClick()
        Ждать(f)
        f.ComboBox6.SelectedItem = "КЛ-11"
        Dim dir = Path.GetDirectoryName(Environment.GetEnvironmentVariable("ZENTATIX_CAD_PICKS"))
        f.SaveFileDialog1.InitialDirectory = dir
        Ответить("Yes")
        Ответить("OK")
        Ответить("Save", "key Return")
        f.ToolStripMenuItem29.PerformClick()
        ' Under Mono the aborted status thread leaves its window (fStatus) open and modal.
        For Each fr In Application.OpenForms.Cast(Of Form).ToList()
            If TypeOf fr Is ZENTATIX.fStatus Then fr.Dispose() Else fr.Enabled = True
        Next
        Dim doc = Path.Combine(dir, "Ведомость координат.docx")
        Assert.True(File.Exists(doc))
        Using d = DocumentFormat.OpenXml.Packaging.WordprocessingDocument.Open(doc, False)
            Dim tb = d.MainDocumentPart.Document.Body.Descendants(Of DocumentFormat.OpenXml.Wordprocessing.Table)().First()
            Assert.Equal(5, tb.Elements(Of DocumentFormat.OpenXml.Wordprocessing.TableRow)().Count())
        End Using
        f.Close()
    End Sub

    ' Answers the program's modal windows while it waits in them: a message box Yes, a file dialog its default, ours by заполнить.
    Private Shared Function Диалоги(заполнить As Action(Of Form)) As Timer
        Dim t As New Timer() With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each o As Form In Application.OpenForms
                                   If o.GetType().Name.Contains("MessageBox") Then o.DialogResult = DialogResult.Yes : Exit For
                                   If TypeOf o.AcceptButton Is Button AndAlso o.GetType().Namespace = "System.Windows.Forms" Then CType(o.AcceptButton, Button).PerformClick() : Exit For
                                   If o.Modal AndAlso o.GetType().Namespace = "ZENTATIX" AndAlso Not TypeOf o Is ZENTATIX.fStatus Then заполнить(o) : Exit For
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    ' Pickets every 50 m from the Пикет dialog, «ПК» and their numbers, along the chosen line.
    <Fact>
    Public Sub ПикетыИзДиалога()
        Dim f = Проложить("КЛ-12")
        f.ToolStripButton21.PerformClick()
        Ждать(f)
        f.ComboBox6.SelectedItem = "КЛ-12"
        Using t = Диалоги(Sub(o)
                              Dim d = CType(o, ZENTATIX.Пикет)
                              d.CheckBox1.Checked = True : d.TextBox1.Text = "50" : d.TextBox2.Text = "ПК" : d.TextBox3.Text = "0"
                              d.Button1.PerformClick()
                          End Sub)
            f.ToolStripMenuItem7.PerformClick()
        End Using
        Dim r As New List(Of String)
        For Each o In f.Activdoc.ModelSpace
            If o.EffectiveName = "Пикет" Then r.Add(o.Layer & " " & o.GetAttributes()(0).TextString & " " & o.InsertionPoint(0) & ";" & o.InsertionPoint(1))
        Next
        Assert.Equal({"Кабель_Пикет ПК0 0;0", "Кабель_Пикет ПК1 50;0", "Кабель_Пикет ПК2 100;0", "Кабель_Пикет ПК3 100;50"}, r)
        f.Close()
    End Sub

    ' The cable journal with the reserves of the Журнал dialog (2 %, 3 %) is saved as a drawing: 150 m + 2 %.
    <Fact>
    Public Sub ЖурналИзДиалога()
        Dim f = Открыть("0,0" & vbLf & "100,0" & vbLf & "100,50" & vbLf)
        f.Activdoc.SummaryInfo.AddCustomInfo("ПРОЕКТ", "КЛ-13^В1*****" & "*В2******^Ц1*1*0*Ц2*0*1")
        f.ToolStripButton21.PerformClick()
        Ждать(f)
        f.TextBox1.Text = "КЛ-13" : f.TextBox3.Text = "1" : f.ComboBox12.SelectedIndex = 0
        f.ToolStripButton4.PerformClick()
        f.ToolStripButton21.PerformClick()
        Ждать(f)
        f.ComboBox6.SelectedItem = "КЛ-13"
        Dim dir = Path.GetDirectoryName(Environment.GetEnvironmentVariable("ZENTATIX_CAD_PICKS"))
        f.SaveFileDialog1.InitialDirectory = dir
        Using t = Диалоги(Sub(o)
                              Dim d = CType(o, ZENTATIX.Журнал)
                              d.TextBox1.Text = "2" : d.TextBox2.Text = "3"
                              d.Button1.PerformClick()
                          End Sub)
            f.ToolStripMenuItem37.PerformClick()
        End Using
        For Each fr In Application.OpenForms.Cast(Of Form).ToList()
            If TypeOf fr Is ZENTATIX.fStatus Then fr.Dispose() Else fr.Enabled = True
        Next
        Dim j = File.ReadAllLines(Path.Combine(dir, "Кабельный журнал.dwg"))
        Assert.Contains("CELL" & vbTab & "3" & vbTab & "0" & vbTab & "Ц1", j)
        Assert.Contains("CELL" & vbTab & "3" & vbTab & "5" & vbTab & "0x153,00", j)
        f.Close()
    End Sub

    ' «Продолжить» (ToolStripButton5) on a picked segment lays the next one from its end.
    <Fact>
    Public Sub ПродолжитьОтСегмента()
        Dim f = Проложить("КЛ-14")
        Dim h As String = Nothing
        For Each o In f.Activdoc.ModelSpace : h = o.Handle : Next
        File.WriteAllText(Environment.GetEnvironmentVariable("ZENTATIX_CAD_PICKS"), h & " 100,40" & vbLf & "150,50" & vbLf)
        f.ToolStripButton5.PerformClick()
        Dim r As New List(Of String)
        For Each o In f.Activdoc.ModelSpace
            If o.EffectiveName = "Кабельная линия" Then r.Add(o.Layer & " " & o.GetAttributes()(0).TextString & " " & CDbl(o.GetDynamicBlockProperties()(3).Value))
        Next
        ' The picked end point goes on as the third segment, and the line gets its new end point.
        Assert.Equal({"КЛ-14 1 100", "КЛ-14 2 50", "КЛ-14 3 50", "КЛ-14 4 0"}, r)
        f.Close()
    End Sub

    ' A join (ToolStripButton13) of two picked segments draws the bend arc of radius 10 on the line's layer.
    <Fact>
    Public Sub СопряжениеРадиусом()
        Dim f = Проложить("КЛ-15")
        Assert.Equal({"КЛ-15 90;10 10"}, Сопрячь(f))
        f.Close()
    End Sub

    ' A join with a radius of two picked segments in a straight run has no corner: no bend arc is drawn.
    <Fact>
    Public Sub СопряжениеПрямогоУчастка()
        Dim f = Проложить("КЛ-21", "0,0" & vbLf & "100,0" & vbLf & "200,0" & vbLf)
        Assert.Empty(Сопрячь(f))
        f.Close()
    End Sub

    ' Joins the first two segments, picked, with radius 10 (ToolStripButton13); gives the arcs drawn: layer, centre, radius.
    Private Shared Function Сопрячь(f As ZENTATIX.Кабель_основная) As List(Of String)
        Dim b As New List(Of Object)
        For Each o In f.Activdoc.ModelSpace : b.Add(o) : Next
        File.WriteAllText(Environment.GetEnvironmentVariable("ZENTATIX_CAD_PICKS"), b(0).Handle & vbLf & b(1).Handle & vbLf)
        f.ComboBox1.SelectedIndex = 1 : f.TextBox9.Text = "10"
        f.ToolStripButton13.PerformClick()
        Dim r As New List(Of String)
        For Each o In f.Activdoc.ModelSpace
            If o.ObjectName = "AcDbArc" Then r.Add(o.Layer & " " & o.Center(0) & ";" & o.Center(1) & " " & o.Radius)
        Next
        Return r
    End Function

    ' A segment picked in the drawing shows on the Кабель tab; «Применить» writes its edited fields into its block.
    <Fact>
    Public Sub КорректировкаСегмента()
        Dim f = Проложить("КЛ-16")
        Dim l As New List(Of Object)
        For Each o In f.Activdoc.ModelSpace : l.Add(o) : Next
        Dim b = l(1) ' the second segment (the end point follows it)
        File.WriteAllText(Environment.GetEnvironmentVariable("ZENTATIX_CAD_PICKS"), "!" & b.Handle & vbLf)
        Wait(Function() f.ObhandleKL = b.Handle)
        f.Show() ' back in the window, which the lay left hidden behind Кабель_меню
        f.TabControl1.SelectedTab = f.TabPage2
        Assert.Equal(f.TabPage8, f.TabControl3.SelectedTab)
        Assert.Equal("2", f.TextBox12.Text)
        f.TextBox12.Text = "7" : f.TextBox14.Text = "ПК1" : f.TextBox15.Text = "1,5" : f.TextBox16.Text = "2,5"
        f.Button12.PerformClick()
        Assert.Equal({"7", "ПК1", "1,5", "2,5"}, {0, 1, 3, 4}.Select(Function(i) CStr(b.GetAttributes()(i).TextString)))
        Assert.Equal("КЛ-16", b.Layer)
        f.Close()
    End Sub

    ' A two-line segment and the end point, picked, renumbered and applied, keep their types.
    <Fact>
    Public Sub КорректировкаСохраняетТип()
        Dim f = Открыть("0,0" & vbLf & "100,0" & vbLf)
        f.TextBox1.Text = "КЛ-18" : f.TextBox3.Text = "1" : f.ComboBox12.SelectedIndex = 0
        f.CheckBox1.Checked = True : f.TextBox4.Text = "600"
        f.ToolStripButton4.PerformClick()
        Dim l As New List(Of Object)
        For Each o In f.Activdoc.ModelSpace : l.Add(o) : Next
        For Each b In l
            f.Activdoc.SendCommand("_SELECT (handent """ & b.Handle & """)" & vbCr)
            Wait(Function() f.ObhandleKL = b.Handle)
            f.Show() : f.TabControl1.SelectedTab = f.TabPage2 ' back in the window, as КорректировкаСегмента
            f.TextBox12.Text = b.GetAttributes()(0).TextString & "а"
            f.Button12.PerformClick()
        Next
        Assert.Equal({"1а 3) 2 Линии", "2а 15) Точка"}, l.Select(Function(b) b.GetAttributes()(0).TextString & " " & b.GetDynamicBlockProperties()(8).Value))
        f.Close()
    End Sub

    ' Reading the line's elements one after another (picked in the drawing) changes no layer.
    <Fact>
    Public Sub ЧтениеНеМеняетСлой()
        Dim f = Проложить("КЛ-17")
        Dim b As New List(Of Object)
        For Each o In f.Activdoc.ModelSpace : b.Add(o) : Next
        For Each x In b
            f.Activdoc.SendCommand("_SELECT (handent """ & x.Handle & """)" & vbCr)
            Wait(Function() f.ObhandleKL = x.Handle)
            Assert.Equal(x.Handle, f.ObhandleKL)
        Next
        Assert.All(b, Sub(x) Assert.Equal("КЛ-17", CStr(x.Layer)))
        f.Close()
    End Sub

    ' «Продолжить» from the picked last segment drops the old end point: one end point, at the new end.
    <Fact>
    Public Sub ПродолжитьОтПоследнегоСегмента()
        Dim f = Проложить("КЛ-18")
        Dim b As New List(Of Object)
        For Each o In f.Activdoc.ModelSpace : b.Add(o) : Next
        File.WriteAllText(Environment.GetEnvironmentVariable("ZENTATIX_CAD_PICKS"), b(1).Handle & " 100,25" & vbLf & "160,50" & vbLf)
        f.ToolStripButton5.PerformClick()
        Dim r As New List(Of String)
        For Each o In f.Activdoc.ModelSpace
            If o.EffectiveName = "Кабельная линия" Then r.Add(o.GetAttributes()(0).TextString & " " & CDbl(o.GetDynamicBlockProperties()(3).Value) & " " & o.InsertionPoint(0) & ";" & o.InsertionPoint(1))
        Next
        Assert.Equal({"1 100 0;0", "2 50 100;0", "3 60 100;50", "4 0 160;50"}, r)
        f.Close()
    End Sub
    ' A pipe picked from before the line's start (-10,0 to 30,0 on the segment from 0,0) starts at -10,0, 40 long.
    <Fact>
    Public Sub ТрубаДоНачалаКабеля()
        Dim f = Проложить("КЛ-19")
        Dim h As String = Nothing
        For Each o In f.Activdoc.ModelSpace : If h Is Nothing Then h = o.Handle
        Next
        File.WriteAllText(Environment.GetEnvironmentVariable("ZENTATIX_CAD_PICKS"), h & " 50,0" & vbLf & "-10,0" & vbLf & "30,0" & vbLf)
        f.TextBox1T.Text = "КЛ-19" : f.TextBox100.Text = "Труба ПНД"
        Ответить("No")
        f.ToolStripButton17.PerformClick()
        Dim r As New List(Of String)
        For Each o In f.Activdoc.ModelSpace
            If o.EffectiveName = "Труба" Then r.Add(o.InsertionPoint(0) & " " & CDbl(o.GetDynamicBlockProperties()(0).Value))
        Next
        Assert.Equal({"-10 40"}, r)
        f.Close()
    End Sub
    ' Continuing a joint (ToolStripButton3) from a three-line segment with its upper fibre only keeps that fibre.
    <Fact>
    Public Sub МуфтаОтТрехЛинийСВерхнимВОЛС()
        Dim f = Открыть("0,0" & vbLf & "100,0" & vbLf)
        f.TextBox1.Text = "КЛ-20" : f.TextBox3.Text = "1" : f.ComboBox12.SelectedIndex = 0
        f.CheckBox1.Checked = True : f.TextBox4.Text = "600" : f.CheckBox3.Checked = True : f.TextBox5.Text = "600"
        f.CheckBox5.Checked = True : f.TextBox6.Text = "300"
        f.ToolStripButton4.PerformClick()
        Dim h As String = Nothing
        For Each o In f.Activdoc.ModelSpace : If h Is Nothing Then h = o.Handle
        Next
        File.WriteAllText(Environment.GetEnvironmentVariable("ZENTATIX_CAD_PICKS"), h & " 50,0" & vbLf)
        f.CheckBox5M.Checked = False : f.TextBox24.Text = "2" : f.TextBox25.Text = "1"
        f.ToolStripButton3.PerformClick()
        Assert.True(f.CheckBox5M.Checked)
        f.Close()
    End Sub
    ' «Разбить трассы» (ToolStripMenuItem18) leaves an anonymous copy of another dynamic block (a Маркер) in the drawing.
    <Fact>
    Public Sub РазбитьОставляетЧужойБлок()
        Dim f = Проложить("КЛ-19")
        Dim pt() As Double = {50, 50, 0}
        Dim m = f.Activdoc.ModelSpace.InsertBlock(pt, "Маркер", 1, 1, 1, 0)
        m.Name = "*U7"
        Using t = Диалоги(Sub(o)
                          End Sub)
            f.ToolStripMenuItem18.PerformClick()
        End Using
        Dim r As New List(Of String)
        For Each o In f.Activdoc.ModelSpace
            If o.ObjectName = "AcDbBlockReference" Then r.Add(o.Handle & " " & o.EffectiveName)
        Next
        Assert.Equal({m.Handle & " Маркер"}, r)
        f.Close()
    End Sub

    ' The line's totals (ToolStripMenuItem10) for a chosen cable count its own length, typed with a point (12.5), for each segment.
    <Fact>
    Public Sub ИтогиДлинаКабеляСТочкой()
        Dim f = Проложить("КЛ-20")
        For Each o In f.Activdoc.ModelSpace
            If o.EffectiveName = "Кабельная линия" Then o.GetAttributes()(5).TextString = "#Ц1*12.5"
        Next
        f.ToolStripButton21.PerformClick()
        Ждать(f)
        f.ComboBox6.SelectedItem = "КЛ-20"
        f.ComboBox3.SelectedItem = "Ц1"
        f.RadioButton1.Checked = True
        Using t = Диалоги(Sub(o)
                          End Sub)
            f.ToolStripMenuItem10.PerformClick()
        End Using
        Assert.Contains("Общая (установ.) длина: 37,5 м", f.RichTextBox2.Text)
        f.Close()
    End Sub

    ' Main-branch fittings (SPECmag): a set of 4 clamps on two СИП-2 main lines with their branches is shared
    ' between the pairs as the other fittings are, so the analogue's 3 phase and 1 neutral clamps make 4 in all.
    <Fact>
    Public Sub ЗажимыМагистралиНаДвухЛиниях()
        Dim f = Открыть("")
        Dim b = ZENTATIX.My.MyProject.Forms.Первоначальная_База
        Dim k = CType(b.DataGridView2.DataSource, DataView).Table, p = CType(b.DataGridView5.DataSource, DataView).Table
        For Each r In k.Select() : r.Delete() : Next
        For Each r In p.Select() : r.Delete() : Next
        For Each s In {"Зажим|ОТВ|Зажим П||", "Зажим|П||Сечение жилы, мм2|70"}
            Dim v = s.Split("|"c), r = k.NewRow()
            For i = 1 To 29 : r(i) = "" : Next
            r(1) = v(0) : r(10) = v(1) : r(14) = v(2) : r(8) = v(3) : r(9) = v(4) : r(16) = "СИП-2" : r(17) = "СИП-4"
            k.Rows.Add(r)
        Next
        Dim w = p.NewRow()
        w(1) = "СИП-2" : w(2) = "3х70+1х70" : w(11) = "70" : w(15) = "70"
        p.Rows.Add(w)
        f.marcaOPOR = ""
        Dim spec As Object = "1*2*3*Зажим ОТВ*4*шт."
        f.SPECmag(spec, "СИП-2 3х70+1х70; СИП-2 3х70+1х70", "СИП-4 4х25; СИП-4 4х25")
        Assert.Equal("1*2*3*Зажим П*4*шт.", spec)
        k.RejectChanges() : p.RejectChanges()
        f.Close()
    End Sub

End Class
