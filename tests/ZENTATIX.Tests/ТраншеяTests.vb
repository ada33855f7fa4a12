Imports System.Data.SQLite
Imports ZENTATIX

Public Class ТраншеяTests

    Private Shared Function Старт() As Первоначальная
        Dim f = ZENTATIX.My.MyProject.Forms.Первоначальная
        If Not f.Visible Then f.MOZHNO10 = 1 : f.Show()
        Return f
    End Function
    ' Редактор_траншеи shown, from the program's start.
    Private Shared Function ОткрытьРедактор() As Редактор_траншеи
        Старт()
        Dim r = ZENTATIX.My.MyProject.Forms.Редактор_траншеи
        r.Show()
        Return r
    End Function

    ' Answers the next modal window (a form for which w is true) with a while the caller waits in it.
    Private Shared Sub Ответить(w As Func(Of Form, Boolean), a As Action(Of Form))
        Dim t As New Timer() With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each o As Form In Application.OpenForms
                                   If w(o) Then t.Stop() : a(o) : Exit For
                               Next
                           End Sub
        t.Start()
    End Sub
    ' A click on a button of a tab page that is not on screen (PerformClick needs it selectable).
    Private Shared Sub Клик(b As Button)
        GetType(Button).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(b, {EventArgs.Empty})
    End Sub
    Private Shared Sub Да()
        Ответить(Function(o) o.GetType().Name.Contains("MessageBox"),
                 Sub(o) o.Controls.OfType(Of Button)().First(Function(b) b.DialogResult = DialogResult.Yes OrElse b.Text.Contains("Yes") OrElse b.Text.Contains("Да")).PerformClick())
    End Sub

    ' Job: a new open-trench record, a section with two layers and a pipe, saved, is in DatabaseKVLproekt.db.
    <Fact>
    Public Sub НоваяТраншеяСохраняетсяВБазу()
        Dim f = Старт()
        Dim r = ZENTATIX.My.MyProject.Forms.Редактор_траншеи
        r.Show()
        Assert.Contains("Траншея типовая", r.ComboBox1.Items.Cast(Of Object).ToList())
        Ответить(Function(o) TypeOf o Is Кабель_название, Sub(o)
                                                           CType(o, Кабель_название).TextBox1.Text = "Т-тест"
                                                           CType(o, Кабель_название).Button1.PerformClick()
                                                       End Sub)
        Клик(r.Button1)
        Assert.Equal("Т-тест", r.ComboBox1.Text)
        Клик(r.Button5)
        r.TextBox1.Text = "1" : r.TextBox2.Text = "1" : r.TextBox3.Text = "1"
        For Each l In {"Песок мелкий", "Грунт местный"}
            r.ComboBox5.SelectedItem = l : r.TextBox5.Text = "0,3" : Клик(r.Button8)
        Next
        r.ComboBox11.SelectedItem = "Труба ПНД 110" : r.TextBox14.Text = "2" : Клик(r.Button14)
        Assert.Equal(3, r.DataGridView1.RowCount)
        Да()
        Клик(r.Button2)
        r.Hide()
        ZENTATIX.My.MyProject.Forms.Первоначальная_База.DataGridView8.DataSource = f.dsТраншея.Tables(0).DefaultView
        Using cn As New SQLiteConnection(f.SQLite_DBKL)
            cn.Open()
            Dim s = CStr(New SQLiteCommand("SELECT Поле3 FROM Траншея WHERE Поле1='Т-тест'", cn).ExecuteScalar())
            Assert.Contains("Песок мелкий*", s) : Assert.Contains("Грунт местный*", s) : Assert.Contains("*Труба", s)
        End Using
    End Sub

    ' Remainder of a 1 m × 1 m section after 0,3 m² of layer and two 110 mm pipes.
    <Fact>
    Public Sub ОстатокПлощади()
        Dim r = ОткрытьРедактор()
        r.ComboBox1.SelectedItem = "Траншея типовая"
        r.ComboBox8.SelectedItem = "Грунт местный" : r.TextBox1.Text = "1,0"
        r.ComboBox5.SelectedItem = "Песок мелкий" : r.TextBox5.Text = "0,3" : Клик(r.Button8)
        r.ComboBox11.SelectedItem = "Труба ПНД 110" : r.TextBox14.Text = "2" : Клик(r.Button14)
        Dim o = r.DataGridView1.Rows.Cast(Of DataGridViewRow).First(Function(x) x.Cells(1).ToolTipText = "Остаток")
        Assert.Equal(Format(0.8 - 0.3 - 2 * Math.PI * 0.11 ^ 2 / 4, "0.000"), o.Cells(2).Value)
        r.Hide()
    End Sub

    ' Job: a cable from the catalogue into the specification gets the next number and its quantity.
    <Fact>
    Public Sub КабельВСпецификацию()
        Старт()
        Dim s = ZENTATIX.My.MyProject.Forms.Кабель_спецификация
        s.ToolStripButton1.PerformClick()
        Dim d = ZENTATIX.My.MyProject.Forms.Добавить_КЛ
        d.ComboBox1.SelectedItem = "!Кабельная продукция"
        d.ComboBox3.Text = "АПвБбШв 4х240-1"
        Assert.Equal("м", d.ComboBox6.Text)
        d.TextBox5.Text = "125,5"
        d.Button1.PerformClick()
        Assert.Equal("1", s.DataGridView3.Item(0, 0).Value)
        Assert.Equal("125,5", s.DataGridView3.Item(4, 0).Value)
        Assert.Equal("Кабель", s.DataGridView3.Item(13, 0).Value)
    End Sub

    ' A layer of area goes to the trench spec as м² in column 2; the group list narrows the items.
    <Fact>
    Public Sub СлойПлощадьюВСпецификациюТраншеи()
        Dim r = ОткрытьРедактор()
        r.ComboBox1.SelectedItem = "Траншея типовая"
        r.ToolStripButton3.PerformClick()
        Dim d = ZENTATIX.My.MyProject.Forms.Добавить_КЛ
        d.ComboBox1.SelectedItem = "Слой"
        Assert.Equal(2, d.ComboBox3.Items.Count)
        d.ComboBox3.Text = "Песок мелкий"
        d.TextBox5.Text = "0,2"
        d.Button1.PerformClick()
        Dim n = r.DataGridView1.RowCount - 1
        Assert.Equal("0,2", r.DataGridView1.Item(2, n).Value)
        Assert.Equal("м²", r.DataGridView1.Item(4, n).Value)
        r.Hide()
    End Sub
    ' "ДОБАВИТЬ" of the joint section sends the item to its spec grid (Varint 4) and the editor is enabled again.
    <Fact>
    Public Sub ПозицияВСпецификациюМуфты()
        Dim r = ОткрытьРедактор()
        Dim n = r.DataGridView2U.RowCount
        r.ToolStripButton20.PerformClick()
        Dim d = ZENTATIX.My.MyProject.Forms.Добавить_КЛ
        Assert.Equal(4, d.Varint)
        d.ComboBox1.SelectedItem = "Плита"
        d.ComboBox3.Text = "Плита ПЗК"
        d.TextBox5.Text = "2"
        d.Button1.PerformClick()
        Assert.Equal(n + 1, r.DataGridView2U.RowCount)
        Assert.Equal("Плита ПЗК", r.DataGridView2U.Item(1, n).Value)
        Assert.True(r.Enabled)
        r.Hide()
    End Sub
    ' A joint record (params and cable spec as Button2U writes them) is read back into the joint tab.
    <Fact>
    Public Sub МуфтаЧитается()
        Старт()
        Dim t = ZENTATIX.My.MyProject.Forms.Первоначальная.dsТраншея.Tables(0)
        Dim row = t.Rows.Add(99, "М-тест", "Муфта", "АПвБбШв 4х240-1*1*2*м*x*0*Кабель*q", "", "1^2^3^1^4^5^6^7^8", "", "", "", "2", "", "", "", "", "")
        Dim r = ZENTATIX.My.MyProject.Forms.Редактор_траншеи
        r.Show()
        r.ToolStripComboBox2.SelectedIndex = -1 : r.ToolStripComboBox2.SelectedItem = "!Все"
        r.ComboBox1U.SelectedItem = "М-тест"
        Assert.Equal("М-тест", r.TextBox30U.Text)
        Assert.Equal("1", r.TextBox20U.Text) : Assert.True(r.CheckBox1U.Checked) : Assert.Equal("8", r.TextBox27U.Text)
        Assert.Equal("АПвБбШв 4х240-1", r.DataGridView2U.Item(1, 0).Value)
        Assert.Equal(True, r.DataGridView2U.Item(2, 0).Value) : Assert.Equal(False, r.DataGridView2U.Item(7, 0).Value)
        Assert.Equal("q", r.DataGridView2U.Item(10, 0).Value)
        r.Hide() : row.Delete()
    End Sub
    ' A picture file for the record (png, w pixels wide), answered in the file dialog that the tab's Button11 opens.
    Private Shared Sub Картинка(r As Редактор_траншеи, b As Button, Optional png As String = Nothing, Optional w As Integer = 4)
        If png Is Nothing Then png = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName() & ".png")
        Using bmp As New Drawing.Bitmap(w, w) : bmp.Save(png, Drawing.Imaging.ImageFormat.Png) : End Using
        Dim bf = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Ответить(Function(o) o.GetType().Name = "DialogForm", Sub(o)
                                                                Dim d = o.GetType().GetField("owner", bf).GetValue(o)
                                                                CType(GetType(FileDialog).GetField("fileNameComboBox", bf).GetValue(d), Control).Text = png
                                                                CType(GetType(FileDialog).GetField("openSaveButton", bf).GetValue(d), Button).PerformClick()
                                                            End Sub)
        Клик(b)
    End Sub
    ' The name dialog (Кабель_название) of the next "add" or "save as" answered with n.
    Private Shared Sub Назвать(n As String)
        Ответить(Function(o) TypeOf o Is Кабель_название, Sub(o)
                                                           CType(o, Кабель_название).TextBox1.Text = n
                                                           CType(o, Кабель_название).Button1.PerformClick()
                                                       End Sub)
    End Sub
    Private Shared Function Имя(r As Редактор_траншеи, nm As String) As Control
        Return r.Controls.Find(nm, True).First()
    End Function
    Private Shared Function Поле(nm As String, вид As String, n As Integer) As Object
        Using cn As New SQLiteConnection(ZENTATIX.My.MyProject.Forms.Первоначальная.SQLite_DBKL)
            cn.Open()
            Dim c As New SQLiteCommand("SELECT Поле" & n & " FROM Траншея WHERE Поле1=@n AND Поле2=@v", cn)
            c.Parameters.AddWithValue("@n", nm) : c.Parameters.AddWithValue("@v", вид)
            Return c.ExecuteScalar()
        End Using
    End Function

    ' Job: an open trench with a layer, two pipes and a picture, saved, comes back with all of them.
    <Fact>
    Public Sub ТраншеяСТрубамиИКартинкойПереоткрывается()
        Dim r = ОткрытьРедактор()
        Dim nm = "Т-" & IO.Path.GetRandomFileName()
        Назвать(nm) : Клик(r.Button1)
        r.TextBox1.Text = "1" : r.TextBox2.Text = "1" : r.TextBox3.Text = "1"
        r.ComboBox5.SelectedItem = "Песок мелкий" : r.TextBox5.Text = "0,3" : Клик(r.Button8)
        For k = 1 To 2
            r.ComboBox11.SelectedItem = "Труба ПНД 110" : r.TextBox14.Text = "1" : Клик(r.Button14)
        Next
        Картинка(r, r.Button11)
        Assert.NotNull(r.PictureBox1.Image)
        Да() : Клик(r.Button2)
        r.ComboBox1.SelectedItem = "Траншея типовая" : r.ComboBox1.SelectedItem = nm
        Dim g = r.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(x) x.Cells(8).Value).ToList()
        Assert.Equal({"Слой", "Труба", "Труба"}, g)
        Assert.NotNull(r.PictureBox1.Image)
        Assert.EndsWith(".png", CStr(Поле(nm, "Открытая траншея", 4)))
        r.Hide()
    End Sub

    ' Job: an open trench and a joint pit given pictures of one file name from two folders each reopen with their own.
    <Fact>
    Public Sub КартинкиОдногоИмениПереоткрываютсяСвоими()
        Dim r = ОткрытьРедактор()
        Dim nm = "К-" & IO.Path.GetRandomFileName(), pic = nm & ".png"
        Dim d1 = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), nm & "1")).FullName
        Dim d2 = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), nm & "2")).FullName
        Назвать(nm) : Клик(r.Button1)
        Картинка(r, r.Button11, IO.Path.Combine(d1, pic), 4)
        Да() : Клик(r.Button2)
        r.ComboBox1U.SelectedIndex = -1 : Назвать(nm) : Клик(r.Button1U)
        Картинка(r, r.Button11U, IO.Path.Combine(d2, pic), 6)
        Да() : Клик(r.Button2U)
        Assert.Equal(pic, Поле(nm, "Открытая траншея", 4)) : Assert.Equal("1" & pic, Поле(nm, "Муфта", 4))
        Assert.True(IO.File.Exists(r.put & "1" & pic))
        r.ComboBox1.SelectedItem = "Траншея типовая" : r.ComboBox1.SelectedItem = nm
        r.ComboBox1U.SelectedIndex = -1 : r.ComboBox1U.SelectedItem = nm
        Assert.Equal(4, r.PictureBox1.Image.Width) : Assert.Equal(6, r.PictureBox1U.Image.Width)
        r.Hide()
    End Sub
    ' Job: «Сохранить как» with a newly chosen picture leaves the editor usable; the new record reopens with the picture.
    <Fact>
    Public Sub СохранитьКакСНовойКартинкой()
        Dim r = ОткрытьРедактор()
        Dim nm = "Т-" & IO.Path.GetRandomFileName()
        r.ComboBox1.SelectedItem = "Траншея типовая"
        Картинка(r, r.Button11, Nothing, 5)
        Назвать(nm) : Да() : Клик(r.Button3)
        Assert.True(r.Enabled)
        Assert.True(IO.File.Exists(r.put & CStr(Поле(nm, "Открытая траншея", 4))))
        r.ComboBox1.SelectedItem = "Траншея типовая" : r.ComboBox1.SelectedItem = nm
        Assert.Equal(5, r.PictureBox1.Image.Width)
        r.Hide()
    End Sub

    ' The road crossing (D) and the joint pit (U): added, given rows and a picture, saved, reopened, saved as, deleted.
    <Theory>
    <InlineData("D", "Дорога", "DataGridView1D")>
    <InlineData("U", "Муфта", "DataGridView2U")>
    <InlineData("G", "Закрытый переход", "DataGridView2G")>
    Public Sub ВидСохраняетсяИПереоткрывается(x As String, вид As String, сетка As String)
        Dim r = ОткрытьРедактор()
        Dim nm = x & "-" & IO.Path.GetRandomFileName(), nm2 = nm & "-2"
        Dim c1 = CType(Имя(r, "ComboBox1" & x), ComboBox), g = CType(Имя(r, сетка), DataGridView)
        c1.SelectedIndex = -1 : Назвать(nm) : Клик(Имя(r, "Button1" & x))
        Assert.Equal(nm, c1.Text)
        If x = "D" Then
            r.TextBox1D.Text = "1" : r.TextBox2D.Text = "1" : r.TextBox3D.Text = "1"
            r.ComboBox5D.SelectedItem = "Песок мелкий" : r.TextBox5D.Text = "0,3" : Клик(r.Button8D)
            r.ComboBox9D.SelectedItem = "Труба ПНД 110" : r.TextBox11D.Text = "2" : Клик(r.Button15D)
        Else
            For Each p In {"Плита|Плита ПЗК", "!Кабельная продукция|АПвБбШв 4х240-1"}
                Call If(x = "U", r.ToolStripButton20, r.ToolStripButton16).PerformClick()
                Dim d = ZENTATIX.My.MyProject.Forms.Добавить_КЛ
                d.ComboBox1.SelectedItem = p.Split("|")(0) : d.ComboBox3.Text = p.Split("|")(1) : d.TextBox5.Text = "1" : d.Button1.PerformClick()
            Next
        End If
        Assert.Equal(2, g.RowCount)
        Картинка(r, Имя(r, "Button11" & x))
        Да() : Клик(Имя(r, "Button2" & x))
        c1.SelectedIndex = -1 : c1.SelectedItem = nm
        Assert.Equal(2, g.RowCount)
        Assert.NotNull(CType(Имя(r, "PictureBox1" & x), PictureBox).Image)
        Assert.EndsWith(".png", CStr(Поле(nm, вид, 4)))
        Назвать(nm2) : Да() : Клик(Имя(r, "Button3" & x))
        Assert.Equal(nm2, c1.Text)
        Assert.Equal(Поле(nm, вид, 3), Поле(nm2, вид, 3))
        Да() : Клик(Имя(r, "Button4" & x))
        Assert.Null(Поле(nm2, вид, 1))
        Assert.False(c1.Items.Contains(nm2))
        r.Hide()
    End Sub
    ' Job: a joint pit (U) or metal record (M) saved with a picture, then a new one saved without: the new one names no picture, the first reopened and saved keeps its own.
    <Theory>
    <InlineData("U", "Муфта", "Button1U", "Button2U")>
    <InlineData("M", "Металлоконструкции", "Button26", "Button29")>
    Public Sub КартинкаЗаписиНеПереходитКДругой(x As String, вид As String, новая As String, сохранить As String)
        Dim r = ОткрытьРедактор()
        Dim nm = x & "-" & IO.Path.GetRandomFileName(), nm2 = nm & "-2"
        Dim c1 = CType(Имя(r, "ComboBox1" & x), ComboBox)
        c1.SelectedIndex = -1 : Назвать(nm) : Клик(Имя(r, новая))
        Картинка(r, Имя(r, "Button11" & x))
        Да() : Клик(Имя(r, сохранить))
        Dim pic = CStr(Поле(nm, вид, 4))
        Assert.EndsWith(".png", pic)
        Назвать(nm2) : Клик(Имя(r, новая))
        Да() : Клик(Имя(r, сохранить))
        Assert.Equal("", Поле(nm2, вид, 4))
        c1.SelectedItem = nm
        Да() : Клик(Имя(r, сохранить))
        Assert.Equal(pic, Поле(nm, вид, 4))
        r.Hide()
    End Sub
    ' Job: a metal record made (Button26) takes a slab with N 3, is saved, reopens with N 3, is saved as (Button28) and deleted.
    <Fact>
    Public Sub МеталлСохраняетсяИУдаляется()
        Dim r = ОткрытьРедактор()
        Dim nm = "M-" & IO.Path.GetRandomFileName(), nm2 = nm & "-2"
        r.ComboBox1M.SelectedIndex = -1 : Назвать(nm) : Клик(r.Button26)
        Assert.Equal(nm, r.ComboBox1M.Text)
        r.ToolStripButton18.PerformClick()
        Dim d = ZENTATIX.My.MyProject.Forms.Добавить_КЛ
        d.ComboBox1.SelectedItem = "Плита" : d.ComboBox3.Text = "Плита ПЗК" : d.TextBox5.Text = "3" : d.Button1.PerformClick()
        Да() : Клик(r.Button29)
        r.ComboBox1M.SelectedIndex = -1 : r.ComboBox1M.SelectedItem = nm
        Assert.Equal("3", r.DataGridView2M.Item(3, 0).Value)
        Assert.StartsWith("Плита ПЗК*1*3*", CStr(Поле(nm, "Металлоконструкции", 3)))
        Назвать(nm2) : Да() : Клик(r.Button28)
        Assert.Equal(nm2, r.ComboBox1M.Text)
        Assert.Equal(Поле(nm, "Металлоконструкции", 3), Поле(nm2, "Металлоконструкции", 3))
        Да() : Клик(r.Button27)
        Assert.Null(Поле(nm2, "Металлоконструкции", 1))
        r.Hide()
    End Sub

    ' Job: a slab's quantity edited from the keyboard (no click on the cell first) rescales its area.
    <Fact>
    Public Sub КоличествоПлитыСКлавиатуры()
        Dim r = ОткрытьРедактор()
        Назвать("П-" & IO.Path.GetRandomFileName()) : Клик(r.Button1)
        Dim k = ZENTATIX.My.MyProject.Forms.Первоначальная_База.DataGridView6
        Dim i = Enumerable.Range(0, k.RowCount).First(Function(x) CStr(k.Item(3, x).Value) = "Плита")
        k.Item(7, i).Value = "500^300^1000"
        r.ComboBox6.SelectedItem = "Плита ПЗК" : r.TextBox6.Text = "4" : Клик(r.Button9)
        k.Item(7, i).Value = ""
        Dim g = r.DataGridView1, n = g.RowCount - 1
        Assert.Equal(0.6, CDbl(g(2, n).Value), 6)
        g.CurrentCell = g(3, n) : g.BeginEdit(True)
        g.EditingControl.Text = "6" : g.EndEdit()
        Assert.Equal(0.9, CDbl(g(2, n).Value), 6)
        r.Hide()
    End Sub
End Class
