Imports System.IO

Public Class Form2ЭлектрикаTests
    ' Runs xdotool (after the window named w is on screen) with each argument list in turn.
    Private Shared Sub Answer(w As String, ParamArray steps() As String)
        Threading.Tasks.Task.Run(Sub()
                                     For k = 1 To 100
                                         Threading.Thread.Sleep(300)
                                         Using p = Process.Start(New ProcessStartInfo("xdotool", "search --onlyvisible --name ^" & w & "$ " & If(steps.Length = 0, "mousemove --window %1 5 5 click 1", steps(0))) With {.UseShellExecute = False})
                                             p.WaitForExit()
                                             If p.ExitCode <> 0 Then Continue For
                                         End Using
                                         For Each s In steps.Skip(1)
                                             Process.Start(New ProcessStartInfo("xdotool", s) With {.UseShellExecute = False}).WaitForExit()
                                         Next
                                         Exit For
                                     Next
                                 End Sub)
    End Sub

    ' Circuit 1 of the line: spans 1 (100 m) and 2 (80 m) of СИП-2 3х50 (R0 0,641, X0 0,08 Ом/км)
    ' with 20 and 30 kW at cos φ 0,9 (through Пролет and Нагрузка), 400 V, ΔU limit limit %.
    Private Shared Function Line(limit As String) As ZENTATIX.Form2
        Dim t = ZENTATIX.My.MyProject.Forms.Form1.Database1DataSet1.Провода_Ункомтех
        If t.Select("СИП = 'СИП-2'").Length = 0 Then
            Dim r = t.NewRow() : r(1) = "СИП-2" : r(2) = "3х50" : r(11) = "50" : r(12) = "0,641" : r(13) = "0,08" : r(14) = "195" : r(21) = "4" : t.Rows.Add(r)
        End If
        Environment.SetEnvironmentVariable("ZENTATIX_CAD_DRAWING", Path.Combine(Path.GetTempPath(), Path.GetRandomFileName()))
        Dim f = ZENTATIX.My.MyProject.Forms.Form2
        f.Show() : f.TabControl2.SelectedIndex = 1 : Wait(Function() Not f.BackgroundWorker1.IsBusy)
        f.koff = 1 : f.DataGridView1.Rows.Clear() : f.ComboBox8.Items.Clear() : f.koff = 0 : f.RasEl = 0
        For Each s In {"1|100", "2|80"}
            f.ToolStripButton34.PerformClick()
            Dim p = ZENTATIX.My.MyProject.Forms.Пролет
            p.TextBox1.Text = s.Split("|")(0) : p.TextBox2.Text = s.Split("|")(1)
            p.ComboBox1.Items.Add("СИП-2 3х50") : p.ComboBox1.Text = "СИП-2 3х50"
            p.Button1.PerformClick()
        Next
        AddLoad(f, 1, "20") : AddLoad(f, 2, "30")
        f.DataGridView1(12, 0).Value = "Iн=5"
        f.ToolStripMenuItem8.PerformClick()
        f.ComboBox7.Text = "3000-5000" : f.TextBox57.Text = limit
        Return f
    End Function

    Private Shared Sub AddLoad(f As ZENTATIX.Form2, row As Integer, kw As String)
        f.DataGridView1.CurrentCell = f.DataGridView1(1, row)
        f.ToolStripButton27.PerformClick()
        Dim n = ZENTATIX.My.MyProject.Forms.Нагрузка
        n.TextBox2.Text = kw : n.TextBox3.Text = "0,9" : n.Button1.PerformClick()
    End Sub

    Private Shared Sub Calculate(f As ZENTATIX.Form2)
        Answer("OK")
        f.Button1.PerformClick()
    End Sub

    ' ToolStripButton32 saves the calculation as Электрический расчет.docx into a new folder; a copy to read is returned.
    Private Shared Function SaveToWord(f As ZENTATIX.Form2) As String
        Dim dir = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(dir)
        f.SaveFileDialog1.InitialDirectory = dir
        Answer("Yes") : Answer("Save", "key Return") : Answer("OK")
        f.ToolStripButton32.PerformClick()
        For Each fr In Application.OpenForms.Cast(Of Form).ToList()
            If TypeOf fr Is ZENTATIX.fStatus Then fr.Dispose()
        Next
        Dim x = Path.Combine(dir, "calc.docx")
        File.Copy(Path.Combine(dir, "Электрический расчет.docx"), x)
        Return x
    End Function

    ' Two circuits on the same spans, shown together («Все», Button3): circuit 2 has 40 kW at span 2 only
    ' (its span 1, without a load, gets no ΔU).
    ' ΔU at span 2 of circuit 1: I = 30000/(√3·400·0,9) = 48,11 A; √3·48,11·(0,641·0,1·0,9 +
    ' 0,08·0,1·√(1−0,81))/400·100 = 1,27 %; of circuit 2: 64,15 A, 1,70 %.
    <Fact>
    Public Sub TwoCircuitsGiveTheirVoltageDrops()
        Dim f = Line("5")
        f.ComboBox8.Text = "2" : f.Button3.PerformClick()
        Assert.Equal({"1", "2", "Все"}, f.ComboBox8.Items.Cast(Of String))
        AddLoad(f, 2, "40")
        f.DataGridView1(12, 0).Value = "Iн=5"
        f.ComboBox8.Text = "Все" : f.Button3.PerformClick()
        Assert.Equal(6, f.DataGridView1.RowCount)
        Calculate(f)
        Dim g = f.DataGridView1
        Assert.Equal({"0,00", "1,27", "", "1,70"}, {g(14, 1).Value, g(14, 2).Value, g(14, 4).Value & "", g(14, 5).Value})
        Assert.Equal({"48,11", "64,15", "СИП-2 3х50"}, {g(11, 2).Value, g(11, 5).Value, g(4, 5).Value})
        Assert.Equal("РАСЧЕТ ВЫПОЛНЕН", f.Button1.Text)
        f.ComboBox8.Text = "2" : f.Button3.PerformClick()
        Assert.Equal({"Цепь №2", "", "40", "80"}, {g(0, 0).Value, g(1, 1).Value, g(1, 2).Value, g(3, 2).Value})
        f.Hide()
    End Sub

    ' The same two circuits with circuit 1 on a two-wire type (СИП-1 2х16, type 2): circuit 2 keeps its three-phase
    ' current at span 2, 40000/(√3·400·0,9) = 64,15 A.
    <Fact>
    Public Sub CircuitAfterTwoWireCircuitKeepsItsCurrent()
        Dim t = ZENTATIX.My.MyProject.Forms.Form1.Database1DataSet1.Провода_Ункомтех
        If t.Select("СИП = 'СИП-1'").Length = 0 Then
            Dim r = t.NewRow() : r(1) = "СИП-1" : r(2) = "2х16" : r(21) = "2" : t.Rows.Add(r)
        End If
        Dim f = Line("5")
        f.ComboBox8.Text = "2" : f.Button3.PerformClick()
        AddLoad(f, 2, "40")
        f.DataGridView1(12, 0).Value = "Iн=5"
        f.ComboBox8.Text = "Все" : f.Button3.PerformClick()
        f.koff = 1 : f.DataGridView1(4, 1).Value = "СИП-1 2х16" : f.koff = 0
        Calculate(f)
        Assert.Equal("64,15", f.DataGridView1(11, 5).Value)
        f.Hide()
    End Sub

    ' The calculation of one circuit saved into Электрический расчет.docx (ToolStripButton32) holds
    ' its values in tables 1 and 3 and the bookmarks, and loads back into the table (ToolStripButton37).
    <Fact>
    Public Sub CalculationSavedToWordLoadsBack()
        Dim f = Line("5")
        Calculate(f)
        Dim x = SaveToWord(f)
        Using d = DocumentFormat.OpenXml.Packaging.WordprocessingDocument.Open(x, False)
            Dim t = d.MainDocumentPart.Document.Body.Elements(Of DocumentFormat.OpenXml.Wordprocessing.Table)().ToList()
            Dim cell = Function(k As Integer, r As Integer, c As Integer) t(k).Elements(Of DocumentFormat.OpenXml.Wordprocessing.TableRow)().ElementAt(r).Elements(Of DocumentFormat.OpenXml.Wordprocessing.TableCell)().ElementAt(c).InnerText
            Assert.Equal({"2", "30", "СИП-2 3х50"}, {cell(0, 2, 0), cell(0, 2, 1), cell(0, 2, 4)})
            Assert.Equal({"1 - 2", "1,27"}, {cell(2, 2, 0), cell(2, 2, 2)})
            Assert.Contains("1,27 < 5% - условие выполняется", d.MainDocumentPart.Document.Body.InnerText)
        End Using
        f.TextBox12.Text = "" : f.koff = 1 : f.DataGridView1.Rows.Clear() : f.koff = 0
        Answer("Yes") : Answer("Open", "mousemove --window %1 5 5", "type --delay 20 " & x, "key Return")
        f.ToolStripButton37.PerformClick()
        Dim g = f.DataGridView1
        Assert.Equal({"Iн=5", "20", "30", "80", "СИП-2 3х50", "400"}, {g(12, 0).Value, g(1, 1).Value, g(1, 2).Value, g(3, 2).Value, g(4, 2).Value, f.TextBox12.Text})
        f.Hide()
    End Sub

    ' A span without a load gets no row in table 1, so the next span takes its place.
    <Fact>
    Public Sub SpanWithoutLoadLeavesNoGapInWord()
        Dim f = Line("5")
        f.DataGridView1(1, 1).Value = ""
        Calculate(f)
        Dim x = SaveToWord(f)
        Using d = DocumentFormat.OpenXml.Packaging.WordprocessingDocument.Open(x, False)
            Dim r = d.MainDocumentPart.Document.Body.Elements(Of DocumentFormat.OpenXml.Wordprocessing.Table)().First().Elements(Of DocumentFormat.OpenXml.Wordprocessing.TableRow)().ElementAt(1)
            Assert.Equal({"2", "30"}, r.Elements(Of DocumentFormat.OpenXml.Wordprocessing.TableCell)().Take(2).Select(Function(c) c.InnerText))
        End Using
        f.Hide()
    End Sub

    ' A ΔU at or over the limit (TextBox57) turns its cell red; below it stays as it was.
    <Fact>
    Public Sub VoltageDropOverTheLimitIsRed()
        Dim f = Line("1")
        Calculate(f)
        Assert.Equal(Drawing.Color.Red, f.DataGridView1(14, 2).Style.BackColor)
        Assert.NotEqual(Drawing.Color.Red, f.DataGridView1(14, 1).Style.BackColor)
        f.Hide()
    End Sub
End Class
