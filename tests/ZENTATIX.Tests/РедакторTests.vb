Imports System.IO

Public Class РедакторTests
    Implements IDisposable

    ' Windows a test leaves are disposed (Mono's X11 finalizers fail on forms left undisposed at exit).
    Public Sub Dispose() Implements IDisposable.Dispose
        ЗакрытьОкна()
    End Sub
    ' A line of three poles drawn by Form1, then loaded into Редактор.
    Private Shared Function Загрузить() As ZENTATIX.Редактор
        Dim d = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Environment.SetEnvironmentVariable("ZENTATIX_CAD_DRAWING", d & ".dwg")
        File.WriteAllLines(d & ".txt", {"0,0", "30,40", "60,40"}) : Environment.SetEnvironmentVariable("ZENTATIX_CAD_PICKS", d & ".txt")
        Dim f = ZENTATIX.My.MyProject.Forms.Form1
        For Each n In {"П10-1", "П10-2"}
            If f.Database1DataSet1.Опора.Select("Имя = '" & n & "'").Length = 0 Then
                Dim r0 = f.Database1DataSet1.Опора.NewRow() : r0(1) = n : r0(11) = "ВЛ 0,4 кВ" : f.Database1DataSet1.Опора.Rows.Add(r0)
            End If
        Next
        f.ComboBox1.Items.Clear() : f.ComboBox1.Items.Add("ВЛ 0,4 кВ") : f.ComboBox1.SelectedIndex = 0
        f.TextBox1.Text = "ВЛ-1"
        f.DataGridView2.Rows.Clear() : f.DataGridView2.Rows.Add("СИП-2 3х50", "1")
        f.POSTROENIE(False)
        Dim r = ZENTATIX.My.MyProject.Forms.Редактор
        r.Show()
        r.ToolStripButton1.PerformClick()
        Return r
    End Function

    ' Three pole blocks in the drawing fill three rows: number, line, project, wire, pole, start point.
    <Fact>
    Public Sub ТриОпорыТриСтроки()
        Using New Отвечать()
            Dim r = Загрузить()
            Assert.Equal(3, r.DataGridView1.RowCount)
            Assert.Equal({"1", "2", "3"}, Enumerable.Range(0, 3).Select(Function(i) CStr(r.DataGridView1(3, i).Value)))
            Assert.Equal("П10-1", r.DataGridView1(10, 1).Value)
            Assert.Equal("30,0000; 40,0000", r.DataGridView1(11, 1).Value)
            r.Hide()
        End Using
    End Sub

    ' Refreshing after the first two poles were erased from the drawing drops both their rows.
    <Fact>
    Public Sub СтёртыеОпорыУходятИзСписка()
        Using New Отвечать()
            Dim r = Загрузить()
            Dim m = CreateObject("AutoCAD.Application").ActiveDocument
            For i = 0 To 1 : m.HandleToObject(r.DataGridView1(0, i).Value).Delete() : Next
            r.ToolStripButton13.PerformClick()
            ZENTATIX.trd.Join(10000)
            Assert.Equal({"3"}, r.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(x) CStr(x.Cells(3).Value)))
            r.Hide()
        End Using
    End Sub

    ' A pole's type changed in the grid and written back ("1. ВСЕ") changes that block's attribute; each block stays on
    ' its line's layer.
    <Fact>
    Public Sub ТипОпорыЗаписываетсяВБлок()
        Using New Отвечать()
            Dim r = Загрузить()
            r.DataGridView1(10, 1).Value = "П10-2"
            Dim h = r.DataGridView1(0, 1).Value
            r.ToolStripMenuItem41.PerformClick()
            ' The run ends by aborting the thread of its cancel window; under Mono that may reset the grid, so the block is found by the handle read before.
            ZENTATIX.trd.Join(10000)
            Dim m = CreateObject("AutoCAD.Application").ActiveDocument, b = m.HandleToObject(h)
            Assert.EndsWith("\PП10-2", CStr(b.GetAttributes()(1).TextString))
            Assert.All(CType(m.ModelSpace, IEnumerable).Cast(Of Object).Where(Function(o) o.ObjectName = "AcDbBlockReference"), Sub(o) Assert.Equal("ВЛ-1", o.Layer))
            r.Hide()
        End Using
    End Sub

    ' With 0 in the pole-range box (filter off), written blocks still go to their row's layer.
    <Fact>
    Public Sub БлокиОстаютсяНаСлоеСтроки()
        Using New Отвечать()
            Dim r = Загрузить()
            r.TextBox1.Text = "0"
            r.ToolStripMenuItem41.PerformClick()
            ZENTATIX.trd.Join(10000)
            Dim m = CreateObject("AutoCAD.Application").ActiveDocument
            Assert.All(CType(m.ModelSpace, IEnumerable).Cast(Of Object).Where(Function(o) o.ObjectName = "AcDbBlockReference"), Sub(o) Assert.Equal("ВЛ-1", o.Layer))
            r.Hide()
        End Using
    End Sub

    ' Saving only the edited third row puts its block on the row's layer and resets that row's modification columns.
    <Fact>
    Public Sub ИзменённаяСтрокаСохраняется()
        Using New Отвечать()
            Dim r = Загрузить()
            r.TextBox1.Text = "0"
            r.DataGridView1(28, 2).Value = "1"
            r.DataGridView1(10, 2).Value = "П10-2"
            Dim h = r.DataGridView1(0, 2).Value
            r.ToolStripMenuItem42.PerformClick()
            ZENTATIX.trd.Join(10000)
            Assert.Equal("ВЛ-1", CStr(CreateObject("AutoCAD.Application").ActiveDocument.HandleToObject(h).Layer))
            Assert.Equal({"0", CStr(r.DataGridView1(12, 2).Value)}, {CStr(r.DataGridView1(28, 2).Value), CStr(r.DataGridView1(29, 2).Value)})
            r.Hide()
        End Using
    End Sub

    ' Sorting by number puts the rows in pole order; renumbering numbers the ticked rows on from the box.
    <Fact>
    Public Sub СортировкаИНумерация()
        Using New Отвечать()
            Dim r = Загрузить()
            r.ToolStripButton9.PerformClick()
            r.ToolStripMenuItem16.PerformClick()
            Assert.Equal({"1", "2", "3"}, Enumerable.Range(0, 3).Select(Function(i) CStr(r.DataGridView1(3, i).Value)))
            r.ToolStripTextBox3.Text = "10"
            r.ToolStripMenuItem4.PerformClick()
            Assert.Equal({"10", "11", "12"}, Enumerable.Range(0, 3).Select(Function(i) CStr(r.DataGridView1(3, i).Value)))
            r.Hide()
        End Using
    End Sub

    ' The pole-range filter leaves only poles 2…3 visible.
    <Fact>
    Public Sub ФильтрДиапазонаОпор()
        Using New Отвечать()
            Dim r = Загрузить()
            r.TextBox1.Text = "2" : r.TextBox2.Text = "3" : r.CheckBox1.Checked = True
            Assert.Equal({False, True, True}, Enumerable.Range(0, 3).Select(Function(i) r.DataGridView1.Rows(i).Visible))
            r.CheckBox1.Checked = False
            Assert.True(r.DataGridView1.Rows(0).Visible)
        End Using
    End Sub

    ' Z by three marks: the plane through them at a point inside; a point outside the triangle is refused.
    <Fact>
    Public Sub ОтметкаПоТрёмТочкам()
        Dim r As New ZENTATIX.Редактор, z = ""
        Dim a = {0.0, 0, 0}, b = {10.0, 0, 0}, c = {0.0, 10, 0}
        Assert.True(r.IsPointInABC(a, b, c, {5.0, 5, 0}))
        Assert.False(r.IsPointInABC(a, b, c, {6.0, 6, 0}))
        r.Raschet(a, b, c, {5.0, 5, 0}, 100, 110, 120, z)
        Assert.Equal(115.0, Val(z.Replace(",", ".")))
        r.Dispose()
    End Sub

    ' The specification chosen for the grounding of brand П10-1 is added to column 21 of the ticked poles of that brand.
    <Fact>
    Public Sub СпецификацияВыбраннаяВСтолбец21()
        Using New Отвечать()
            Dim r = Загрузить()
            Dim o = ZENTATIX.My.MyProject.Forms.Form1.Database1DataSet1.Опора.Select("Имя = 'П10-1'")(0)
            o(16) = "1]ЗУ-1*Заземлитель^2]РВО*Разрядник"
            Dim s = ZENTATIX.My.MyProject.Forms.Редактор_спецификация
            s.Show() : s.DataGridView1.RowCount = 10
            s.DataGridView1(0, 0).Value = "П10-1"
            CType(s.DataGridView1(2, 0), DataGridViewComboBoxCell).Items.Add("ЗУ-1")
            s.DataGridView1(2, 0).Value = "ЗУ-1"
            s.Button1.PerformClick()
            Assert.Equal({"1]ЗУ-1*Заземлитель", "1]ЗУ-1*Заземлитель", "1]ЗУ-1*Заземлитель"}, Enumerable.Range(0, 3).Select(Function(i) CStr(r.DataGridView1(21, i).Value).Split("^"c).Last()))
        End Using
    End Sub

    ' A pole number of more than three groups is refused and restored; its branch at the same point keeps that number.
    <Fact>
    Public Sub НеверныйНомерНеПеренумеровываетОтветвление()
        Using New Отвечать()
            Dim r = Загрузить()
            r.DataGridView1(2, 2).Value = "Отв. №" : r.DataGridView1(3, 2).Value = "2-1"
            r.DataGridView1(11, 2).Value = r.DataGridView1(11, 1).Value
            r.DataGridView1.CurrentCell = r.DataGridView1(3, 1)
            r.DataGridView1(3, 1).Value = "1-2-3-4"
            Assert.Equal({"2", "2-1"}, {CStr(r.DataGridView1(3, 1).Value), CStr(r.DataGridView1(3, 2).Value)})
            r.Hide()
        End Using
    End Sub

    ' A branch's cable entry that cannot be rebuilt (its pole's catalogue row holds no cable values) stays in column 19
    ' as it was when the branch's wire is edited.
    <Fact>
    Public Sub КабельОтветвленияНеСтираетсяПриОшибке()
        Using New Отвечать()
            Dim r = Загрузить()
            r.DataGridView1(25, 0).Value = "3. Ответвление" : r.DataGridView1(19, 0).Value = "1ф*A;1*B"
            r.DataGridView1.CurrentCell = r.DataGridView1(9, 0)
            r.DataGridView1(9, 0).Value = "СИП-2 3х70"
            Assert.Equal("1ф*A;1*B", CStr(r.DataGridView1(19, 0).Value))
            r.Hide()
        End Using
    End Sub

    ' With "Все" lines chosen, the specification's list ticks every wire part of the ticked poles, those of later poles too.
    <Fact>
    Public Sub СписокПроводовОтмеченВесь()
        Using New Отвечать()
            Dim r = Загрузить()
            For i = 0 To 2 : r.DataGridView1(9, i).Value = If(i = 0, "A;B", "C;D") : Next
            r.ToolStripButton20.PerformClick()
            Assert.Equal("Все", r.ToolStripComboBox1.Text)
            r.stroka1 = 39 ' no brand has a "10]" entry, so no specification dialog opens
            r.ToolStripMenuItem33.PerformClick()
            Dim s = ZENTATIX.My.MyProject.Forms.Редактор_спецификация, отмечены = s.CheckedListBox1.CheckedItems.Cast(Of String).ToArray()
            s.Dispose() ' never shown, so the windows' disposal would leave its hidden rows to the next test
            Assert.Equal({"A", "B", "C", "D"}, отмечены)
        End Using
    End Sub
End Class
