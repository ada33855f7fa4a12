Imports System.IO

' Form2: the drawing's lines (J1), the span profile in CAD (J17), the earthing calculation (J18).
Public Class Form2ПрофильTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        ЗакрытьОкна()
    End Sub

    ' Every message box (Yes/OK) and the save dialog (Return).
    Private Shared ReadOnly Ответы As String() = {"^(Yes|OK)$ mousemove --window %1 5 5 click 1", "^Save$ key Return"}

    Private Shared Function Picks(ParamArray p() As String) As String
        Dim d = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        File.WriteAllLines(d, p) : Environment.SetEnvironmentVariable("ZENTATIX_CAD_PICKS", d)
        Return d
    End Function

    ' Form1 draws a line of two poles (Блок_Опора_Нилед) on layer name.
    Private Shared Sub Линия(name As String, ParamArray p() As String)
        Picks(p)
        Dim f1 = ZENTATIX.My.MyProject.Forms.Form1
        If f1.Database1DataSet1.Опора.Select("Имя = 'П10-1'").Length = 0 Then
            Dim r = f1.Database1DataSet1.Опора.NewRow() : r(1) = "П10-1" : r(11) = "ВЛ 0,4 кВ" : f1.Database1DataSet1.Опора.Rows.Add(r)
        End If
        f1.ComboBox1.Items.Clear() : f1.ComboBox1.Items.Add("ВЛ 0,4 кВ") : f1.ComboBox1.SelectedIndex = 0
        f1.TextBox1.Text = name : f1.DataGridView2.Rows.Clear() : f1.DataGridView2.Rows.Add("СИП-2 3х50", "1")
        f1.POSTROENIE(False)
    End Sub

    Private Shared Sub Click(b As Button)
        GetType(Button).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(b, {EventArgs.Empty})
    End Sub

    ' Form2 on a new drawing with the span of Button19: poles 1 and 2 of ВЛ-1, 50 m from mark 100 to 102, margin запас;
    ' the profile is saved into a new folder, which is returned.
    Private Shared Function Пролет(запас As String) As String
        Dim dir = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(dir)
        НовыйЧертеж()
        Dim f = ZENTATIX.My.MyProject.Forms.Form2
        f.Show() : Wait(Function() Not f.BackgroundWorker1.IsBusy)
        f.TextBox44.Text = запас : f.TextBox20.Text = "0" : f.TextBox28.Text = "0" : f.TextBox26.Text = "100" : f.TextBox27.Text = "102"
        f.TextBox32.Text = "50" : f.TextBox45.Text = "ВЛ-1" : f.TextBox30.Text = "1" : f.TextBox31.Text = "2"
        f.SaveFileDialog1.InitialDirectory = dir
        Return dir
    End Function

    ' J1: the lines of the drawing fill the line lists at load, and «Обновить файл» reads a line drawn later.
    <Fact>
    Public Sub ЛинииЧертежа()
        Using New Отвечать(Ответы)
            НовыйЧертеж()
            Линия("ВЛ-1", "0,0", "30,40")
            Dim f = ZENTATIX.My.MyProject.Forms.Form2
            f.Show()
            Wait(Function() Not f.BackgroundWorker1.IsBusy AndAlso f.ComboBox6.Items.Contains("ВЛ-1"))
            Assert.Equal({"ВЛ-1"}, f.CheckedListBox1.Items.Cast(Of String))
            Линия("ВЛ-2", "100,0", "130,40")
            f.ToolStripButton5.PerformClick()
            Wait(Function() Not f.BackgroundWorker1.IsBusy AndAlso f.ComboBox9.Items.Contains("ВЛ-2"))
            Assert.Equal({"ВЛ-1", "ВЛ-2"}, f.ComboBox10.Items.Cast(Of String))
        End Using
    End Sub

    ' J17: Button19 draws the span from Профиль ВЛ.dwg with a road crossing and a communication, and saves it.
    <Fact>
    Public Sub ПрофильПролета()
        Dim dir As String = Nothing
        Using New Отвечать(Ответы)
            dir = Пролет("5")
            Dim f = ZENTATIX.My.MyProject.Forms.Form2
            f.ComboBox28.Text = "Автодорога" : f.TextBox47.Text = "101" : f.TextBox48.Text = "20" : f.TextBox52.Text = "10"
            f.ComboBox32.Items.Add("Кабель связи") : f.ComboBox32.SelectedIndex = 0 : f.TextBox56.Text = "40" : f.TextBox55.Text = "110"
            Click(f.Button19)
            Wait(Function() Directory.GetFiles(dir).Length > 0)
        End Using
        Dim s = File.ReadAllLines(Directory.GetFiles(dir).Single())
        Dim n = Function(b As String) s.Count(Function(l) l.StartsWith("ENT" & vbTab & "M" & vbTab & "AcDbBlockReference") AndAlso l.Contains("EffectiveName=" & b & vbTab))
        Assert.Equal({2, 1, 4, 1}, {n("Опора ВЛ"), n("Пересечение №1"), n("Отметка земли"), n("Коммуникация")})
        Assert.Equal(2, s.Count(Function(l) l.StartsWith("ENT" & vbTab & "M" & vbTab & "AcDbLine") AndAlso l.Contains("Layer=Профиль ВЛ_Черные отметки")))
        Assert.Contains(s, Function(l) l.StartsWith("LAYER" & vbTab & "Профиль ВЛ_Черные отметки"))
        Assert.Contains("CUSTOM" & vbTab & "Точка отсчета" & vbTab & " 95.00", s)
    End Sub

    ' J17 rule: at vertical scale 1:200 the communication stands on the ground at 40 m (100 → 102 over 50 m: 101,6 m),
    ' so its symbol is (110 − 101,6) / 2 = 4,2 drawing units high.
    <Fact>
    Public Sub ПрофильПролетаМасштаб200()
        Dim dir As String = Nothing
        Using New Отвечать(Ответы)
            dir = Пролет("5")
            Dim f = ZENTATIX.My.MyProject.Forms.Form2
            f.ComboBox27.SelectedIndex = 1
            f.ComboBox32.Items.Add("Кабель связи") : f.ComboBox32.SelectedIndex = 0 : f.TextBox56.Text = "40" : f.TextBox55.Text = "110"
            Click(f.Button19)
            Wait(Function() Directory.GetFiles(dir).Length > 0)
        End Using
        Dim s = File.ReadAllLines(Directory.GetFiles(dir).Single()).SkipWhile(Function(l) Not l.Contains("EffectiveName=Коммуникация" & vbTab))
        Dim v = s.First(Function(l) l.StartsWith("DYN" & vbTab & "Свойство0" & vbTab)).Split(vbTab)(2).Substring(1)
        Assert.Equal(4.2, Double.Parse(v, Globalization.CultureInfo.InvariantCulture), 6)
    End Sub

    ' J17 rule: an empty margin (TextBox44) stops Button19 with a message; the template it opened is closed, nothing saved.
    <Fact>
    Public Sub ПрофильБезЗапаса()
        Dim dir As String = Nothing
        Using New Отвечать(Ответы)
            dir = Пролет("")
            Dim f = ZENTATIX.My.MyProject.Forms.Form2
            Dim docs = CreateObject("AutoCAD.Application").Documents, n = docs.Count
            Click(f.Button19)
            Assert.Equal(n, docs.Count)
        End Using
        Assert.Empty(Directory.GetFiles(dir))
    End Sub

    ' J17 rule: on the ground drawn by Button20 (Построение) and a communication inserted by Button22 under a wire,
    ' Button23 dimensions the least clearance to each: ground 14 − 5 = 9 m, communication 14 − (5 + 7) = 2 m.
    <Fact>
    Public Sub ГабаритПровода()
        Using New Отвечать(Ответы)
            НовыйЧертеж(File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Файлы", "Профиль ВЛ.dwg")).Skip(1).ToArray())
            Dim f = ZENTATIX.My.MyProject.Forms.Form2
            f.Show() : Wait(Function() Not f.BackgroundWorker1.IsBusy)
            Picks("5,0", "55,10")
            Click(f.Button20)
            Dim d = CreateObject("AutoCAD.Application").ActiveDocument
            d.ModelSpace.InsertBlock(New Double() {5, 0, 0}, "Опора ВЛ")
            Dim w = d.ModelSpace.AddPolyline(New Double() {5, 15, 0, 30, 14, 0, 55, 20, 0})
            d.Layers.Add("Профиль ВЛ_Провод") : w.Layer = "Профиль ВЛ_Провод"
            f.ComboBox32.Items.Add("Кабель связи") : f.ComboBox32.SelectedIndex = 0 ' designer gives no items
            f.TextBox56.Text = "25" : f.TextBox55.Text = "12"
            Click(f.Button22)
            Picks(CStr(w.Handle))
            Click(f.Button23)
            Dim t = Path.GetTempFileName() : d.SaveAs(t)
            Dim h = File.ReadAllLines(t).Where(Function(l) l.Contains("AcDbRotatedDimension")).Select(Function(m)
                                                                                                     Dim p = Function(n As String) Double.Parse(Text.RegularExpressions.Regex.Match(m, n & "=\[[^,]+,([^,]+)").Groups(1).Value, Globalization.CultureInfo.InvariantCulture)
                                                                                                     Return Math.Round(p("ExtLine2Point") - p("ExtLine1Point"), 2)
                                                                                                 End Function)
            Assert.Equal({2.0, 9.0}, h.OrderBy(Function(x) x))
        End Using
    End Sub

    ' J17 rule: with no ground drawn, a communication past the wire's end (x 60) and one under it (x 30, top 5 + 7):
    ' the second is still found and dimensioned, 14 − 12 = 2 m.
    <Fact>
    Public Sub ГабаритБезЗемли()
        Using New Отвечать(Ответы)
            НовыйЧертеж(File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Файлы", "Профиль ВЛ.dwg")).Skip(1).ToArray())
            Dim f = ZENTATIX.My.MyProject.Forms.Form2
            f.Show() : Wait(Function() Not f.BackgroundWorker1.IsBusy)
            Dim d = CreateObject("AutoCAD.Application").ActiveDocument
            Dim w = d.ModelSpace.AddPolyline(New Double() {5, 15, 0, 30, 14, 0, 55, 20, 0})
            d.Layers.Add("Профиль ВЛ_Провод") : w.Layer = "Профиль ВЛ_Провод"
            For Each x In {60.0, 30.0}
                d.ModelSpace.InsertBlock(New Double() {x, 5, 0}, "Коммуникация").GetDynamicBlockProperties()(0).Value = 7.0
            Next
            Picks(CStr(w.Handle))
            Click(f.Button23)
            Dim t = Path.GetTempFileName() : d.SaveAs(t)
            Dim h = File.ReadAllLines(t).Where(Function(l) l.Contains("AcDbRotatedDimension")).Select(Function(l) Text.RegularExpressions.Regex.Match(l, "ExtLine1Point=\[[^\]]*\]").Value)
            Assert.Equal({"ExtLine1Point=[30,12,0]"}, h)
        End Using
    End Sub

    ' J17 rule: a communication on a pole (RadioButton7) goes into the profile open now, 25 m from its first pole,
    ' (bottom 3 − datum 0) high, though Form2 was loaded on another drawing.
    <Fact>
    Public Sub КоммуникацияНаОпореВПрофиле()
        Using New Отвечать(Ответы)
            НовыйЧертеж()
            Dim f = ZENTATIX.My.MyProject.Forms.Form2
            f.Show() : Wait(Function() Not f.BackgroundWorker1.IsBusy)
            Dim t = Path.GetTempFileName()
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Файлы", "Профиль ВЛ.dwg"), t, True)
            Dim d = CreateObject("AutoCAD.Application").Documents.Open(t)
            d.ModelSpace.InsertBlock(New Double() {5, 0, 0}, "Опора ВЛ")
            f.ComboBox32.Items.Add("Кабель связи") : f.ComboBox32.SelectedIndex = 0
            f.RadioButton7.Checked = True : f.TextBox51.Text = "3" : f.TextBox55.Text = "10" : f.TextBox56.Text = "25"
            Click(f.Button22)
            Dim c = CType(d.ModelSpace, IEnumerable).Cast(Of Object).Single(Function(x) x.ObjectName = "AcDbBlockReference" AndAlso x.EffectiveName = "Коммуникация")
            Assert.Equal({30.0, 3.0}, {CDbl(c.InsertionPoint(0)), CDbl(c.InsertionPoint(1))})
        End Using
    End Sub

    ' J17 rule: a communication on the ground of a profile at vertical scale 2 (Масштаб 2, datum 0), 25 m from its
    ' first pole: the ground there is y 5 (10 m), so a top at 12 m gives a symbol (12 − 0) / 2 − 5 = 1 high.
    <Fact>
    Public Sub КоммуникацияНаЗемлеВМасштабе()
        Using New Отвечать(Ответы)
            НовыйЧертеж(File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Файлы", "Профиль ВЛ.dwg")).Skip(1).ToArray())
            Dim f = ZENTATIX.My.MyProject.Forms.Form2
            f.Show() : Wait(Function() Not f.BackgroundWorker1.IsBusy)
            Dim d = CreateObject("AutoCAD.Application").ActiveDocument
            d.SummaryInfo.SetCustomByKey("Масштаб", "2")
            d.ModelSpace.InsertBlock(New Double() {5, 0, 0}, "Опора ВЛ")
            Dim g = d.ModelSpace.AddLine(New Double() {5, 0, 0}, New Double() {55, 10, 0})
            d.Layers.Add("Профиль ВЛ_Черные отметки") : g.Layer = "Профиль ВЛ_Черные отметки"
            f.ComboBox32.Items.Add("Кабель связи") : f.ComboBox32.SelectedIndex = 0
            f.TextBox56.Text = "25" : f.TextBox55.Text = "12"
            Click(f.Button22)
            Dim c = CType(d.ModelSpace, IEnumerable).Cast(Of Object).Single(Function(x) x.ObjectName = "AcDbBlockReference" AndAlso x.EffectiveName = "Коммуникация")
            Assert.Equal({30.0, 5.0, 1.0}, {CDbl(c.InsertionPoint(0)), CDbl(c.InsertionPoint(1)), CDbl(c.GetDynamicBlockProperties()(0).Value)})
        End Using
    End Sub

    ' J18: earthing of separate electrodes: rods 3 m Ø14 mm at 0,7 m in soil of 100 Ом·м, strip 10 m × 50 mm, Rн 10 Ом.
    ' By hand: tc = 2,2; Rв = 0,366·100·(lg(6/0,014) + ½·lg(11,8/5,8))/3 = 33,99 Ом;
    ' 5 rods (5·0,7·10 > 33,99), ηг 0,77: Rг = 0,366·100·lg(2·10²/(0,7·0,05))/(10·0,77) = 17,86 Ом.
    <Fact>
    Public Sub СопротивлениеЗаземления()
        Dim f = ZENTATIX.My.MyProject.Forms.Form2
        For Each b In {f.ComboBox35, f.ComboBox36, f.ComboBox350}
            If b.Items.Count = 0 Then b.Items.AddRange({"0", "1", "2"})
        Next
        f.ComboBox35.SelectedIndex = 1 : f.ComboBox36.SelectedIndex = 1 : f.ComboBox350.SelectedIndex = 0
        f.TextBox60.Text = "10" : f.TextBox61.Text = "2" : f.TextBox62.Text = "100" : f.TextBox63.Text = "100" : f.TextBox64.Text = "14"
        f.TextBox70.Text = "3" : f.TextBox65.Text = "1" : f.TextBox68.Text = "0,7" : f.TextBox71.Text = "10" : f.TextBox67.Text = "50" : f.TextBox66.Text = "1"
        f.ToolStripButton41.PerformClick()
        Assert.Equal({"100,00 Ом·м", "33,99 Ом", "5", "17,86 Ом", "2"}, {f.Label232.Text, f.Label236.Text, f.Label239.Text, f.Label242.Text, f.Label248.Text})
    End Sub

    ' J18: earthing as a contour 20 × 10 m: rods 5 m Ø16 mm at 0,7 m in soil of 100 Ом·м, strip 40 mm, Rн 4 Ом.
    ' Rв = 0,366·100·(lg(10/0,016) + ½·lg(17,8/7,8))/5 = 21,78 Ом; 10 rods (10·0,55·4 > 21,78), ηг 0,34:
    ' Rг = 0,366·100·lg(2·60²/(0,7·0,04))/(60·0,34) = 9,71 Ом; rod 9,71·4/5,71 = 6,80 Ом; the rod table of the
    ' contour gives nв 0,62 (6·0,62·6,80 > 21,78), so 21,78/(6,80·0,62) = 5,16: 6 rods.
    <Fact>
    Public Sub КонтурныйЗаземлитель()
        Dim f = ZENTATIX.My.MyProject.Forms.Form2
        For Each b In {f.ComboBox35, f.ComboBox36, f.ComboBox350}
            If b.Items.Count = 0 Then b.Items.AddRange({"0", "1", "2"})
        Next
        f.ComboBox35.SelectedIndex = 1 : f.ComboBox36.SelectedIndex = 0 : f.ComboBox350.SelectedIndex = 0
        f.TextBox60.Text = "4" : f.TextBox61.Text = "2" : f.TextBox62.Text = "100" : f.TextBox63.Text = "100" : f.TextBox64.Text = "16"
        f.TextBox70.Text = "5" : f.TextBox65.Text = "1" : f.TextBox68.Text = "0,7" : f.TextBox71.Text = "20" : f.TextBox69.Text = "10"
        f.TextBox67.Text = "40" : f.TextBox66.Text = "1"
        f.ToolStripButton41.PerformClick()
        Assert.Equal({"21,78 Ом", "10", "9,71 Ом", "6,80 Ом", "6", ": где, nв = 0,62"}, {f.Label236.Text, f.Label239.Text, f.Label242.Text, f.Label247.Text, f.Label248.Text, f.Label249.Text})
    End Sub
End Class
