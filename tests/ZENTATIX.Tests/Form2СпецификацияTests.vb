Public Class Form2СпецификацияTests
    Friend Shared Function Row(t As DataTable, ParamArray v() As String) As DataRow
        Dim r = t.NewRow()
        For j = 1 To t.Columns.Count - 1 : If t.Columns(j).DataType Is GetType(String) Then r(j) = ""
        Next
        r(0) = t.Rows.Count + 1
        For j = 0 To v.Length - 2 Step 2 : r(CInt(v(j))) = v(j + 1) : Next
        t.Rows.Add(r) : Return r
    End Function

    ' Typical project "ТП-5": for one wire intermediate pole П1 (2 clamps ПС) and end pole П2 (1 clamp НА), for two
    ' wires П3, one stand СВ95-3 each; wire СИП-2 3х50; a route of 200 m at 50 m spans (5 poles), simple, with reserve %.
    Private Shared Function Project(reserve As String) As ZENTATIX.Form2
        Dim ds = ZENTATIX.My.MyProject.Forms.Form1.Database1DataSet1, f = ZENTATIX.My.MyProject.Forms.Form2
        ds.Проект.Clear() : ds.Опора.Clear() : ds.Каталог.Clear() : ds._Стойка_ж_б.Clear() : ds.Провода_Ункомтех.Clear()
        Row(ds.Проект, "1", "ТП-5", "2", "Типовой проект", "3", "ВЛИ 0,4кВ")
        Row(ds.Провода_Ункомтех, "1", "СИП-2", "2", "3х50", "4", "600", "5", "Провод самонесущий", "10", "1")
        Row(ds._Стойка_ж_б, "1", "СВ95-3", "2", "Стойка железобетонная", "5", "1", "10", "Железобетонные элементы", "11", "ЖБИ")
        Row(ds.Каталог, "1", "Зажим ПС", "2", "Зажим поддерживающий", "6", "Линейная арматура", "10", "Завод", "13", "шт.")
        Row(ds.Каталог, "1", "Разрядник РДИП", "2", "Разрядник", "6", "Электротехнические изделия и прочее", "10", "Завод", "13", "шт.")
        Row(ds.Каталог, "1", "Зажим НА", "2", "Зажим натяжной", "6", "Линейная арматура", "10", "Завод", "13", "шт.")
        Row(ds.Опора, "1", "П1", "2", "Промежуточная", "3", "1", "4", "СВ95-3*ЖБИ", "5", "1", "11", "ТП-5", "12", "Зажим ПС Завод*2*шт.^^^", "14", "ОП", "16", "Разрядник*Разрядник РДИП Завод*1*шт.")
        Row(ds.Опора, "1", "П2", "2", "Анкерная концевая", "3", "1", "4", "СВ95-3*ЖБИ", "5", "1", "11", "ТП-5", "12", "Зажим НА Завод*1*шт.^^^", "14", "ОА")
        Row(ds.Опора, "1", "П3", "2", "Промежуточная", "3", "2", "4", "СВ95-3*ЖБИ", "5", "1", "11", "ТП-5", "12", "Зажим ПС Завод*4*шт.^^^", "14", "ОП")
        f.Show()
        f.ComboBox100.Items.Clear() : f.ComboBox100.Items.Add("ТП-5")
        f.ComboBox100.SelectedIndex = -1 : f.ComboBox100.Text = "ТП-5"
        f.ComboBox103.Text = "Простая" : f.TextBox101.Text = "200" : f.TextBox102.Text = "50" : f.TextBox106.Text = reserve
        f.DataGridView3(0, 0).Value = "СИП-2 3х50"
        Answer("Yes|OK", 2)
        GetType(Button).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.Button5, {EventArgs.Empty})
        Return f
    End Function

    Private Shared Function List(f As ZENTATIX.Form2) As List(Of String)
        Answer("Yes", 1)
        f.ToolStripButton13.PerformClick()
        Return f.DataGridView5.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value & "|" & r.Cells(2).Value & "|" & r.Cells(5).Value)).ToList
    End Function

    ' РАСЧЕТ gives 3 intermediate and 2 end poles; the general list numbers their materials: 200 m of wire + 5 %,
    ' 5 stands, 2 × 1 clamps НА, 3 × 2 clamps ПС; it goes to Спецификация.xlsx from row 3.
    <Fact>
    Public Sub TypicalProjectOfFivePolesListsItsMaterials()
        Dim f = Project("5")
        Assert.Equal({"3", "2"}, {f.DataGridView2(2, 1).Value, f.DataGridView2(2, 2).Value})
        Assert.Equal("Опоры ВЛ (всего - 5 шт.)", f.TextBox14.Text)
        Assert.Equal({"1||", "1.1|СИП-2 3х50|210", "2||", "2.1|СВ95-3|5", "3||", "3.1|Зажим НА|2", "3.2|Зажим ПС|6"}, List(f))
        Dim dir = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName
        f.SaveFileDialog1.InitialDirectory = dir
        Answer("Yes", 1) : Answer("Save", 1, "key --window {0} Return") : Answer("OK", 1)
        f.ToolStripButton44.PerformClick()
        For Each fr In Application.OpenForms.OfType(Of ZENTATIX.fStatus).ToList : fr.Dispose() : Next
        Dim ws = CreateObject("Excel.Application").Workbooks.Open(IO.Path.Combine(dir, "Спецификация.xlsx")).Sheets(1)
        Assert.Equal({"СВ95-3", "5", "Зажим ПС", "6"}, {ws.Range("C6").Value, ws.Range("G6").Value.ToString, ws.Range("C9").Value, ws.Range("G9").Value.ToString})
    End Sub

    ' The per-pole list: Delete over a pole column of two rows recounts the total of each row (count × poles).
    <Fact>
    Public Sub DeleteOverAPoleColumnRecountsEachRow()
        Dim f = ZENTATIX.My.MyProject.Forms.Form2, g = f.DataGridView500
        f.Show() : g.Rows.Clear()
        Do While g.ColumnCount > 13 : g.Columns.RemoveAt(13) : Loop
        g.Columns.Add("П1", "П1")
        For Each v In {"10", "2", "3"} : g(13, g.Rows.Add()).Value = v : Next
        g.CurrentCell = g(13, 1) : g(13, 2).Selected = True
        GetType(DataGridView).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g, {New KeyEventArgs(Keys.Delete)})
        Assert.Equal({"0", "0"}, {g(5, 1).Value, g(5, 2).Value})
    End Sub

    ' The reserve % raises the wire only: 200 m + 10 %.
    <Fact>
    Public Sub ReserveRaisesTheWire()
        Dim l = List(Project("10"))
        Assert.Equal({"1.1|СИП-2 3х50|220", "2.1|СВ95-3|5"}, {l(1), l(3)})
    End Sub

    ' A stand whose catalogue mass is empty is still listed.
    <Fact>
    Public Sub StandWithoutMassIsListed()
        Dim f = Project("5")
        ZENTATIX.My.MyProject.Forms.Form1.Database1DataSet1._Стойка_ж_б.Rows(0)(5) = ""
        Assert.Contains("2.1|СВ95-3|5", List(f))
    End Sub

    ' A stand whose catalogue mass is a database null is still listed.
    <Fact>
    Public Sub StandWithNullMassIsListed()
        Dim f = Project("5")
        ZENTATIX.My.MyProject.Forms.Form1.Database1DataSet1._Стойка_ж_б.Rows(0)(5) = DBNull.Value
        Assert.Contains("2.1|СВ95-3|5", List(f))
    End Sub

    ' Without category headers (SORT3 "0") each category lists only its own positions.
    <Fact>
    Public Sub CategoriesWithoutHeadersListOnlyTheirOwn()
        Dim f = Project("5")
        f.SORT3 = "0"
        Try
            Assert.Equal({"1||", "1.1|СИП-2 3х50|210", "2.1|СВ95-3|5", "3.1|Зажим НА|2", "3.2|Зажим ПС|6"}, List(f))
        Finally
            f.SORT3 = "1"
        End Try
    End Sub

    ' The per-pole list of two stand types (3 poles П1 on СВ95-3, 2 poles П2 on СВ110-5, no fittings in the
    ' catalogue) lists the second stand too.
    <Fact>
    Public Sub PerPoleListHasTheSecondStand()
        Dim f = Project("5"), ds = ZENTATIX.My.MyProject.Forms.Form1.Database1DataSet1
        Row(ds._Стойка_ж_б, "1", "СВ110-5", "2", "Стойка железобетонная", "5", "1", "10", "Железобетонные элементы", "11", "ЖБИ")
        ds.Каталог.Clear()
        f.DataGridView2(5, 2).Value = "СВ110-5*ЖБИ*1*шт."
        Answer("Yes", 1)
        f.ToolStripButton72.PerformClick()
        Dim l = f.DataGridView500.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(2).Value & "|" & r.Cells(5).Value)).ToList
        Assert.Contains("СВ95-3|3", l) : Assert.Contains("СВ110-5|2", l)
    End Sub

    ' A position whose number was cleared is deleted; the position below keeps its number.
    <Fact>
    Public Sub PositionWithoutNumberIsDeleted()
        Dim f = Project("5")
        List(f)
        f.PVidSPEC = 1
        f.DataGridView5(0, 5).Value = Nothing
        f.DataGridView5.CurrentCell = f.DataGridView5(1, 5)
        f.ToolStripButton15.PerformClick()
        Assert.Equal({"3||", "3.2|Зажим ПС|6"}, f.DataGridView5.Rows.Cast(Of DataGridViewRow).Skip(4).Select(Function(r) CStr(r.Cells(0).Value & "|" & r.Cells(2).Value & "|" & r.Cells(5).Value)))
    End Sub

    ' Splitting an assembly (2 pieces) that is the only row under its section puts its part (3 a piece) there.
    <Fact>
    Public Sub SplitAssemblyUnderItsSection()
        Dim ds = ZENTATIX.My.MyProject.Forms.Form1.Database1DataSet1, f = ZENTATIX.My.MyProject.Forms.Form2
        ds.Каталог.Clear()
        Row(ds.Каталог, "1", "Болт М12", "2", "Болт", "6", "Метизы", "10", "Завод", "13", "шт.")
        f.Show() : f.DataGridView5.Rows.Clear()
        f.DataGridView5.Rows.Add("1", "Раздел")
        For Each c As DataGridViewCell In f.DataGridView5.Rows(0).Cells : c.Style.BackColor = System.Drawing.Color.FromArgb(255, 192, 192) : Next
        f.DataGridView5.Rows.Add("1.1", "Узел", "У-1", "Завод", "шт.", "2", "", "", Nothing, "", "Болт М12 Завод*3*шт.")
        f.DataGridView5.Columns(11).Visible = True : f.DataGridView5.CurrentCell = f.DataGridView5(11, 1)
        Answer("Yes", 1)
        GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.DataGridView5, {New DataGridViewCellEventArgs(11, 1)})
        Assert.Contains("Болт М12|6", f.DataGridView5.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(2).Value & "|" & r.Cells(5).Value)))
    End Sub

    ' Adds the rows to g: a row with no number is a pink section header, one numbered without a point a yellow category.
    Private Shared Sub Разделы(g As DataGridView, ParamArray rows As Object()())
        For Each r In rows
            Dim n = g.Rows.Add(r)
            If r(0) = "" Then
                For Each c As DataGridViewCell In g.Rows(n).Cells : c.Style.BackColor = System.Drawing.Color.FromArgb(255, 192, 192) : Next
            ElseIf Not r(0).Contains(".") Then
                g(1, n).Style.BackColor = System.Drawing.Color.Yellow
            End If
        Next
    End Sub

    ' Splitting an assembly in a list of two pink sections, each with a yellow category, numbers the categories and
    ' their rows and leaves the section rows blank: the general list (DataGridView5), the calculated list of kind 1
    ' (DataGridView13) and the general list of the preliminary specification (Form200).
    <Fact>
    Public Sub SplitAssemblyLeavesSectionRowsUnnumbered()
        Dim f = ZENTATIX.My.MyProject.Forms.Form2, z = ZENTATIX.My.MyProject.Forms.Form200, v = f.VidSPEC
        f.Show() : z.Show() : f.VidSPEC = 1
        For Each t In {ZENTATIX.My.MyProject.Forms.Form1.Database1DataSet1.Каталог, ZENTATIX.My.MyProject.Forms.Совместная_работа_ZENTATIX.Database1DataSet1.Каталог}
            t.Clear() : Row(t, "1", "Болт М12", "2", "Болт", "6", "Метизы", "10", "Завод", "13", "шт.")
        Next
        For Each g In {f.DataGridView5, f.DataGridView13, z.DataGridView5}
            g.Rows.Clear()
            Разделы(g, New Object() {"", "Раздел A"}, New Object() {"1", "Метизы"}, New Object() {"1.1", "Узел", "У-1", "Завод", "шт.", "2", "", "", Nothing, "", "Болт М12 Завод*3*шт."}, New Object() {"", "Раздел B"}, New Object() {"2", "Провод"}, New Object() {"2.1", "Провод", "СИП-2", "Завод", "м", "100"})
            g.Columns(11).Visible = True : g.CurrentCell = g(11, 2)
            Answer("Yes", 1)
            GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g, {New DataGridViewCellEventArgs(11, 2)})
            Assert.Equal({"", "1", "1.1", "", "2", "2.1"}, g.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)))
            Assert.Equal("Болт М12|6", g(2, 2).Value & "|" & g(5, 2).Value)
        Next
        f.VidSPEC = v : z.Hide()
    End Sub

    ' Deleting a whole category from the per-pole list of two pink sections numbers the categories left and their
    ' rows and leaves the section rows blank.
    <Fact>
    Public Sub DeletingAPerPoleCategoryLeavesSectionRowsUnnumbered()
        Dim f = ZENTATIX.My.MyProject.Forms.Form2, g = f.DataGridView500
        f.Show() : g.Rows.Clear()
        Разделы(g, New Object() {"", "Раздел A"}, New Object() {"1", "Метизы"}, New Object() {"1.1", "Болт", "Болт М12"}, New Object() {"1.2", "Гайка", "Гайка М12"}, New Object() {"", "Раздел B"}, New Object() {"2", "Провод"}, New Object() {"2.1", "Провод", "СИП-2"})
        g.CurrentCell = g(12, 1)
        Answer("Yes", 1)
        GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g, {New DataGridViewCellEventArgs(12, 1)})
        Assert.Equal({"|Раздел A", "|Раздел B", "1|Провод", "1.1|Провод"}, g.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value & "|" & r.Cells(1).Value))
    End Sub

    ' «Добавить цепь»: a second wire row, and the project's poles for two wires (П3) in place of those for one.
    <Fact>
    Public Sub AddCircuitListsPolesForTwoWires()
        Dim f = Project("5")
        GetType(Button).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.Button26, {EventArgs.Empty})
        Assert.Equal("Провод (2 шт.)", f.DataGridView3.Columns(0).HeaderText)
        Assert.Equal({"ТП-5", "П3"}, f.DataGridView2.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)))
    End Sub

    ' A project with no poles yet keeps one wire row.
    <Fact>
    Public Sub ProjectWithoutPolesHasOneWire()
        Dim f = Project("5")
        ZENTATIX.My.MyProject.Forms.Form1.Database1DataSet1.Опора.Clear()
        f.ComboBox100.SelectedIndex = -1 : f.ComboBox100.Text = "ТП-5"
        Assert.Equal("Провод (1 шт.)", f.DataGridView3.Columns(0).HeaderText)
    End Sub

    ' A click on a pole shows its parts: the stand, then each position with count and unit; its extra equipment
    ' of line 1 (a surge arrester, none yet) set to 1 a pole goes into the list for the 3 poles П1.
    <Fact>
    Public Sub PoleClickShowsItsParts()
        Dim f = Project("5")
        GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.DataGridView2, {New DataGridViewCellEventArgs(0, 1)})
        Assert.Equal({"СВ95-3 ЖБИ|1|шт.", "Зажим ПС Завод|2|шт."}, f.DataGridView4.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value & "|" & r.Cells(1).Value & "|" & r.Cells(2).Value))
        Assert.Equal(1, f.stroka)
        f.ToolStripComboBox2.SelectedIndex = 0
        Assert.Equal({"Разрядник", "0"}, {f.DataGridView60(0, 0).Value, f.DataGridView60(1, 0).Value})
        f.DataGridView60(1, 0).Value = "1"
        Assert.Equal("4.1|Разрядник РДИП|3", List(f).Last)
    End Sub

    ' A project added after a wire's flags were saved: the first catalogue row of that wire has no flag for it and
    ' counts as not flagged; the later row of the same wire flagged for the project gives the list its wire.
    <Fact>
    Public Sub WireFlaggedOnLaterCatalogueRowIsListed()
        Dim f = Project("5"), ds = ZENTATIX.My.MyProject.Forms.Form1.Database1DataSet1
        ds.Проект.Clear() : ds.Провода_Ункомтех.Clear()
        Row(ds.Проект, "1", "ТП-4", "2", "Типовой проект", "3", "ВЛИ 0,4кВ")
        Row(ds.Проект, "1", "ТП-5", "2", "Типовой проект", "3", "ВЛИ 0,4кВ")
        For Each flags In {"1", "0^1"}
            Row(ds.Провода_Ункомтех, "1", "СИП-2", "2", "3х50", "4", "600", "5", "Провод самонесущий", "10", flags)
        Next
        Assert.Equal("1.1|СИП-2 3х50|210", List(f)(1))
    End Sub

    ' Two wires that the clamp fits share its 3 pieces a pole, 1,5 each: the list keeps all 3 for each of the 3 poles П3.
    <Fact>
    Public Sub ClampSharedByTwoWiresKeepsItsQuantity()
        Dim f = Project("5"), ds = ZENTATIX.My.MyProject.Forms.Form1.Database1DataSet1
        Row(ds.Провода_Ункомтех, "1", "СИП-2", "2", "3х70", "4", "600", "5", "Провод самонесущий", "10", "1")
        ds.Каталог.Rows(0)(16) = "СИП-2 3х50^СИП-2 3х70"
        ds.Опора.Rows(2)(12) = "Зажим ПС Завод*3*шт.^^^"
        f.DataGridView3.Rows.Add() : f.DataGridView3(0, 1).Value = "СИП-2 3х70"
        Try
            Answer("Yes|OK", 2)
            GetType(Button).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.Button5, {EventArgs.Empty})
            Assert.Equal("3.1|Зажим ПС|9", List(f).Last)
        Finally
            f.DataGridView3.Rows.RemoveAt(1)
        End Try
    End Sub
End Class
