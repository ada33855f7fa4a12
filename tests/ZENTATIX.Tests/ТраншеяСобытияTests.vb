Imports System.Reflection
Imports ZENTATIX

' Редактор_траншеи's events joined to their twins' bodies, and Корректировка_Муфта's joint button.
Public Class ТраншеяСобытияTests

    Private Shared Function Редактор() As Редактор_траншеи
        Dim f = ZENTATIX.My.MyProject.Forms.Первоначальная
        If Not f.Visible Then f.MOZHNO10 = 1 : f.Show()
        Dim r = ZENTATIX.My.MyProject.Forms.Редактор_траншеи
        r.Show()
        Return r
    End Function
    Private Shared Function Поле(r As Form, имя As String) As Object
        Return r.GetType().GetProperty(имя, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(r)
    End Function
    Private Shared Sub Вызвать(o As Object, метод As String, a As Object)
        Dim t = o.GetType()
        Do Until t.GetMethod(метод, BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.DeclaredOnly) IsNot Nothing : t = t.BaseType : Loop
        t.GetMethod(метод, BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.DeclaredOnly).Invoke(o, {a})
    End Sub
    ' A right click on a cell, then its column's menu opened on the grid (Mono's Show leaves SourceControl unset).
    Private Shared Function Меню(g As DataGridView, кол As Integer, стр As Integer) As ContextMenuStrip
        Вызвать(g, "OnCellMouseDown", New DataGridViewCellMouseEventArgs(кол, стр, 0, 0, New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0)))
        Dim m = g.Columns(кол).ContextMenuStrip
        Вызвать(m, "SetSourceControl", g)
        m.Show(g, New Drawing.Point(0, 0))
        Return m
    End Function

    ' Enter in a field of the other sections clicks the add button of its own row, as TextBox4 does.
    <Theory>
    <InlineData("TextBox4D", "Button7D")> <InlineData("TextBox5D", "Button8D")> <InlineData("TextBox6D", "Button9D")>
    <InlineData("TextBox4G", "Button7G")> <InlineData("TextBox5G", "Button8G")> <InlineData("TextBox11G", "Button15G")>
    <InlineData("TextBox4U", "Button7U")> <InlineData("TextBox5U", "Button8U")> <InlineData("TextBox6U", "Button9U")>
    <InlineData("TextBox7U", "Button15U")> <InlineData("TextBox9M", "Button23M")> <InlineData("TextBox13M", "Button21")>
    <InlineData("TextBox16M", "Button4M")>
    Public Sub EnterДобавляет(поле1 As String, кнопка As String)
        Dim r = Редактор()
        Dim t As TextBox = Поле(r, поле1), b As Button = Поле(r, кнопка), n = 0
        Dim c As Control = t
        Do Until c Is r
            If TypeOf c Is TabPage Then CType(c.Parent, TabControl).SelectedTab = c
            c = c.Parent
        Loop
        AddHandler b.Click, Sub() n += 1
        Using New Отвечать() ' the add button's own checks may ask
            Вызвать(t, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        End Using
        Assert.Equal(1, n)
        r.Hide()
    End Sub

    ' The variants menu of «Объемы работ», the size pair of «Sрасч», the pipe-block mark, the hover hint and the
    ' whole-number filter act on the other sections' grids and controls as on the open trench's.
    <Fact>
    Public Sub МенюДругихРазделов()
        Dim r = Редактор()
        For Each g In {r.DataGridView1D, r.DataGridView2U}
            g.Rows.Clear() : g.Rows.Add()
            g(g.Columns.Cast(Of DataGridViewColumn).First(Function(x) x.HeaderText = "Column5").Index, 0).Value = "Вариант 1^Вариант 2"
            Dim m = Меню(g, 6, 0)
            Assert.Equal({"Вариант 1", "Вариант 2"}, m.Items.Cast(Of ToolStripItem).Select(Function(x) x.Text))
            Вызвать(m, "OnItemClicked", New ToolStripItemClickedEventArgs(m.Items(1)))
            m.Close()
            Assert.Equal("Вариант 2", g(6, 0).Value)
        Next
        Dim t = r.DataGridView1T
        t.Rows.Clear() : t.Rows.Add() : t(2, 0).Tag = "1,5*0,8" : t(4, 0).Value = "м"
        Dim s = Меню(t, 2, 0)
        Assert.Equal("1,5", r.ToolStripTextBox3.Text) : Assert.Equal("0,8", r.ToolStripTextBox4.Text)
        r.ToolStripTextBox4.Text = "0.9"
        s.Close()
        Assert.Equal("0,9", r.ToolStripTextBox4.Text) : Assert.Equal("1,5*0,9", t(2, 0).Tag)
        Dim e = Меню(t, 4, 0)
        r.ToolStripMenuItem3.PerformClick()
        Assert.Equal("м/тр.бл.", t(4, 0).Value)
        r.ToolStripMenuItem2.PerformClick()
        e.Close()
        Assert.Equal("м", t(4, 0).Value)
        Вызвать(r.Button12P, "OnMouseHover", EventArgs.Empty)
        Assert.Equal(If(r.DataGridView2P.Visible, "Развернуть изображение!", "Свернуть изображение!"), r.ToolTip1.GetToolTip(r.Button12P))
        Dim k As New KeyPressEventArgs("a"c)
        Вызвать(r.TextBox14, "OnKeyPress", k)
        Assert.True(k.Handled)
        ЗакрытьОкна()
    End Sub

    ' Job: Корректировка_Муфта's Button28 opens the joint tab on the chosen joint variant.
    <Fact>
    Public Sub МуфтаИзКорректировки()
        Dim r = Редактор()
        Dim row = ZENTATIX.My.MyProject.Forms.Первоначальная.dsТраншея.Tables(0).Rows.Add(98, "М-вариант", "Муфта", "", "", "1^2^3^0^4^5^6^7^8", "", "", "", "2", "", "", "", "", "")
        r.ToolStripComboBox2.SelectedIndex = -1 : r.ToolStripComboBox2.SelectedItem = "!Все"
        Dim k = ZENTATIX.My.MyProject.Forms.Корректировка_Муфта
        k.Show()
        k.ComboBox10.Items.Add("М-вариант") : k.ComboBox10.SelectedItem = "М-вариант"
        k.Button28.PerformClick()
        Assert.Equal(1, r.TabControl100.SelectedIndex)
        Assert.Equal("М-вариант", r.TextBox30U.Text) : Assert.Equal("8", r.TextBox27U.Text)
        k.Close() : r.Hide() : row.Delete()
    End Sub

    ' A click on the pipe column of the closed crossing's pipes, then typing in the count cell reached by keyboard:
    ' the edit goes on past the first keystroke.
    <Fact>
    Public Sub ТрубыПереходаВводСКлавиатуры()
        Dim r = Редактор()
        Dim g = r.DataGridView3G
        g.Rows.Clear() : r.ToolStripMenuItem7.PerformClick()
        ВводСКлавиатуры(g, 1, 0)
        r.Hide()
    End Sub

    ' A click on the unit column of the open trench's items, then typing in the quantity cell reached by keyboard:
    ' the edit goes on past the first keystroke.
    <Fact>
    Public Sub КоличествоТраншеиВводСКлавиатуры()
        Dim r = Редактор()
        Dim g = r.DataGridView1
        g.Rows.Clear() : g.Rows.Add()
        ВводСКлавиатуры(g, 4, 3)
        g.Rows.Clear() : r.Hide()
    End Sub

    ' A click on column c of row 0, then "32" typed into its column e reached by keyboard.
    Private Sub ВводСКлавиатуры(g As DataGridView, c As Integer, e As Integer)
        Вызвать(g, "OnCellMouseDown", New DataGridViewCellMouseEventArgs(c, 0, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
        g.CurrentCell = g(e, 0) : g.BeginEdit(True)
        g.EditingControl.Text = "3" : Вызвать(g, "OnCurrentCellDirtyStateChanged", EventArgs.Empty) ' as the first keystroke raises it (Mono's grid does not)
        Assert.True(g.IsCurrentCellInEditMode)
        g.EditingControl.Text = "32" : g.EndEdit()
        Assert.Equal("32", g(e, 0).Value)
    End Sub
End Class
