' Exercises Form2's cable page: laying out a line's sections, opening a section's make-up and
' applying edits back, painting the grids, and a make-up row's cable card. Открыть gives each fact
' the shared Form2 on a new drawing path, adds test rows to Form1's dataset once per run, waits
' for BackgroundWorker1 and clears the sections grid. Cell clicks are raised through the protected
' DataGridView.OnCellClick obtained by reflection.
Imports System.IO

Public Class Form2КабельTests
    ''' <summary>
    ''' Set once the test rows are added, so later calls do not add them again.
    ''' </summary>
    Private Shared added As Boolean
    ''' <summary>
    ''' Protected OnCellClick; invoking it with a DataGridViewCellEventArgs raises CellClick as a
    ''' real click would.
    ''' </summary>
    Private Shared ReadOnly Click As Reflection.MethodInfo = GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)

    ' Form2 on an empty drawing, with a laying variant, a cable and a catalogue item in Form1's dataset.
    Private Shared Function Открыть() As ZENTATIX.Form2
        ' A random .dwg path each call, so the form opens on a drawing not used before.
        Environment.SetEnvironmentVariable("ZENTATIX_CAD_DRAWING", Path.Combine(Path.GetTempPath(), Path.GetRandomFileName()) & ".dwg")
        Dim ds = ZENTATIX.My.MyProject.Forms.Form1.Database1DataSet1
        If Not added Then
            Dim t = ds.Траншея.NewRow() : t(1) = "ТР-1" : t(2) = "Открытая траншея" : ds.Траншея.Rows.Add(t)
            ' Fields 1 to 43 are first set to empty strings, so only those assigned below carry
            ' values.
            Dim k = ds.Кабель.NewRow() : For j = 1 To 43 : k(j) = "" : Next
            k(1) = "АВБбШв 4х120" : k(2) = "Кабель силовой" : k(3) = "12" : k(4) = "Завод" : k(5) = "1,5" : ds.Кабель.Rows.Add(k)
            Dim c = ds.Каталог_для_КЛ.NewRow() : For j = 1 To 16 : c(j) = "" : Next
            ' Fields 2, 12 and 16 come back in the make-up as the Песок row's tooltip and its
            ' columns 12 and 14.
            c(1) = "Песок" : c(2) = "Песок строительный" : c(9) = "Карьер" : c(12) = "П-1" : c(16) = "16" : ds.Каталог_для_КЛ.Rows.Add(c)
            added = True
        End If
        Dim f = ZENTATIX.My.MyProject.Forms.Form2
        f.Show()
        ' Waits up to 200 × 50 ms = 10 s for BackgroundWorker1, pumping messages so its completion
        ' can run on the UI thread.
        For k = 1 To 200
            Application.DoEvents()
            If Not f.BackgroundWorker1.IsBusy Then Exit For
            Threading.Thread.Sleep(50)
        Next
        ' Cleared after loading, so each fact starts with no sections.
        f.DataGridView10K.Rows.Clear()
        Return f
    End Function

    ' ДОБАВИТЬ lays out a line's sections with the variants of Траншея; a section's make-up opens with its
    ' catalogue data, and ПРИМЕНИТЬ writes the edited make-up back to the section.
    <Fact>
    Public Sub SectionMakeUpIsAppliedBack()
        Dim f = Открыть()
        f.ToolStripButton53.PerformClick()
        Assert.Equal({"Линия №1", "Прокладка в траншее", "Пересечение коммуникаций", "Пересечение дороги", "Пересечение в футляре", "Закрытый переход"}, f.DataGridView10K.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(1).Value))
        Assert.Equal({"ТР-1"}, CType(f.DataGridView10K(2, 1), DataGridViewComboBoxCell).Items.Cast(Of Object))
        f.DataGridView10K(2, 1).Value = "ТР-1"
        ' Items are separated by ^ and an item's fields by *; the sand is given in м3.
        f.DataGridView10K(5, 1).Value = "АВБбШв 4х120 Завод*1*1*100*м*1*Кабель*0*Кабель^Песок Карьер*0*0,2*100*м3*1*Подсыпка*0*Материал"
        ' A click on column 3 opens the make-up editor: SplitContainer14's second panel shows and
        ' SplitContainer15's stays collapsed.
        Click.Invoke(f.DataGridView10K, {New DataGridViewCellEventArgs(3, 1)})
        Assert.False(f.SplitContainer14.Panel2Collapsed)
        Assert.True(f.SplitContainer15.Panel2Collapsed)
        Dim g = f.DataGridView30
        Assert.Equal({"1", "АВБбШв 4х120 Завод", "Кабель силовой", "12", "1,5"}, {g(0, 0).Value, g(1, 0).Value, g(1, 0).ToolTipText, g(12, 0).Value, g(14, 0).Value})
        Assert.Equal({"2", "м³", "Песок строительный", "П-1", "16"}, {g(0, 1).Value, g(5, 1).Value, g(1, 1).ToolTipText, g(12, 1).Value, g(14, 1).Value})
        g(4, 0).Value = "120"
        f.ToolStripButton52.PerformClick()
        ' ПРИМЕНИТЬ writes each item back with a trailing *, the new length 120 and the unit as
        ' м³, then collapses the editor.
        Assert.Equal("АВБбШв 4х120 Завод*1*1*120*м*1*Кабель*0*Кабель*^Песок Карьер*0*0,2*100*м³*1*Подсыпка*0*Материал*", f.DataGridView10K(5, 1).Value)
        Assert.True(f.SplitContainer14.Panel2Collapsed)
        f.Hide()
    End Sub

    ' J6: on the shown cable page, the sections' image cells the code leaves DBNull paint empty, and so does the make-up.
    <Fact>
    Public Sub CablePagePaints()
        Dim f = Открыть()
        ' The cable page is selected so both grids are laid out as shown before they are painted.
        f.TabControl1.SelectedTab = f.TabPage5 : f.TabControl9.SelectedTab = f.TabPage32
        f.ToolStripButton53.PerformClick()
        Assert.Same(DBNull.Value, f.DataGridView10K(3, 0).Value)
        f.DataGridView10K(2, 1).Value = "ТР-1" : f.DataGridView10K(5, 1).Value = "Песок Карьер*0*0,2*100*м3*1*Подсыпка*0*Материал"
        Click.Invoke(f.DataGridView10K, {New DataGridViewCellEventArgs(3, 1)})
        For Each g In {f.DataGridView10K, f.DataGridView30}
            ' DrawToBitmap runs the grids' paint code; the fact passes if painting throws nothing.
            Using b As New Drawing.Bitmap(g.Width, g.Height) : g.DrawToBitmap(b, New Drawing.Rectangle(0, 0, g.Width, g.Height)) : End Using
        Next
        f.Hide()
    End Sub

    ' The card column of a cable in the make-up shows the cable's card from Кабель.
    <Fact>
    Public Sub CableCardOfMakeUpRow()
        Dim f = Открыть()
        f.DataGridView30.Rows.Clear() : f.DataGridView30.Rows.Add()
        ' Column 13 set to Кабель marks the row as a cable, so a click on its card column, 10,
        ' looks it up in Кабель.
        f.DataGridView30(1, 0).Value = "АВБбШв 4х120 Завод" : f.DataGridView30(13, 0).Value = "Кабель"
        Click.Invoke(f.DataGridView30, {New DataGridViewCellEventArgs(10, 0)})
        Dim k = ZENTATIX.My.MyProject.Forms.Кабель_информация
        Assert.True(k.Visible)
        ' The card's first row pairs the caption with the brand, without the maker.
        Assert.Equal({"Марка кабеля", "АВБбШв 4х120"}, {k.DataGridView1(0, 0).Value, k.DataGridView1(1, 0).Value})
        Assert.Equal("Информация", k.Text)
        k.Dispose() : f.Hide()
    End Sub
End Class
