' Handles browsing and editing of typical projects and their poles on the form, all kept in
' Form1's Database1DataSet1 tables Проект, Опора and Провода_Ункомтех. Loading lists the projects,
' and selecting one fills its details; OBNTAB then rebuilds the pole lists from the selection and
' the filter controls. The "!" mark added to incomplete project names has to be stripped before
' any name lookup. The edit buttons only work while redproekt or RedOpora is 0, and they set it to
' 1 to edit or 2 to create a record. Deletions and role changes are written back at once through
' the table adapters.
Partial Public Class База_данных
    ''' <summary>
    ''' Joins column 14 of every pole in project pr, each followed by a space, then looks for the
    ''' three role tokens. For roles ОП, ОУП, ОА and ОУА the text is "ОП ОУП ОА ОУА " and the result
    ''' is True. "ОУП " does not contain "ОП ", so ОУП alone cannot stand in for ОП. ОУП itself is
    ''' not required.
    ''' </summary>
    Private Function Полный(ByVal pr As String) As Boolean
        Dim q As String = ""
        For Each r As DataRow In Form1.Database1DataSet1.Опора.Rows
            If r(11).ToString = pr Then q &= r(14).ToString & " "
        Next
        Return q.Contains("ОП ") And q.Contains("ОА ") And q.Contains("ОУА ")
    End Function

    Private Sub База_данных_Load(sender As Object, e As EventArgs) Handles Me.Load
        ListBox1.Items.Clear()
        For Each r As DataRow In Form1.Database1DataSet1.Проект.Rows
            ' "!" marks a project that lacks at least one of the roles ОП, ОА or ОУА.
            ListBox1.Items.Add(r(1).ToString & If(Полный(r(1).ToString), "", "!"))
        Next
        ListBox2.Items.Clear()
        CheckedListBox1.Items.Clear()
        For Each r As DataRow In Form1.Database1DataSet1.Провода_Ункомтех.Rows
            ListBox2.Items.Add(r(2).ToString)
            CheckedListBox1.Items.Add(r(2).ToString)
        Next
        ' Selecting index 0 raises SelectedIndexChanged, which fills the details and the pole
        ' lists for the first project.
        If ListBox1.Items.Count > 0 Then ListBox1.SelectedIndex = 0
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox1.SelectedIndexChanged
        If ListBox1.SelectedIndex < 0 Then Exit Sub
        Dim pr As String = ListBox1.SelectedItem.ToString.Replace("!", "")
        ' The loop uses index n because n is also the position read from each wire row's column
        ' 10.
        For n = 0 To Form1.Database1DataSet1.Проект.Rows.Count - 1
            Dim r As DataRow = Form1.Database1DataSet1.Проект.Rows(n)
            If r(1).ToString = pr Then
                TextBox9.Text = pr
                RichTextBox2.Text = r(2).ToString
                ComboBox8.Text = r(3).ToString
                DataGridView5.Rows.Clear()
                ' Column 4 holds "a*b^c*d" pairs, one grid row per pair; pieces without "*" are
                ' skipped, and only the first two parts of a piece are used.
                For Each t In r(4).ToString.Split("^")
                    If t.Contains("*") Then DataGridView5.Rows.Add(t.Split("*")(0), t.Split("*")(1))
                Next
                For i = 0 To CheckedListBox1.Items.Count - 1
                    ' Column 10 of wire row i is a "^" list with one flag per project row. Item i
                    ' here matches wire row i because Load adds them in the same order. With "0^1"
                    ' and n = 1 the wire is checked; a list shorter than n+1 leaves it unchecked.
                    Dim f As String() = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i)(10).ToString.Split("^")
                    CheckedListBox1.SetItemChecked(i, f.Length > n AndAlso f(n) = "1")
                Next
                Exit For
            End If
        Next
        ' Runs even when no project row matched, so the pole lists still follow the current
        ' selection.
        OBNTAB()
    End Sub

    ''' <summary>Refills ListBox3 (poles of the selected project) and DataGridView10 (those poles, or all with CheckBox1) after the lists changed.</summary>
    Private Sub OBNTAB()
        ' With nothing selected pr is "", so only poles whose project column is empty match.
        Dim pr As String = If(ListBox1.SelectedItem, "").ToString.Replace("!", "")
        ListBox3.Items.Clear()
        DataGridView10.Rows.Clear()
        For Each r As DataRow In Form1.Database1DataSet1.Опора.Rows
            If r(11).ToString = pr Then ListBox3.Items.Add(r(1).ToString)
            ' ListBox3 ignores the filters. The grid keeps a pole whose name contains the search
            ' text (case is ignored) and whose type, the part of column 3 before the first "+",
            ' equals the combo text. For example, "П10+2" matches "П10". An empty combo or "все"
            ' accepts every type.
            If (r(11).ToString = pr Or CheckBox1.Checked) And r(1).ToString.ToLower.Contains(ToolStripTextBox3.Text.ToLower) And (ToolStripComboBox1.Text = "" Or ToolStripComboBox1.Text = "все" Or r(3).ToString.Split("+")(0) = ToolStripComboBox1.Text) Then
                ' The first cell is a running number, and cells 7 and 8 start empty.
                DataGridView10.Rows.Add(DataGridView10.RowCount + 1, r(1), r(2), r(14), r(11), r(3), r(9), Nothing, Nothing, r(21))
            End If
        Next
    End Sub

    Private Sub Фильтр_Changed(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged, ToolStripComboBox1.SelectedIndexChanged, ToolStripTextBox3.TextChanged
        OBNTAB()
    End Sub

    Private Sub ListBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox2.SelectedIndexChanged
        If ListBox2.SelectedIndex >= 0 Then TabControl1.SelectedTab = TabPage5
    End Sub

    Private Sub ToolStripButton18_Click(sender As Object, e As EventArgs) Handles ToolStripButton18.Click
        If redproekt <> 0 Or ListBox1.SelectedIndex < 0 Then Exit Sub
        ' In edit mode STARPROECT keeps the current name; the new and copy paths set it to "".
        STARPROECT = TextBox9.Text
        Проект_правка(1)
    End Sub

    Private Sub ToolStripButton20_Click(sender As Object, e As EventArgs) Handles ToolStripButton20.Click
        If redproekt <> 0 Then Exit Sub
        STARPROECT = ""
        TextBox9.Text = ""
        RichTextBox2.Text = ""
        DataGridView10.Visible = False
        CheckBox1.Visible = False
        Проект_правка(2)
    End Sub

    ''' <summary>The inverse of the view-mode block at the end of ToolStripButton19_Click.</summary>
    Private Sub Проект_правка(ByVal m As Integer)
        redproekt = m
        SplitContainer7.Panel1Collapsed = True
        SplitContainer11.Panel1Collapsed = True
        TabShow(TabControl1, TabPage5, False)
        TabShow(TabControl1, TabPage6, False)
        ToolStrip2.Visible = False
        RichTextBox2.ReadOnly = False
        TextBox9.ReadOnly = False
        DataGridView5.ReadOnly = False
        ' The add and remove circuit items (Цепь_Добавить/Цепь_Удалить) reach DataGridView5 only
        ' through this menu, so only while editing.
        DataGridView5.ContextMenuStrip = ContextMenuStrip2
        ComboBox8.Enabled = True
        ToolStripSeparator14.Visible = True
        ToolStripButton19.Visible = True
    End Sub

    Private Sub ToolStripButton13_Click(sender As Object, e As EventArgs) Handles ToolStripButton13.Click
        If RedOpora = 0 And NomerOpora <> "" Then Опора_правка(1)
    End Sub

    Private Sub ToolStripButton15_Click(sender As Object, e As EventArgs) Handles ToolStripButton15.Click
        If RedOpora <> 0 Then Exit Sub
        ' Makes sure cell (1,1), the pole name that DWG_Click compares, exists before it is
        ' blanked for a new pole.
        If DataGridView2.RowCount < 6 Then DataGridView2.RowCount = 6
        DataGridView2(1, 1).Value = ""
        Опора_правка(2)
    End Sub

    ''' <summary>The inverse of the view-mode block of ToolStripButton14_Click.</summary>
    Private Sub Опора_правка(ByVal m As Integer)
        RedOpora = m
        TabControl1.SelectedTab = TabPage6
        SplitContainer7.Panel1Collapsed = True
        SplitContainer11.Panel1Collapsed = True
        TabShow(TabControl1, TabPage4, False)
        TabShow(TabControl1, TabPage5, False)
        For Each c As Control In New Control() {Label36, CheckBox100, CheckBox101, CheckBox102, CheckBox103, CheckBox104, CheckBox105, CheckBox106, CheckBox107, ComboBox9, ComboBox2, TextBox27, ComboBox10, ComboBox11, TextBox10, ComboBox12, ComboBox13, TextBox28, ComboBox6, ComboBox5, TextBox30, TextBox31, TextBox32, TextBox33, TextBox34, DataGridView2, DataGridView100, DataGridView200}
            c.Enabled = True
        Next
        For Each c As Control In New Control() {ToolStrip7, ToolStrip9, ToolStrip10, ToolStrip11, ToolStrip12, ToolStrip13, Button1, Button2, Button4, Button5}
            c.Visible = True
        Next
        ToolStrip2.Visible = False
        DataGridView2.Columns(1).ReadOnly = False
        DataGridView1.Columns(1).ReadOnly = False
        DataGridView1.Columns(3).ReadOnly = False
        DataGridView3.Columns(1).ReadOnly = False
        For k = 0 To 3
            DataGridView7.Columns(k).ReadOnly = False
        Next
        ' Re-runs the guy-size rule now that RedOpora is non-zero, so TextBox25 and TextBox26
        ' become editable if the current choice needs them.
        ComboBox6_SelectedIndexChanged(ComboBox6, EventArgs.Empty)
        ToolStripSeparator15.Visible = True
        ToolStripButton14.Visible = True
    End Sub

    Private Sub ToolStripButton16_Click(sender As Object, e As EventArgs) Handles ToolStripButton16.Click
        If RedOpora <> 0 Or NomerOpora = "" Then Exit Sub
        For Each r As DataRow In Form1.Database1DataSet1.Опора.Rows
            ' Delete only marks the row; the Update below sends the deletion.
            If r(0).ToString = NomerOpora Then r.Delete() : Exit For
        Next
        Form1.ОпораTableAdapter1.Update(Form1.Database1DataSet1.Опора)
        NomerOpora = ""
        OBNTAB()
    End Sub
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        ' Opens new-pole mode without clearing the fields, so the selected pole's data serves as
        ' the template.
        If RedOpora = 0 And NomerOpora <> "" Then Опора_правка(2)
    End Sub

    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        If redproekt <> 0 Or ListBox1.SelectedIndex < 0 Then Exit Sub
        STARPROECT = ""
        ' Same as a new project, but the loaded fields are kept and only the name is changed.
        TextBox9.Text &= " (аналог)"
        Проект_правка(2)
    End Sub

    ''' <summary>Deletes the selected typical project; its poles stay in the base without a project.</summary>
    Private Sub ToolStripButton21_Click(sender As Object, e As EventArgs) Handles ToolStripButton21.Click
        If redproekt <> 0 Or ListBox1.SelectedIndex < 0 Then Exit Sub
        Dim pr As String = ListBox1.SelectedItem.ToString.Replace("!", "")
        If MsgBox("Удалить типовой проект " & pr & "???", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + MsgBoxStyle.SystemModal, "Сообщение") <> MsgBoxResult.Yes Then Exit Sub
        For Each r As DataRow In Form1.Database1DataSet1.Опора.Rows
            ' Detaching the poles comes before the project row is deleted, so no pole keeps the
            ' removed name.
            If r(11).ToString = pr Then r(11) = ""
        Next
        For Each r As DataRow In Form1.Database1DataSet1.Проект.Rows
            If r(1).ToString = pr Then r.Delete() : Exit For
        Next
        Form1.ОпораTableAdapter1.Update(Form1.Database1DataSet1.Опора)
        Form1.ПроектTableAdapter1.Update(Form1.Database1DataSet1.Проект)
        ListBox1.Items.RemoveAt(ListBox1.SelectedIndex)
        OBNOVLENIE()
        OBNTAB()
    End Sub

    Private Sub Картинка_Click(sender As Object, e As EventArgs) Handles Button2.Click, ToolStripMenuItem1.Click
        Dim d As New OpenFileDialog With {.Filter = "Картинка (*.jpg;*.png;*.bmp)|*.jpg;*.png;*.bmp"}
        If d.ShowDialog() <> DialogResult.OK Then Exit Sub
        kartinka = d.FileName
        ' The image is shared with PictureBox3. Image.FromFile keeps the file open while the image
        ' is alive.
        PictureBox2.Image = Image.FromFile(kartinka)
        PictureBox3.Image = PictureBox2.Image
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        kartinka = ""
        PictureBox2.Image = Nothing
        PictureBox3.Image = Nothing
    End Sub

    Private Sub PictureBox_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click, PictureBox3.Click
        ' Clicking the small picture shows the large one if an image is loaded; clicking the large
        ' one hides it.
        PictureBox3.Visible = sender Is PictureBox2 And PictureBox2.Image IsNot Nothing
    End Sub

    ' The pole's DWG: the download of its row in the project grid.
    Private Sub DWG_Click(sender As Object, e As EventArgs) Handles ToolStripButton32.Click, Button3.Click
        For j = 0 To DataGridView10.RowCount - 1
            ' Finds the grid row whose name (column 1) and project (column 4) match the edited
            ' pole's cells (1,1) and (1,0). It then runs that row's column 8 content-click
            ' handler. Nothing happens if no row matches.
            If DataGridView10(1, j).Value = DataGridView2(1, 1).Value And DataGridView10(4, j).Value = DataGridView2(1, 0).Value Then DataGridView10_CellContentClick(DataGridView10, New DataGridViewCellEventArgs(8, j)) : Exit Sub
        Next
    End Sub

    Private Sub ToolStripButton37_Click(sender As Object, e As EventArgs) Handles ToolStripButton37.Click
        CheckBox1.Checked = True
        ' If the box was already checked, CheckedChanged does not fire, so the refresh is called
        ' directly.
        OBNTAB()
    End Sub

    ' Work list (DataGridView7, read by the pole save): add a row, clear, copy to another pole and paste.
    Private Shared Работы As New List(Of Object())

    ' A row is made as a loaded list's rows are: row 0 carries the six units, later rows are copies of it.
    Private Sub ToolStripButton26_Click(sender As Object, e As EventArgs) Handles ToolStripButton26.Click
        If DataGridView7.Rows.Count = 0 Then
            DataGridView7.Rows.Add()
            CType(DataGridView7.Item(2, 0), DataGridViewComboBoxCell).Items.AddRange("шт.", "кг", "м", "м²", "м³", "компл.")
        Else
            DataGridView7.Rows.AddCopy(0)
        End If
        ' Clears the copied values; the third cell is Nothing, so no unit is chosen yet.
        DataGridView7.Rows(DataGridView7.Rows.Count - 1).SetValues("", "", Nothing, "")
    End Sub

    Private Sub ToolStripButton34_Click(sender As Object, e As EventArgs) Handles ToolStripButton34.Click
        DataGridView7.Rows.Clear()
    End Sub

    Private Sub ToolStripMenuItem14_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem14.Click
        Работы.Clear()
        For Each r As DataGridViewRow In DataGridView7.Rows
            ' The new-row placeholder is skipped. Each row's cell values are stored in a Shared
            ' list, so the copy is available to any instance of this form.
            If Not r.IsNewRow Then Работы.Add(r.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value).ToArray())
        Next
    End Sub

    Private Sub ToolStripButton33_Click(sender As Object, e As EventArgs) Handles ToolStripButton33.Click
        DataGridView7.Rows.Clear()
        For Each v In Работы
            DataGridView7.Rows.Add(v)
        Next
    End Sub

    ' Guy sizes are entered only for a pole "С оттяжкой".
    Private Sub ComboBox6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox6.SelectedIndexChanged
        ' The guy fields are editable only in pole edit mode with choice 1; choice 0 also empties
        ' them.
        TextBox25.Enabled = RedOpora <> 0 And ComboBox6.SelectedIndex = 1
        TextBox26.Enabled = TextBox25.Enabled
        If ComboBox6.SelectedIndex = 0 Then TextBox25.Text = "" : TextBox26.Text = ""
    End Sub

    ' The project's main poles per role (Опора col14 ОП, ОУП, ОУА, ОА), chosen under ToolStripMenuItem2–5.
    Private ReadOnly Роли As String() = {"ОП", "ОУП", "ОУА", "ОА"}

    Private Sub ToolStripSplitButton1_ButtonClick(sender As Object, e As EventArgs) Handles ToolStripSplitButton1.ButtonClick
        Dim pr As String = If(ListBox1.SelectedItem, "").ToString.Replace("!", "")
        ' Combo k belongs to role Роли(k).
        Dim c = {ToolStripComboBox2, ToolStripComboBox3, ToolStripComboBox4, ToolStripComboBox5}
        For k = 0 To 3
            c(k).Items.Clear()
            c(k).Items.AddRange(ListBox3.Items.Cast(Of Object).ToArray())
            c(k).Text = ""
            For Each r As DataRow In Form1.Database1DataSet1.Опора.Rows
                ' If several poles share a role, the last one in the table is shown.
                If r(11).ToString = pr And r(14).ToString = Роли(k) Then c(k).Text = r(1).ToString
            Next
        Next
        If ToolStripSplitButton1.Visible Then ToolStripSplitButton1.ShowDropDown()
    End Sub

    Private Sub ToolStripMenuItem6_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem6.Click
        If ListBox1.SelectedIndex < 0 Then Exit Sub
        Dim pr As String = ListBox1.SelectedItem.ToString.Replace("!", "")
        Dim c = {ToolStripComboBox2.Text, ToolStripComboBox3.Text, ToolStripComboBox4.Text, ToolStripComboBox5.Text}
        For Each r As DataRow In Form1.Database1DataSet1.Опора.Rows
            If r(11).ToString <> pr Then Continue For
            ' A pole picked in two combos gets the role with the lower index. Poles not picked
            ' lose any of the four roles but keep any other value in column 14.
            Dim n = Array.IndexOf(c, r(1).ToString)
            If n >= 0 Then
                r(14) = Роли(n)
            ElseIf Array.IndexOf(Роли, r(14).ToString) >= 0 Then
                r(14) = ""
            End If
        Next
        Form1.ОпораTableAdapter1.Update(Form1.Database1DataSet1.Опора)
        ' The "!" mark is recomputed from the roles just saved.
        ListBox1.Items(ListBox1.SelectedIndex) = pr & If(Полный(pr), "", "!")
    End Sub

    ' Circuit rows: ContextMenuStrip2 on the project tension grid (DataGridView5, set in project edit), 6 and 7 on the wire grids.
    Private Sub Цепь_Добавить(sender As ToolStripMenuItem, e As EventArgs) Handles ToolStripMenuItem19.Click, ToolStripMenuItem10.Click, ToolStripMenuItem12.Click
        Dim g = Сетка(sender)
        ' DataGridView5 rows are numbered from 1; the other grids get blank rows.
        If g Is DataGridView5 Then g.Rows.Add(CStr(g.RowCount + 1), "") Else g.Rows.Add()
    End Sub

    Private Sub Цепь_Удалить(sender As ToolStripMenuItem, e As EventArgs) Handles ToolStripMenuItem20.Click, ToolStripMenuItem11.Click, ToolStripMenuItem13.Click
        Dim g = Сетка(sender)
        If g.RowCount > 0 Then g.Rows.RemoveAt(g.RowCount - 1)
    End Sub

    Private Function Сетка(i As ToolStripMenuItem) As DataGridView
        Dim m As ContextMenuStrip = i.Owner
        ' When the menu has no SourceControl, the grid is chosen by which menu owns the item.
        Return If(m.SourceControl, If(m Is ContextMenuStrip2, DataGridView5, If(m Is ContextMenuStrip6, DataGridView100, DataGridView200)))
    End Function

    Private Sub Провод_Добавить(sender As Object, e As EventArgs) Handles ToolStripButton35.Click, ToolStripButton36.Click
        If sender Is ToolStripButton35 Then DataGridView100.Rows.Add() Else DataGridView200.Rows.Add()
    End Sub
End Class
