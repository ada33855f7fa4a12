Public Class ВыборТрубыTests
    ' A changed input or coefficient of the HDD pipe clears its earlier results.
    <Fact>
    Public Sub ChangedInputClearsResults()
        Dim f = ZENTATIX.My.MyProject.Forms.Выбор_трубы
        f.Show()
        f.TextBox100G.Text = "110" : f.TextBox1600G.Text = "1"
        f.TextBox1G.Text = "12"
        Assert.Equal("", f.TextBox100G.Text & f.TextBox1600G.Text)
        f.TextBox100G.Text = "110"
        f.ComboBox7G.SelectedIndex = 2
        Assert.Equal("0,5", f.TextBox6G.Text)
        Assert.Equal("", f.TextBox100G.Text)
        f.Hide()
    End Sub
End Class
