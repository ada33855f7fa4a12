Public Class МеханикаTests
    ' Closes each message box as it comes up (with the answer given), keeping its text.
    Friend Shared Function Закрывать(seen As List(Of String), Optional answer As DialogResult = DialogResult.OK) As Timer
        Dim t As New Timer() With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each m As Form In Application.OpenForms
                                   If m.GetType().Name.Contains("MessageBox") Then seen.Add(m.Text & ": " & CStr(m.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)?.GetValue(m))) : m.DialogResult = answer : Exit For
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    ' A span of 60 m of АС 50/8 at the climate given.
    Private Shared Function Пролёт60() As ZENTATIX.Механика
        Dim m = ZENTATIX.My.MyProject.Forms.Механика
        m.TextBox4.Text = "25" : m.TextBox5.Text = "500" : m.TextBox6.Text = "10" : m.ComboBox1.SelectedIndex = 1
        m.TextBox32.Text = "60" : m.TextBox20.Text = "9" : m.TextBox28.Text = "9" : m.TextBox26.Text = "0" : m.TextBox27.Text = "0" : m.TextBox30.Text = "1"
        m.DataGridView8.Rows.Clear() : m.DataGridView8.Rows.Add(Nothing, "АС 50/8", Nothing, True, "1", "")
        m.DataGridView50.Rows.Clear() : m.DataGridView50.Rows.Add("АС 50/8", "0", "300", "1")
        АС50(m.DataGridView9, m.DataGridView14)
        Return m
    End Function
    ' АС 50/8's data (DataGridView9) and the load factors (DataGridView14), for Механика's and Form2's grids alike.
    Friend Shared Sub АС50(g9 As DataGridView, g14 As DataGridView)
        Dim p = {"195", "9,6", "48,2", "8,04", "-60", "90", "-20", "82500", "0,0000192", "17,1", "135", "90"}
        g9.Rows.Clear()
        For i = 0 To 11 : g9.Rows.Add(If(i = 10, "Допустимое напряжение Gmax и Gtmin, МПа (ПУЭ т.2.5.7)", "п" & i), p(i)) : Next
        Dim k = {"6", "1", "1", "1,1", "1", "1", "1,6", "1"}
        g14.Rows.Clear()
        For i = 0 To 7 : g14.Rows.Add("к" & i, k(i)) : Next
    End Sub

    ' Form2's calculation fills the results, the stresses and sags and the mounting table of Механика.
    <Fact>
    Public Sub SpanOf60mGivesStressesAndSags()
        Dim m = Пролёт60(), seen As New List(Of String), t = Закрывать(seen)
        m.ToolStripButton28.PerformClick()
        t.Stop()
        Assert.Equal({"Сообщение: РАСЧЕТ выполнен!!!"}, seen)
        Dim r = Function(g As DataGridView, n As String) g.Rows.Cast(Of DataGridViewRow).First(Function(x) CStr(x.Cells(0).Value) = n)
        ' At the lowest temperature the stress is the allowed one; at 40 °C the sag equals the
        ' mounting table's sag at 40 °C.
        Assert.Equal("135,00", r(m.DataGridView3R, "Минимальная температура").Cells(2).Value)
        Dim hot = r(m.DataGridView3R, "Максимальная температура")
        Assert.Equal("40", CStr(m.DataGridView4R.Columns(7).HeaderText))
        Assert.Equal(hot.Cells(4).Value, r(m.DataGridView4R, "Монтажная стрела провеса, м").Cells(7).Value)
        ' Form2's results (no new-row line) come over whole: every row has its name and value.
        Dim f2 = ZENTATIX.My.MyProject.Forms.Form2.DataGridView11
        Assert.Equal({10, 10}, {f2.RowCount, m.DataGridView1R.RowCount})
        Assert.All(m.DataGridView1R.Rows.Cast(Of DataGridViewRow), Sub(x) Assert.Equal(f2(1, x.Index).Value, x.Cells(1).Value))
        Assert.All(m.DataGridView1R.Rows.Cast(Of DataGridViewRow), Sub(x) Assert.NotEmpty(CStr(x.Cells(1).Value)))
    End Sub

    ' F5 (the window previews keys) runs РАСЧЕТ.
    <Fact>
    Public Sub F5RunsTheCalculation()
        Dim m = Пролёт60(), seen As New List(Of String), t = Закрывать(seen)
        GetType(Form).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(m, {New KeyEventArgs(Keys.F5)})
        t.Stop()
        Assert.Equal({"Сообщение: РАСЧЕТ выполнен!!!"}, seen)
        Assert.Equal("135,00", m.DataGridView3R.Rows.Cast(Of DataGridViewRow).First(Function(x) CStr(x.Cells(0).Value) = "Минимальная температура").Cells(2).Value)
    End Sub
End Class

Public Class МеханикаУчастокTests
    ' ЗАПОЛНИТЬ: line ВЛ-1 of four poles П10-1 (numbers 1–4, attribute 3 = number + 4, span 400 units at
    ' 1:100) with wire СИП-2 3х50, as Form1 draws them; section 2..3 is read in through Form2.
    <Fact>
    Public Sub RouteSectionFromTheDrawing()
        Dim l As New List(Of String) From {"CUSTOM" & vbTab & "Масштаб_ЛЭП_ПРО" & vbTab & "1:100"}
        For i = 1 To 4
            l.Add(String.Join(vbTab, "ENT", "M", "AcDbBlockReference", "Handle=A" & i, "Name=Блок_Опора_Нилед", "EffectiveName=Блок_Опора_Нилед", "Layer=ВЛ-1"))
            For Each a In {"СИП-2 3х50", i & "\\PП10-1", "ВЛ 0,4 кВ", CStr(i + 4), "", "", "Магистральная линия", "Крюк*КН-16", "", "", "", "", "", "", "0"}
                l.Add("ATT" & vbTab & "TextString=" & a)
            Next
            l.Add("DYN" & vbTab & "L" & vbTab & "#400")
        Next
        НовыйЧертеж(l.ToArray())
        Dim f1 = ZENTATIX.My.MyProject.Forms.Form1, o = f1.Database1DataSet1.Опора, p = f1.Database1DataSet1.Проект
        f1.progIDstr = "AutoCAD.Application"
        p.Rows.Add(p.NewRow()) : p.Rows(0)(1) = "ВЛ 0,4 кВ"
        Dim r = o.NewRow() : r(1) = "П10-1" : r(3) = "1" : r(4) = "Крюк*КН-16" : r(6) = "8000" : r(11) = "ВЛ 0,4 кВ" : o.Rows.Add(r)
        ZENTATIX.My.MyProject.Forms.Form2.Activdoc = CreateObject("AutoCAD.Application").ActiveDocument
        Dim m = ZENTATIX.My.MyProject.Forms.Механика
        m.ComboBox9.Items.Add("ВЛ-1") : m.ComboBox9.SelectedIndex = 0 : m.TextBox30.Text = "2" : m.TextBox31.Text = "3"
        Dim seen As New List(Of String), t = МеханикаTests.Закрывать(seen, DialogResult.Yes)
        m.ToolStripButton30.PerformClick()
        t.Stop()
        Assert.Equal("Сообщение: Команда выполнена УСПЕШНО!!!", seen.Last())
        Assert.Equal({"6", "7", "40", "ВЛ 0,4 кВ", "П10-1", "П10-1", "8", "8"},
                     {m.TextBox26.Text, m.TextBox27.Text, m.TextBox32.Text, m.ComboBox11.Text, m.ComboBox30.Text, m.ComboBox31.Text, m.TextBox20.Text, m.TextBox28.Text})
        Assert.Equal({"СИП-2 3х50", "1"}, {m.DataGridView8(1, 0).Value, m.DataGridView8(4, 0).Value})
    End Sub
End Class

Public Class МеханикаРедакторTests
    ' Route of three supports with spans of 50 and 30 m (rows 8), all intermediate.
    Friend Shared Function Трасса() As ZENTATIX.Механика
        Dim m = ZENTATIX.My.MyProject.Forms.Механика
        Dim g = m.DataGridView1P
        g.Columns.Clear()
        For c = 0 To 5 : g.Columns.Add("c" & c, If(c Mod 2 = 1, CStr((c + 1) \ 2), "")) : Next
        g.RowCount = 31
        For c = 1 To 5 Step 2 : g(c, 0).Value = CStr((c + 1) \ 2) : g(c, 4).Value = "П" : Next
        g(2, 8).Value = "50" : g(4, 8).Value = "30"
        m.DataGridView81.Rows.Clear() : m.DataGridView81.Rows.Add(Nothing, "АС 50/8")
        Return m
    End Function

    ' The middle support made an anchor in the editor is written back to the route grid, which
    ' then has two anchored sections, each with its own ruling span.
    <Fact>
    Public Sub EditedSupportChangesTheRouteGrid()
        Dim m = Трасса()
        m.PERDLIN()
        Assert.Equal("43,59", m.DataGridView1P(2, 9).Value)
        m.DataGridView1P.CurrentCell = m.DataGridView1P(3, 1)
        m.ToolStripButton15.PerformClick()
        Dim f = ZENTATIX.My.MyProject.Forms.Механика_Редактор_опоры
        Assert.Equal(3, f.ToolStripComboBox1.Items.Count)
        Assert.Equal(1, f.ToolStripComboBox1.SelectedIndex)
        f.Column42.Items.Add("АС 50/8 - №1")
        f.DataGridView50.Rows.Add("АС", "8000", "300", "АС 50/8 - №1")
        f.ComboBox2.Text = "П10-1" : f.ComboBox3.Text = "Анкерная" : f.TextBox1.Text = "8" : f.TextBox2.Text = "101" : f.TextBox1P.Text = "2А"
        f.ToolStripButton8.PerformClick()
        Dim g = m.DataGridView1P
        Assert.Equal({"2А", "А", "ДА", "8", "101"}, {g.Columns(3).HeaderText, g(3, 4).Value, g(3, 5).Value, g(3, 6).Value, g(3, 12).Value})
        Assert.Equal({"50,00", "30,00"}, {g(2, 9).Value, g(4, 9).Value})
    End Sub

    ' The last support has no span after it; the editor still shows its stored model and weight.
    <Fact>
    Public Sub LastSupportShowsItsModel()
        Dim m = Трасса()
        m.DataGridView1P(5, 2).Value = "Ж/б" : m.DataGridView1P(5, 3).Value = "П10-1" : m.DataGridView1P(5, 6).Value = "8" : m.DataGridView1P(5, 14).Value = ""
        m.DataGridView1P.CurrentCell = m.DataGridView1P(5, 1)
        m.ToolStripButton15.PerformClick()
        Dim f = ZENTATIX.My.MyProject.Forms.Механика_Редактор_опоры
        Assert.Equal(2, f.ToolStripComboBox1.SelectedIndex)
        Assert.Equal({"П10-1", "8"}, {f.ComboBox2.Text, f.TextBox1.Text})
    End Sub

    ' A road crossing added on «Параметры пересечений» by the editor's routine, then deleted by a
    ' click on its column 10.
    <Fact>
    Public Sub CrossingAddedAndDeleted()
        Dim m = ZENTATIX.My.MyProject.Forms.Механика, g = m.DataGridView51R
        g.Rows.Clear() : m.ComboBox6.SelectedItem = "Автодорога"
        GetType(Button).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(m.Button12, {EventArgs.Empty})
        Assert.Equal({"Автодорога", "0", "0"}, {g(0, 0).Value, g(3, 0).Value, g(8, 0).Value})
        GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g, {New DataGridViewCellEventArgs(10, 0)})
        Assert.Equal(0, g.RowCount)
        For Each x In Application.OpenForms.OfType(Of ZENTATIX.ToastForm).ToList() : x.Dispose() : Next
    End Sub
End Class

Public Class МеханикаПрофильTests
    ' Three supports (x 0, 50, 80) in the profile drawing with an old wire line, of the kinds (row 4) and
    ' with the wire data "left^right" (row 16 tags) given; the profile editor opened on them.
    Private Shared Function Профиль(kinds As String(), tags As String()) As ZENTATIX.Механика
        Dim d = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName()) & ".dwg"
        Dim l As New List(Of String) From {"ZENTATIX-CAD 1"}
        For i = 0 To 2
            l.Add(String.Join(vbTab, "ENT", "M", "AcDbBlockReference", "Handle=A" & i, "Name=Опора", "InsertionPoint=[" & {0, 50, 80}(i) & ",0,0]"))
            For k = 0 To 7 : l.Add("DYN" & vbTab & "p" & k & vbTab & "#0") : Next
        Next
        l.Add(String.Join(vbTab, "ENT", "M", "AcDb2dPolyline", "Handle=B1", "Layer=Профиль ВЛ_Провод", "Coordinates=[0,16,0,50,16,0]"))
        IO.File.WriteAllLines(d, l) : Environment.SetEnvironmentVariable("ZENTATIX_CAD_DRAWING", d)
        ZENTATIX.My.MyProject.Forms.Form1.progIDstr = "AutoCAD.Application"
        Dim m = ZENTATIX.My.MyProject.Forms.Механика
        m.Activdoc99 = CreateObject("AutoCAD.Application").ActiveDocument
        Dim g = m.DataGridView2P
        g.Columns.Clear()
        For c = 0 To 5 : g.Columns.Add("c" & c, If(c Mod 2 = 1, CStr((c + 1) \ 2), "")) : Next
        g.RowCount = 31
        For c = 1 To 5 Step 2
            g(c, 0).Tag = "A" & (c \ 2) : g(c, 4).Value = kinds(c \ 2) : g(c, 5).Tag = "АС*8000*300*1" : g(c, 6).Value = "8" : g(c, 6).Tag = {0, 50, 80}(c \ 2) : g(c, 16).Tag = tags(c \ 2)
        Next
        g(2, 8).Value = "50" : g(4, 8).Value = "30" : g(2, 7).Value = "1" : g(4, 7).Value = "1"
        m.DataGridView8P.Rows.Clear() : m.DataGridView8P.Rows.Add(True, "АС 50/8", Nothing, False, "1", "")
        m.MASPROVODP = {"АС 50/8^82500^0,0000192^0,034^0,1^135^^^^^^^^^^^"}
        m.ComboBox50P.SelectedIndex = 1 : m.ComboBox7.SelectedIndex = 0 : m.ComboBox8.SelectedIndex = 0
        m.ToolStripButton21.PerformClick()
        Return m
    End Function

    ' Anchored section of the three supports: the rebuild deletes the old wire line and draws one wire
    ' polyline per span, sagging as the state equation gives.
    <Fact>
    Public Sub RebuildRedrawsTheWirePolylines()
        Dim m = Профиль({"А", "П", "А"}, {"0^0", "0^0", "0^0"}), g = m.DataGridView2P
        Dim f = ZENTATIX.My.MyProject.Forms.Механика_редактор_профиля
        Assert.Equal(3, f.ToolStripComboBox1.Items.Count)
        Dim seen As New List(Of String), t = МеханикаTests.Закрывать(seen)
        f.ToolStripButton8.PerformClick()
        t.Stop()
        Dim ms = m.Activdoc99.ModelSpace, w As New List(Of Double())
        For i = 0 To ms.Count - 1
            If ms.Item(i).ObjectName = "AcDb2dPolyline" Then Assert.NotEqual("B1", CStr(ms.Item(i).Handle)) : w.Add(CType(ms.Item(i).Coordinates, Double()))
        Next
        Assert.Equal(2, w.Count)
        ' Supports of equal height: the sag at mid-span is γ·L²/(8σ) below the suspension point (8 + 8 m).
        Dim s = CDbl(g(1, 21).Value), y = CDbl(g(1, 22).Value)
        Assert.Equal(16 - y * 50 ^ 2 / (8 * s), Enumerable.Range(0, w(0).Length \ 3).Min(Function(i) w(0)(3 * i + 1)), 2)
        Assert.Equal({0.0, 16.0}, {w(0)(0), w(0)(1)})
    End Sub

    ' Rebuilt around the middle support as an anchor (two passes), each section takes the wire data of
    ' the right half of the anchor it starts at: the middle anchor keeps its own right half.
    <Fact>
    Public Sub RebuildAroundAnAnchorKeepsEachSectionsWireData()
        Dim m = Профиль({"А", "А", "А"}, {"0^1", "1^2", "2^0"}), g = m.DataGridView2P
        Dim f = ZENTATIX.My.MyProject.Forms.Механика_редактор_профиля
        f.ToolStripComboBox1.SelectedIndex = 1
        Dim seen As New List(Of String), t = МеханикаTests.Закрывать(seen)
        f.ToolStripButton8.PerformClick()
        t.Stop() : f.Close()
        Assert.Equal({"1^2", "2^0"}, {g(3, 16).Tag, g(5, 16).Tag})
        Assert.Equal("2", m.MASPROVODP(0).Split("^"c)(16))
    End Sub

    ' Two wires hung at 8 + 8 and 8 + 6 m: the end supports' property 7 takes the higher attachment
    ' (16) and property 3 the lower (14), whatever wire comes last.
    <Fact>
    Public Sub RebuildGivesTheSupportsTheHighestAndLowestAttachment()
        Dim m = Профиль({"А", "П", "А"}, {"0^0", "0^0", "0^0"}), g = m.DataGridView2P
        m.Activdoc99.Layers.Add("Профиль ВЛ_Провод")
        m.DataGridView8P.Rows.Add(True, "АС 50/8", Nothing, False, "2", "")
        m.MASPROVODP = {m.MASPROVODP(0), m.MASPROVODP(0)}
        For c = 1 To 5 Step 2 : g(c, 5).Tag = "АС*8000*300*1^АС*6000*300*2" : Next
        Dim f = ZENTATIX.My.MyProject.Forms.Механика_редактор_профиля
        Dim seen As New List(Of String), t = МеханикаTests.Закрывать(seen)
        f.ToolStripButton8.PerformClick()
        t.Stop() : f.Close()
        For Each h In {"A0", "A2"}
            Dim p = m.Activdoc99.HandleToObject(h).GetDynamicBlockProperties
            Assert.Equal({16.0, 14.0}, {CDbl(p(7).Value), CDbl(p(3).Value)})
        Next
    End Sub
End Class

Public Class МеханикаПроверкаTests
    ' The check before a rebuild: no wires, then a span without its length.
    <Fact>
    Public Sub CheckNamesWhatIsMissing()
        Dim m = ZENTATIX.My.MyProject.Forms.Механика, e = ""
        m.DataGridView8P.Rows.Clear()
        m.PROVERKIRASCHETALINIA(e)
        Assert.Equal("Не выбраны провода/тросы!!!", e)
        m.DataGridView8P.Rows.Add(True, "АС 50/8", Nothing, False, "1", "") : m.MASPROVODP = {"x"}
        m.DataGridView2P.Columns.Clear()
        For c = 0 To 3 : m.DataGridView2P.Columns.Add("c" & c, "") : Next
        m.DataGridView2P.RowCount = 31 : m.DataGridView2P(1, 0).Value = "7"
        e = "" : m.PROVERKIRASCHETALINIA(e)
        Assert.Equal("Не задана длина пролёта у опоры 7!!!", e)
    End Sub
End Class
