Imports System.IO
Imports System.Data.SQLite

' Кабель_основная on a laid line КЛ: protection zone, axis and labels of the route, catalogue, closed-crossing profile.
Public Class КабельЛинияTests
    ' The line laid from (0,0), (100,0), (100,50), refreshed and chosen in ComboBox6.
    Private Shared Function Линия(имя As String) As ZENTATIX.Кабель_основная
        Dim f = КабельTests.Проложить(имя)
        f.ToolStripButton21.PerformClick()
        КабельTests.Ждать(f)
        f.ComboBox6.SelectedItem = имя
        Return f
    End Function

    Private Shared Function НаСлое(f As ZENTATIX.Кабель_основная, слой As String) As List(Of Object)
        Dim r As New List(Of Object)
        For Each o In f.Activdoc.ModelSpace
            If o.Layer = слой Then r.Add(o)
        Next
        Return r
    End Function

    ' ToolStripMenuItem12, 13, 35: the zone 1 m either side of the route, the axis polyline and the point labels
    ' cover the route up to its end point.
    <Fact>
    Public Sub ЗонаОсьИПодписи()
        Dim f = Линия("КЛ-21")
        Answer("Yes|OK", 5)
        f.ToolStripMenuItem12.PerformClick()
        Dim z = CType(НаСлое(f, "Кабель_Охранная зона").Single().Coordinates, Double()).Select(Function(x) Math.Round(x, 6)).ToArray()
        Assert.Equal({"0 1", "99 1", "99 50", "101 50", "101 -1", "0 -1"}, Enumerable.Range(0, z.Length \ 2).Select(Function(i) z(2 * i) & " " & z(2 * i + 1)).Distinct())
        f.ToolStripMenuItem13.PerformClick()
        Dim ось = НаСлое(f, "0").Single(Function(o) o.ObjectName = "AcDbPolyline")
        Assert.Equal({0, 0, 100, 0, 100, 50}, CType(ось.Coordinates, Double()))
        f.ToolStripMenuItem35.PerformClick()
        Assert.Contains("X: " & Format(50, "0.0000") & vbCrLf & "Y: " & Format(100, "0.0000"), НаСлое(f, "Кабель_Координаты").Select(Function(o) CStr(o.TextString)))
        Assert.Equal(3, НаСлое(f, "Кабель_Координаты").Count)
        ЗакрытьОкна()
    End Sub

    ' Кабель_каталог (ToolStripMenuItem25): an item deleted from the list (column 4, «Yes») is gone from the base.
    <Fact>
    Public Sub КаталогУдаление()
        Dim f = КабельTests.Открыть("")
        Dim p = ZENTATIX.My.MyProject.Forms.Первоначальная
        Dim Сколько = Function()
                          Using cn As New SQLiteConnection(p.SQLite_DBKL), c As New SQLiteCommand("SELECT COUNT(*) FROM Каталог WHERE Поле1 = 'Плита ПЗК'", cn)
                              cn.Open()
                              Return CInt(c.ExecuteScalar())
                          End Using
                      End Function
        Using cn As New SQLiteConnection(p.SQLite_DBKL), c As New SQLiteCommand("INSERT INTO Каталог (Поле1, Поле2, Поле3, Поле9) VALUES ('Плита ПЗК', 'Плита', 'Плита', 'Завод А')", cn)
            cn.Open() : c.ExecuteNonQuery()
        End Using
        p.daКаталогКЛ.Fill(p.dsКаталогКЛ)
        f.ToolStripMenuItem25.PerformClick()
        Dim k = ZENTATIX.My.MyProject.Forms.Кабель_каталог
        Dim i = k.DataGridView1.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Cells(0).Value = "Плита ПЗК").Index
        Answer("Yes", 1)
        GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(k.DataGridView1, {New DataGridViewCellEventArgs(4, i)})
        Assert.Equal(0, Сколько())
        ЗакрытьОкна()
    End Sub

    ' Express panel item 74 «Пикетаж дороги»: three «Опора» blocks read into the table, then «Расставить» with the Пикет
    ' fields set (100 m, «ПК») labels each with its chainage along the picked road axis.
    <Fact>
    Public Sub ПикетажДороги()
        Dim f = КабельTests.Открыть("")
        Dim dir = Path.GetDirectoryName(Environment.GetEnvironmentVariable("ZENTATIX_CAD_PICKS"))
        File.WriteAllLines(Path.Combine(dir, "Опора.dwg"), {"ZENTATIX-CAD 1", "BLOCK" & vbTab & "Опора", "ATTDEF" & vbTab & "НОМЕР", "ENDBLOCK"})
        Dim h As New List(Of String)
        For x = 50 To 250 Step 100
            Dim b = f.Activdoc.ModelSpace.InsertBlock(New Double() {x, 0, 0}, Path.Combine(dir, "Опора.dwg"), 1, 1, 1, 0)
            b.GetAttributes()(0).TextString = CStr(x \ 100 + 1)
            h.Add(b.Handle)
        Next
        Dim дорога = f.Activdoc.ModelSpace.AddLightweightPolyline(New Double() {0, -20, 300, -20})
        File.WriteAllText(Environment.GetEnvironmentVariable("ZENTATIX_CAD_PICKS"), h(0) & vbLf & дорога.Handle & vbLf)
        f.ToolStripButton10.PerformClick()
        ZENTATIX.My.MyProject.Forms.Экспресс_панель.ToolStripMenuItem74.PerformClick()
        Dim r = ZENTATIX.My.MyProject.Forms.Расстановка_размеров
        Answer("Yes", 2)
        r.ToolStripButton1.PerformClick()
        Assert.Equal(3, r.DataGridView1.RowCount)
        Using t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   For Each п In Application.OpenForms.OfType(Of ZENTATIX.Пикет).ToList()
                                       t.Stop()
                                       п.CheckBox2.Checked = True : п.TextBox1.Text = "100" : п.TextBox2.Text = "ПК" : п.TextBox3.Text = "0"
                                       п.Button1.PerformClick()
                                   Next
                               End Sub
            t.Start()
            r.ToolStripButton6.PerformClick()
        End Using
        Dim м As New List(Of String)
        For Each o In f.Activdoc.ModelSpace
            If o.ObjectName = "AcDbBlockReference" AndAlso o.EffectiveName = "Пикетаж_дорога" Then м.Add(o.Layer & " " & o.GetAttributes()(0).TextString)
        Next
        Assert.Equal({"Кабель_Пикетаж дороги ПК0+50", "Кабель_Пикетаж дороги ПК1+50", "Кабель_Пикетаж дороги ПК2+50"}, м)
        ЗакрытьОкна()
    End Sub

    ' Express panel item 74, «Заполнить» (pick blocks) while the CAD can't be reached: after the message the table is shown again.
    <Fact>
    Public Sub ПикетажДорогиБезCAD()
        Dim f = КабельTests.Открыть("")
        f.ToolStripButton10.PerformClick()
        ZENTATIX.My.MyProject.Forms.Экспресс_панель.ToolStripMenuItem74.PerformClick()
        Dim r = ZENTATIX.My.MyProject.Forms.Расстановка_размеров
        Dim id = f.progIDstr
        f.progIDstr = "ZENTATIX.НетCAD"
        Try
            Answer("Yes|OK", 2)
            r.ToolStripButton1.PerformClick()
            Assert.True(r.DataGridView1.Visible)
        Finally
            f.progIDstr = id
            ЗакрытьОкна()
        End Try
    End Sub

    ' ToolStripMenuItem24: the closed-crossing profile drawing is saved from its template (kind «Профиль закрытого перехода»).
    <Fact>
    Public Sub ПрофильЗакрытогоПерехода()
        Dim f = КабельTests.Открыть("")
        Dim dir = Path.GetDirectoryName(Environment.GetEnvironmentVariable("ZENTATIX_CAD_PICKS"))
        f.SaveFileDialog1.InitialDirectory = dir
        Answer("Yes|OK", 2)
        Answer("Save", 1, "key Return")
        f.ToolStripMenuItem24.PerformClick()
        Dim dwg = Path.Combine(dir, "Профиль закрытого перехода.dwg")
        Assert.Contains("INFO" & vbTab & "Subject" & vbTab & "Профиль закрытого перехода", File.ReadAllLines(dwg))
        ЗакрытьОкна()
    End Sub

    ' A joint (ToolStripButton2) with three lines and the middle fibre, its span to (100,37) split at 30 into four
    ' sections: only the joint is trimmed against the block before it, so the later sections keep their middle
    ' track (property 11) and the sections before them theirs (property 9). The template's blocks carry the tracks'
    ' points, the main one ending at the block's end point (Конец).
    <Fact>
    Public Sub МуфтаТриЛинииСредняяВОЛСПоУчасткам()
        Dim f = КабельTests.Открыть("0,0" & vbLf & "100,37" & vbLf)
        Dim dir = Path.Combine(Path.GetTempPath(), "mf" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim l = File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Файлы", "Шаблон_кабель.dwg"))
        Dim блок = ""
        For j = 0 To l.Length - 1
            If l(j).StartsWith("BLOCK" & vbTab) Then блок = l(j).Substring(6)
            If (блок = "Муфта" Or блок = "Кабельная линия") AndAlso l(j).StartsWith("DYNDEF" & vbTab) Then
                Dim п = l(j).Split(vbTab)(1)
                If {"Свойство10", "Свойство17", "Свойство19", "Свойство21", "Свойство23"}.Contains(п) Then l(j) = "DYNDEF" & vbTab & п & vbTab & "[0,0,0]"
                If п = "Свойство12" Then l(j) = "DYNDEF" & vbTab & "Конец" & vbTab & "[0,0,0]"
                If п = "Свойство3" Then l(j) = "DYNDEF" & vbTab & "Длина" & vbTab & "#0"
                If п = "Свойство4" Then l(j) = "DYNDEF" & vbTab & "Угол" & vbTab & "#0"
            End If
        Next
        File.WriteAllLines(Path.Combine(dir, "Шаблон_кабель.dwg"), l)
        f.put1 = dir & "/"
        f.TextBox1M.Text = "КЛ-23" : f.TextBox3M.Text = "1" : f.TextBox24.Text = "2" : f.TextBox25.Text = "1"
        f.CheckBox1M.Checked = True : f.TextBox4M.Text = "600" : f.CheckBox3M.Checked = True : f.TextBox5M.Text = "600"
        f.CheckBox4M.Checked = True : f.TextBox7M.Text = "300" : f.CheckBox5M.Checked = False : f.CheckBox6M.Checked = False
        f.CheckBox7.Checked = True : f.TextBox11.Text = "30"
        f.ToolStripButton2.PerformClick()
        Dim r As New List(Of String)
        For Each o In f.Activdoc.ModelSpace
            If o.ObjectName = "AcDbBlockReference" Then r.Add(o.EffectiveName & " " & o.GetAttributes()(0).TextString & " " & CDbl(o.GetDynamicBlockProperties()(9).Value) & " " & CDbl(o.GetDynamicBlockProperties()(11).Value))
        Next
        Assert.Equal({"Муфта 1 0 " & -0.5, "Кабельная линия 2 0 0", "Кабельная линия 3 0 0", "Кабельная линия 4 0 0"}, r)
        ЗакрытьОкна()
    End Sub
End Class
