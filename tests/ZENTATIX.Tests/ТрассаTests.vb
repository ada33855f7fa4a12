Imports System.IO

Public Class ТрассаTests
    ' Answers the next message boxes, one by one, by their buttons (xdotool), clicking until each is gone.
    Private Shared Sub Ответить(ParamArray кнопки() As String)
        Dim t As New Threading.Thread(Sub()
                                     For Each кнопка In кнопки
                                     Dim было = False
                                     For k = 1 To 200
                                         Threading.Thread.Sleep(300)
                                         Using p = Process.Start(New ProcessStartInfo("xdotool", "search --onlyvisible --name ^" & кнопка & "$ mousemove --window %1 5 5 click 1") With {.UseShellExecute = False})
                                             p.WaitForExit()
                                             If p.ExitCode = 0 Then было = True Else If было Then Exit For
                                         End Using
                                     Next
                                     Next
                                 End Sub) With {.IsBackground = True}
        t.Start()
    End Sub

    ' Form1 set for project "ВЛ 0,4 кВ", pole П10-1, wire СИП-2 3х50, line ВЛ-1, on a new drawing.
    Private Shared Function Form1() As ZENTATIX.Form1
        Environment.SetEnvironmentVariable("ZENTATIX_CAD_DRAWING", Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ".dwg"))
        Dim f = ZENTATIX.My.MyProject.Forms.Form1
        If f.Database1DataSet1.Опора.Select("Имя = 'П10-1'").Length = 0 Then
            Dim r = f.Database1DataSet1.Опора.NewRow() : r(1) = "П10-1" : r(11) = "ВЛ 0,4 кВ" : f.Database1DataSet1.Опора.Rows.Add(r)
        End If
        f.ComboBox1.Items.Clear() : f.ComboBox1.Items.Add("ВЛ 0,4 кВ") : f.ComboBox1.SelectedIndex = 0
        f.ComboBox7.SelectedIndex = 0 : f.TextBox1.Text = "ВЛ-1"
        f.DataGridView2.Rows.Clear() : f.DataGridView2.Rows.Add("СИП-2 3х50", "1")
        For i = 0 To 3 : f.MassivOpor(i, 0) = "П10-1" : f.MassivOpor(i, 5) = "90" : Next
        Return f
    End Function

    ' Four typed points of someone else's route give four poles, each but the last with its span to the next, branded by
    ' their type from the project's poles (the ends anchors, the straight ones intermediate), the third by its typed brand.
    <Fact>
    Public Sub ЧужаяТрассаЧетыреТочкиТриПролёта()
        Dim f = Form1()
        f.MassivOpor(3, 0) = "А10-1" : f.MassivOpor(4, 0) = "ОА10-1" : f.MassivOpor(5, 0) = "УП10-1" : f.MassivOpor(5, 5) = "90"
        Dim t = ZENTATIX.My.MyProject.Forms.Чужая_трасса, g = t.DataGridView1
        g.Rows.Clear()
        t.Show()
        For i = 0 To 3
            g.Rows.Add(CStr(i + 1), If(i = 2, "УП10-1", ""), "")
            g.CurrentCell = g(3, i) : g.BeginEdit(True) : g.EditingControl.Text = (i * 30) & ";" & (i * 40) : g.EndEdit()
        Next
        Ответить("Yes", "OK")
        t.ToolStripButton9.PerformClick()
        t.Hide()
        Dim p = CType(CreateObject("AutoCAD.Application").ActiveDocument.ModelSpace, IEnumerable).Cast(Of Object).Where(Function(o) o.EffectiveName = "Блок_Опора_Нилед").ToList()
        Assert.Equal(4, p.Count)
        Assert.Equal({50.0, 50.0, 50.0, 0.0}, p.Select(Function(o) Math.Round(CDbl(o.GetDynamicBlockProperties()(0).Value), 6)))
        Assert.Equal(90.0, CDbl(p(3).InsertionPoint(0)), 6)
        Assert.Equal({"1\PА10-1", "2\PП10-1", "3\PУП10-1", "4\PА10-1"}, p.Select(Function(o) CStr(o.GetAttributes()(1).TextString)))
    End Sub

    ' A first pole's typed brand goes only to that pole: of two points the end pole takes the end type, and a drawing
    ' stopped at the second row (the third point left empty) leaves the end type in the project's row 3.
    <Fact>
    Public Sub ЧужаяТрассаМаркаПервойОпоры()
        Dim t = ZENTATIX.My.MyProject.Forms.Чужая_трасса, g = t.DataGridView1
        For Each n In {2, 3}
            Dim f = Form1()
            f.MassivOpor(3, 0) = "А10-1" : f.MassivOpor(5, 0) = "УП10-1" : f.MassivOpor(5, 5) = "90"
            g.Rows.Clear()
            t.Show()
            For i = 0 To n - 1
                g.Rows.Add(CStr(i + 1), If(i = 0, "УП10-1", ""), "")
                If i < 2 Then g.CurrentCell = g(3, i) : g.BeginEdit(True) : g.EditingControl.Text = (i * 30) & ";" & (i * 40) : g.EndEdit()
            Next
            If n = 2 Then Ответить("Yes", "OK") Else Ответить("Yes")
            t.ToolStripButton9.PerformClick()
            t.Hide()
            Assert.Equal("А10-1", f.MassivOpor(3, 0))
            If n = 3 Then Exit For
            Dim p = CType(CreateObject("AutoCAD.Application").ActiveDocument.ModelSpace, IEnumerable).Cast(Of Object).Where(Function(o) o.EffectiveName = "Блок_Опора_Нилед")
            Assert.Equal({"1\PУП10-1", "2\PА10-1"}, p.Select(Function(o) CStr(o.GetAttributes()(1).TextString)))
        Next
    End Sub

    ' A brand with no turn limit in the project skips only its own check: the next point is typed by its own turn (16°,
    ' within the 30° of ОП), not by the 53° from the span before the brand (ОУП).
    <Fact>
    Public Sub ЧужаяТрассаМаркаБезУгла()
        Dim f = Form1()
        f.MassivOpor(0, 5) = "30" : f.MassivOpor(1, 0) = "ОУП10-1" : f.MassivOpor(5, 0) = "УП10-1" : f.MassivOpor(5, 5) = ""
        Dim t = ZENTATIX.My.MyProject.Forms.Чужая_трасса, g = t.DataGridView1
        g.Rows.Clear()
        t.Show()
        Dim pts = {"0;0", "30;0", "70;30", "100;70"}
        For i = 0 To 3
            g.Rows.Add(CStr(i + 1), If(i = 1, "УП10-1", ""), "")
            g.CurrentCell = g(3, i) : g.BeginEdit(True) : g.EditingControl.Text = pts(i) : g.EndEdit()
        Next
        Ответить("Yes", "OK")
        t.ToolStripButton9.PerformClick()
        t.Hide()
        Dim p = CType(CreateObject("AutoCAD.Application").ActiveDocument.ModelSpace, IEnumerable).Cast(Of Object).Where(Function(o) o.EffectiveName = "Блок_Опора_Нилед")
        Assert.Equal({"1\PП10-1", "2\PУП10-1", "3\PП10-1", "4\PП10-1"}, p.Select(Function(o) CStr(o.GetAttributes()(1).TextString)))
    End Sub

    ' An empty turn limit of the project's intermediate pole stops with a message before any pole is drawn.
    <Fact>
    Public Sub ЧужаяТрассаПустойУголПроекта()
        Dim f = Form1()
        f.MassivOpor(0, 5) = ""
        Dim t = ZENTATIX.My.MyProject.Forms.Чужая_трасса, g = t.DataGridView1
        g.Rows.Clear()
        t.Show()
        For i = 0 To 2
            g.Rows.Add(CStr(i + 1), "", "")
            g.CurrentCell = g(3, i) : g.BeginEdit(True) : g.EditingControl.Text = (i * 30) & ";" & (i * i * 40) : g.EndEdit()
        Next
        Ответить("Yes", "OK")
        t.ToolStripButton9.PerformClick()
        t.Hide()
        Assert.Empty(CType(CreateObject("AutoCAD.Application").ActiveDocument.ModelSpace, IEnumerable).Cast(Of Object).Where(Function(o) o.EffectiveName = "Блок_Опора_Нилед"))
    End Sub

    ' An empty point table stops before the CAD is touched.
    <Fact>
    Public Sub ЧужаяТрассаПустаяТаблица()
        Form1()
        Dim t = ZENTATIX.My.MyProject.Forms.Чужая_трасса
        t.DataGridView1.Rows.Clear()
        t.Show()
        Ответить("OK")
        t.ToolStripButton9.PerformClick()
        Assert.True(t.Visible)
        t.Hide()
    End Sub

    ' The same length in every box is applied to all spans and shown on Form1's button.
    <Fact>
    Public Sub ДлинаПролётаОдинаковая()
        Dim f = ZENTATIX.My.MyProject.Forms.Form1
        Dim d = New ZENTATIX.Длина_пролёта()
        d.Show()
        d.TextBox14.Text = "40"
        d.Button1.PerformClick()
        Assert.Equal(40.0, f.DLINAPROLET(0))
        Assert.Equal(40.0, f.DLINAPROLET(10))
        Assert.Equal("L=40 м", f.Button10.Text)
    End Sub

    ' One box changed (typed with a point, kept in the program's number format): the spans differ and the button says so.
    <Fact>
    Public Sub ДлинаПролётаРазные()
        Dim f = ZENTATIX.My.MyProject.Forms.Form1
        Dim d = New ZENTATIX.Длина_пролёта()
        d.Show()
        d.TextBox14.Text = "40"
        d.TextBox2.Text = "60.5"
        d.Button1.PerformClick()
        Assert.Equal(60.5, f.DLINAPROLET(1))
        Assert.Equal("Разные!", f.Button10.Text)
    End Sub

    ' Form1's "Длина пролёта!" and "Построение по чужой трассе" buttons open the two windows.
    <Fact>
    Public Sub ОткрываютсяИзForm1()
        Dim f = ZENTATIX.My.MyProject.Forms.Form1
        f.ToolStripButton13.PerformClick()
        f.ToolStripButton10.PerformClick()
        Assert.True(ZENTATIX.My.MyProject.Forms.Длина_пролёта.Visible)
        Assert.True(ZENTATIX.My.MyProject.Forms.Чужая_трасса.Visible)
        ZENTATIX.My.MyProject.Forms.Длина_пролёта.Close()
        ZENTATIX.My.MyProject.Forms.Чужая_трасса.Hide()
    End Sub
End Class
