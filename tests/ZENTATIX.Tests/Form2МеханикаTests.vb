Imports System.IO

Public Class Form2МеханикаTests

    ' Answers each message box Yes (an information box closes so too), keeping its text.
    Private Shared Function Да(seen As List(Of String)) As Timer
        Dim t As New Timer() With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each m As Form In Application.OpenForms
                                   If m.GetType().Name.Contains("MessageBox") Then seen.Add(CStr(m.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)?.GetValue(m))) : m.DialogResult = DialogResult.Yes : Exit For
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    ' Line ВЛ-1 of two poles with wire СИП-2 3х50 (not in the catalogue) П10-1 (numbers 1, 2), span 400 drawing units at 1:100; pole 1 has a road crossing.
    ' Route section 1..2 is read in by ToolStripButton30.
    Private Shared Function Участок(seen As List(Of String), Optional метка2 As String = "2\\PП10-1") As ZENTATIX.Form2
        Dim d = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName()) & ".dwg"
        Dim l As New List(Of String) From {"ZENTATIX-CAD 1", "CUSTOM" & vbTab & "Масштаб_ЛЭП_ПРО" & vbTab & "1:100"}
        For i = 1 To 2
            l.Add(String.Join(vbTab, "ENT", "M", "AcDbBlockReference", "Handle=A" & i, "Name=Блок_Опора_Нилед", "EffectiveName=Блок_Опора_Нилед", "Layer=ВЛ-1"))
            For Each a In {"СИП-2 3х50", If(i = 2, метка2, i & "\\PП10-1"), "ВЛ 0,4 кВ", CStr(i + 4), "", "", "Магистральная линия", "Крюк*КН-16", "", "", "", "", "", "", If(i = 1, "3*Автодорога*1*2*3*4*5*6", "0")}
                l.Add("ATT" & vbTab & "TextString=" & a)
            Next
            l.Add("DYN" & vbTab & "L" & vbTab & "#400")
        Next
        File.WriteAllLines(d, l) : Environment.SetEnvironmentVariable("ZENTATIX_CAD_DRAWING", d)
        Dim f1 = ZENTATIX.My.MyProject.Forms.Form1, o = f1.Database1DataSet1.Опора, p = f1.Database1DataSet1.Проект
        f1.progIDstr = "AutoCAD.Application"
        If p.Rows.Count = 0 Then p.Rows.Add(p.NewRow()) : p.Rows(0)(1) = "ВЛ 0,4 кВ"
        If o.Select("Имя = 'П10-1'").Length = 0 Then
            Dim r = o.NewRow() : r(1) = "П10-1" : r(3) = "1" : r(4) = "Крюк*КН-16" : r(6) = "8000" : r(11) = "ВЛ 0,4 кВ" : o.Rows.Add(r)
        End If
        Dim f = ZENTATIX.My.MyProject.Forms.Form2
        f.Activdoc = CreateObject("AutoCAD.Application").ActiveDocument
        f.ComboBox9.Text = "ВЛ-1" : f.TextBox30.Text = "1" : f.TextBox31.Text = "2"
        Dim t = Да(seen)
        f.ToolStripButton30.PerformClick()
        t.Stop()
        Return f
    End Function

    ' J13: wire, poles, span (400 / scale 10), project, pole type and its height, the crossing of pole 1.
    <Fact>
    Public Sub RouteSectionFromTheDrawing()
        Dim seen As New List(Of String), f = Участок(seen)
        Assert.Equal("Команда выполнена УСПЕШНО!!!", seen.Last())
        Assert.Equal({"5", "6", "40", "ВЛ 0,4 кВ", "П10-1", "8", "8", "Автодорога", "1"},
                     {f.TextBox26.Text, f.TextBox27.Text, f.TextBox32.Text, f.ComboBox11.Text, f.ComboBox30.Text, f.TextBox20.Text, f.TextBox28.Text, f.ComboBox28.Text, f.TextBox47.Text})
        Assert.Equal({"СИП-2 3х50", "1", "Провод СИП (1 шт.)"}, {f.DataGridView8(0, 0).Value, f.DataGridView8(3, 0).Value, f.DataGridView8.Columns(0).HeaderText})
    End Sub

    ' An end pole whose number carries a width code ({\W…;…}) is found as the start pole is: its mark and height are read.
    <Fact>
    Public Sub EndPoleNumberWithWidthCode()
        Dim seen As New List(Of String)
        ZENTATIX.My.MyProject.Forms.Form2.TextBox27.Text = "" : ZENTATIX.My.MyProject.Forms.Form2.TextBox28.Text = ""
        Dim f = Участок(seen, "{\\W0.8;2}\\PП10-1")
        Assert.Equal("Команда выполнена УСПЕШНО!!!", seen.Last())
        Assert.Equal({"6", "8"}, {f.TextBox27.Text, f.TextBox28.Text})
    End Sub

    ' РАСЧЕТ (ToolStripButton28) of the span read in, with one АС 50/8 wire, wind temperature ветер (TextBox15);
    ' the timer that answers its messages is returned running.
    Private Shared Function Рассчитать(f As ZENTATIX.Form2, seen As List(Of String), ветер As String) As Timer
        f.DataGridView8.Rows.Clear() : f.DOBPROVOD("АС 50/8", True, "1")
        GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.DataGridView8, {New DataGridViewCellEventArgs(2, 0)})
        f.DataGridView50.Rows.Clear() : f.DataGridView50.Rows.Add("1", "0", "300", "1")
        МеханикаTests.АС50(f.DataGridView9, f.DataGridView14)
        f.TextBox1.Text = "40" : f.TextBox2.Text = "-50" : f.TextBox3.Text = "10" : f.TextBox34.Text = "-5" : f.TextBox15.Text = ветер
        f.TextBox4.Text = "25" : f.TextBox5.Text = "500" : f.TextBox6.Text = "10" : f.ComboBox1.SelectedIndex = 1
        Dim t = Да(seen)
        f.ToolStripButton28.PerformClick()
        Return t
    End Function

    ' J16: after РАСЧЕТ of the span read in, the road of pole 1 (ComboBox28) and a 0,4 kV line chosen in ComboBox32,
    ' 1 m high at 2 m from pole 1, have their clearances; Button24 saves both into attribute 14 of pole 1.
    <Fact>
    Public Sub CrossingSavedToThePole()
        Dim seen As New List(Of String), f = Участок(seen)
        f.ComboBox29.SelectedIndex = 0 : f.ComboBox32.SelectedIndex = 0 : f.TextBox55.Text = "1" : f.TextBox56.Text = "2"
        Dim t = Рассчитать(f, seen, "-5")
        ' The window is not shown, so the button is clicked as a click would (PerformClick needs it visible).
        GetType(Button).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.Button24, {EventArgs.Empty})
        t.Stop()
        Assert.Equal("Вы уверены, что хотите сохранить параметры пересечения???", seen.Last())
        Dim a = f.Activdoc.HandleToObject("A1").GetAttributes()
        ' Norms for 0,4 kV over a road (Gabar) and over a 0,4 kV line (GabarK); clearances and sags are computed.
        Assert.Equal({"6", "2"}, {f.TextBox53.Text, f.TextBox50.Text})
        Assert.All({f.TextBox54, f.TextBox154, f.TextBox49, f.TextBox149}, Sub(x) Assert.True(CDbl(x.Text) > 0))
        Assert.Equal("3*Автодорога*1*2*3*" & f.TextBox53.Text & "*" & f.TextBox54.Text & "*" & f.TextBox154.Text & "^3*ВЛ 0,4кВ*1*2**2*" & f.TextBox49.Text & "*" & f.TextBox149.Text, CStr(a(14).TextString))
        Assert.Equal("0", CStr(f.Activdoc.HandleToObject("A2").GetAttributes()(14).TextString))
        For Each x In Application.OpenForms.OfType(Of ZENTATIX.ToastForm).ToList() : x.Dispose() : Next
    End Sub

    ' The row «Ветер (без гололёда)» of the РАСЧЕТ's results gives the wind temperature (TextBox15), not the ice one (TextBox34).
    <Fact>
    Public Sub WindRowGivesWindTemperature()
        Dim seen As New List(Of String), f = Участок(seen)
        Рассчитать(f, seen, "-10").Stop()
        Assert.Equal({"Ветер (без гололёда)", "-10"}, {f.DataGridView12(0, 5).Value, f.DataGridView12(1, 5).Value})
    End Sub

    ' One wire on a pole 10 m above ground (hooks at 8 m), span 50 m, wind 500 Па, ice 10 mm, terrain A.
    Private Shared Function Опора() As ZENTATIX.Form2
        Dim f = ZENTATIX.My.MyProject.Forms.Form2
        f.DataGridView8.Rows.Clear() : f.DOBPROVOD("СИП-2 3х50", True, "1")
        f.MASPROVOD(0) = "600^20^50^54,6^-60^50^-20^70000^0,000021^15^80^30^^^0^1"
        f.DataGridView50.Rows.Clear() : f.DataGridView50.Rows.Add("1", "0", "300", "1") : f.DataGridView51.Rows.Clear()
        f.DataGridView14.Rows.Clear() : f.DataGridView14.RowCount = 19
        Dim k = {"", "1", "1", "1", "1", "1", "1", "", "", "30", "10", "2", "", "0,5", "0,7", "0,001", "0,002", "5", "1000"}
        For i = 0 To 18 : f.DataGridView14(1, i).Value = k(i) : Next
        f.TextBox4.Text = "" : f.TextBox5.Text = "500" : f.TextBox6.Text = "10" : f.ComboBox1.SelectedIndex = 0
        f.TextBox20.Text = "8" : f.TextBox32.Text = "50" : f.TextBox21.Text = "1,1" : f.TextBox29.Text = "1"
        f.TextBox24.Text = "1000000" : f.TextBox33.Text = "1000000"
        For Each x In {f.Label64, f.Label65, f.Label66, f.Label67} : x.Text = " = 100,00 Н" : Next
        Return f
    End Function

    ' J14: pole wind load 1 · 200 · 0,7 · 0,5 (ice: a quarter of 500, at least 200); 30 кН·м holds.
    <Fact>
    Public Sub PoleAndFittingsCheck()
        Dim f = Опора(), seen As New List(Of String), t = Да(seen)
        f.ToolStripButton8.PerformClick()
        t.Stop()
        Assert.StartsWith("Проверка окончена!!!", seen.Single())
        Assert.Equal(" = 1 · 200 · 0,7 · 0,5 = 70,00 Н", f.Label92.Text)
        Assert.Contains("УСЛОВИЕ ВЫПОЛНЯЕТСЯ", f.Label137.Text)
        ' The attachment point shown (ComboBox17) has the deflection factor its weight is summed with.
        Assert.Equal(1, f.ComboBox17.Items.Count)
        Dim n = Function(s As String) CDbl(System.Text.RegularExpressions.Regex.Match(s, "= ([-\d ,]+) (м|Н)$").Groups(1).Value)
        Dim mver = CDbl(f.Label134.Text.Split({" = ", " + "}, StringSplitOptions.None)(1))
        Assert.Equal(mver / n(f.Label105.Text), n(f.Label127.Text), 3)
        ' A new Kp makes the results stale.
        f.TextBox21.Text = "1,2"
        Assert.Equal({"=", ""}, {f.Label92.Text, f.Label127.Text})
        Assert.Empty(f.ComboBox17.Items)
    End Sub

    ' A non-typical project (PROEKT 3) with the СИП wire ticked and a bare АС as wire 2: each point takes the
    ' reliability factor of its own wire, under ice 1,2 for the АС, not the ticked СИП's 1,1.
    <Fact>
    Public Sub EachWireItsReliabilityFactor()
        Dim f = Опора(), seen As New List(Of String), p = GetType(ZENTATIX.Form2).GetField("PROEKT", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        f.DOBPROVOD("АС 50/8", False, "2") : f.MASPROVOD(1) = f.MASPROVOD(0) : f.DataGridView50.Rows.Add("2", "0", "600", "2")
        Dim was = p.GetValue(f), t = Да(seen)
        Try
            p.SetValue(f, 3) : f.rr = 0
            f.ToolStripButton8.PerformClick()
            f.ComboBox15.SelectedIndex = 1
            Assert.Equal("1,2", f.Label102.Text.Split({" · "}, StringSplitOptions.None)(3))
        Finally
            t.Stop() : p.SetValue(f, was)
        End Try
    End Sub

    ' An empty hook height (TextBox20) gives no attachment point to load: the check stops with a message, not a pass.
    <Fact>
    Public Sub EmptyHookHeightStopsTheCheck()
        Dim f = Опора(), seen As New List(Of String)
        f.TextBox20.Text = ""
        Dim t = Да(seen)
        f.ToolStripButton8.PerformClick()
        t.Stop()
        Assert.Equal({"Неверные данные провода или точек подвеса!!!"}, seen)
    End Sub

    ' A fitting chosen from the catalogue gives its load as the rating compared with.
    <Fact>
    Public Sub FittingGivesItsRating()
        Dim f = Опора(), c = ZENTATIX.My.MyProject.Forms.Form1.Database1DataSet1.Каталог
        Dim r = c.NewRow() : r(1) = "Зажим ПЗ" : r(10) = "ЗАВОД" : r(5) = "12000" : c.Rows.Add(r)
        f.ComboBox25.Items.Clear() : f.ComboBox25.Items.Add("Зажим ПЗ ЗАВОД") : f.ComboBox25.SelectedIndex = 0
        Assert.Equal({"12000", "1000000"}, {f.TextBox33.Text, f.TextBox24.Text})
    End Sub

    ' «Добавить цепь» adds a wire row offering row 0's wires, numbered 2; a click on a tick moves it there.
    <Fact>
    Public Sub AddedWireAndTick()
        Dim f = Опора()
        f.ToolStripMenuItem19.PerformClick()
        Dim g = f.DataGridView8
        Assert.Equal({"2", "Провод СИП (2 шт.)"}, {CStr(g(3, 1).Value), g.Columns(0).HeaderText})
        Assert.True(CType(g(0, 1), DataGridViewComboBoxCell).Items.Contains("СИП-2 3х50"))
        GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g, {New DataGridViewCellEventArgs(2, 1)})
        Assert.Equal({False, True}, {CBool(g(2, 0).Value), CBool(g(2, 1).Value)})
        Assert.Equal(1, f.rr)
    End Sub

    ' Twelve rows of one wire and twelve free points of its kind: naming the wire of row 0 renumbers the phases,
    ' each of 1 to 12 once (the placed 10 and 11 do not hide wires 0 and 1).
    <Fact>
    Public Sub TwelveWiresEachPhaseOnce()
        Dim f = Опора(), c = ZENTATIX.My.MyProject.Forms.Form1.Database1DataSet1.Провода_Ункомтех, r = c.NewRow()
        For Each k In {3, 8, 11, 15, 18, 19, 20, 23, 24} : r(k) = "1" : Next
        r(1) = "АС" : r(2) = "50/8" : r(4) = "600" : r(21) = "0" : c.Rows.Add(r)
        Try
            f.DataGridView8.Rows.Clear() : f.DataGridView50.Rows.Clear()
            For k = 0 To 11
                f.DOBPROVOD("АС 50/8", k = 0) : f.MASPROVOD(k) = "600^1^1^1^1^1^1^1^1^1^1^1^^^0^АС"
                f.DataGridView50.Rows.Add("АС", CStr(100 * k + 100), "300", "")
            Next
            f.rr = 0 : f.colum = 0
            GetType(ZENTATIX.Form2).GetMethod("DataGridView8_CurrentCellDirtyStateChanged", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {f.DataGridView8, EventArgs.Empty})
            Assert.Equal(Enumerable.Range(1, 12).Select(Function(x) CStr(x)), f.DataGridView50.Rows.Cast(Of DataGridViewRow).Select(Function(x) CStr(x.Cells(3).Value)).OrderBy(Function(x) Val(x)))
        Finally
            c.Rows.Remove(r)
        End Try
    End Sub

    ' Button8–18 swap TabControl4's pages; the electrical Button1 and the drawing-list Button4 stay on the window.
    <Fact>
    Public Sub PagePickKeepsOtherAreas()
        Dim f = ZENTATIX.My.MyProject.Forms.Form2, c = GetType(Button).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        For Each b In {f.Button8, f.Button11, f.Button18}
            c.Invoke(b, {EventArgs.Empty})
            Assert.Same(f, f.Button1.FindForm()) : Assert.Same(f, f.Button4.FindForm())
        Next
    End Sub

    ' J16: the ground (ComboBox28 «Земля») under a level span, both poles at 5 m with hooks at 8 m: the least
    ' clearance is at mid-span, hook height less the sag there, and the sag shown with it (TextBox154) is that sag.
    <Fact>
    Public Sub LevelSpanOverGroundShowsItsSag()
        Dim seen As New List(Of String), f = Участок(seen)
        f.TextBox27.Text = "5" : f.ComboBox28.SelectedIndex = 0
        Рассчитать(f, seen, "-5").Stop()
        Dim sag = CDbl(f.DataGridView17(If(f.RadioButton4.Checked, 4, 7), 0).Value)
        Assert.Equal({Format(8 - sag, "0.00"), Format(sag, "0.00")}, {f.TextBox54.Text, f.TextBox154.Text})
    End Sub

    ' J16: a second wire's result (row 2 of DataGridView17) with half the load, so a smaller sag and larger
    ' clearances: РАСЧЕТ keeps the first wire's least clearances and the sags shown with them.
    <Fact>
    Public Sub SecondWireWithLargerClearanceKeepsTheSag()
        Dim seen As New List(Of String), f = Участок(seen)
        f.ComboBox32.SelectedIndex = 0 : f.TextBox55.Text = "1" : f.TextBox56.Text = "2"
        Рассчитать(f, seen, "-5").Stop()
        Dim was = {f.TextBox54.Text, f.TextBox154.Text, f.TextBox49.Text, f.TextBox149.Text}, g = f.DataGridView17
        g.Rows.Add(g.Rows(0).Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value).ToArray())
        g(5, 1).Value = CStr(CDbl(g(5, 1).Value) / 2) : g(8, 1).Value = CStr(CDbl(g(8, 1).Value) / 2)
        f.DataGridView50.Rows.Add("2", "0", "300", "2")
        Dim t = Да(seen)
        f.ToolStripButton28.PerformClick()
        t.Stop()
        Assert.Equal(was, {f.TextBox54.Text, f.TextBox154.Text, f.TextBox49.Text, f.TextBox149.Text})
    End Sub

    ' J16: a band width (TextBox52) that is not a number yet ("-" typed first) gives no clearance ("0"), not the
    ' scan's start value 1000 as a clearance that passes the norm.
    <Fact>
    Public Sub TypedBandWidthNotYetANumberGivesNoClearance()
        Dim seen As New List(Of String), f = Участок(seen)
        Рассчитать(f, seen, "-5").Stop()
        f.TextBox52.Text = "-"
        Assert.Equal({"0", "0"}, {f.TextBox54.Text, f.TextBox154.Text})
    End Sub

    ' J16: a wire not computed yet (its row of DataGridView17 blank) before the computed one is passed over:
    ' the computed wire's clearances stand when the crossing heights are edited again.
    <Fact>
    Public Sub UncomputedWireRowIsPassedOver()
        Dim seen As New List(Of String), f = Участок(seen)
        f.ComboBox32.SelectedIndex = 0 : f.TextBox55.Text = "1" : f.TextBox56.Text = "2"
        Рассчитать(f, seen, "-5").Stop()
        Dim was = {f.TextBox54.Text, f.TextBox154.Text, f.TextBox49.Text, f.TextBox149.Text}, g = f.DataGridView17
        g.Rows.Insert(0, Enumerable.Repeat("", g.ColumnCount).ToArray())
        f.DataGridView50(3, 0).Value = "2" : f.DataGridView50.Rows.Add("2", "0", "300", "1")
        f.TextBox47.Text = "1,0" : f.TextBox55.Text = "1,0"
        Assert.Equal(was, {f.TextBox54.Text, f.TextBox154.Text, f.TextBox49.Text, f.TextBox149.Text})
    End Sub

End Class
