Imports System.IO

' Form2: cost estimate (J9) and the exports of the preliminary list (J10) and of the list from the drawing (J12).
Public Class Form2СтоимостьTests
    Implements IDisposable, IClassFixture(Of Form2СтоимостьTests.Закрыть)

    ' Form2 and the price sheet are disposed after the class, before Mono's shutdown finalizers reach their tool strips.
    Public Class Закрыть
        Implements IDisposable
        Public Sub Dispose() Implements IDisposable.Dispose
            ZENTATIX.My.MyProject.Forms.Стоимость.Dispose() : ZENTATIX.My.MyProject.Forms.Form2.Dispose()
        End Sub
    End Class

    Public Sub Dispose() Implements IDisposable.Dispose
        ZENTATIX.My.MyProject.Forms.Стоимость.Hide() : ZENTATIX.My.MyProject.Forms.Form2.Enabled = True : ZENTATIX.My.MyProject.Forms.Form2.Hide()
    End Sub

    ' A list of 5 rows (№, name, brand, supplier, unit, quantity): 210 m of wire, clamps ПС 6 + 4, 5 stands, 2 clamps НА.
    Private Shared Function Список(g As DataGridView) As ZENTATIX.Form2
        Dim f = ZENTATIX.My.MyProject.Forms.Form2
        f.Show() : f.Enabled = True
        g.Rows.Clear()
        For Each r In {"1|Провод|СИП-2 3х50|НИЛЕД|м|210", "2|Зажим|Зажим ПС|НИЛЕД|шт.|6", "3|Зажим|Зажим ПС|НИЛЕД|шт.|4", "4|Стойка|СВ95-3|ЖБИ|шт.|5", "5|Зажим|Зажим НА|ВК|шт.|2"}
            g.Rows.Add(r.Split("|"c).Concat({"", "", Nothing, "ГОСТ"}).ToArray())
        Next
        Return f
    End Function

    Private Shared Sub Клик(b As ToolStripItem)
        GetType(ToolStripItem).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(b, {EventArgs.Empty})
        For Each fr In Application.OpenForms.OfType(Of ZENTATIX.fStatus).ToList : fr.Dispose() : Next
    End Sub

    ' Confirms, saves into a new folder and closes the final message; gives the folder.
    Private Shared Function Сохранить(f As ZENTATIX.Form2, b As ToolStripItem) As String
        Dim dir = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        f.SaveFileDialog1.InitialDirectory = dir
        Answer("Yes", 1) : Answer("Save", 1, "key --window {0} Return") : Answer("OK", 1)
        Клик(b)
        Return dir
    End Function

    Private Shared Function Лист() As String()
        Return ZENTATIX.My.MyProject.Forms.Стоимость.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value))).ToArray()
    End Function

    ' The price sheet of the general list (ToolStripButton40) and of the list from the drawing (ToolStripButton39) both
    ' read v.
    Private Shared Sub ЛистыОбоихСписков(ParamArray v As String())
        Dim f = Список(ZENTATIX.My.MyProject.Forms.Form2.DataGridView5)
        f.PVidSPEC = 1 : Клик(f.ToolStripButton40)
        Assert.Equal(v, Лист())
        Список(f.DataGridView13) : f.VidSPEC = 1 : Клик(f.ToolStripButton39)
        Assert.Equal(v, Лист())
    End Sub

    ' J9: the НИЛЕД and ВК rows only, same items summed, Каталог's «Стоимость, руб.» and +20 % VAT:
    ' 10 × 150,5 + 2 × 300 = 2105; 10 × 180,6 + 2 × 360 = 2526. The list from the drawing gives the same sheet.
    <Fact>
    Public Sub СтоимостьПоСпецификации()
        Dim ds = ZENTATIX.My.MyProject.Forms.Form1.Database1DataSet1
        ds.Каталог.Clear()
        For Each p In {({"Зажим ПС", "НИЛЕД", "Масса, кг^Стоимость, руб.", "0.2^150.5"}), ({"Зажим НА", "ВК", "Стоимость, руб.", "300"})}
            Dim r = ds.Каталог.NewRow()
            For j = 1 To ds.Каталог.Columns.Count - 1 : If ds.Каталог.Columns(j).DataType Is GetType(String) Then r(j) = ""
            Next
            r(1) = p(0) : r(10) = p(1) : r(8) = p(2) : r(9) = p(3) : ds.Каталог.Rows.Add(r)
        Next
        ЛистыОбоихСписков("1|СИП-2 3х50|НИЛЕД|210||", "2|Зажим ПС|НИЛЕД|10|150,5|180,60", "3|Зажим НА|ВК|2|300|360,00", "|ИТОГО|||2105,00|2526,00")
    End Sub

    ' The window is disabled while its price sheet is open; closing the sheet enables it again (both lists).
    <Fact>
    Public Sub ЗакрытыйЛистСтоимостиВключаетОкно()
        Dim f = Список(ZENTATIX.My.MyProject.Forms.Form2.DataGridView5) : f.PVidSPEC = 1 : Клик(f.ToolStripButton40)
        Assert.False(f.Enabled)
        ZENTATIX.My.MyProject.Forms.Стоимость.Close()
        Assert.True(f.Enabled)
        Список(f.DataGridView13) : f.VidSPEC = 1 : Клик(f.ToolStripButton39)
        Assert.False(f.Enabled)
        ZENTATIX.My.MyProject.Forms.Стоимость.Close()
        Assert.True(f.Enabled)
    End Sub

    ' A catalogue row with no name, and one with fewer values than names, leave the rows after them priced:
    ' Зажим ПС has no price value, Зажим НА its 300 (2 × 300 = 600, with VAT 720), in both lists.
    <Fact>
    Public Sub СтоимостьПослеНеполныхСтрокКаталога()
        Dim ds = ZENTATIX.My.MyProject.Forms.Form1.Database1DataSet1
        ds.Каталог.Clear()
        For Each p In {({Nothing, "НИЛЕД", "Стоимость, руб.", "100"}), ({"Зажим ПС", "НИЛЕД", "Масса, кг^Стоимость, руб.", "0.2"}), ({"Зажим НА", "ВК", "Стоимость, руб.", "300"})}
            Dim r = ds.Каталог.NewRow()
            If p(0) IsNot Nothing Then r(1) = p(0)
            r(10) = p(1) : r(8) = p(2) : r(9) = p(3) : ds.Каталог.Rows.Add(r)
        Next
        ЛистыОбоихСписков("1|СИП-2 3х50|НИЛЕД|210||", "2|Зажим ПС|НИЛЕД|10||", "3|Зажим НА|ВК|2|300|360,00", "|ИТОГО|||600,00|720,00")
    End Sub

    ' A click on a column header, with the current cell in the delete column (13 of the preliminary list, 12 of the
    ' list from the drawing), deletes no row. Mono's grid raises CellClick on cells only, so the test raises it as
    ' .NET does for a header (row -1).
    <Fact>
    Public Sub ЗаголовокСтолбцаНеУдаляетСтроку()
        Dim click = Sub(g As DataGridView, name As String, column As Integer) GetType(ZENTATIX.Form2).GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g.FindForm(), {g, New DataGridViewCellEventArgs(column, -1)})
        Dim f = Список(ZENTATIX.My.MyProject.Forms.Form2.DataGridView5) : f.PVidSPEC = 1
        f.DataGridView5.CurrentCell = f.DataGridView5(13, 1)
        click(f.DataGridView5, "DataGridView5_CellContentClick", 13)
        Список(f.DataGridView13) : f.VidSPEC = 1
        f.DataGridView13.CurrentCell = f.DataGridView13(12, 1)
        click(f.DataGridView13, "DataGridView13_CellContentClick", 12)
        Assert.Equal({5, 5}, {f.DataGridView5.RowCount, f.DataGridView13.RowCount})
    End Sub

    ' Splitting an assembly whose part has no category in the catalogue (preliminary list, list from the drawing):
    ' the part finds no row, so it is named in an error, and no success is reported.
    <Fact>
    Public Sub НеразмещеннаяЧастьУзлаНазвана()
        Dim ds = ZENTATIX.My.MyProject.Forms.Form1.Database1DataSet1, f = ZENTATIX.My.MyProject.Forms.Form2
        ds.Каталог.Clear()
        Form2СпецификацияTests.Row(ds.Каталог, "1", "Зажим ПС", "2", "Зажим поддерживающий", "10", "Завод", "13", "шт.")(6) = DBNull.Value
        f.Show() : f.VidSPEC = 1
        For Each g In {f.DataGridView5, f.DataGridView13}
            РазбитьУзелСНеразмещённойЧастью(g)
        Next
    End Sub

    ' Splits the assembly «Узел» (3 pieces of «Зажим ПС Завод»*2, which the catalogue gives no category) in the list g
    ' above rows СВ95-3, А, Б: the rows stay, the part is named in an error and no success toast shows.
    Public Shared Sub РазбитьУзелСНеразмещённойЧастью(g As DataGridView)
        g.Rows.Clear() : g.Rows.Add(4)
        g(2, 0).Value = "Узел" : g(5, 0).Value = "3" : g(10, 0).Value = "Зажим ПС Завод*2*шт."
        g(2, 1).Value = "СВ95-3" : g(2, 2).Value = "А" : g(2, 3).Value = "Б"
        g.Columns(11).Visible = True : g.CurrentCell = g(11, 0)
        For Each t In Application.OpenForms.OfType(Of ZENTATIX.ToastForm).ToList() : t.Dispose() : Next
        Dim seen As New List(Of String), w = МеханикаTests.Закрывать(seen, DialogResult.Yes)
        GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g, {New DataGridViewCellEventArgs(11, 0)})
        w.Stop()
        Assert.Equal({"СВ95-3", "А", "Б"}, g.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(2).Value))
        Assert.Contains("Ошибка: Не размещены позиции узла:" & vbCrLf & "Зажим ПС Завод", seen)
        Assert.Empty(Application.OpenForms.OfType(Of ZENTATIX.ToastForm))
    End Sub

    ' A per-pole quantity with two commas empties the row's total (column 5), which the price sheet reads, instead of keeping the old one.
    <Fact>
    Public Sub ПоопорнаяСДвумяЗапятымиБезКоличества()
        Dim f = ZENTATIX.My.MyProject.Forms.Form2, g = f.DataGridView130
        f.Show() : g.Rows.Clear()
        For Each n In {"№1", "№2"} : g.Columns.Add("", n) : Next
        Try
            g.Rows.Add("1", "Провод", "СИП-2 3х50", "НИЛЕД", "м", "80", "", "", Nothing, "ГОСТ", "", Nothing, Nothing, "50", "30")
            g.CurrentCell = g(13, 0)
            g(13, 0).Value = "5,0,1"
            Assert.Equal("", g(5, 0).Value)
        Finally
            g.Columns.RemoveAt(14) : g.Columns.RemoveAt(13)
        End Try
    End Sub

    ' J10: the preliminary list in Word's table (Спецификация.docx), one row a position; the same through Word to PDF.
    <Fact>
    Public Sub ПредварительнаяВWordИPdf()
        Dim f = Список(ZENTATIX.My.MyProject.Forms.Form2.DataGridView5)
        f.PVidSPEC = 1 : f.TabControl1.SelectedIndex = 1
        Dim d = Сохранить(f, f.ToolStripButton11)
        Dim t = CreateObject("Word.Application").Documents.Open(Path.Combine(d, "Спецификация.docx")).Tables(1)
        Assert.Equal(5, t.Rows.Count)
        Assert.Equal({"Зажим ПС", "ГОСТ", "НИЛЕД", "шт.", "4"}, Enumerable.Range(3, 5).Select(Function(j) CStr(t.Cell(3, j).Range.Text).TrimEnd(Chr(7), Chr(13))))
        d = Сохранить(f, f.ToolStripButton10)
        Assert.Equal("%PDF", Text.Encoding.ASCII.GetString(File.ReadAllBytes(Path.Combine(d, "Спецификация.pdf")), 0, 4))
    End Sub

    ' J10: the works list (other tab) fills Ведомость объемов работ ВЛ.docx under its 2 header rows: work, unit, quantity.
    <Fact>
    Public Sub ОбъемыРаботВWord()
        Dim f = ZENTATIX.My.MyProject.Forms.Form2
        f.Show() : f.TabControl1.SelectedIndex = 3 : f.DataGridView330.Rows.Clear()
        f.DataGridView330.Rows.Add("1", "Прокладка провода", "210", "м", "")
        f.DataGridView330.Rows.Add("2", "Установка опор", "5", "шт.", "")
        Dim d = Сохранить(f, f.ToolStripButton11)
        Dim t = CreateObject("Word.Application").Documents.Open(Path.Combine(d, "Ведомость объемов работ.docx")).Tables(1)
        Assert.Equal(4, t.Rows.Count)
        Assert.Equal({"Установка опор", "шт.", "5"}, Enumerable.Range(2, 3).Select(Function(j) CStr(t.Cell(4, j).Range.Text).TrimEnd(Chr(7), Chr(13))))
    End Sub

    ' J10: «form the works list» answered No (or stopped for want of input) keeps the list there is, on view.
    <Fact>
    Public Sub ОтказОставляетВедомостьРабот()
        Dim f = ZENTATIX.My.MyProject.Forms.Form2
        f.Show() : f.TabControl1.SelectedIndex = 3 : f.DataGridView330.Rows.Clear() : f.DataGridView330.Visible = True
        f.DataGridView330.Rows.Add("1", "Прокладка провода", "210", "м", "")
        Answer("No|OK", 1)
        Клик(f.ToolStripButton66)
        Assert.Equal({"1", "True"}, {CStr(f.DataGridView330.RowCount), CStr(f.DataGridView330.Visible)})
    End Sub

    ' J10: the preliminary list in the table of Спецификация.dwg, from its row 1.
    <Fact>
    Public Sub ПредварительнаяВDwg()
        Dim f = Список(ZENTATIX.My.MyProject.Forms.Form2.DataGridView5)
        f.PVidSPEC = 1
        Dim d = Сохранить(f, f.ToolStripButton31)
        Dim t = CreateObject("AutoCAD.Application").Documents.Open(Path.Combine(d, "Спецификация.dwg")).ModelSpace.Item(0)
        Assert.Equal({"Спецификация", "СИП-2 3х50", "210", "Зажим НА", "ВК"}, {t.GetText(0, 0), t.GetText(1, 2), t.GetText(1, 6), t.GetText(5, 2), t.GetText(5, 4)})
    End Sub

    ' J12: the list from the drawing to Спецификация.xlsx (from row 3) and to Спецификация.dwg.
    <Fact>
    Public Sub ПоЧертежуВExcelИDwg()
        Dim f = Список(ZENTATIX.My.MyProject.Forms.Form2.DataGridView13)
        f.VidSPEC = 1
        Dim d = Сохранить(f, f.ToolStripButton45)
        Dim ws = CreateObject("Excel.Application").Workbooks.Open(Path.Combine(d, "Спецификация.xlsx")).Sheets(1)
        Assert.Equal({"СИП-2 3х50", "210", "Зажим НА", "2"}, {ws.Range("C3").Value, ws.Range("G3").Value.ToString, ws.Range("C7").Value, ws.Range("G7").Value.ToString})
        d = Сохранить(f, f.ToolStripButton20)
        Dim t = CreateObject("AutoCAD.Application").Documents.Open(Path.Combine(d, "Спецификация.dwg")).ModelSpace.Item(0)
        Assert.Equal({"СИП-2 3х50", "Зажим ПС", "4", "Зажим НА"}, {t.GetText(1, 2), t.GetText(3, 2), t.GetText(3, 6), t.GetText(5, 2)})
    End Sub

    ' J12: the per-pole list to Поопорная спецификация.dwg: a column for each pole (№1, №2) after the 9 fixed ones.
    <Fact>
    Public Sub ПоопорнаяВDwg()
        Dim f = ZENTATIX.My.MyProject.Forms.Form2, g = f.DataGridView130
        f.Show() : g.Rows.Clear()
        For Each n In {"№1", "№2"} : g.Columns.Add("", n) : Next
        Try
            g.Rows.Add("1", "Провод", "СИП-2 3х50", "НИЛЕД", "м", "80", "", "", Nothing, "ГОСТ", "", Nothing, Nothing, "50", "30")
            f.VidSPEC = 3
            Dim d = Сохранить(f, f.ToolStripButton20)
            Dim t = CreateObject("AutoCAD.Application").Documents.Open(Path.Combine(d, "Поопорная спецификация.dwg")).ModelSpace.Item(0)
            Assert.Equal({"11", "№1", "№2", "СИП-2 3х50", "50", "30"}, {CStr(t.Columns), t.GetText(0, 9), t.GetText(0, 10), t.GetText(1, 2), t.GetText(1, 9), t.GetText(1, 10)})
        Finally
            g.Columns.RemoveAt(14) : g.Columns.RemoveAt(13)
        End Try
    End Sub
End Class
