' Drives the Form2 window through its public controls, one xUnit fact per behaviour: climate data
' read back from a drawing, climate by city, the ruling-span dialog, settings write-back,
' specification building, Excel export and an insulator count. Every fact works on the single
' default Form2 from My.MyProject.Forms, and several use Form1's dataset as well, so what one fact
' leaves in fields or grids is seen by the next; most hide the window when done. Message boxes and
' the save dialog are answered by Answer, which runs xdotool from a background task and must be
' started before the click that opens them.
Imports System.IO

Public Class Form2Tests
    ' Climate data saved into the drawing (key Данные_НИЛЕД, as ToolStripButton1 writes them) load back.
    <Fact>
    Public Sub ClimateDataLoadBackFromTheDrawing()
        НовыйЧертеж("CUSTOM" & vbTab & "Данные_НИЛЕД" & vbTab & "ВЛ-1^12^3^4^-35^2^Минск^II^III^10^100^5")
        Dim f = ZENTATIX.My.MyProject.Forms.Form2
        f.Show()
        Wait(Function() f.TextBox6.Text = "5")
        ' The stored fields do not follow the control numbering: the fourth value, -35, goes to
        ' TextBox34, and 10, 100 and 5, which follow the city and district fields, go to TextBox4
        ' to TextBox6.
        Assert.Equal({"12", "3", "4", "-35", "10", "100", "5"}, {f.TextBox1.Text, f.TextBox2.Text, f.TextBox3.Text, f.TextBox34.Text, f.TextBox4.Text, f.TextBox5.Text, f.TextBox6.Text})
        Assert.True(f.RadioButton2.Checked)
        f.Hide()
    End Sub

    ' J2: a city gives its wind and ice districts (Анапа: V, VI) and their values.
    <Fact>
    Public Sub ClimateByCity()
        НовыйЧертеж()
        Dim f = ZENTATIX.My.MyProject.Forms.Form2
        f.Show() : Wait(Function() Not f.BackgroundWorker1.IsBusy)
        f.RadioButton1.Checked = True
        ' IndexOf gives -1 when Анапа is missing, which clears the selection, and the district
        ' asserts then fail.
        f.ComboBox2.SelectedIndex = f.ComboBox2.Items.IndexOf("Анапа")
        ' Expected are wind district V, ice district VI, and the city's three values in TextBox4
        ' to TextBox6.
        Assert.Equal({"V", "VI", "40", "1000", "35"}, {f.ComboBox4.Text, f.ComboBox3.Text, f.TextBox4.Text, f.TextBox5.Text, f.TextBox6.Text})
        f.Hide()
    End Sub

    ' Ruling span of a line of three poles with spans 50 and 30 m: √((50³+30³)/80), into its owner Form2.
    <Fact>
    Public Sub RulingSpanOfALine()
        НовыйЧертеж()
        ' The three picked points, one per line in a .txt beside the drawing and named by
        ' ZENTATIX_CAD_PICKS, give spans of 50 (0,0 to 30,40) and 30 (30,40 to 60,40).
        Dim d = Path.ChangeExtension(Environment.GetEnvironmentVariable("ZENTATIX_CAD_DRAWING"), ".txt")
        File.WriteAllLines(d, {"0,0", "30,40", "60,40"}) : Environment.SetEnvironmentVariable("ZENTATIX_CAD_PICKS", d)
        Dim f1 = ZENTATIX.My.MyProject.Forms.Form1
        ' Form1's dataset outlives each fact, so the pole type is added only when no row named
        ' П10-1 exists yet; column 1 is the name the Select filter matches.
        If f1.Database1DataSet1.Опора.Select("Имя = 'П10-1'").Length = 0 Then
            Dim r = f1.Database1DataSet1.Опора.NewRow() : r(1) = "П10-1" : r(11) = "ВЛ 0,4 кВ" : f1.Database1DataSet1.Опора.Rows.Add(r)
        End If
        f1.ComboBox1.Items.Clear() : f1.ComboBox1.Items.Add("ВЛ 0,4 кВ") : f1.ComboBox1.SelectedIndex = 0
        f1.TextBox1.Text = "ВЛ-1" : f1.DataGridView2.Rows.Clear() : f1.DataGridView2.Rows.Add("СИП-2 3х50", "1")
        f1.POSTROENIE(False)
        Dim f = ZENTATIX.My.MyProject.Forms.Form2
        ' The dialog reads the line from Form2's document, taken here from the running application
        ' through the AutoCAD.Application ProgID.
        f.Activdoc = CreateObject("AutoCAD.Application").ActiveDocument
        Dim p = ZENTATIX.My.MyProject.Forms.ПРдлина
        p.ComboBox6.Items.Add("ВЛ-1") : p.ComboBox6.SelectedIndex = 0
        ' Form2 is passed as owner because the result is written into the owner's TextBox32.
        p.Show(f) : p.Button1.PerformClick()
        ' √((125000 + 27000) / 80) = √1900 ≈ 43.59, so 43.6 to one decimal; a decimal comma is
        ' turned into a point before parsing invariantly.
        Assert.Equal(43.6, Double.Parse(f.TextBox32.Text.Replace(",", "."), Globalization.CultureInfo.InvariantCulture), 1)
        Assert.Equal(1, p.RASHET)
    End Sub

    ' The ruling-span dialog opens on the lines of ComboBox9, with its choice.
    <Fact>
    Public Sub RulingSpanDialogShowsTheLines()
        Dim f = ZENTATIX.My.MyProject.Forms.Form2, seen = ""
        f.Show() : f.ComboBox9.Items.Clear() : f.ComboBox9.Items.AddRange({"ВЛ-7", "ВЛ-8"}) : f.ComboBox9.SelectedIndex = 1
        Dim p = ZENTATIX.My.MyProject.Forms.ПРдлина
        ' Close is queued with BeginInvoke rather than called inside VisibleChanged, so the dialog
        ' finishes showing, seen keeps the line it opened on, and the call below can return.
        Dim h As EventHandler = Sub() If p.Visible Then seen = p.ComboBox6.Text : p.BeginInvoke(New Action(AddressOf p.Close))
        AddHandler p.VisibleChanged, h
        ' ComboBox9 is at index 1, so the dialog should open on ВЛ-8.
        ZENTATIX.Form2.PRIVEDPROLET(f, f.ComboBox9)
        RemoveHandler p.VisibleChanged, h
        Assert.Equal("ВЛ-8", seen)
        f.Hide()
    End Sub

    ' The settings window writes the sections, categories and sort options back to the preliminary
    ' specification's fields (VID 3).
    <Fact>
    Public Sub SettingsWriteBackToTheSpecification()
        Dim s = ZENTATIX.My.MyProject.Forms.Form2_Настройки, f = ZENTATIX.My.MyProject.Forms.Form2
        ' Columns are number, section code and name; the second row's empty name still takes a
        ' slot in the result.
        s.DataGridView1.Rows.Clear() : s.DataGridView1.Rows.Add("1", "A", "Раздел A") : s.DataGridView1.Rows.Add("2", "B", "")
        s.DataGridView2.Rows.Clear() : s.DataGridView2.Rows.Add("1", "К1")
        ' The indexes chosen here (0, 1, 1) come back as the strings of PSORT1 to PSORT3.
        s.ToolStripComboBox3.SelectedIndex = 0 : s.ToolStripComboBox1.SelectedIndex = 1 : s.ToolStripComboBox2.SelectedIndex = 1
        s.VID = 3 : s.Show()
        s.Button1.PerformClick()
        ' Sections are joined with ^: the codes give A^B and the names give Раздел A^, the empty
        ' second name kept as a trailing empty field.
        Assert.Equal({"A^B", "Раздел A^", "0", "1", "1", "К1"}, {f.PRAZDEL, f.PRAZDELgot, f.PSORT1, f.PSORT2, f.PSORT3, f.PKATEGORIA})
    End Sub

    ' A closed-crossing record too short for its fields is skipped: the settings open with the
    ' sections of the other records.
    <Fact>
    Public Sub SettingsSkipAShortCrossingRecord()
        Dim s = ZENTATIX.My.MyProject.Forms.Form2_Настройки, f = ZENTATIX.My.MyProject.Forms.Form2
        ' PRAZDEL is cleared so the assert sees only what the settings window collects.
        s.Hide() : f.Show() : f.PRAZDEL = ""
        f.DataGridView2.Rows.Clear() : f.DataGridView10K.Rows.Clear() : f.DataGridView10K.Rows.Add()
        f.DataGridView10K(1, 0).Value = "Закрытый переход" : f.DataGridView10K(4, 0).Value = "1"
        ' The first ^ part, Труба*1*1, has three * fields and is skipped; in the second part the
        ' seventh field, Прокол, is the section.
        f.DataGridView10K(5, 0).Value = "Труба*1*1^Труба*1*1*100*м*1*Прокол*Материал"
        ' The settings window is closed as soon as it shows, so the ToolStripButton62 click can
        ' return.
        Dim h As EventHandler = Sub() If s.Visible Then s.BeginInvoke(New Action(AddressOf s.Close))
        AddHandler s.VisibleChanged, h
        f.ToolStripButton62.PerformClick()
        RemoveHandler s.VisibleChanged, h
        Assert.Equal("!Раздел отсутствует^Прокол", f.PRAZDEL)
        f.Hide()
    End Sub

    ' A closed crossing whose make-up is too short for its fields, ahead of two laying a cable with no weight (null)
    ' in the catalogue, the last with a pipe too: the general list keeps their cable in one row and the pipe under
    ' section 2; the works list keeps the cable and the pipe, flat and by sections.
    <Fact>
    Public Sub CrossingsAfterAShortOneAreKept()
        Dim ds = ZENTATIX.My.MyProject.Forms.Form1.Database1DataSet1, f = ZENTATIX.My.MyProject.Forms.Form2
        Dim c = Form2СпецификацияTests.Row(ds.Кабель, "1", "АВБбШв 4х120", "2", "Кабель силовой", "4", "Завод")
        Dim t = Form2СпецификацияTests.Row(ds.Каталог_для_КЛ, "1", "Труба ПНД", "2", "Труба", "4", "Материалы", "8", "м", "9", "Завод")
        ' Column 38 of the cable row is left DBNull, the cable with no weight.
        c(38) = DBNull.Value
        ' Turns each grid row into its first n cell values joined with |, so a row compares as one
        ' string.
        Dim rows = Function(g As DataGridView, n As Integer) g.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|", Enumerable.Range(0, n).Select(Function(j) r.Cells(j).Value))).ToList
        Try
            f.Show() : f.TextBox106.Text = "0" : f.PSORT2 = "0" : f.PKATEGORIA = "Кабельно-проводниковая продукция^Материалы"
            f.DataGridView2.Rows.Clear() : f.DataGridView10K.Rows.Clear()
            ' Three closed crossings: one too short, one laying the cable alone, one laying the
            ' cable plus the pipe; the two cable lengths end up in one row.
            For Each s In {"Труба*1*1", "АВБбШв 4х120 Завод*1*100*м*1*1*Прокол*Кабель", "АВБбШв 4х120 Завод*1*50*м*1*1*Прокол*Кабель^Труба ПНД Завод*1*50*м*Труба ПНД*1*Прокол*Материал"}
                f.DataGridView10K.Rows.Add("", "Закрытый переход", Nothing, Nothing, "1", s)
            Next
            ' Answer starts before the click because the click waits on the Yes box.
            Answer("Yes") : f.ToolStripButton13.PerformClick()
            Assert.Equal({"1|Кабельно-проводниковая продукция|", "1.1|Кабель силовой|АВБбШв 4х120", "2|Материалы|", "2.1|Труба|Труба ПНД"}, rows(f.DataGridView5, 3))
            Answer("Yes") : f.ToolStripButton66.PerformClick()
            Assert.Equal({"1|Прокладка провода/кабеля:", "1.1|АВБбШв 4х120", "|Кабельная линия:", "2|Труба ПНД"}, rows(f.DataGridView330, 2))
            ' With PSORTV2 = 1 and section Прокол, the works list puts the pipe under a numbered
            ' Прокол heading instead of «Кабельная линия:».
            f.PSORTV2 = "1" : f.PRAZDELV = "Прокол" : f.PRAZDELVgot = "Прокол"
            Answer("Yes") : f.ToolStripButton66.PerformClick()
            Assert.Equal({"1|Прокладка провода/кабеля:", "1.1|АВБбШв 4х120", "2|Прокол", "2.1|Труба ПНД"}, rows(f.DataGridView330, 2))
        Finally
            ' Restores the works-list sort and sections on the shared Form2 so later facts see
            ' defaults.
            f.PSORTV2 = "0" : f.PRAZDELV = "" : f.PRAZDELVgot = ""
            ds.Кабель.Rows.Remove(c) : ds.Каталог_для_КЛ.Rows.Remove(t) : f.DataGridView10K.Rows.Clear() : f.Hide()
        End Try
    End Sub

    ' Opened from Form1's «.СО» (Спецификация), titled with a drawing.
    <Fact>
    Public Sub OpenedFromForm1()
        НовыйЧертеж()
        Dim f1 = ZENTATIX.My.MyProject.Forms.Form1, f = ZENTATIX.My.MyProject.Forms.Form2
        f1.Show()
        f1.ToolStripButton24.PerformClick()
        Assert.True(f.Visible)
        ' The title gets the file name only after loading, so the wait checks both the worker and
        ' the title.
        Wait(Function() Not f.BackgroundWorker1.IsBusy AndAlso f.Text.StartsWith("Расчеты для файла: "))
        Assert.StartsWith("Расчеты для файла: ", f.Text)
        f.Hide() : f1.Hide()
    End Sub

    ' Insulators of a string: 10 kV, λ 2 cm/kV, leakage 30 cm, diameter 15 cm: k = 1.5, n = 1.15, so 2.
    <Fact>
    Public Sub InsulatorsOfAString()
        Dim f = ZENTATIX.My.MyProject.Forms.Form2
        ' The four text changes alone recompute TextBox41 and Label88, with no button; n = 1.15 is
        ' rounded up to 2 insulators.
        f.TextBox37.Text = "10" : f.TextBox38.Text = "2" : f.TextBox39.Text = "30" : f.TextBox40.Text = "15"
        Assert.Equal("2", f.TextBox41.Text)
        ' Label88 reads like "n = 1,15"; the prefix is stripped and the comma made a point before
        ' a three-place compare.
        Assert.Equal(1.15, Double.Parse(f.Label88.Text.Replace("n = ", "").Replace(",", "."), Globalization.CultureInfo.InvariantCulture), 3)
    End Sub

    ' Answers the next message box or dialog with the given button (xdotool).
    Private Shared Sub Answer(button As String, Optional how As String = "mousemove --window %1 5 5 click 1")
        ' Polls xdotool up to 100 times, 300 ms apart (about 30 s), for a visible window named
        ' exactly button and runs how on the first match; exit code 0 means it was found and ends
        ' the loop.
        Threading.Tasks.Task.Run(Sub()
                                     For k = 1 To 100
                                         Threading.Thread.Sleep(300)
                                         Using p = Process.Start(New ProcessStartInfo("xdotool", "search --onlyvisible --name ^" & button & "$ " & how) With {.UseShellExecute = False})
                                             p.WaitForExit()
                                             If p.ExitCode = 0 Then Exit For
                                         End Using
                                     Next
                                 End Sub)
    End Sub

    ' The preliminary specification (a section and two positions) goes to Спецификация.xlsx from row 3.
    <Fact>
    Public Sub PreliminarySpecificationToExcel()
        НовыйЧертеж()
        ' A fresh random folder under the temp path, so an old Спецификация.xlsx cannot pass the
        ' File.Exists check.
        Dim f = ZENTATIX.My.MyProject.Forms.Form2, dir = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(dir)
        f.Show() : Wait(Function() Not f.BackgroundWorker1.IsBusy)
        f.PVidSPEC = 1
        f.DataGridView5.Rows.Clear()
        f.DataGridView5.Rows.Add("1", "Железобетонные элементы")
        ' Row 0 is the section, the one row with a yellow name cell.
        f.DataGridView5(1, 0).Style.BackColor = System.Drawing.Color.Yellow
        f.DataGridView5.Rows.Add("1.1", "Стойка железобетонная", "СВ95-3", "", "шт.", "5", "1,1", "", "", "ГОСТ")
        f.DataGridView5.Rows.Add("1.2", "Ригель", "Р1", "", "шт.", "5")
        f.SaveFileDialog1.InitialDirectory = dir
        ' Three answerers run at once: Yes for the question, Return in the save dialog, OK for the
        ' message after; each keeps retrying until its window appears.
        Answer("Yes") : Answer("Save", "key Return") : Answer("OK")
        f.ToolStripButton44.PerformClick()
        ' ToList copies OpenForms first, since disposing a status form changes the collection
        ' during the loop.
        For Each fr In Application.OpenForms.Cast(Of Form).ToList()
            If TypeOf fr Is ZENTATIX.fStatus Then fr.Dispose()
        Next
        Dim x = Path.Combine(dir, "Спецификация.xlsx")
        Assert.True(File.Exists(x))
        Using d = DocumentFormat.OpenXml.Packaging.SpreadsheetDocument.Open(x, False)
            Dim ws = d.WorkbookPart.WorksheetParts.First().Worksheet, ss = d.WorkbookPart.SharedStringTablePart
            ' Finds a cell by reference: inline strings are read directly, shared strings by index
            ' into the shared string table, anything else as its raw value; an absent cell gives
            ' Nothing.
            Dim cell = Function(r As String) As String
                           Dim c = ws.Descendants(Of DocumentFormat.OpenXml.Spreadsheet.Cell)().FirstOrDefault(Function(q) q.CellReference.Value = r)
                           If c Is Nothing Then Return Nothing
                           If c.InlineString IsNot Nothing Then Return c.InlineString.InnerText
                           If c.DataType IsNot Nothing AndAlso c.DataType.Value = DocumentFormat.OpenXml.Spreadsheet.CellValues.SharedString Then Return ss.SharedStringTable.ElementAt(CInt(c.CellValue.Text)).InnerText
                           Return c.CellValue?.Text
                       End Function
            ' Output starts at row 3: the section lands in B3 and the two positions in B4 and B5.
            Assert.Equal({"Железобетонные элементы", "Стойка железобетонная", "Ригель"}, {cell("B3"), cell("B4"), cell("B5")})
            ' Grid column 2 goes to C, column 9 (ГОСТ) to D and column 5, the quantity, to G.
            Assert.Equal({"СВ95-3", "ГОСТ", "5"}, {cell("C4"), cell("D4"), cell("G4")})
        End Using
        f.Hide()
    End Sub
End Class
