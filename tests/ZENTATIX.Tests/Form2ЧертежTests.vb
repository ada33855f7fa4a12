Imports System.IO

' Form2: specification from the drawing (J11, J12) and editing of the lists (J8).
Public Class Form2ЧертежTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) TypeOf x Is ZENTATIX.ToastForm).ToList
            f.Dispose()
        Next
    End Sub

    Private Shared Sub Строка(t As DataTable, ParamArray p() As Object)
        Dim r = t.NewRow()
        For i = 0 To p.Length - 1 Step 2 : r(CInt(p(i))) = p(i + 1) : Next
        t.Rows.Add(r)
    End Sub

    ' A line ВЛ-1 of three poles П10-1 (spans 50 and 30 m) with wire СИП-2 3х50; each pole: stand СВ95-3
    ' and 3 insulators ШН-1. Button4 reads it into the element lists.
    Private Shared Function Линия() As ZENTATIX.Form2
        Dim d = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Environment.SetEnvironmentVariable("ZENTATIX_CAD_DRAWING", d & ".dwg")
        File.WriteAllLines(d & ".txt", {"0,0", "30,40", "60,40"}) : Environment.SetEnvironmentVariable("ZENTATIX_CAD_PICKS", d & ".txt")
        Dim f1 = ZENTATIX.My.MyProject.Forms.Form1, ds = f1.Database1DataSet1
        If ds.Опора.Select("Имя = 'П10-1'").Length = 0 Then
            Строка(ds.Опора, 1, "П10-1", 11, "ВЛ 0,4 кВ", 4, "СВ95-3*Завод", 5, "1", 12, "ШН-1 Завод*3*шт.", 16, "1]ЗУ-1*ЗУ Завод*1*шт.")
            Строка(ds._Стойка_ж_б, 1, "СВ95-3", 2, "Стойка железобетонная", 5, "1", 10, "Железобетонные элементы", 11, "Завод", 12, "ГОСТ 1")
            Строка(ds.Каталог, 1, "ШН-1", 2, "Изолятор штыревой", 4, "500", 6, "Линейная арматура", 10, "Завод", 12, "ГОСТ 2", 13, "шт.", 16, "")
            Строка(ds.Провода_Ункомтех, 1, "СИП-2", 2, "3х50", 4, "200", 5, "Провод самонесущий", 7, "Завод", 16, "ГОСТ 3")
        End If
        f1.ComboBox1.Items.Clear() : f1.ComboBox1.Items.Add("ВЛ 0,4 кВ") : f1.ComboBox1.SelectedIndex = 0
        f1.TextBox1.Text = "ВЛ-1" : f1.DataGridView2.Rows.Clear() : f1.DataGridView2.Rows.Add("СИП-2 3х50", "1")
        f1.POSTROENIE(False)
        Dim f = ZENTATIX.My.MyProject.Forms.Form2
        f.Show()
        For k = 1 To 200
            Application.DoEvents()
            If Not f.BackgroundWorker1.IsBusy AndAlso f.Activdoc IsNot Nothing Then Exit For
            Threading.Thread.Sleep(50)
        Next
        Dim c As Control = f.Button4
        Do Until c Is Nothing
            If TypeOf c Is TabPage Then CType(c.Parent, TabControl).SelectedTab = c
            c = c.Parent
        Loop
        Dim i = f.CheckedListBox1.Items.IndexOf("ВЛ-1")
        f.CheckedListBox1.SetItemChecked(If(i < 0, f.CheckedListBox1.Items.Add("ВЛ-1"), i), True)
        f.ComboBox10.Text = "ВЛ-1" : f.CheckBox2.Checked = True : f.TextBox19.Text = "5"
        f.Button4.PerformClick()
        Return f
    End Function

    Private Shared Function Строки(g As DataGridView) As IEnumerable(Of DataGridViewRow)
        Return g.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow)
    End Function

    Private Shared Function Кол(g As DataGridView, имя As String, Optional c As Integer = 5) As String
        Return Строки(g).First(Function(r) CStr(r.Cells(2).Value) = имя).Cells(c).Value
    End Function

    ' J11 + J12: the poles, wire length and extras of the line; the general list: 80 m + 5 % = 84 m of
    ' wire, 3 stands, 3 × 3 = 9 insulators.
    <Fact>
    Public Sub ОбщаяСпецификацияПоЧертежу()
        Using New Отвечать()
            Dim f = Линия()
            Assert.Equal({"1", "2", "3"}, Строки(f.DataGridView100).Select(Function(r) CStr(r.Cells(1).Value)))
            Assert.Equal("СВ95-3*Завод*1*шт.*ШН-1 Завод*3*шт.", f.DataGridView100(4, 0).Value)
            Assert.Equal(80.0, CDbl(f.DataGridView101(2, 0).Value), 3)
            Assert.Equal("П10-1: ЗУ-1", f.DataGridView10(0, 0).Value)
            ' The pole's button (column 3) lists its specification in DataGridView104.
            GetType(ZENTATIX.Form2).GetMethod("DataGridView100_CellContentClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {f.DataGridView100, New DataGridViewCellEventArgs(3, 0)})
            Assert.Equal({"ШН-1 Завод", "3", "шт."}, {f.DataGridView104(0, 0).Value, f.DataGridView104(1, 0).Value, f.DataGridView104(2, 0).Value})
            f.ToolStripButton21.PerformClick()
            Dim g = f.DataGridView13
            Assert.Equal("84", Кол(g, "СИП-2 3х50"))
            Assert.Equal("3", Кол(g, "СВ95-3"))
            Assert.Equal("9", Кол(g, "ШН-1"))
            f.Hide()
        End Using
    End Sub

    ' J12: two rolled-metal items of one name and different marks stay two rows of the list, each with its mark.
    <Fact>
    Public Sub МеталлопрокатРазныхМарок()
        Dim ds = ZENTATIX.My.MyProject.Forms.Form1.Database1DataSet1
        If ds.Каталог.Select("Позиция = 'Уголок'").Length = 0 Then
            For Each m In {"50х5", "63х6"} : Строка(ds.Каталог, 1, "Уголок", 2, "У-" & m, 4, "3000", 6, "Металлопрокат", 10, m, 13, "м") : Next
        End If
        Dim x As Object = New Object(9, 10) {}, m2 As Object = New Object(9, 10) {}, k = 0, mk = 0
        For Each el In {"Уголок 50х5", "Уголок 63х6"}
            ZENTATIX.My.MyProject.Forms.Form2.Zapolnenie(el, "2", x, k, x, k, x, k, x, k, x, k, x, k, x, k, x, k, x, k, m2, mk)
        Next
        Assert.Equal({"50х5|2", "63х6|2"}, Enumerable.Range(0, mk).Select(Function(i) m2(i, 2) & "|" & m2(i, 4)))
    End Sub

    ' J11: answering No to the question of a new build keeps the list built before.
    <Fact>
    Public Sub ОтказОтПостроенияСохраняетСпецификацию()
        Dim f As ZENTATIX.Form2
        Using New Отвечать()
            f = Линия()
            f.ToolStripButton21.PerformClick()
        End Using
        Threading.Thread.Sleep(1000)
        Using New Отвечать("^(No)$ mousemove --window %1 5 5 click 1")
            f.ToolStripButton21.PerformClick()
        End Using
        Assert.Equal("84", Кол(f.DataGridView13, "СИП-2 3х50"))
        f.Hide()
    End Sub

    ' J11: the same wire of two makers (column 4) gives two rows: 80 m + 5 % = 84 m of Завод, 20 m + 5 % = 21 m of Завод2.
    <Fact>
    Public Sub ПроводДвухЗаводовРаздельно()
        Dim ds = ZENTATIX.My.MyProject.Forms.Form1.Database1DataSet1
        Using New Отвечать()
            Dim f = Линия()
            Строка(ds.Провода_Ункомтех, 1, "СИП-2", 2, "3х50", 4, "200", 5, "Провод самонесущий", 7, "Завод2", 16, "ГОСТ 3")
            Try
                f.DataGridView101.Rows.Add(True, "СИП-2 3х50", "20", "", "Завод2")
                f.ToolStripButton38.PerformClick()
                Assert.Equal({"84|Завод", "21|Завод2"}, Строки(f.DataGridView13).Where(Function(r) CStr(r.Cells(2).Value) = "СИП-2 3х50").Select(Function(r) r.Cells(5).Value & "|" & r.Cells(3).Value))
            Finally
                ds.Провода_Ункомтех.Rows.RemoveAt(ds.Провода_Ункомтех.Rows.Count - 1)
            End Try
            f.Hide()
        End Using
    End Sub

    ' J11: a concrete slab with no unit in the catalogue (Плита-1) and one with no code (Плита-2) on each pole are
    ' listed, and the fittings' section after them too (ШН-1).
    <Fact>
    Public Sub ЖБИзделияБезЕдиницыИКода()
        Dim ds = ZENTATIX.My.MyProject.Forms.Form1.Database1DataSet1
        Using New Отвечать()
            Dim f = Линия()
            Строка(ds.Каталог, 1, "Плита-1", 2, "Плита", 4, "100", 6, "Железобетонные элементы", 10, "Завод", 12, "ГОСТ 5")
            Строка(ds.Каталог, 1, "Плита-2", 4, "100", 6, "Железобетонные элементы", 10, "Завод", 12, "ГОСТ 5", 13, "шт.")
            Try
                For i = 0 To 2 : f.DataGridView100(4, i).Value = "СВ95-3*Завод*1*шт.*ШН-1 Завод*3*шт.*Плита-1 Завод*1*шт.*Плита-2 Завод*1*шт." : Next
                f.ToolStripButton38.PerformClick()
                Dim l = Строки(f.DataGridView13).Select(Function(r) r.Cells(1).Value & "|" & r.Cells(2).Value & "|" & r.Cells(4).Value & "|" & r.Cells(5).Value).ToList
                Assert.Contains("Плита|Плита-1||1", l) : Assert.Contains("Плита-2||шт.|1", l) : Assert.Contains("Изолятор штыревой|ШН-1|шт.|3", l)
            Finally
                ds.Каталог.Rows.RemoveAt(ds.Каталог.Rows.Count - 1) : ds.Каталог.Rows.RemoveAt(ds.Каталог.Rows.Count - 1)
            End Try
            f.Hide()
        End Using
    End Sub

    ' An attribute or dynamic property of a pole block, as provod1 reads them.
    Public Class Свойство
        Public Property TextString As Object = ""
        Public Property Value As Object = ""
    End Class

    ' J11: a pole's wire list that ends with its separator gives its two wires, and the rope of attribute 18 after them.
    <Fact>
    Public Sub ПроводаОпорыСРазделителемВКонце()
        Dim f = ZENTATIX.My.MyProject.Forms.Form2
        Dim a = Enumerable.Range(0, 19).Select(Function(k) New Свойство).ToArray(), d = Enumerable.Range(0, 24).Select(Function(k) New Свойство).ToArray()
        a(0).TextString = "СИП-2 3х50; АС 50; " : a(18).TextString = "ТК-50" : d(0).Value = 50
        f.DataGridView201.Rows.Clear()
        f.provod1(a, d)
        Assert.Equal({"СИП-2 3х50", "АС 50", "Трос ТК-50"}, Строки(f.DataGridView201).Select(Function(r) CStr(r.Cells(1).Value)))
    End Sub

    ' J12: the per-pole list has a column for each pole with its 3 insulators.
    <Fact>
    Public Sub ПоопорнаяСпецификацияПоЧертежу()
        Using New Отвечать()
            Dim f = Линия()
            f.ToolStripButton33.PerformClick()
            Dim g = f.DataGridView130
            Assert.Equal({"№1", "№2", "№3"}, Enumerable.Range(g.ColumnCount - 3, 3).Select(Function(c) g.Columns(c).HeaderText))
            Assert.Equal({"3", "3", "3"}, Enumerable.Range(g.ColumnCount - 3, 3).Select(Function(c) CStr(Кол(g, "ШН-1", c))))
            ' Its delete button removes a position without asking.
            g.CurrentCell = Строки(g).First(Function(r) CStr(r.Cells(2).Value) = "ШН-1").Cells(1)
            f.Удалить_поопорно(g)
            Assert.DoesNotContain("ШН-1", Строки(g).Select(Function(r) CStr(r.Cells(2).Value)))
            f.Hide()
        End Using
    End Sub

    ' J12: a second stand type (СВ110-5 on pole 2) gets its own row in the per-pole list.
    <Fact>
    Public Sub ПоопорнаяВтораяСтойка()
        Dim ds = ZENTATIX.My.MyProject.Forms.Form1.Database1DataSet1
        Using New Отвечать()
            Dim f = Линия()
            Строка(ds._Стойка_ж_б, 1, "СВ110-5", 2, "Стойка железобетонная", 5, "1", 10, "Железобетонные элементы", 11, "Завод", 12, "ГОСТ 1")
            Try
                f.DataGridView100(4, 1).Value = "СВ110-5*Завод*1*шт."
                f.ToolStripButton33.PerformClick()
                Assert.Contains("СВ110-5", Строки(f.DataGridView130).Select(Function(r) CStr(r.Cells(2).Value)))
            Finally
                ds._Стойка_ж_б.Rows.RemoveAt(ds._Стойка_ж_б.Rows.Count - 1)
            End Try
            f.Hide()
        End Using
    End Sub

    ' J12: wooden items with no mass in the catalogue (Траверса-1 on pole 2, Траверса-2 on pole 3) get their rows.
    <Fact>
    Public Sub ПоопорнаяДеревянныеБезМассы()
        Dim ds = ZENTATIX.My.MyProject.Forms.Form1.Database1DataSet1
        Using New Отвечать()
            Dim f = Линия()
            For Each n In {"Траверса-1", "Траверса-2"}
                Строка(ds._Стойка_ж_б, 1, n, 2, "Траверса деревянная", 10, "Деревянные изделия", 11, "Завод", 12, "ГОСТ 4")
            Next
            Try
                f.DataGridView100(4, 1).Value = "Траверса-1*Завод*1*шт."
                f.DataGridView100(4, 2).Value = "Траверса-2*Завод*1*шт."
                f.ToolStripButton33.PerformClick()
                Dim имена = Строки(f.DataGridView130).Select(Function(r) CStr(r.Cells(2).Value))
                Assert.Contains("Траверса-1", имена) : Assert.Contains("Траверса-2", имена)
            Finally
                ds._Стойка_ж_б.Rows.RemoveAt(ds._Стойка_ж_б.Rows.Count - 1) : ds._Стойка_ж_б.Rows.RemoveAt(ds._Стойка_ж_б.Rows.Count - 1)
            End Try
            f.Hide()
        End Using
    End Sub

    ' J12: with the poles' section named in the settings («!Раздел отсутствует» shown as «Опоры ВЛ-1») and the list
    ' split by sections, the insulators are listed under that section with their quantity on each pole.
    <Fact>
    Public Sub ПоопорнаяПоРазделам()
        Using New Отвечать()
            Dim f = Линия(), s = ZENTATIX.My.MyProject.Forms.Form2_Настройки
            Try
                s.DataGridView1.Rows.Clear() : s.DataGridView1.Rows.Add("1", "!Раздел отсутствует", "Опоры ВЛ-1")
                s.DataGridView2.Rows.Clear()
                For Each к In f.KATEGORIA.Split("^"c) : s.DataGridView2.Rows.Add("", к) : Next
                s.ToolStripComboBox3.SelectedIndex = 1 : s.ToolStripComboBox1.SelectedIndex = 1 : s.ToolStripComboBox2.SelectedIndex = 1
                s.VID = 1 : s.Show() : s.Button1.PerformClick()
                f.ToolStripButton33.PerformClick()
                Dim g = f.DataGridView130, l = Строки(g).ToList
                Dim р = l.FindIndex(Function(r) CStr(r.Cells(1).Value) = "Опоры ВЛ-1"), ш = l.FindIndex(Function(r) CStr(r.Cells(2).Value) = "ШН-1")
                Assert.InRange(р, 1, ш - 1)
                Assert.Equal({"3", "3", "3"}, Enumerable.Range(g.ColumnCount - 3, 3).Select(Function(c) CStr(Кол(g, "ШН-1", c))))
            Finally
                f.RAZDEL = "" : f.RAZDELgot = "" : f.SORT2 = "0"
            End Try
            f.Hide()
        End Using
    End Sub

    ' J8: numbering by sections (pink) and categories (yellow): 1, 1.1, 1.1.1, 1.1.2, 2, 2.1.
    <Fact>
    Public Sub НумерацияРазделов()
        Dim f = ZENTATIX.My.MyProject.Forms.Form2, g = f.DataGridView5
        g.Rows.Clear()
        For Each n In {"Р1", "К1", "а", "б", "Р2", "в"} : g.Rows.Add("", n) : Next
        For Each i In {0, 4} : g(0, i).Style.BackColor = System.Drawing.Color.FromArgb(255, 192, 192) : Next
        g(1, 1).Style.BackColor = System.Drawing.Color.Yellow
        f.ToolStripMenuItem49.PerformClick()
        Assert.Equal({"1", "1.1", "1.1.1", "1.1.2", "2", "2.1"}, Строки(g).Select(Function(r) CStr(r.Cells(0).Value)))
        f.ToolStripMenuItem50.PerformClick()
        Assert.Equal({"", "1", "1.1", "1.2", "", "1.3"}, Строки(g).Select(Function(r) CStr(r.Cells(0).Value)))
    End Sub

    ' J8: in the works list a second section after one of two categories is 2, not 3; the last section, with no
    ' section after it, is sorted whole.
    <Fact>
    Public Sub НумерацияИСортировкаВедомостиРабот()
        Dim f = ZENTATIX.My.MyProject.Forms.Form2, g = f.DataGridView330, p = System.Drawing.Color.FromArgb(255, 192, 192)
        g.Rows.Clear()
        For Each n In {"Р1", "К1", "а", "К2", "б", "Р2", "д", "г", "в"} : g.Rows.Add("", n) : Next
        For Each i In {0, 5} : g(0, i).Style.BackColor = p : g(1, i).Style.BackColor = p : Next
        For Each i In {1, 3} : g(1, i).Style.BackColor = System.Drawing.Color.Yellow : Next
        f.ToolStripMenuItem52.PerformClick()
        Assert.Equal({"1", "1.1", "1.1.1", "1.2", "1.2.1", "2", "2.1", "2.2", "2.3"}, Строки(g).Select(Function(r) CStr(r.Cells(0).Value)))
        Answer("Yes|OK", 2)
        f.ToolStripButton71.PerformClick()
        Assert.Equal({"в", "г", "д"}, Enumerable.Range(6, 3).Select(Function(i) CStr(g(1, i).Value)))
    End Sub

    ' J8: sorting keeps each category's rows under it, numbers stay in place; a row moves down and up.
    <Fact>
    Public Sub СортировкаИПеремещение()
        Dim f = ZENTATIX.My.MyProject.Forms.Form2, g = f.DataGridView5
        g.Rows.Clear()
        For Each n In {"К1", "в", "а", "К2", "б"} : g.Rows.Add("", n, n & "!") : Next
        For Each i In {0, 3} : g(1, i).Style.BackColor = System.Drawing.Color.Yellow : Next
        f.ToolStripMenuItem50.PerformClick()
        ZENTATIX.Списки.Сортировать(g)
        Dim v = Function() String.Join(" ", Строки(g).Select(Function(r) r.Cells(0).Value & r.Cells(1).Value & r.Cells(2).Value))
        Assert.Equal("1К1К1! 1.1аа! 1.2вв! 2К2К2! 2.1бб!", v())
        g.CurrentCell = g(1, 1)
        f.ToolStripButton12.PerformClick()
        Assert.Equal("1К1К1! 1.1вв! 1.2аа! 2К2К2! 2.1бб!", v())
        f.ToolStripButton14.PerformClick()
        Assert.Equal("1К1К1! 1.1аа! 1.2вв! 2К2К2! 2.1бб!", v())
    End Sub
End Class
