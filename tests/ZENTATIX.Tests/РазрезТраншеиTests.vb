Imports ZENTATIX
Imports System.Drawing

Public Class РазрезТраншеиTests

    Private Shared Sub Старт()
        Dim f = ZENTATIX.My.MyProject.Forms.Первоначальная
        If Not f.Visible Then f.MOZHNO10 = 1 : f.Show()
    End Sub
    Private Shared Sub Клик(b As Button)
        GetType(Button).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(b, {EventArgs.Empty})
    End Sub

    ' Job: a pipe from the catalogue is placed in the trench cross-section; the layer hatching is kept in the settings.
    <Fact>
    Public Sub РазрезТраншеи()
        Старт()
        Dim r = ZENTATIX.My.MyProject.Forms.Редактор_траншеи_и_скважины
        r.Show()
        r.ComboBox1.SelectedIndex = 1
        Assert.Equal(2, r.DataGridView1.RowCount)
        r.ComboBox3T.SelectedItem = "Труба ПНД 110" : r.ComboBox4T.SelectedIndex = 0
        r.TextBox1T.Text = "100" : r.TextBox2T.Text = "500"
        Клик(r.Button2)
        Assert.Equal("Труба d=110", r.DataGridView1T.Item(1, 0).Value)
        Assert.Equal("№1", r.DataGridView1T.Item(4, 0).Value)
        Dim n = ZENTATIX.My.MyProject.Forms.Редактор_траншеи_настройки
        n.ComboBox1.Items.Add("Песок мелкий") : n.ComboBox2.Items.AddRange({"!По умолчанию", "0", "1", "2", "3", "4"})
        n.ComboBox1.SelectedIndex = 0 : n.ComboBox2.SelectedIndex = 5
        Клик(n.Button1)
        Assert.Contains("Песок мелкий*5", ZENTATIX.My.Settings.Штриховка)
        r.Hide()
    End Sub

    ' Job: the cross-section lists the catalogue's cables (all voltages and materials) and places one.
    <Fact>
    Public Sub КабельВРазрезТраншеи()
        Старт()
        Dim r = ZENTATIX.My.MyProject.Forms.Редактор_траншеи_и_скважины
        r.Show()
        Assert.Equal("!Все", r.ComboBox2K.Text) : Assert.Equal("!Все", r.ComboBox3K.Text)
        r.ComboBox4K.SelectedItem = "АПвБбШв 4х240-1"
        r.ComboBox5K.SelectedIndex = 1 : r.TextBox1K.Text = "200" : r.TextBox2K.Text = "600"
        Клик(r.Button3)
        Assert.Equal("АПвБбШв 4х240-1", r.DataGridView1K.Item(1, 0).ToolTipText)
        Assert.Equal("№2", r.DataGridView1K.Item(4, 0).Value)
        r.Hide()
    End Sub

    ' A grid step of 0 typed in the step box while rows are marked: the cross-section is still painted, not looped for ever.
    <Fact>
    Public Sub СеткаСШагомНоль()
        Dim r As New ZENTATIX.Редактор_траншеи_и_скважины()
        r.PictureBox1.Dock = DockStyle.None : r.PictureBox1.Size = New Size(1000, 1000)
        r.TextBox1.Text = "1000" : r.TextBox2.Text = "800" : r.TextBox3.Text = "800"
        r.PAR = 1 : r.TextBox1R.Text = "0"
        Dim m = GetType(ZENTATIX.Редактор_траншеи_и_скважины).GetMethod("PictureBox1_Paint", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Using b As New Bitmap(1000, 1000), g = Graphics.FromImage(b)
            Dim t As New Threading.Thread(Sub() m.Invoke(r, {r.PictureBox1, New PaintEventArgs(g, New Rectangle(0, 0, 1000, 1000))})) With {.IsBackground = True}
            t.Start()
            Assert.True(t.Join(20000))
        End Using
        r.Dispose()
    End Sub

    ' A layer left without its height: the cross-section says so in red at its top-left corner, and no more once it
    ' is filled, nor for a sloped trench with no planks asked for.
    <Fact>
    Public Sub НезаполненнаяВысотаСлояПоказана()
        Dim r As New ZENTATIX.Редактор_траншеи_и_скважины()
        r.PictureBox1.Dock = DockStyle.None : r.PictureBox1.Size = New Size(1000, 1000)
        r.TextBox1.Text = "1000" : r.TextBox2.Text = "800" : r.TextBox3.Text = "800"
        r.ComboBox1.SelectedIndex = 0
        Dim m = GetType(ZENTATIX.Редактор_траншеи_и_скважины).GetMethod("PictureBox1_Paint", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim красных = Function()
                          Using b As New Bitmap(1000, 1000), g = Graphics.FromImage(b)
                              g.Clear(Color.White)
                              m.Invoke(r, {r.PictureBox1, New PaintEventArgs(g, New Rectangle(0, 0, 1000, 1000))})
                              Return (From x In Enumerable.Range(0, 200), y In Enumerable.Range(0, 150)
                                      Let c = b.GetPixel(x, y) Where c.R > 200 AndAlso c.G < 100 AndAlso c.B < 100).Count()
                          End Using
                      End Function
        Assert.True(красных() > 20)
        r.DataGridView1.Item(2, 0).Value = "500"
        Assert.Equal(0, красных())
        r.TextBox2.Text = "900"
        Assert.Equal(0, красных())
        r.Dispose()
    End Sub

    ' Mirror of a marked pipe lying in a marked case (column 8): the pipe's copy keeps its offset and lies in the case's copy.
    <Fact>
    Public Sub ЗеркалоТрубыВФутляре()
        Dim r As New ZENTATIX.Редактор_траншеи_и_скважины()
        Dim t = r.DataGridView1T
        t.Rows.Add("1", "Труба d=50", "10", "100", "№1", "", "50", "", "2")
        t.Rows.Add("2", "Футляр d=200", "300", "100", "№2", "", "200", "", "")
        t.Item(1, 0).Tag = 1 : t.Item(1, 1).Tag = 1
        Using New Отвечать()
            Клик(r.Button5)
        End Using
        Assert.Equal({"-300", "10"}, {t.Item(2, 2).Value, t.Item(2, 3).Value})
        Assert.Equal("3", t.Item(8, 3).Value)
        r.Dispose()
    End Sub
End Class
