Imports System.IO

Public Class ЭкспрессTests
    ' Кабель_основная on a new drawing with one cable line laid by three picks, then the panel from its button.
    Private Shared Function Панель(линия As String) As ZENTATIX.Экспресс_панель
        Dim dir = Path.Combine(Path.GetTempPath(), "ep" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Environment.SetEnvironmentVariable("ZENTATIX_CAD_DRAWING", Path.Combine(dir, "Трасса.dwg"))
        File.WriteAllText(Path.Combine(dir, "picks.txt"), "0,0" & vbLf & "100,0" & vbLf & "100,50" & vbLf)
        Environment.SetEnvironmentVariable("ZENTATIX_CAD_PICKS", Path.Combine(dir, "picks.txt"))
        Dim p = ZENTATIX.My.MyProject.Forms.Первоначальная
        p.MOZHNO10 = 1
        If Not p.Visible Then p.Show()
        p.Button7.PerformClick()
        Dim k = ZENTATIX.My.MyProject.Forms.Кабель_основная
        While k.BackgroundWorker2.IsBusy : Application.DoEvents() : End While
        k.TextBox1.Text = линия
        k.TextBox3.Text = "1"
        k.ComboBox12.SelectedIndex = 0
        k.ToolStripButton4.PerformClick()
        k.ToolStripButton10.PerformClick()
        Return ZENTATIX.My.MyProject.Forms.Экспресс_панель
    End Function

    ' Job 1: the chooser lists the drawing's lines; a chosen cable line becomes Namelinii.
    <Fact>
    Public Sub ВыборЛинии()
        Dim f = Панель("КЛ-5")
        Assert.True(f.Visible)
        f.ToolStripSplitButton2.ShowDropDown()
        Dim it = f.ToolStripSplitButton2.DropDownItems.Cast(Of ToolStripItem).Single(Function(i) i.Text = "КЛ-5")
        f.ToolStripSplitButton2.DropDown.Items(f.ToolStripSplitButton2.DropDownItems.IndexOf(it)).PerformClick()
        Assert.Equal("КЛ-5", f.Namelinii)
        Assert.Equal("", f.NameliniiV)
        Assert.Equal(1, f.linii)
        Assert.Equal("КЛ-5", f.ToolStripSplitButton2.Text)
        f.Close()
    End Sub
End Class
