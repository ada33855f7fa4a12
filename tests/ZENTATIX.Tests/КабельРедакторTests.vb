Public Class КабельРедакторTests
    Private Shared Function Редактор() As ZENTATIX.Кабель_редактор
        Dim s = ZENTATIX.My.MyProject.Forms.Первоначальная
        s.MOZHNO10 = 1
        s.Show() : s.Hide()
        Dim f = ZENTATIX.My.MyProject.Forms.Кабель_редактор
        f.Show()
        f.DataGridView1.Rows.Clear()
        For Each r In {"1|КЛ1|Кабельная линия|Ц1*0^Ц2*0|В1", "2|КЛ1|Муфта|Ц1*0|В1", "3|КЛ2|Кабельная линия|Ц3*0|В2"}
            Dim a = r.Split("|"c), i = f.DataGridView1.Rows.Add()
            f.DataGridView1.Item(3, i).Value = a(0) : f.DataGridView1.Item(4, i).Value = a(1) : f.DataGridView1.Item(6, i).Value = a(2)
            f.DataGridView1.Item(18, i).Value = a(3) : f.DataGridView1.Item(24, i).Value = a(4)
        Next
        f.ComboBox1.Items.Clear() : f.ComboBox1.Items.AddRange({"!Все", "КЛ1", "КЛ2"})
        f.ComboBox2.Items.Clear() : f.ComboBox2.Items.AddRange({"!Все", "Ц1", "Ц2", "Ц3"})
        Return f
    End Function

    Private Shared Function Видимые(f As ZENTATIX.Кабель_редактор) As String
        Return String.Join(",", From r As DataGridViewRow In f.DataGridView1.Rows Where r.Visible Select CStr(r.Cells(3).Value))
    End Function

    ' The filters leave the rows of the chosen line, circuit, element types and number range.
    <Fact>
    Public Sub FiltersHideOtherRows()
        Dim f = Редактор()
        f.CheckBox2.Checked = True : f.CheckBox3.Checked = True : f.CheckBox4.Checked = True : f.CheckBox5.Checked = True
        f.ComboBox1.SelectedItem = "КЛ1"
        Assert.Equal("1,2", Видимые(f))
        f.ComboBox1.SelectedItem = "!Все" : f.ComboBox2.SelectedItem = "Ц2"
        Assert.Equal("1", Видимые(f))
        f.ComboBox2.SelectedItem = "!Все" : f.CheckBox3.Checked = False
        Assert.Equal("1,3", Видимые(f))
        f.CheckBox3.Checked = True : f.ComboBox3.SelectedIndex = 1 : f.TextBox1.Text = "2" : f.TextBox2.Text = "3"
        Assert.Equal("2,3", Видимые(f))
        f.ComboBox3.SelectedIndex = 0
        Assert.Equal("1,2,3", Видимые(f))
        f.Hide()
    End Sub

    ' A variant counts as specified only when the project gives it a trench specification.
    <Fact>
    Public Sub VariantNeedsASpecification()
        Dim f = Редактор()
        Dim d = ZENTATIX.My.MyProject.Forms.Кабель_редактор1
        Dim k As Integer
        f.MASSIVPAM = "КЛ1^В1*Траншея 1*****В2******^"
        d.GEOMETRIA(0, k)
        Assert.Equal(1, k)
        f.DataGridView1.Item(24, 0).Value = "В2"
        d.GEOMETRIA(0, k)
        Assert.Equal(0, k)
        f.Hide()
    End Sub
End Class
