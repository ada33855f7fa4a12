Imports System.IO
Imports ZENTATIX.Database1DataSet1TableAdapters

Public Class СовместнаяTests
    Implements IDisposable

    ' Windows of this part left by a test are disposed (Mono's X11 finalizers fail on forms left undisposed at exit).
    Public Sub Dispose() Implements IDisposable.Dispose
        Dim mine = {"Совместная_работа_ZENTATIX", "Form200", "Инфо", "Каталог", "Аналог", "ToastForm"}
        For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) mine.Contains(x.GetType.Name)).ToList
            f.Dispose()
        Next
    End Sub

    Private Shared Sub Wait(done As Func(Of Boolean))
        For k = 1 To 400
            Application.DoEvents()
            If done() Then Exit Sub
            Threading.Thread.Sleep(50)
        Next
    End Sub

    Private Shared Function X(a As String) As String
        Dim p = Process.Start(New ProcessStartInfo("xdotool", a) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim o = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return o
    End Function

    ' Points the program at a fresh copy of the shipped Database1.sdf; the caller's Finally sets DataDirectory back.
    Private Shared Sub КопияБазы()
        Dim dir = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Database1.sdf"), Path.Combine(dir, "Database1.sdf"))
        AppDomain.CurrentDomain.SetData("DataDirectory", dir)
    End Sub

    ' Clicks the buttons named (default "Yes") of the next message boxes or dialogs, times windows closed by a click.
    Private Shared Sub Answer(Optional names As String = "Yes|Да", Optional times As Integer = 1)
        Dim q = "search --onlyvisible --name ^(" & names & ")$"
        Dim th As New Threading.Thread(Sub()
                                           For k = 1 To 300
                                               For Each id In X(q).Split({ChrW(10)}, StringSplitOptions.RemoveEmptyEntries)
                                                   X("mousemove --window " & id & " 5 5 click 1")
                                                   Threading.Thread.Sleep(300)
                                                   If Not X(q).Contains(id) Then times -= 1 : k = 1
                                                   If times = 0 Then Exit Sub
                                               Next
                                               Threading.Thread.Sleep(100)
                                           Next
                                       End Sub)
        th.Start()
    End Sub

    <Fact>
    Public Sub DrawingLinesAreListed()
        Dim dwg = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ".dwg")
        File.WriteAllLines(dwg, {"ZENTATIX-CAD 1",
            "ENT" & vbTab & "M" & vbTab & "AcDbBlockReference" & vbTab & "Name=Кабельная линия" & vbTab & "EffectiveName=Кабельная линия" & vbTab & "Layer=КЛ-1",
            "ENT" & vbTab & "M" & vbTab & "AcDbBlockReference" & vbTab & "Name=Муфта" & vbTab & "EffectiveName=Муфта" & vbTab & "Layer=КЛ-2",
            "ENT" & vbTab & "M" & vbTab & "AcDbBlockReference" & vbTab & "Name=Кабельная линия" & vbTab & "EffectiveName=Кабельная линия" & vbTab & "Layer=КЛ-2",
            "ENT" & vbTab & "M" & vbTab & "AcDbBlockReference" & vbTab & "Name=Блок_Опора_Нилед" & vbTab & "EffectiveName=Блок_Опора_Нилед" & vbTab & "Layer=ВЛ-1"})
        Environment.SetEnvironmentVariable("ZENTATIX_CAD_DRAWING", dwg)
        Dim z = ZENTATIX.My.MyProject.Forms.Совместная_работа_ZENTATIX
        z.Show()
        Wait(Function() z.CheckedListBox1.Items.Count > 0)
        Assert.Equal({"КЛ-1", "КЛ-2"}, z.CheckedListBox1.Items.Cast(Of String))
        Assert.Equal({"ВЛ-1"}, z.CheckedListBox2.Items.Cast(Of String))
        Assert.Equal("Обновить файл", z.ToolStripButton21.Text)
        z.Hide()
    End Sub

    ' A "Кабельная линия" block of plan length len on layer, its installed length inst ("" = plan).
    Private Shared Function Cable(layer As String, x As Integer, len As Integer, inst As String, Optional brand As String = "", Optional n As String = "1") As String()
        Dim t = vbTab, r As New List(Of String) From {"ENT" & t & "M" & t & "AcDbBlockReference" & t & "Name=Кабельная линия" & t & "EffectiveName=Кабельная линия" & t & "Layer=" & layer & t & "InsertionPoint=[" & x & ",0,0]"}
        For Each a In {n, inst, "", "", "", brand} : r.Add("ATT" & t & "TextString=" & a) : Next
        For k = 0 To 8 : r.Add("DYN" & t & "P" & k & t & If(k = 3, "#" & len, If(k = 8, "1) 1 Линия", "#0"))) : Next
        Return r.ToArray
    End Function

    ' The preliminary specification opens from the joint-work window; its project list comes from Проект.
    <Fact>
    Public Sub OpensPreliminarySpecification()
        Dim z = ZENTATIX.My.MyProject.Forms.Совместная_работа_ZENTATIX
        z.Show()
        Wait(Function() z.ToolStripButton21.Text = "Обновить файл")
        z.ToolStripButton6.PerformClick()
        Dim f = ZENTATIX.My.MyProject.Forms.Form200
        Assert.True(f.Visible)
        Assert.Equal(z.Database1DataSet1.Проект.Rows.Cast(Of DataRow).Select(Function(r) r(1).ToString), f.ComboBox100.Items.Cast(Of Object).Select(Function(o) o.ToString))
        f.Hide() : z.Hide()
    End Sub

    ' Route totals of a drawing with two cable lines list both with their lengths.
    <Fact>
    Public Sub RouteTotalsOfTwoCableLines()
        Dim z = Drawing(Cable("КЛ-1", 0, 50, "").Concat(Cable("КЛ-1", 100, 30, "")).Concat(Cable("КЛ-2", 500, 120, "125")))
        z.CheckedListBox1.SetItemChecked(0, True) : z.CheckedListBox1.SetItemChecked(1, True)
        Answer()
        z.ToolStripButton1.PerformClick()
        Dim t = z.RichTextBox2.Text.Replace(vbCr, vbLf)
        Assert.Contains("КЛ-1 (вся линия)" & vbLf & "Общая (установ.) длина: " & Format(80, "0.0") & " м" & vbLf & "Длина трассы по плану: " & Format(80, "0.0") & " м", t)
        Assert.Contains("КЛ-2 (вся линия)" & vbLf & "Общая (установ.) длина: " & Format(125, "0.0") & " м" & vbLf & "Длина трассы по плану: " & Format(120, "0.0") & " м", t)
        z.Hide()
    End Sub

    ' Route totals of an overhead line whose two poles have no text under their number (label "1\P") count both poles.
    <Fact>
    Public Sub PolesWithEmptyGroupAreTotalled()
        Dim l As New List(Of String)
        For i = 1 To 2
            l.Add(String.Join(vbTab, "ENT", "M", "AcDbBlockReference", "Name=Блок_Опора_Нилед", "EffectiveName=Блок_Опора_Нилед", "Layer=ВЛ-1", "InsertionPoint=[" & i * 50 & ",0,0]"))
            For Each a In {"СИП-2 3х50", i & "\\P", "", "", "", "", "Магистральная линия", "", "", ""} : l.Add("ATT" & vbTab & "TextString=" & a) : Next
            For k = 0 To 23 : l.Add("DYN" & vbTab & "P" & k & vbTab & If(k = 23, "1. Опора", If(k = 0, "#50", "#0"))) : Next
        Next
        Dim z = Drawing(l)
        z.CheckedListBox2.SetItemChecked(0, True)
        Answer()
        z.ToolStripButton1.PerformClick()
        Assert.Contains("Общее количество опор - 2 шт.", z.RichTextBox20.Text)
        z.Hide()
    End Sub

    ' Совместная_работа_ZENTATIX with the СИП-2 wires main and branch (none when "") in its wire list, and a clamp A for
    ' them (catalogue columns 16, 17) whose analogs are the clamps given as «name|core section».
    Private Shared Function Зажимы(main As String, branch As String, ParamArray аналоги As String()) As ZENTATIX.Совместная_работа_ZENTATIX
        Dim z = ZENTATIX.My.MyProject.Forms.Совместная_работа_ZENTATIX, ds = z.Database1DataSet1
        ds.Каталог.Clear() : ds.Провода_Ункомтех.Clear()
        For Each w In {main, branch}.Where(Function(x) x <> "")
            Dim m = w.Substring("СИП-2 ".Length), сечения = m.Split("+"c)
            Form2СпецификацияTests.Row(ds.Провода_Ункомтех, "1", "СИП-2", "2", m, "11", сечения(0).Substring(2), "15", сечения(1).Substring(2))
        Next
        For Each c In {"A|"}.Concat(аналоги)
            Dim a = c.Split("|"c), r = ds.Каталог.NewRow()
            For j = 1 To 22 : If j <> 7 Then r(j) = ""
            Next
            r(0) = ds.Каталог.Rows.Count + 1 : r(1) = "Зажим " & a(0) : r(10) = "Завод" : r(13) = "шт."
            If a(0) = "A" Then r(14) = String.Join("^", аналоги.Select(Function(x) "Зажим " & x.Split("|"c)(0) & " Завод")) : r(16) = main : r(17) = branch Else r(8) = "Сечение жилы, мм2" : r(9) = a(1)
            ds.Каталог.Rows.Add(r)
        Next
        z.marcaOPOR = ""
        Return z
    End Function

    ' 4 clamps of an item for paired main/branch СИП-2 wires, its analogs B1 and B2 fitting the main wire's phase
    ' section (70) and B3 its neutral (54,6): 3 of B1 and 1 of B3.
    <Fact>
    Public Sub PairedWiresTakePhaseAndNeutralClamps()
        Dim z = Зажимы("СИП-2 3х70+1х54,6", "СИП-2 3х50+1х54,6", "B1|70", "B2|70", "B3|54,6")
        Dim spec As Object = "x*Зажим A Завод*4*шт."
        z.SPECdop(spec, "СИП-2 3х70+1х54,6", "СИП-2 3х50+1х54,6")
        Assert.Equal("x*Зажим B1 Завод*3*шт.*Зажим B3 Завод*1*шт.", spec)
    End Sub

    ' 5 clamps of an item for one СИП-2 wire, its analogs B1 and B2 fitting only the wire's phase section (70)
    ' and B3 its neutral (54,6): 4 of B1 and 1 of B3, not 4 of B1 and 4 of B2.
    <Fact>
    Public Sub FiveClampsTakeFourPhaseAndOneNeutral()
        Dim z = Зажимы("СИП-2 3х70+1х54,6", "", "B1|70", "B2|70", "B3|54,6")
        Dim spec As Object = "x*Зажим A Завод*5*шт."
        z.SPECdop(spec, "СИП-2 3х70+1х54,6", "")
        Assert.Equal("x*Зажим B1 Завод*4*шт.*Зажим B3 Завод*1*шт.", spec)
    End Sub

    ' 4 and then 5 clamps of an item for two СИП-2 wires of phase and neutral section 70, its analog B1 fitting 70:
    ' the 3+1 and 4+1 pieces are shared over the two wires, so B1 takes 4 and 5 in all, not 8 and 10.
    <Fact>
    Public Sub ClampsOfTwoWiresAreShared()
        Dim z = Зажимы("СИП-2 3х70+1х70", "", "B1|70")
        For Each n In {"4", "5"}
            Dim spec As Object = "x*Зажим A Завод*" & n & "*шт."
            z.SPECdop(spec, "СИП-2 3х70+1х70; СИП-2 3х70+1х70", "")
            Assert.Equal("x*Зажим B1 Завод*" & n & "*шт.", spec)
        Next
    End Sub

    <Runtime.InteropServices.DllImport("libX11")> Private Shared Function XOpenDisplay(d As IntPtr) As IntPtr
    End Function
    <Runtime.InteropServices.DllImport("libX11")> Private Shared Function XDefaultRootWindow(d As IntPtr) As IntPtr
    End Function
    <Runtime.InteropServices.DllImport("libX11")> Private Shared Function XInternAtom(d As IntPtr, n As String, o As Boolean) As IntPtr
    End Function
    <Runtime.InteropServices.DllImport("libX11")> Private Shared Function XChangeProperty(d As IntPtr, w As IntPtr, p As IntPtr, t As IntPtr, f As Integer, m As Integer, ByRef v As IntPtr, n As Integer) As Integer
    End Function
    <Runtime.InteropServices.DllImport("libX11")> Private Shared Function XFlush(d As IntPtr) As Integer
    End Function

    ' Makes f the active window as a window manager would (_NET_ACTIVE_WINDOW); Xvfb has none.
    Private Shared Sub Activate(f As Form)
        Dim d = XOpenDisplay(IntPtr.Zero), h = f.Handle
        XChangeProperty(d, XDefaultRootWindow(d), XInternAtom(d, "_NET_ACTIVE_WINDOW", False), New IntPtr(33), 32, 0, h, 1)
        XFlush(d)
        Wait(Function() Form.ActiveForm Is f)
    End Sub

    ' Opens the drawing in the CAD stand-in and waits for the lists of lines.
    Private Shared Function Drawing(lines As IEnumerable(Of String)) As ZENTATIX.Совместная_работа_ZENTATIX
        Dim dwg = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ".dwg")
        File.WriteAllLines(dwg, {"ZENTATIX-CAD 1"}.Concat(lines))
        Dim z = ZENTATIX.My.MyProject.Forms.Совместная_работа_ZENTATIX
        z.Show()
        Wait(Function() z.ToolStripButton21.Text = "Обновить файл")
        Environment.SetEnvironmentVariable("ZENTATIX_CAD_DRAWING", dwg)
        Answer()
        z.ToolStripButton21.PerformClick()
        Wait(Function() z.CheckedListBox1.Items.Count > 0 AndAlso z.ToolStripButton21.Text = "Обновить файл")
        Return z
    End Function

    ' Pickets every 100 m along a cable line of 250 m.
    <Fact>
    Public Sub PicketsAlongCableLine()
        Dim z = Drawing(Cable("КЛ-1", 0, 250, ""))
        z.CheckedListBox1.SetItemChecked(0, True)
        Activate(z)
        Answer("Yes|Да|OK", 3)
        z.ToolStripButton3.PerformClick()
        Dim p As New List(Of String)
        For Each o In z.Activdoc.ModelSpace
            If o.ObjectName = "AcDbBlockReference" AndAlso o.EffectiveName = "Пикет" Then p.Add(o.Layer & "|" & o.GetAttributes()(0).TextString & "|" & o.InsertionPoint(0))
        Next
        Assert.Equal({"Кабель_Пикет|ПК0|0", "Кабель_Пикет|ПК1|100", "Кабель_Пикет|ПК2|200"}, p)
        z.Hide()
    End Sub

    ' The cable journal of a line is written into the table of the journal template (first point in row 3) and saved as a drawing.
    <Fact>
    Public Sub CableJournalIsSaved()
        Dim z = Drawing(Cable("КЛ-1", 0, 100, "", "АПвБбШп 4х240", "1").Concat(Cable("КЛ-1", 100, 150, "", "АПвБбШп 4х240", "2")))
        z.CheckedListBox1.SetItemChecked(0, True)
        Activate(z)
        Dim dir = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        Environment.CurrentDirectory = dir
        Answer("Yes|Да|OK|Save|Сохранить", 4)
        z.ToolStripButton7.PerformClick()
        Assert.Equal("Кабельный журнал.dwg", Path.GetFileName(z.SaveFileDialog1.FileName))
        Dim t = File.ReadAllLines(z.SaveFileDialog1.FileName)
        Assert.Contains("CELL" & vbTab & "0" & vbTab & "0" & vbTab & "Кабельный журнал", t)
        Assert.Contains("CELL" & vbTab & "3" & vbTab & "1" & vbTab & "т.1", t)
        z.Hide()
    End Sub

    ' Typical project "ТП-10" (poles П1, П2 for one wire, П3 for two) picked in Form200.
    Private Shared Function Project(f As ZENTATIX.Form200) As String
        Dim ds = ZENTATIX.My.MyProject.Forms.Совместная_работа_ZENTATIX.Database1DataSet1, pr = "ТП-10"
        ds.Проект.Clear() : ds.Опора.Clear() : ds.Каталог.Clear()
        For Each c In {({"СВ95-3", "Стойка", "Железобетонные элементы", "ЖБИ"}), ({"Зажим ПС", "Зажим поддерживающий", "Линейная арматура", "Завод"})}
            Dim r = ds.Каталог.NewRow()
            For j = 1 To 22 : If j <> 7 Then r(j) = ""
            Next
            r(0) = ds.Каталог.Rows.Count + 1 : r(1) = c(0) : r(2) = c(1) : r(4) = "1" : r(6) = c(2) : r(10) = c(3) : r(13) = "шт."
            ds.Каталог.Rows.Add(r)
        Next
        ds.Проект.Rows.Add(1, pr, "Типовой проект", "ВЛИ 0,4кВ")
        For k = 1 To 3
            Dim r = ds.Опора.NewRow()
            r(0) = k : r(1) = "П" & k : r(2) = "Промежуточная" : r(3) = If(k = 3, "2", "1") : r(4) = "СВ95-3*ЖБИ" : r(5) = "1" : r(11) = pr : r(12) = "Зажим ПС Завод*2*шт.^^^" : r(14) = {"ОП", "ОА", "ОУА"}(k - 1)
            ds.Опора.Rows.Add(r)
        Next
        f.ComboBox100.Items.Clear() : f.ComboBox100.Items.Add(pr)
        f.ComboBox100.SelectedIndex = -1 : f.ComboBox100.Text = pr
        Return pr
    End Function

    ' Form200 with its typical project (Project) set to 10 poles; the next message box is answered.
    Private Shared Function ДесятьОпор() As ZENTATIX.Form200
        Dim f = ZENTATIX.My.MyProject.Forms.Form200
        f.Show() : f.Hide()
        Project(f)
        f.DataGridView2(2, 1).Value = "10"
        Answer()
        Return f
    End Function

    ' The general specification of 10 poles of a typical project is exported to .xlsx and .docx with its rows.
    <Fact>
    Public Sub SpecificationExportsToXlsx()
        Dim f = ДесятьОпор()
        f.ToolStripButton13.PerformClick()
        Dim rows = f.DataGridView5.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(2).Value & "|" & r.Cells(5).Value).ToList
        Dim i = rows.IndexOf("Зажим ПС|20")
        Assert.True(i > 0)
        Dim dir = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        Environment.CurrentDirectory = dir
        Answer("Yes|Да|Save|Сохранить|OK", 3)
        f.ToolStripButton44.PerformClick()
        Dim x = f.SaveFileDialog1.FileName
        Assert.Equal("Спецификация.xlsx", Path.GetFileName(x))
        Assert.True(File.Exists(x))
        Dim ws = CreateObject("Excel.Application").Workbooks.Open(x).Sheets(1)
        Assert.Equal("Зажим ПС", ws.Range("C" & i + 3).Value)
        Assert.Equal("20", ws.Range("G" & i + 3).Value.ToString)
        f.TabControl1.SelectedIndex = 1
        Answer("Yes|Да|Save|Сохранить|OK", 3)
        f.ToolStripButton11.PerformClick()
        Assert.Equal("Спецификация.docx", Path.GetFileName(f.SaveFileDialog1.FileName))
        Dim tb = CreateObject("Word.Application").Documents.Open(f.SaveFileDialog1.FileName).Tables(1)
        Assert.Contains("Зажим ПС", tb.Cell(i + 1, 3).Range.Text)
        f.Hide()
    End Sub

    ' Picking a typical project lists its poles under the project row.
    <Fact>
    Public Sub TypicalProjectListsItsPoles()
        Dim z = ZENTATIX.My.MyProject.Forms.Совместная_работа_ZENTATIX
        Dim f = ZENTATIX.My.MyProject.Forms.Form200
        f.Show()
        Dim pr = Project(f)
        Assert.Equal(pr, f.DataGridView2(0, 0).Value)
        Assert.Equal("1", f.ComboBox37.Text)
        Assert.Equal({pr, "П1", "П2"}, f.DataGridView2.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value))
        Assert.Equal("СВ95-3*ЖБИ*1*шт.*Зажим ПС Завод*2*шт.", f.DataGridView2(5, 1).Value)
        f.Hide()
    End Sub

    ' РАСЧЕТ: 1000 m of a simple route at 50 m spans: 21 poles, 2 anchor-angle and 1 crossing by complexity,
    ' 2 end anchors; intermediates take the rest (17) where the project has no angle or crossing poles.
    <Fact>
    Public Sub RouteGivesPoleCounts()
        Dim f = ZENTATIX.My.MyProject.Forms.Form200
        f.Show() : f.Hide()
        Project(f)
        f.TextBox101.Text = "1000" : f.TextBox102.Text = "50" : f.ComboBox103.Text = "Простая"
        Assert.Equal({"2", "1"}, {f.TextBox104.Text, f.TextBox105.Text})
        f.DataGridView3(0, 0).Value = "СИП-2 3х50"
        Answer("Yes|Да|OK", 2)
        GetType(Button).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.Button5, {EventArgs.Empty})
        Assert.Equal({"17", "2"}, {f.DataGridView2(2, 1).Value, f.DataGridView2(2, 2).Value})
    End Sub

    ' Per-pole specification of 10 poles: count of poles, then each position with its total and its count a pole;
    ' the bill of works opens with its cable-laying section.
    <Fact>
    Public Sub PerPoleSpecificationAndBillOfWorks()
        Dim f = ДесятьОпор()
        f.ToolStripButton72.PerformClick()
        Dim r5 = f.DataGridView500.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(1).Value & "|" & r.Cells(5).Value & "|" & r.Cells(r.Cells.Count - 1).Value).ToList
        Assert.Equal("Количество опор:||10", r5(0))
        Assert.Contains("Зажим поддерживающий|20|2", r5)
        Answer()
        f.ToolStripButton66.PerformClick()
        Assert.Equal("Прокладка провода/кабеля:", f.DataGridView330(1, 0).Value)
    End Sub

    ' A count that is no number, written into a row other than the current one (as a paste over several rows
    ' does), empties column 5 of its own row, not of the current row.
    <Fact>
    Public Sub BadCountEmptiesItsOwnRowTotal()
        Dim f = ДесятьОпор()
        f.ToolStripButton72.PerformClick()
        Dim g = f.DataGridView500, c = g.ColumnCount - 1
        Dim b = g.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Index > 0 AndAlso Convert.ToString(r.Cells(5).Value) <> "" AndAlso Convert.ToString(r.Cells(c).Value) <> "").Index
        g.CurrentCell = g(c, 0)
        g(c, b).Value = "x"
        Assert.Equal({"10", ""}, {CStr(g(c, 0).Value), CStr(g(5, b).Value)})
    End Sub

    ' The bill of works: a second section after one of two categories is 2, not 3; the last section, with no
    ' section after it, is sorted whole.
    <Fact>
    Public Sub BillOfWorksNumbersAndSortsSections()
        Dim f = ZENTATIX.My.MyProject.Forms.Form200, g = f.DataGridView330, p = System.Drawing.Color.FromArgb(255, 192, 192)
        g.Rows.Clear()
        For Each n In {"Р1", "К1", "а", "К2", "б", "Р2", "д", "г", "в"} : g.Rows.Add("", n) : Next
        For Each i In {0, 5} : g(0, i).Style.BackColor = p : g(1, i).Style.BackColor = p : Next
        For Each i In {1, 3} : g(1, i).Style.BackColor = System.Drawing.Color.Yellow : Next
        f.ToolStripMenuItem52.PerformClick()
        Assert.Equal({"1", "1.1", "1.1.1", "1.2", "1.2.1", "2", "2.1", "2.2", "2.3"}, g.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)))
        Answer("Yes|OK", 2)
        f.ToolStripButton71.PerformClick()
        Assert.Equal({"в", "г", "д"}, Enumerable.Range(6, 3).Select(Function(i) CStr(g(1, i).Value)))
    End Sub

    ' Sorting the bill of works, in Form200 and in Form2, sorts each category's items under it: the categories
    ' keep their place and their yellow marking.
    <Fact>
    Public Sub BillOfWorksSortKeepsCategoriesWithTheirItems()
        For Each g In {ZENTATIX.My.MyProject.Forms.Form200.DataGridView330, ZENTATIX.My.MyProject.Forms.Form2.DataGridView330}
            g.Rows.Clear()
            For Each n In {"Р1", "Кб", "б", "а", "Ка", "г", "в"} : g.Rows.Add("", n) : Next
            g(0, 0).Style.BackColor = System.Drawing.Color.FromArgb(255, 192, 192) : g(1, 0).Style.BackColor = System.Drawing.Color.FromArgb(255, 192, 192)
            For Each i In {1, 4} : g(1, i).Style.BackColor = System.Drawing.Color.Yellow : Next
            Answer("Yes|OK", 2)
            If g.FindForm Is ZENTATIX.My.MyProject.Forms.Form2 Then ZENTATIX.My.MyProject.Forms.Form2.ToolStripButton71.PerformClick() Else ZENTATIX.My.MyProject.Forms.Form200.ToolStripButton71.PerformClick()
            Assert.Equal({"Р1", "Кб", "а", "б", "Ка", "в", "г"}, g.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value)))
            Assert.Equal({"Кб", "Ка"}, g.Rows.Cast(Of DataGridViewRow).Where(Function(r) r.Cells(1).Style.BackColor = System.Drawing.Color.Yellow).Select(Function(r) CStr(r.Cells(1).Value)))
        Next
        ZENTATIX.My.MyProject.Forms.Form2.Dispose()
    End Sub

    ' A closed crossing whose make-up is too short for its fields, ahead of two laying a cable with no weight
    ' (null) in the catalogue: the general specification and the bill of works keep the later crossings' cable,
    ' in one row, and the general specification numbers its next section 2.
    <Fact>
    Public Sub CableOfCrossingAfterAShortOneIsKept()
        Dim f = ДесятьОпор(), k = ZENTATIX.My.MyProject.Forms.Совместная_работа_ZENTATIX.Database1DataSet1.Кабель, c = k.NewRow()
        For j = 1 To k.Columns.Count - 1 : c(j) = "" : Next
        c(1) = "АВБбШв 4х120" : c(2) = "Кабель силовой" : c(4) = "Завод" : c(38) = DBNull.Value : k.Rows.Add(c)
        Try
            f.DataGridView10K.Rows.Clear()
            For Each s In {"Труба*1*1", "АВБбШв 4х120 Завод*1*100*м*1*1*Прокол*Кабель", "АВБбШв 4х120 Завод*1*50*м*1*1*Прокол*Кабель"} : f.DataGridView10K.Rows.Add("", "Закрытый переход", Nothing, Nothing, "1", s) : Next
            f.ToolStripButton13.PerformClick()
            Dim g5 = f.DataGridView5.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value & "|" & r.Cells(1).Value & "|" & r.Cells(2).Value).ToList
            Answer()
            f.ToolStripButton66.PerformClick()
            Dim g330 = f.DataGridView330.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value & "|" & r.Cells(1).Value).ToList
            Assert.Equal({"1|Кабельно-проводниковая продукция|", "1.1|Кабель силовой|АВБбШв 4х120", "2|Линейная арматура|", "2.1|Зажим поддерживающий|Зажим ПС"}, g5)
            Assert.Equal({"1|Прокладка провода/кабеля:", "1.1|АВБбШв 4х120"}, g330)
        Finally
            k.Rows.Remove(c) : f.DataGridView10K.Rows.Clear()
        End Try
    End Sub

    ' Clicking a pole lists its main specification: the stand, then the positions with count and unit.
    <Fact>
    Public Sub PoleClickListsItsSpecification()
        Dim f = ZENTATIX.My.MyProject.Forms.Form200
        f.Show() : f.Hide()
        Project(f)
        GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.DataGridView2, {New DataGridViewCellEventArgs(0, 1)})
        Assert.Equal({"СВ95-3 ЖБИ|1|шт.", "Зажим ПС Завод|2|шт."}, f.DataGridView4.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value & "|" & r.Cells(1).Value & "|" & r.Cells(2).Value))
    End Sub

    ' The info column of a position shows its catalogue card in Инфо.
    <Fact>
    Public Sub PositionCardShowsCatalogueData()
        Dim f = ZENTATIX.My.MyProject.Forms.Form200
        f.Show() : f.Hide()
        Project(f)
        Dim click = GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        click.Invoke(f.DataGridView2, {New DataGridViewCellEventArgs(0, 1)})
        f.DataGridView4.CurrentCell = f.DataGridView4(4, 1)
        click.Invoke(f.DataGridView4, {New DataGridViewCellEventArgs(4, 1)})
        Dim i = ZENTATIX.My.MyProject.Forms.Инфо
        Assert.True(i.Visible)
        Assert.Equal({"Зажим ПС", "Зажим поддерживающий", "Завод"}, {i.DataGridView2(1, 0).Value, i.DataGridView2(1, 1).Value, i.DataGridView2(1, 2).Value})
        Assert.Equal("шт.", i.DataGridView2(1, 8).Value)
        Assert.Equal("Линейная арматура", i.ComboBox1.Text)
    End Sub

    ' The card of a position with no composition, shown after one with a composition, lists no composition.
    <Fact>
    Public Sub CardWithoutCompositionListsNone()
        Dim z = ZENTATIX.My.MyProject.Forms.Совместная_работа_ZENTATIX, ds = z.Database1DataSet1
        ds.Каталог.Clear()
        For Each c In {({"Узел", "Зажим ПС Завод*2*шт."}), ({"Зажим ПС", ""})}
            Dim r = ds.Каталог.NewRow()
            For j = 1 To 22 : If j <> 7 Then r(j) = ""
            Next
            r(0) = ds.Каталог.Rows.Count + 1 : r(1) = c(0) : r(10) = "Завод" : r(13) = "шт." : r(20) = c(1)
            ds.Каталог.Rows.Add(r)
        Next
        Dim i = ZENTATIX.My.MyProject.Forms.Инфо
        z.INFOKATALOG("Узел Завод")
        Assert.Equal({"Зажим ПС Завод|2|шт."}, i.DataGridView3.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value & "|" & r.Cells(1).Value & "|" & r.Cells(2).Value))
        z.INFOKATALOG("Зажим ПС Завод")
        Assert.Equal("Зажим ПС", i.DataGridView2(1, 0).Value)
        Assert.Empty(i.DataGridView3.Rows)
    End Sub

    ' Adding a wire lists the project's poles for two wires.
    <Fact>
    Public Sub AddedWireListsPolesForTwoWires()
        Dim f = ZENTATIX.My.MyProject.Forms.Form200
        f.Show() : f.Hide()
        Project(f)
        GetType(Button).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.Button26, {EventArgs.Empty})
        Assert.Equal(2, f.DataGridView3.Rows.Count)
        Assert.Equal({"ТП-10", "П3"}, f.DataGridView2.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value))
    End Sub

    ' A new position saved in Инфо is in the catalogue after a new Fill.
    <Fact>
    Public Sub NewCataloguePositionIsSaved()
        КопияБазы()
        Try
            Dim f1 = ZENTATIX.My.MyProject.Forms.Form1
            f1.Show() : f1.Hide()
            Dim i = ZENTATIX.My.MyProject.Forms.Инфо
            i.Text = "Создать позицию в каталоге"
            i.DataGridView2.RowCount = 14
            i.DataGridView2(1, 0).Value = "Зажим ТЕСТ-1"
            i.DataGridView2(1, 2).Value = "Тест"
            i.DataGridView2(1, 8).Value = "шт."
            i.ComboBox1.Text = "Арматура"
            Answer()
            i.ToolStripButton2.PerformClick()
            Dim ds As New ZENTATIX.Database1DataSet1
            Call New КаталогTableAdapter().Fill(ds.Каталог)
            Assert.Contains(ds.Каталог.Rows.Cast(Of DataRow), Function(r) r(1).ToString = "Зажим ТЕСТ-1" AndAlso r(10).ToString = "Тест" AndAlso r(6).ToString = "Арматура")
            Assert.Equal(1, ZENTATIX.My.MyProject.Forms.Каталог.DataGridView1.Rows.Count)
        Finally
            AppDomain.CurrentDomain.SetData("DataDirectory", Nothing)
            ZENTATIX.My.MyProject.Forms.Form1.Dispose()
        End Try
    End Sub

    ' НИЛЕД armature is refused: nothing reaches the catalogue.
    <Fact>
    Public Sub NiledArmatureIsRefused()
        Dim f1 = ZENTATIX.My.MyProject.Forms.Form1
        f1.Show() : f1.Hide()
        Dim n = f1.Database1DataSet1.Каталог.Rows.Count
        Dim i = ZENTATIX.My.MyProject.Forms.Инфо
        i.Text = "Создать позицию в каталоге"
        i.DataGridView2.RowCount = 14
        i.DataGridView2(1, 0).Value = "Зажим ТЕСТ-2"
        i.DataGridView2(1, 2).Value = "НИЛЕД"
        i.DataGridView2(1, 8).Value = "шт."
        i.ComboBox1.Text = "Арматура"
        Answer("Yes|Да|OK", 2)
        i.ToolStripButton2.PerformClick()
        Assert.Equal(n, f1.Database1DataSet1.Каталог.Rows.Count)
        Assert.True(i.ToolStripButton2.Available)
        Assert.False(i.ToolStripTextBox1.Available)
        i.Hide()
    End Sub
    ' Form200's ToolStripButton40 (Form2's body): НИЛЕД and ВК rows of its list summed, priced from its catalogue, +20 % VAT.
    <Fact>
    Public Sub PriceSheetOfTheList()
        Dim f = ZENTATIX.My.MyProject.Forms.Form200, s = ZENTATIX.My.MyProject.Forms.Стоимость
        f.Show() : f.Hide() : Project(f)
        Dim k = ZENTATIX.My.MyProject.Forms.Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(1)
        k(10) = "НИЛЕД" : k(8) = "Масса, кг^Стоимость, руб." : k(9) = "0.2^150.5"
        f.DataGridView5.Rows.Clear()
        For Each r In {"1|Зажим|Зажим ПС|НИЛЕД|шт.|6", "2|Стойка|СВ95-3|ЖБИ|шт.|5", "3|Зажим|Зажим ПС|НИЛЕД|шт.|4"} : f.DataGridView5.Rows.Add(r.Split("|"c)) : Next
        Try
            f.PVidSPEC = 1 : GetType(ToolStripItem).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.ToolStripButton40, {EventArgs.Empty})
            Assert.Equal({"1|Зажим ПС|НИЛЕД|10|150,5|180,60", "|ИТОГО|||1505,00|1806,00"}, s.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell).Select(Function(x) x.Value))))
            Assert.False(f.Enabled)
        Finally
            s.Dispose() : f.Enabled = True : f.Hide()
        End Try
    End Sub
    ' Инфо's save on a copy of the catalogue database, with these rows (id, then column: value) in the table first.
    Private Shared Sub InfoSave(table As String, rows As Object()(), fill As Action(Of ZENTATIX.Инфо), check As Action(Of ZENTATIX.Database1DataSet1))
        КопияБазы()
        Try
            Dim f1 = ZENTATIX.My.MyProject.Forms.Form1
            f1.Show() : f1.Hide()
            Dim t = f1.Database1DataSet1.Tables(table)
            For Each v In rows
                Dim r = t.NewRow
                For c = 0 To v.Length - 1 Step 2 : r(v(c)) = v(c + 1) : Next
                t.Rows.Add(r)
            Next
            If table = "Каталог" Then f1.КаталогTableAdapter1.Update(f1.Database1DataSet1.Каталог) Else f1.Стойка_ж_бTableAdapter1.Update(f1.Database1DataSet1._Стойка_ж_б)
            Dim i = ZENTATIX.My.MyProject.Forms.Инфо
            i.DataGridView2.RowCount = 14
            fill(i)
            Answer()
            i.ToolStripButton2.PerformClick()
            Dim ds As New ZENTATIX.Database1DataSet1
            Call New КаталогTableAdapter().Fill(ds.Каталог)
            Call New Стойка_ж_бTableAdapter().Fill(ds._Стойка_ж_б)
            check(ds)
        Finally
            AppDomain.CurrentDomain.SetData("DataDirectory", Nothing)
            ZENTATIX.My.MyProject.Forms.Каталог.DGV = ZENTATIX.My.MyProject.Forms.Каталог.DataGridView1
            ZENTATIX.My.MyProject.Forms.Form1.Dispose()
        End Try
    End Sub

    ' A support made beside one without a maker takes the next free id and is saved.
    <Fact>
    Public Sub NewSupportBesideOneWithoutMaker()
        InfoSave("Стойка ж/б", {New Object() {0, 1, 1, "СВ95"}, New Object() {0, 2, 1, "СВ110", 11, "Завод"}},
                 Sub(i)
                     i.Text = "Создать позицию в каталоге"
                     ZENTATIX.My.MyProject.Forms.Каталог.DGV = ZENTATIX.My.MyProject.Forms.Каталог.DataGridView4
                     i.ComboBox1.Text = "Железобетонные элементы"
                     i.DataGridView2(1, 0).Value = "СВ164" : i.DataGridView2(1, 1).Value = "Стойка" : i.DataGridView2(1, 9).Value = "Завод"
                 End Sub,
                 Sub(ds) Assert.Equal({"1 СВ95", "2 СВ110", "3 СВ164"}, ds._Стойка_ж_б.Rows.Cast(Of DataRow).Select(Function(r) r(0) & " " & r(1))))
    End Sub

    ' An entry edited without a new picture keeps its picture.
    <Fact>
    Public Sub EditedEntryKeepsItsPicture()
        InfoSave("Каталог", {New Object() {0, 7, 1, "Зажим", 10, "Завод", 11, "зажим.png"}},
                 Sub(i)
                     i.Text = "Информация"
                     ZENTATIX.My.MyProject.Forms.Каталог.NomKatalog = 7
                     i.ComboBox1.Text = "Арматура"
                     i.DataGridView2(1, 0).Value = "Зажим" : i.DataGridView2(1, 2).Value = "Завод" : i.DataGridView2(1, 8).Value = "шт."
                 End Sub,
                 Sub(ds) Assert.Equal("зажим.png", ds.Каталог.Rows(0)(11)))
    End Sub

    ' The bill of works: deleting a category with no items under it removes the category row.
    <Fact>
    Public Sub EmptyCategoryIsDeleted()
        Dim f = ZENTATIX.My.MyProject.Forms.Form200, g = f.DataGridView330
        f.Show() : f.Hide()
        g.Rows.Clear()
        For Each n In {"Р1", "К1", "К2", "а"} : g.Rows.Add("", n) : Next
        g(1, 0).Style.BackColor = System.Drawing.Color.FromArgb(255, 192, 192)
        For Each i In {1, 2} : g(1, i).Style.BackColor = System.Drawing.Color.Yellow : Next
        g.CurrentCell = g(1, 1)
        Answer("Yes|OK", 2)
        f.ToolStripButton70.PerformClick()
        Assert.Equal({"Р1", "К2", "а"}, g.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value)))
    End Sub

    ' Splitting an assembly in the first row, with a section header further down: its part goes in before the header.
    <Fact>
    Public Sub SplitFirstRowAssemblyKeepsItsPart()
        Dim f = ZENTATIX.My.MyProject.Forms.Form200, g = f.DataGridView5
        f.Show() : f.Hide() : Project(f)
        g.Rows.Clear() : g.Rows.Add(3)
        g(2, 0).Value = "Узел" : g(5, 0).Value = "3" : g(10, 0).Value = "Зажим ПС Завод*2*шт."
        g(2, 1).Value = "СВ95-3"
        g(0, 2).Style.BackColor = System.Drawing.Color.FromArgb(255, 192, 192)
        g.Columns(11).Visible = True : g.CurrentCell = g(11, 0)
        Answer()
        GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g, {New DataGridViewCellEventArgs(11, 0)})
        Assert.Equal({"СВ95-3|", "Зажим ПС|6", "|"}, g.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(2).Value & "|" & r.Cells(5).Value))
    End Sub

    ' A click on the header of the delete column (13), the current cell in it, deletes no row. Mono's grid raises
    ' CellClick on cells only, so the test raises it as .NET does for a header (row -1).
    <Fact>
    Public Sub DeleteColumnHeaderDeletesNoRow()
        Dim f = ZENTATIX.My.MyProject.Forms.Form200, g = f.DataGridView5
        f.Show() : f.Hide()
        g.Rows.Clear()
        For Each n In {"1.1", "1.2", "1.3"} : g.Rows.Add(n, "А") : Next
        g.CurrentCell = g(13, 1)
        GetType(ZENTATIX.Form200).GetMethod("DataGridView5_CellContentClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {g, New DataGridViewCellEventArgs(13, -1)})
        Assert.Equal({"1.1", "1.2", "1.3"}, g.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value))
    End Sub

    ' Splitting an assembly whose part has no category in the catalogue: the part finds no row, so it is named
    ' in an error, and no success is reported.
    <Fact>
    Public Sub UnplacedPartOfSplitIsReported()
        Dim f = ZENTATIX.My.MyProject.Forms.Form200, g = f.DataGridView5
        f.Show() : f.Hide() : Project(f)
        ZENTATIX.My.MyProject.Forms.Совместная_работа_ZENTATIX.Database1DataSet1.Каталог.Rows(1)(6) = DBNull.Value
        Form2СтоимостьTests.РазбитьУзелСНеразмещённойЧастью(g)
    End Sub

    ' A support row with no project (empty Проект cell) ahead of a project's own supports leaves that project
    ' in Form200's project list.
    <Fact>
    Public Sub SupportWithoutProjectKeepsProjectList()
        КопияБазы()
        Try
            Dim ds As New ZENTATIX.Database1DataSet1
            ds.Проект.Rows.Add(1, "ТП-10")
            Call New ПроектTableAdapter().Update(ds.Проект)
            ds.Опора.Rows.Add(0, "П0")
            ds.Опора.Rows.Add(1, "П1").Item(11) = "ТП-10"
            Call New ОпораTableAdapter().Update(ds.Опора)
            Dim z = ZENTATIX.My.MyProject.Forms.Совместная_работа_ZENTATIX
            z.Show()
            Wait(Function() z.ToolStripButton21.Text = "Обновить файл")
            z.ToolStripButton6.PerformClick()
            Dim f = ZENTATIX.My.MyProject.Forms.Form200
            Assert.Equal({"ТП-10"}, f.ComboBox100.Items.Cast(Of Object).Select(Function(o) o.ToString))
            f.Hide() : z.Hide()
        Finally
            AppDomain.CurrentDomain.SetData("DataDirectory", Nothing)
        End Try
    End Sub

    ' The per-pole grid (PVidSPEC 2): deleting a row with no number deletes it and leaves the others' numbers.
    <Fact>
    Public Sub UnnumberedRowOfPerPoleListIsDeleted()
        Dim f = ZENTATIX.My.MyProject.Forms.Form200, g = f.DataGridView500
        f.Show() : f.Hide()
        g.Rows.Clear()
        For Each r In {"1.1|А", "|Б", "1.2|В"} : g.Rows.Add(r.Split("|"c)) : Next
        g.CurrentCell = g(1, 1)
        f.PVidSPEC = 2
        GetType(ToolStripItem).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.ToolStripButton15, {EventArgs.Empty})
        Assert.Equal({"1.1|А", "1.2|В"}, g.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value & "|" & r.Cells(1).Value))
    End Sub

    ' Removing a wire while no wire is picked removes none and keeps the pole counts entered.
    <Fact>
    Public Sub WireRemovalWithoutPickKeepsPoleCounts()
        Dim f = ZENTATIX.My.MyProject.Forms.Form200
        f.Show() : f.Hide()
        Project(f)
        GetType(Button).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.Button26, {EventArgs.Empty})
        f.DataGridView2(2, 1).Value = "5"
        f.DataGridView3.CurrentCell = Nothing
        Answer("OK")
        f.ToolStripMenuItem14.PerformClick()
        Assert.Equal(2, f.DataGridView3.Rows.Count)
        Assert.Equal({"ТП-10|", "П3|5"}, f.DataGridView2.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value & "|" & r.Cells(2).Value))
    End Sub

    ' РАСЧЕТ on a route shorter than its fixed poles (400 m at 500 m spans: 1 pole against the 2 end anchors):
    ' the intermediates get 0, not a negative count.
    <Fact>
    Public Sub ShortRouteGivesNoNegativePoleCount()
        Dim f = ZENTATIX.My.MyProject.Forms.Form200
        f.Show() : f.Hide()
        Project(f)
        f.TextBox101.Text = "400" : f.TextBox102.Text = "500" : f.ComboBox103.Text = "Простая"
        f.DataGridView3(0, 0).Value = "СИП-2 3х50"
        Answer("Yes|Да|OK", 2)
        GetType(Button).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.Button5, {EventArgs.Empty})
        Assert.Equal({"0", "2"}, {f.DataGridView2(2, 1).Value, f.DataGridView2(2, 2).Value})
    End Sub

    ' РАСЧЕТ with a span that is no number ("50 м") is refused with the span's message, in Form200 and in Form2,
    ' and the pole count entered stays.
    <Fact>
    Public Sub SpanThatIsNoNumberIsRefused()
        Dim f = ZENTATIX.My.MyProject.Forms.Form200, f2 = ZENTATIX.My.MyProject.Forms.Form2
        f.Show() : f.Hide()
        Project(f)
        f.TextBox101.Text = "1000" : f.TextBox102.Text = "50 м" : f.ComboBox103.Text = "Простая"
        f.DataGridView3(0, 0).Value = "СИП-2 3х50"
        f.DataGridView2(2, 1).Value = "5"
        Dim click = GetType(Button).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim seen As New List(Of String), w = МеханикаTests.Закрывать(seen, DialogResult.Yes)
        click.Invoke(f.Button5, {EventArgs.Empty})
        Wait(Function() seen.Count > 0)
        Assert.Equal({"Ошибка: Установите среднюю длину пролета!!!"}, seen)
        Assert.Equal("5", f.DataGridView2(2, 1).Value)
        Try
            f2.Show()
            f2.DataGridView2.Rows.Clear() : f2.DataGridView2.Rows.Add()
            f2.TextBox101.Text = "1000" : f2.TextBox102.Text = "50 м"
            seen.Clear()
            click.Invoke(f2.Button5, {EventArgs.Empty})
            Wait(Function() seen.Count > 0)
            Assert.Equal({"Ошибка: Установите среднюю длину пролета!!!"}, seen)
        Finally
            w.Stop() : f2.Dispose()
        End Try
    End Sub

    ' The general specification and the bill of works with a reserve that is no number ("5 %") are refused
    ' with the reserve's message, in Form200 and in Form2, not built with blank lengths.
    <Fact>
    Public Sub ReserveThatIsNoNumberIsRefused()
        Dim f = ZENTATIX.My.MyProject.Forms.Form200, f2 = ZENTATIX.My.MyProject.Forms.Form2
        f.Show() : f.Hide()
        Project(f)
        f.TextBox106.Text = "5 %"
        Dim seen As New List(Of String), w = МеханикаTests.Закрывать(seen, DialogResult.Yes)
        Try
            f.ToolStripButton13.PerformClick()
            f.ToolStripButton66.PerformClick()
            f2.Show()
            f2.DataGridView2.Rows.Clear() : f2.DataGridView2.Rows.Add()
            f2.TextBox106.Text = "5 %"
            f2.ToolStripButton13.PerformClick()
            f2.ToolStripButton66.PerformClick()
            Assert.Equal(Enumerable.Repeat("Ошибка: Неверное значение запаса!!!", 4), seen)
        Finally
            w.Stop() : f2.Dispose()
        End Try
    End Sub

    ' The СИП-2 submenu of the projects menu lists each project flagged on a СИП-2 wire, also the project added
    ' after a wire's flags were saved (its flag list is then shorter).
    <Fact>
    Public Sub WireSubmenuListsLaterProject()
        Dim f = ZENTATIX.My.MyProject.Forms.Form200
        f.Show() : f.Hide()
        Dim ds = ZENTATIX.My.MyProject.Forms.Совместная_работа_ZENTATIX.Database1DataSet1
        ds.Проект.Clear() : ds.Провода_Ункомтех.Clear()
        ds.Проект.Rows.Add(1, "ТП-10", "Типовой проект", "ВЛИ 0,4кВ")
        ds.Проект.Rows.Add(2, "ТП-11", "Типовой проект", "ВЛИ 0,4кВ")
        Form2СпецификацияTests.Row(ds.Провода_Ункомтех, "1", "СИП-2", "2", "3х50", "10", "1")
        Form2СпецификацияTests.Row(ds.Провода_Ункомтех, "1", "СИП-2", "2", "3х70", "10", "0^1")
        f.ComboBox100.Items.Clear() : f.ComboBox100.Items.AddRange({"ТП-10", "ТП-11"})
        GetType(ToolStripDropDown).GetMethod("OnOpening", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.ContextMenuStrip50, {New ComponentModel.CancelEventArgs})
        Assert.Equal({"ТП-10", "ТП-11"}, f.ToolStripMenuItem390.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text))
    End Sub

    ' A pole type with no project (empty Проект cell) ahead of the project's poles leaves them in Form200's pole list.
    <Fact>
    Public Sub PoleWithoutProjectKeepsPoleList()
        Dim f = ZENTATIX.My.MyProject.Forms.Form200
        f.Show() : f.Hide()
        Dim pr = Project(f), ds = ZENTATIX.My.MyProject.Forms.Совместная_работа_ZENTATIX.Database1DataSet1
        Dim r = ds.Опора.NewRow()
        r(0) = 0 : r(1) = "П0" : r(3) = "1"
        ds.Опора.Rows.InsertAt(r, 0)
        f.ComboBox100.SelectedIndex = -1 : f.ComboBox100.Text = pr
        Assert.Equal({"ТП-10", "П1", "П2"}, f.DataGridView2.Rows.Cast(Of DataGridViewRow).Select(Function(x) CStr(x.Cells(0).Value)))
    End Sub
End Class
