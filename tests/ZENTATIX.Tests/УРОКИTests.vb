Public Class УРОКИTests

    ' Every lesson button builds its video page; with no network (and no browser engine under Mono)
    ' the window stays up.
    <Fact>
    Public Sub LessonButtonsKeepTheWindowUp()
        Dim f = ZENTATIX.My.MyProject.Forms.УРОКИ
        f.Show()
        For Each b In {f.Button9, f.Button12, f.Button15, f.Button16, f.Button17, f.Button18, f.Button19, f.Button20, f.Button21, f.Button1, f.Button2, f.Button3, f.Button4, f.Button5, f.Button6}
            b.PerformClick()
            Application.DoEvents()
        Next
        Assert.True(f.Visible)
        f.Close()
    End Sub

    ' The window takes the program's theme: 2 is maroon.
    <Fact>
    Public Sub WindowFollowsTheTheme()
        ZENTATIX.My.MyProject.Forms.Первоначальная.STILLEPRPO = 2
        Dim f = ZENTATIX.My.MyProject.Forms.УРОКИ
        f.Show()
        Assert.Equal(Drawing.Color.Maroon, f.BackColor)
        f.Close()
        ZENTATIX.My.MyProject.Forms.Первоначальная.STILLEPRPO = 0
    End Sub
End Class
