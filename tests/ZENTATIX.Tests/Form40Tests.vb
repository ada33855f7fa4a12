Public Class Form40Tests

    ' Three sheets: two drawings of one DWG (the second to be updated) and one document.
    Private Shared Function Open() As ZENTATIX.Form40
        Dim f = ZENTATIX.My.MyProject.Forms.Form40
        Dim rows = {"Лист1|Чертеж|План|1|1|-|Ш|Т|1|П|A.dwg|", "Лист2|Чертеж|Профиль|2|2|-|Ш|Т|1|П|A.dwg|Обновить", "Лист3|Документ|ПЗ|3|3|-|Ш|Т|1|П|B.dwg|"}
        For i = 0 To 2
            Dim v = rows(i).Split("|"c)
            For c = 0 To 9 : f.massiv(i, c) = v(c) : Next
            f.massiv(i, 11) = v(10) : f.massiv(i, 12) = v(11)
        Next
        f.kolvo = 3
        f.Show()
        Return f
    End Function

    <Fact>
    Public Sub LoadListsTheSheets()
        Dim f = Open()
        Assert.Equal(3, f.DataGridView1.RowCount)
        Assert.Equal("Профиль", f.DataGridView1.Rows(1).Cells("НазваниеЛиста").Value)
        Assert.Equal("Документ", f.DataGridView1.Rows(2).Cells("Вид").Tag)
        f.Close()
    End Sub

    ' Only drawings: the two drawings are ticked and unlocked, the document is greyed; the sheet
    ' to update is red; then select all marks an edited sheet number yellow.
    <Fact>
    Public Sub SelectDrawingsThenAll()
        Dim f = Open()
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
    ' Print the two drawings of A.dwg to PDF, answering Yes to every question.
    <Fact>
    Public Sub PrintTwoSheetsAndMerge()
        Dim f = Open()
        Dim g = f.DataGridView1
        f.ToolStripMenuItem100.PerformClick()
        g.Rows(0).Cells("Принтер").Value = "DWG To PDF"
        g.Rows(1).Cells("Принтер").Value = "DWG To PDF"
        Dim asked = AnswerYes()
        f.ToolStripButton7.PerformClick()
        asked.Stop()
        Console.WriteLine(String.Join(";", answered))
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
