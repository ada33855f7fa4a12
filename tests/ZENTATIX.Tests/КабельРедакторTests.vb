Public Class КабельРедакторTests
    Private Shared Function Редактор() As ZENTATIX.Кабель_редактор
        Dim s = ZENTATIX.My.MyProject.Forms.Первоначальная
        s.MOZHNO10 = 1
        s.Show() : s.Hide()
        Dim f = ZENTATIX.My.MyProject.Forms.Кабель_редактор
        f.Show()
        f.koff = 1 ' rows below are the test's, not edits for the drawing
        f.DataGridView1.Rows.Clear()
        For Each r In {"1|КЛ1|Кабельная линия|Ц1*0^Ц2*0|В1", "2|КЛ1|Муфта|Ц1*0|В1", "3|КЛ2|Кабельная линия|Ц3*0|В2"}
            Dim a = r.Split("|"c), i = f.DataGridView1.Rows.Add()
            f.DataGridView1.Item(3, i).Value = a(0) : f.DataGridView1.Item(4, i).Value = a(1) : f.DataGridView1.Item(6, i).Value = a(2)
            f.DataGridView1.Item(18, i).Value = a(3) : f.DataGridView1.Item(24, i).Value = a(4)
        Next
        f.ComboBox1.Items.Clear() : f.ComboBox1.Items.AddRange({"!Все", "КЛ1", "КЛ2"})
        f.ComboBox2.Items.Clear() : f.ComboBox2.Items.AddRange({"!Все", "Ц1", "Ц2", "Ц3"})
        Return f
    End Function

    Private Shared Function Видимые(f As ZENTATIX.Кабель_редактор) As String
        Return String.Join(",", From r As DataGridViewRow In f.DataGridView1.Rows Where r.Visible Select CStr(r.Cells(3).Value))
    End Function

    ' The filters leave the rows of the chosen line, circuit, element types and number range; "Без отметок Z" ticks
    ' the rows with no ground level.
    <Fact>
    Public Sub FiltersHideOtherRows()
        Dim f = Редактор()
        f.CheckBox2.Checked = True : f.CheckBox3.Checked = True : f.CheckBox4.Checked = True : f.CheckBox5.Checked = True
        f.ComboBox1.SelectedItem = "КЛ1"
        Assert.Equal("1,2", Видимые(f))
        f.ComboBox1.SelectedItem = "!Все" : f.ComboBox2.SelectedItem = "Ц2"
        Assert.Equal("1", Видимые(f))
        f.ComboBox2.SelectedItem = "!Все" : f.CheckBox3.Checked = False
        Assert.Equal("1,3", Видимые(f))
        f.CheckBox3.Checked = True : f.ComboBox3.SelectedIndex = 1 : f.TextBox1.Text = "2" : f.TextBox2.Text = "3"
        Assert.Equal("2,3", Видимые(f))
        f.ComboBox3.SelectedIndex = 0
        Assert.Equal("1,2,3", Видимые(f))
        f.DataGridView1.Item(10, 0).Value = "150,2"
        f.ToolStripMenuItem11.PerformClick()
        Assert.Equal("2,3", String.Join(",", From r As DataGridViewRow In f.DataGridView1.Rows Where r.Cells(1).Value = True Select CStr(r.Cells(3).Value)))
        f.SplitContainer3.Panel2Collapsed = True
        f.Button6.PerformClick()
        Assert.False(f.SplitContainer3.Panel2Collapsed)
        f.Hide()
    End Sub

    ' A variant counts as specified only when the project gives it a trench specification.
    <Fact>
    Public Sub VariantNeedsASpecification()
        Dim f = Редактор()
        Dim d = ZENTATIX.My.MyProject.Forms.Кабель_редактор1
        Dim k As Integer
        f.MASSIVPAM = "КЛ1^В1*Траншея 1*****В2******^"
        d.GEOMETRIA(0, k)
        Assert.Equal(1, k)
        f.DataGridView1.Item(24, 0).Value = "В2"
        d.GEOMETRIA(0, k)
        Assert.Equal(0, k)
        f.Hide()
    End Sub

    ' The route of line КЛ1 (spans of 100 and 200 m, then its end point) loads one row a block with its length; a
    ' changed prefix goes back into the block at once, a changed number on СОХРАНИТЬ.
    <Fact>
    Public Sub RouteLoadsAndNumberGoesBack()
        Dim h As New List(Of String)
        Dim d = Трасса(h, "Кабельная линия")
        Dim f = Редактор()
        Dim ок = Threading.Tasks.Task.Run(Sub() Нажать("OK"))
        f.ToolStripButton1.PerformClick()
        Assert.Equal({"1|100,00", "2|200,00", "3|0"}, (From r As DataGridViewRow In f.DataGridView1.Rows Select r.Cells(3).Value & "|" & r.Cells(8).Value).ToArray())
        f.DataGridView1.Item(2, 0).Value = "ПК"
        Assert.Equal("ПК1", d.HandleToObject(h(0)).GetAttributes()(0).TextString)
        f.koff = 1 : f.DataGridView1.Item(3, 1).Value = "9" : f.koff = 0
        Assert.Equal("2", d.HandleToObject(h(1)).GetAttributes()(0).TextString)
        f.ToolStripButton2.PerformClick()
        Assert.Equal("9", d.HandleToObject(h(1)).GetAttributes()(0).TextString)
        f.DataGridView1.CurrentCell = f.DataGridView1.Item(3, 1)
        f.ToolStripButton7.PerformClick()
        f.ToolStripButton8.PerformClick()
        f.ToolStripButton15.PerformClick()
        Dim m = ZENTATIX.My.MyProject.Forms.Кабель_редактор11
        Assert.Equal("Расстановка муфт для трассы L=" & Format(300.0, "0.00") & "м", m.Text)
        Assert.True(m.DataGridView1.RowCount > 0)
        m.Hide()
        f.Hide()
        Environment.SetEnvironmentVariable("ZENTATIX_CAD_DRAWING", Nothing)
    End Sub

    ' On a system whose decimal separator is a dot, СОХРАНИТЬ writes a span's fraction (0.35, shown as "0,35") back
    ' as 0.35, not as 35.
    <Fact>
    Public Sub SaveKeepsFractionsUnderADotCulture()
        Dim c = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        Try
            Dim h As New List(Of String)
            Dim d = Трасса(h, "Кабельная линия")
            d.HandleToObject(h(0)).GetDynamicBlockProperties()(13).Value = 0.35
            Dim f = Редактор()
            Answer("OK", 1)
            f.ToolStripButton1.PerformClick()
            f.ToolStripButton2.PerformClick()
            Assert.Equal(0.35, CDbl(d.HandleToObject(h(0)).GetDynamicBlockProperties()(13).Value))
            f.Hide()
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = c
            Environment.SetEnvironmentVariable("ZENTATIX_CAD_DRAWING", Nothing)
        End Try
    End Sub

    ' A new line name in column 4 for which no layer can be made (the template has no "Кабель_КЛ" to copy) is
    ' refused: the row keeps the name of the layer the block is still on.
    <Fact>
    Public Sub UnmadeLayerIsNotShownAsApplied()
        Dim h As New List(Of String)
        Dim d = Трасса(h, "Кабельная линия")
        Dim f = Редактор()
        Answer("OK", 1)
        f.ToolStripButton1.PerformClick()
        Answer("OK", 1)
        f.DataGridView1.Item(4, 0).Value = "КЛ9"
        Assert.Equal({"КЛ1", "КЛ1"}, {d.HandleToObject(h(0)).Layer, f.DataGridView1.Item(4, 0).Value})
        f.Hide()
        Environment.SetEnvironmentVariable("ZENTATIX_CAD_DRAWING", Nothing)
    End Sub

    ' A drawing from the cable template with line КЛ1: spans of 100 and 200 m (the second one a block of that
    ' type) and its end point; h gets the blocks' handles.
    Friend Shared Function Трасса(h As List(Of String), второй As String) As Object
        Dim dwg = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName() & ".dwg")
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Файлы", "Шаблон_кабель.dwg"), dwg, True)
        Environment.SetEnvironmentVariable("ZENTATIX_CAD_DRAWING", dwg)
        Dim d = CreateObject("AutoCAD.Application").ActiveDocument
        d.Layers.Add("КЛ1")
        Dim x = 0.0
        For Each n In {1, 2, 3}
            Dim b = d.ModelSpace.InsertBlock(New Double() {x, 0, 0}, If(n = 2, второй, "Кабельная линия"), 1, 1, 1, 0)
            b.Layer = "КЛ1"
            b.GetAttributes()(0).TextString = CStr(n)
            b.GetDynamicBlockProperties()(3).Value = If(n = 3, 0, 100.0 * n)
            b.GetDynamicBlockProperties()(8).Value = If(n = 3, "15) Точка", "1) 1 Линия")
            h.Add(b.Handle)
            x += 100 * n
        Next
        Return d
    End Function

    ' A joint of the route (a "Муфта" block starting the second span) shows in the joint layout as a row
    ' "МУФТА", and РАССТАВИТЬ puts its marker at the joint, the end of the first span.
    <Fact>
    Public Sub RouteJointIsPlaced()
        Dim h As New List(Of String), d As Object = Nothing
        Dim f = ТрассаСМуфтой(h, d)
        f.ToolStripButton15.PerformClick()
        Dim m = ZENTATIX.My.MyProject.Forms.Кабель_редактор11
        Dim r = m.DataGridView1.Rows.Cast(Of DataGridViewRow).Single(Function(x) (x.Cells(4).Value & "").Contains("МУФТА"))
        Assert.Equal("МУФТА М-1", r.Cells(4).Value)
        Assert.True(m.ToolStripButton1.Visible)
        Assert.True(m.ToolStripButton2.Visible) ' УДАЛИТЬ too
        m.ToolStripTextBox1.Text = "4"
        Answer("Yes", 1)
        m.ToolStripButton1.PerformClick()
        Dim c = d.HandleToObject(r.Cells(6).Value)
        Assert.Equal({"Кабельные муфты", "100", "0", "2"}, {c.Layer, Format(c.Center(0), "0"), Format(c.Center(1), "0"), Format(c.Radius, "0")})
        m.Hide() : f.Hide()
        Environment.SetEnvironmentVariable("ZENTATIX_CAD_DRAWING", Nothing)
    End Sub

    ' The route of КЛ1 with joint М-1 starting its second span (d, h as Трасса gives them), loaded into the editor.
    Private Shared Function ТрассаСМуфтой(h As List(Of String), ByRef d As Object) As ZENTATIX.Кабель_редактор
        d = Трасса(h, "Муфта")
        d.HandleToObject(h(1)).GetAttributes()(5).TextString = "М-1"
        Dim f = Редактор()
        Answer("OK", 1)
        f.ToolStripButton1.PerformClick()
        Return f
    End Function

    ' A joint whose attribute 20 has no "^" before "#" (variant В1 alone, lines Ц1*0) loads with its lines, variant,
    ' attributes 6–17 and well; ОБНОВЛЕНИЕ of its row reads the changed attribute 20 ("В2#Ц2*0") back the same way.
    <Fact>
    Public Sub JointWithoutASecondVariantLoadsAndUpdates()
        Dim h As New List(Of String)
        Dim d = Трасса(h, "Муфта")
        Dim j = d.HandleToObject(h(1))
        j.GetAttributes()(5).TextString = "М-1" : j.GetAttributes()(6).TextString = "6"
        j.GetAttributes()(20).TextString = "В1#Ц1*0"
        j.GetDynamicBlockProperties()(58).Value = "С колодцем"
        Dim f = Редактор()
        Answer("OK", 1)
        f.ToolStripButton1.PerformClick()
        Dim r = f.DataGridView1.Rows(1)
        Assert.Equal({"Муфта", "Ц1*0", "В1", "", "True"}, {CStr(r.Cells(6).Value), CStr(r.Cells(18).Value), CStr(r.Cells(24).Value), CStr(r.Cells(25).Value), CStr(r.Cells(15).Value)})
        Assert.StartsWith("6^", CStr(r.Cells(23).Value))
        j.GetAttributes()(20).TextString = "В2#Ц2*0"
        r.Cells(1).Value = True
        f.DataGridView1.CurrentCell = r.Cells(21)
        Answer("Yes", 1)
        GetType(DataGridView).GetMethod("OnCellContentClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.DataGridView1, {New DataGridViewCellEventArgs(21, 1)})
        Assert.Equal({"Ц2*0", "В2"}, {CStr(f.DataGridView1.Item(18, 1).Value), CStr(f.DataGridView1.Item(24, 1).Value)})
        f.Hide()
        Environment.SetEnvironmentVariable("ZENTATIX_CAD_DRAWING", Nothing)
    End Sub

    ' The editor's rows of line КЛ1 ticked: a span of 100 m, then joint М-1 with its span of 200 m.
    Private Shared Function СМуфтой() As ZENTATIX.Кабель_редактор
        Dim f = Редактор()
        For Each r As DataGridViewRow In f.DataGridView1.Rows
            r.Cells(1).Value = True : r.Cells(8).Value = CStr(100 * (r.Index + 1))
            r.Cells(12).Value = 100 * r.Index & ";0" : r.Cells(13).Value = 100 * (r.Index + 1) & ";0"
        Next
        f.DataGridView1.Item(14, 1).Value = "М-1"
        f.DataGridView1.Item(23, 1).Value = String.Join("^", Enumerable.Range(1, 12))
        f.DataGridView1.Item(23, 1).ToolTipText = "На трассе: " & f.DataGridView1.Item(23, 1).Value
        f.CheckBox2.Checked = True : f.CheckBox3.Checked = True
        f.ComboBox1.SelectedItem = "КЛ1" : f.ComboBox2.SelectedItem = "!Все"
        Return f
    End Function

    ' "Редактор выноски" of the context menu opens the joints' overhang editor as ToolStripButton19 does.
    <Fact>
    Public Sub OverhangEditorOpensFromTheMenu()
        Dim f = СМуфтой()
        f.ToolStripMenuItem1.PerformClick()
        Assert.False(f.SplitContainer2.Panel2Collapsed)
        Assert.Equal("Закрыть редактор выноски МУФТЫ", f.ToolStripButton19.Text)
        Assert.Equal({"М-1", "1", "2"}, {f.DataGridView3.Columns(2).HeaderText, f.DataGridView3(2, 0).Value, f.DataGridView3(3, 0).Value})
        f.ToolStripButton19.PerformClick()
        f.Hide()
    End Sub

    ' 4. ЗАКАЗНАЯ ДЛИНА: N фаз · (1,05 · L + 15) under each plan length, 3 · (1,05 · 100 + 15) = 360 before the joint.
    <Fact>
    Public Sub OrderLengthFollowsTheLabels()
        Dim f = СМуфтой()
        f.ToolStripButton19.PerformClick()
        f.Button2.PerformClick()
        f.Button4.PerformClick()
        Assert.Equal({"100", "360", "200", "675"}, {f.DataGridView3(1, 0).Value, f.DataGridView3(1, 1).Value, f.DataGridView3(4, 0).Value, f.DataGridView3(4, 1).Value})
        f.ToolStripButton19.PerformClick()
        f.Hide()
    End Sub

    ' "ПРИМЕНИТЬ" of the joint menu opens "Вставить муфту в файл" as ToolStripMenuItem12 does, with the proposed distance.
    <Fact>
    Public Sub InsertJointWindowOpensFromApply()
        Dim f = СМуфтой()
        f.stroka = 1
        f.DataGridView1.Item(19, 1).ToolTipText = "Муфту соединительную ставим на расстоянии, м - 25 от начала участка!"
        f.ToolStripMenuItem13.PerformClick()
        Dim w = ZENTATIX.My.MyProject.Forms.Кабель_редактор8
        Assert.Equal({"25", "М-1"}, {w.TextBox1.Text, w.TextBox4.Text})
        Assert.False(f.Enabled)
        w.Close()
        Assert.True(f.Enabled)
        f.Hide()
    End Sub

    ' Window 2 (СВОЙСТВА of a span) applied: Кабель_основная's apply writes its two lines of 600 mm into the block,
    ' and the row reads the block back.
    <Fact>
    Public Sub SpanWindowAppliesThroughTheCableWindow()
        Dim h As New List(Of String)
        Dim d = Трасса(h, "Кабельная линия")
        Dim k = ZENTATIX.My.MyProject.Forms.Кабель_основная ' the editor's opener, loaded
        k.Show() : k.Hide()
        Dim f = Редактор()
        Answer("OK", 1)
        f.ToolStripButton1.PerformClick()
        f.DataGridView1.CurrentCell = f.DataGridView1.Item(7, 0)
        GetType(DataGridView).GetMethod("OnCellContentClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.DataGridView1, {New DataGridViewCellEventArgs(7, 0)})
        Dim w = ZENTATIX.My.MyProject.Forms.Кабель_редактор2
        Assert.True(w.Visible)
        w.CheckBox12.Checked = True : w.TextBox21.Text = "600"
        w.ButtonПРИМЕНИТЬ.PerformClick()
        Dim p = d.HandleToObject(h(0)).GetDynamicBlockProperties()
        Assert.Equal({"3) 2 Линии", "300", "300", "1"}, {p(8).Value, CStr(p(24).Value), CStr(p(26).Value), d.HandleToObject(h(0)).GetAttributes()(0).TextString})
        Assert.StartsWith("3) 2 Линии", f.DataGridView1.Item(17, 0).Value)
        Assert.True(f.Enabled)
        f.Hide()
        Environment.SetEnvironmentVariable("ZENTATIX_CAD_DRAWING", Nothing)
    End Sub

    ' Window 8 applied: a joint М-1 is laid as Кабель_основная's joint tab lays it, 50 m into the second span (at 150;0)
    ' up to the point picked (170;0).
    <Fact>
    Public Sub JointWindowInsertsAJoint()
        Dim h As New List(Of String), picks = IO.Path.GetTempFileName()
        IO.File.WriteAllText(picks, "170,0" & vbLf)
        Environment.SetEnvironmentVariable("ZENTATIX_CAD_PICKS", picks)
        Dim d = Трасса(h, "Кабельная линия")
        Dim k = ZENTATIX.My.MyProject.Forms.Кабель_основная
        k.Show() : k.Hide()
        Dim f = Редактор()
        Answer("OK", 1)
        f.ToolStripButton1.PerformClick()
        f.stroka = 1
        f.DataGridView1.Item(19, 1).ToolTipText = "Муфту соединительную ставим на расстоянии, м - 50 от начала участка!"
        f.ToolStripMenuItem12.PerformClick()
        ZENTATIX.My.MyProject.Forms.Кабель_редактор8.ButtonПРИМЕНИТЬ.PerformClick()
        Dim m = (From o In CType(d.ModelSpace, IEnumerable).Cast(Of Object)() Where o.ObjectName = "AcDbBlockReference" AndAlso o.EffectiveName = "Муфта").Single()
        Assert.Equal({"КЛ1", "150", "0", "20", "М-1"}, {m.Layer, Format(m.InsertionPoint(0), "0"), Format(m.InsertionPoint(1), "0"), Format(m.GetDynamicBlockProperties()(3).Value, "0"), m.GetAttributes()(5).TextString})
        Assert.True(f.Enabled)
        f.Hide()
        Environment.SetEnvironmentVariable("ZENTATIX_CAD_DRAWING", Nothing)
        Environment.SetEnvironmentVariable("ZENTATIX_CAD_PICKS", Nothing)
    End Sub

    ' "Пронумеровать муфты" numbers the joints from ToolStripTextBox6 in the table and in their blocks, as the
    ' closed crossings are numbered.
    <Fact>
    Public Sub JointsAreNumbered()
        Dim h As New List(Of String), d As Object = Nothing
        Dim f = ТрассаСМуфтой(h, d)
        f.ToolStripTextBox6.Text = "7"
        f.ToolStripMenuItem2.PerformClick()
        Assert.Equal({"М-7", "М-7"}, {f.DataGridView1.Item(14, 1).Value, d.HandleToObject(h(1)).GetAttributes()(5).TextString})
        ' Only the number changes, not the same digit in the rest of the label.
        f.koff = 1 : f.DataGridView1.Item(14, 1).Value = "М-7 L=17" : f.koff = 0
        f.ToolStripTextBox6.Text = "2"
        f.ToolStripMenuItem2.PerformClick()
        Assert.Equal({"М-2 L=17", "М-2 L=17"}, {f.DataGridView1.Item(14, 1).Value, d.HandleToObject(h(1)).GetAttributes()(5).TextString})
        f.Hide()
        Environment.SetEnvironmentVariable("ZENTATIX_CAD_DRAWING", Nothing)
    End Sub

    ' A joint from Кабель_меню «Муфта» right after a lay, then a span: the route has no 0 m row in its
    ' middle, and РАССТАВИТЬ marks the joint at its insertion point, the end of span 2 (100;50).
    <Fact>
    Public Sub MenuJointAfterALayIsPlaced()
        Dim k = КабельTests.Проложить("КЛ1")
        IO.File.WriteAllText(Environment.GetEnvironmentVariable("ZENTATIX_CAD_PICKS"), "100,60" & vbLf & "100,100" & vbLf)
        k.TextBox24.Text = "2" : k.TextBox25.Text = "1"
        ZENTATIX.My.MyProject.Forms.Кабель_меню.Button2.PerformClick()
        Dim f = Редактор()
        Answer("OK", 1)
        f.ToolStripButton1.PerformClick()
        Assert.Equal({"100,00", "50,00", "10,00", "40,00", "0"}, From r As DataGridViewRow In f.DataGridView1.Rows Select CStr(r.Cells(8).Value))
        ' The joint takes number 3, the one the lay's end point held: the route reads 1 to 5 without a gap.
        Assert.Equal("1,2,3,4,5", String.Join(",", From r As DataGridViewRow In f.DataGridView1.Rows Select CStr(r.Cells(3).Value)))
        f.ToolStripButton15.PerformClick()
        Dim m = ZENTATIX.My.MyProject.Forms.Кабель_редактор11
        m.ToolStripTextBox1.Text = "4"
        Answer("Yes", 1)
        m.ToolStripButton1.PerformClick()
        Dim c = k.Activdoc.HandleToObject(m.DataGridView1.Rows.Cast(Of DataGridViewRow).Single(Function(x) (x.Cells(4).Value & "").Contains("МУФТА")).Cells(6).Value)
        Assert.Equal({"100", "50"}, {Format(c.Center(0), "0"), Format(c.Center(1), "0")})
        m.Hide() : f.Hide() : k.Close()
        Environment.SetEnvironmentVariable("ZENTATIX_CAD_DRAWING", Nothing)
    End Sub

    ' Clicks the button of that caption in the program's message box, as the user would.
    Private Shared Sub Нажать(caption As String)
        For k = 1 To 100
            Threading.Thread.Sleep(300)
            Using p = Process.Start(New ProcessStartInfo("xdotool", "search --onlyvisible --name ^" & caption & "$ mousemove --window %1 5 5 click 1") With {.UseShellExecute = False})
                p.WaitForExit()
                If p.ExitCode = 0 Then Exit Sub
            End Using
        Next
    End Sub

    ' ОБНОВИТЬ of a block numbered 5.2 in the drawing (unnumbered when the route was read) puts its row between 5.1 and 5.3.
    <Fact>
    Public Sub UpdatedElementKeepsTheNumberOrder()
        Dim h As New List(Of String)
        Dim d = Трасса(h, "Кабельная линия")
        d.HandleToObject(h(0)).GetAttributes()(0).TextString = "5.1"
        d.HandleToObject(h(1)).GetAttributes()(0).TextString = "Б"
        d.HandleToObject(h(2)).GetAttributes()(0).TextString = "5.3"
        Dim f = Редактор()
        Answer("OK", 1)
        f.ToolStripButton1.PerformClick()
        d.HandleToObject(h(1)).GetAttributes()(0).TextString = "5.2"
        f.DataGridView4.CurrentCell = f.DataGridView4.Item(21, 0)
        Answer("Yes", 1)
        GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.DataGridView4, {New DataGridViewCellEventArgs(21, 0)})
        Assert.Equal({"5.1", "5.2", "5.3"}, From r As DataGridViewRow In f.DataGridView1.Rows Select CStr(r.Cells(3).Value))
        f.Hide()
        Environment.SetEnvironmentVariable("ZENTATIX_CAD_DRAWING", Nothing)
    End Sub

    ' ОБНОВИТЬ of the route's last block, numbered 5.3 in the drawing, puts its row after 5.2; of the only block of
    ' line КЛ2, numbered 1, after the rows of КЛ1.
    <Fact>
    Public Sub UpdatedLastElementsArePlaced()
        Dim h As New List(Of String)
        Dim d = Трасса(h, "Кабельная линия")
        d.HandleToObject(h(0)).GetAttributes()(0).TextString = "5.1"
        d.HandleToObject(h(1)).GetAttributes()(0).TextString = "5.2"
        d.HandleToObject(h(2)).GetAttributes()(0).TextString = "Б"
        d.Layers.Add("КЛ2")
        Dim b = d.ModelSpace.InsertBlock(New Double() {0, 50, 0}, "Кабельная линия", 1, 1, 1, 0)
        b.Layer = "КЛ2" : b.GetAttributes()(0).TextString = "В"
        b.GetDynamicBlockProperties()(3).Value = 10.0 : b.GetDynamicBlockProperties()(8).Value = "1) 1 Линия"
        Dim f = Редактор()
        Answer("OK", 1)
        f.ToolStripButton1.PerformClick()
        d.HandleToObject(h(2)).GetAttributes()(0).TextString = "5.3"
        b.GetAttributes()(0).TextString = "1"
        For k = 1 To 2
            f.DataGridView4.CurrentCell = f.DataGridView4.Item(21, 0)
            Answer("Yes", 1)
            GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.DataGridView4, {New DataGridViewCellEventArgs(21, 0)})
        Next
        Assert.Equal({"5.1|КЛ1", "5.2|КЛ1", "5.3|КЛ1", "1|КЛ2"}, From r As DataGridViewRow In f.DataGridView1.Rows Select r.Cells(3).Value & "|" & r.Cells(4).Value)
        f.Hide()
        Environment.SetEnvironmentVariable("ZENTATIX_CAD_DRAWING", Nothing)
    End Sub

    ' The joint layout of ticked rows "type|length|start x", each span along y = 0; Кабель_редактор11's column 4.
    Private Shared Function Расстановка(ParamArray rows() As String) As String()
        Dim f = Редактор()
        f.DataGridView1.Rows.Clear()
        For Each r In rows
            Dim a = r.Split("|"c), i = f.DataGridView1.Rows.Add()
            f.DataGridView1.Item(1, i).Value = True : f.DataGridView1.Item(3, i).Value = CStr(i + 1) : f.DataGridView1.Item(6, i).Value = a(0)
            f.DataGridView1.Item(8, i).Value = a(1)
            f.DataGridView1.Item(12, i).Value = a(2) & ";0" : f.DataGridView1.Item(13, i).Value = CDbl(a(2)) + CDbl(a(1)) & ";0"
        Next
        f.ToolStripButton15.PerformClick()
        Dim m = ZENTATIX.My.MyProject.Forms.Кабель_редактор11
        Dim c = (From x As DataGridViewRow In m.DataGridView1.Rows Select CStr(x.Cells(4).Value & "")).ToArray()
        m.Hide() : f.Hide()
        Return c
    End Function

    ' A 1 m span ending the route after a closed crossing is joint-free; the 100 m span before the crossing is not.
    <Fact>
    Public Sub ShortLastSpanAfterACrossingLeavesTheLongSpanFree()
        Assert.Equal({"", "--//--", "--//--"}, Расстановка("Кабельная линия|100|0", "Закрытый переход|10|100", "Кабельная линия|1|110"))
    End Sub

    ' Two closed crossings in a row after a 100 m span leave that span open for joints.
    <Fact>
    Public Sub TwoCrossingsInARowLeaveTheLongSpanFree()
        Assert.Equal({"", "--//--", "--//--", ""}, Расстановка("Кабельная линия|100|0", "Закрытый переход|10|100", "Закрытый переход|10|110", "Кабельная линия|100|120"))
    End Sub

    ' «Вниз» on the last row moves nothing and leaves the editor writing edits into the drawing.
    <Fact>
    Public Sub MoveDownAtTheEndKeepsEditsGoingToTheDrawing()
        Dim h As New List(Of String)
        Dim d = Трасса(h, "Кабельная линия")
        Dim f = Редактор()
        Answer("OK", 1)
        f.ToolStripButton1.PerformClick()
        f.DataGridView1.CurrentCell = f.DataGridView1.Item(3, 2)
        f.ToolStripButton9.PerformClick()
        f.DataGridView1.Item(2, 0).Value = "ПК"
        Assert.Equal("ПК1", d.HandleToObject(h(0)).GetAttributes()(0).TextString)
        f.Hide()
        Environment.SetEnvironmentVariable("ZENTATIX_CAD_DRAWING", Nothing)
    End Sub
End Class
