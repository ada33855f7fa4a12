Imports System.IO
Imports iTextSharp.text.pdf

Public Class Form40Tests

    Private Shared ReadOnly Three As String() = {"Лист1|Чертеж|План|1|1|-|Ш|Т|1|П|A.dwg|", "Лист2|Чертеж|Профиль|2|2|-|Ш|Т|1|П|A.dwg|Обновить", "Лист3|Документ|ПЗ|3|3|-|Ш|Т|1|П|B.dwg|"}

    ' Sheets as the caller hands them over: columns 0-9 of the grid, the file (11) and the update flag (12).
    Private Shared Function Open(rows As String()) As ZENTATIX.Form40
        Dim f = ZENTATIX.My.MyProject.Forms.Form40
        For i = 0 To rows.Length - 1
            Dim v = rows(i).Split("|"c)
            For c = 0 To 9 : f.massiv(i, c) = v(c) : Next
            f.massiv(i, 11) = v(10) : f.massiv(i, 12) = v(11)
        Next
        f.kolvo = rows.Length
        f.Show()
        Return f
    End Function

    <Fact>
    Public Sub LoadListsTheSheets()
        Dim f = Open(Three)
        Assert.Equal(3, f.DataGridView1.RowCount)
        Assert.Equal("Профиль", f.DataGridView1.Rows(1).Cells("НазваниеЛиста").Value)
        Assert.Equal("Документ", f.DataGridView1.Rows(2).Cells("Вид").Tag)
        f.Close()
    End Sub

    ' Only drawings: the two drawings are ticked and unlocked, the document is greyed; the sheet
    ' to update is red; then select all marks an edited sheet number yellow; clear all empties the printer.
    <Fact>
    Public Sub SelectDrawingsDocumentsAllNone()
        Dim f = Open(Three)
        Dim g = f.DataGridView1
        f.ToolStripMenuItem100.PerformClick()
        Assert.True(g.Rows(0).Cells("CHECK").Value)
        Assert.True(g.Rows(1).Cells("CHECK").Value)
        Assert.False(g.Rows(2).Cells("CHECK").Value)
        Assert.Equal(Drawing.Color.Gray, g.Rows(2).Cells(3).Style.BackColor)
        Assert.True(g.Rows(2).Cells(4).ReadOnly)
        Assert.Equal(Drawing.Color.Red, g.Rows(1).Cells(1).Style.BackColor)
        f.ToolStripMenuItem29.PerformClick()
        Assert.False(g.Rows(0).Cells("CHECK").Value)
        Assert.True(g.Rows(2).Cells("CHECK").Value)
        g.Rows(0).Cells("НомерЛиста").Value = "7"
        f.ToolStripMenuItem27.PerformClick()
        Assert.True(g.Rows(0).Cells("CHECK").Value)
        Assert.False(g.Rows(2).Cells(4).ReadOnly)
        Assert.Equal(Drawing.Color.Yellow, g.Rows(0).Cells("НомерЛиста").Style.BackColor)
        Assert.Equal(Drawing.Color.White, g.Rows(2).Cells("НомерЛиста").Style.BackColor)
        f.ToolStripMenuItem28.PerformClick()
        Assert.False(g.Rows(0).Cells("CHECK").Value)
        Assert.Equal("", g.Rows(0).Cells("Принтер").Value)
        f.Close()
    End Sub

    ' Two chosen sheets of two drawings print to two PDFs (the second without signatures, in
    ' monochrome) and merge into !Сборка.pdf; the unticked sheet is not printed.
    <Fact>
    Public Sub PrintTwoSheetsAndMerge()
        Dim dir = Path.Combine(Path.GetTempPath(), "f40" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        For Each n In {"A", "B", "C"}
            File.WriteAllLines(Path.Combine(dir, n & ".dwg"), {"ZENTATIX-CAD 1", "ENT" & vbTab & "P" & vbTab & "AcDbText" & vbTab & "TextString=Лист " & n, "ENT" & vbTab & "P" & vbTab & "AcDbRasterImage" & vbTab & "Layer=Слой_Подписи" & vbTab & "ImageFile=Иванов.jpg"})
        Next
        ZENTATIX.My.MyProject.Forms.Form10.put = dir & "\"
        Dim f = Open({"Лист1|Чертеж|План|1|1|-|Ш|Т|1|П|A.dwg|", "Лист1|Чертеж|План|2|2|-|Ш|Т|1|П|B.dwg|", "Лист1|Чертеж|План|3|3|-|Ш|Т|1|П|C.dwg|"})
        Dim g = f.DataGridView1
        f.ToolStripMenuItem100.PerformClick()
        g.Rows(2).Cells("CHECK").Value = False
        For r = 0 To 2 : g.Rows(r).Cells("Принтер").Value = "DWG To PDF" : Next
        g.Rows(1).Cells("Подпись").Value = "Без подписей"
        g.Rows(1).Cells("Монохром").Value = "monochrome"
        Dim t = AnswerYes()
        f.ToolStripButton7.PerformClick()
        t.Stop()
        f.Close()
        Dim pdf = Path.Combine(dir, "PDF")
        Assert.Equal({"!Сборка.pdf", "A - Лист1.pdf", "B - Лист1.pdf"}, Directory.GetFiles(pdf).Select(Function(p) Path.GetFileName(p)).OrderBy(Function(p) p, StringComparer.Ordinal).ToArray())
        Dim a As New PdfReader(Path.Combine(pdf, "A - Лист1.pdf")), b As New PdfReader(Path.Combine(pdf, "B - Лист1.pdf"))
        Assert.Equal("Лист A;Иванов.jpg", a.Info("Keywords"))
        Assert.Equal("Лист B", b.Info("Keywords"))
        Assert.Equal("monochrome.ctb", b.Info("Subject"))
        Assert.Equal(2, New PdfReader(Path.Combine(pdf, "!Сборка.pdf")).NumberOfPages)
    End Sub

    ' One sheet printed: its PDF only, no merge is offered.
    <Fact>
    Public Sub OneSheetIsNotMerged()
        Dim dir = Path.Combine(Path.GetTempPath(), "f40" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        File.WriteAllLines(Path.Combine(dir, "A.dwg"), {"ZENTATIX-CAD 1"})
        ZENTATIX.My.MyProject.Forms.Form10.put = dir & "\"
        PrintOneSheet()
        Assert.Equal(2, answered.Count)
        Assert.Equal({"A - Лист1.pdf"}, Directory.GetFiles(Path.Combine(dir, "PDF")).Select(Function(p) Path.GetFileName(p)).ToArray())
    End Sub

    ' Printing with nothing ticked stops at "Выберите файлы для печати!" and writes nothing.
    <Fact>
    Public Sub PrintNothingTickedWritesNothing()
        Dim f = Open(Three)
        answered.Clear()
        Dim t = AnswerYes()
        f.ToolStripButton7.PerformClick()
        t.Stop()
        f.Close()
        Assert.Equal({"Сообщение"}, answered.ToArray())
    End Sub

    ' A ticked sheet whose drawing is missing: the error is shown, not that the files are ready.
    <Fact>
    Public Sub MissingDrawingIsReported()
        ZENTATIX.My.MyProject.Forms.Form10.put = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "f40" & Guid.NewGuid().ToString("N"))).FullName & "\"
        PrintOneSheet()
        Assert.Equal({"Сообщение", "Ошибка"}, answered.ToArray())
    End Sub

    ' Prints the one sheet of A.dwg (in Form10.put) to PDF, answering Yes to each message; answered holds their titles.
    Private Shared Sub PrintOneSheet()
        Dim f = Open({"Лист1|Чертеж|План|1|1|-|Ш|Т|1|П|A.dwg|"})
        f.ToolStripMenuItem27.PerformClick()
        f.DataGridView1.Rows(0).Cells("Принтер").Value = "DWG To PDF"
        answered.Clear()
        Dim t = AnswerYes()
        f.ToolStripButton7.PerformClick()
        t.Stop()
        f.Close()
    End Sub

    Private Shared answered As New List(Of String)

    ' Answers Yes to each message box as it comes up (the timer ticks inside its modal loop).
    Private Shared Function AnswerYes() As Timer
        Dim t As New Timer() With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each m As Form In Application.OpenForms
                                   If m.GetType().Name.Contains("MessageBox") Then answered.Add(m.Text) : m.DialogResult = DialogResult.Yes : Exit For
                               Next
                           End Sub
        t.Start()
        Return t
    End Function
End Class
