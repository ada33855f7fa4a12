' Loads the project string into MASSIV on opening, fills the lookup lists and adds one row per
' line record. On closing it folds the shown edits back and stores the string in the document and
' in Кабель_основная.MASSIVPAM. The selection handlers load a line and a variant into the grids
' and boxes by LINIA and VARIAN, and OBNOVIT writes them back at those same indexes, so it must
' run before either index changes. While MENIAEMVN is nonzero, those handlers ignore selection
' changes during row filling.
Partial Public Class Кабель_проект2
    ' The project of the drawing ("ПРОЕКТ": lines "#", sections "^", fields "*") is read on opening and written back on closing.
    Private Sub Кабель_проект2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' A failed read leaves MASSIV empty, so no line rows appear and closing writes nothing.
        MASSIV = ""
        Try : Кабель_основная.Activdoc.SummaryInfo.GetCustomByKey("ПРОЕКТ", MASSIV) : Catch : End Try
        Dim vid() As String = {"Открытая траншея", "Коммуникация", "Коммуникация", "Дорога", "Закрытый переход", "Металлоконструкции"}
        DataGridView4.Rows.Clear()
        For r = 0 To 5
            DataGridView4.Rows.Add()
            DataGridView4.Rows(r).HeaderCell.Value = vid(r)
            Dim c As DataGridViewComboBoxCell = DataGridView4.Item(1, r)
            For Each g As DataGridViewRow In Первоначальная_База.DataGridView8.Rows
                ' Each row's combo lists the distinct column 1 values of the reference rows whose
                ' column 2 equals that row's kind, so the two "Коммуникация" rows get the same
                ' list.
                If "" & g.Cells(2).Value = vid(r) AndAlso Not c.Items.Contains("" & g.Cells(1).Value) Then c.Items.Add("" & g.Cells(1).Value)
            Next
        Next
        Dim tc() As ToolStripComboBox = {ToolStripComboBox1, ToolStripComboBox2, ToolStripComboBox3}, col() As Integer = {5, 4, 7}
        For i = 0 To 2
            tc(i).Items.Clear() : tc(i).Items.Add("!Все")
            ' Only the second combo gets this extra item after "!Все".
            If i = 1 Then tc(i).Items.Add("!Производитель отсутствует")
            For Each g As DataGridViewRow In Первоначальная_База.DataGridView7.Rows
                Dim v = "" & g.Cells(col(i)).Value
                If v <> "" AndAlso Not tc(i).Items.Contains(v) Then tc(i).Items.Add(v)
            Next
            tc(i).SelectedIndex = 0
        Next
        ' With LINIA at -1, OBNOVIT exits at once, and the next line selection counts as a change.
        MENIAEMVN = 1 : LINIA = -1 : VARIAN = -1
        DataGridView1.Rows.Clear()
        If MASSIV <> "" Then
            For Each s In MASSIV.Split("#"c)
                DataGridView1.Rows.Add(Nothing, s.Split("^"c)(0), Nothing)
            Next
        End If
        MENIAEMVN = 0
        If DataGridView1.RowCount > 0 Then DataGridView1.CurrentCell = Nothing : DataGridView1.CurrentCell = DataGridView1.Item(1, 0)
    End Sub

    Private Sub Кабель_проект2_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' This runs first so that the shown line's edits are in MASSIV before it is checked and
        ' saved.
        OBNOVIT()
        If MASSIV = "" Then Exit Sub
        Try
            Кабель_основная.Activdoc.SummaryInfo.SetCustomByKey("ПРОЕКТ", MASSIV)
        Catch
            ' Used when setting fails. A failure here too is ignored.
            Try : Кабель_основная.Activdoc.SummaryInfo.AddCustomInfo("ПРОЕКТ", MASSIV) : Catch : End Try
        End Try
        Кабель_основная.MASSIVPAM = MASSIV
    End Sub

    ' The edits of the shown line (LINIA) and variant (VARIAN) go back into MASSIV.
    Private Sub OBNOVIT()
        If LINIA < 0 OrElse MASSIV = "" Then Exit Sub
        Dim s() = MASSIV.Split("#"c)
        Dim so As New List(Of String)(s(LINIA).Split("^"c))
        ' Padding lets sections 4 to 6 be assigned for shorter records, and the join then writes
        ' all seven.
        While so.Count < 7 : so.Add("") : End While
        Dim obz() = so(1).Split("*"c)
        ' Variant v owns fields v*6 to v*6+5, and rows 0 to 4 go to the last five. VARIAN = 1
        ' fills obz(7) to obz(11) and needs at least 12 fields. Row 5 is not written back.
        If VARIAN >= 0 AndAlso VARIAN * 6 + 5 < obz.Length Then
            For r = 0 To 4 : obz(VARIAN * 6 + 1 + r) = "" & DataGridView4.Item(1, r).Value : Next
            so(1) = String.Join("*", obz)
        End If
        Dim vr = DataGridView2.RowCount + 1, cepi() = so(2).Split("*"c)
        If so(2) <> "" AndAlso VARIAN >= 0 AndAlso DataGridView2.RowCount > 0 Then
            For q = 0 To DataGridView3.RowCount - 1
                ' With two variants (vr = 3) and VARIAN = 0, circuit 2's flag is field 7. Indexes
                ' past the end are skipped.
                If q * vr + 1 + VARIAN < cepi.Length Then cepi(q * vr + 1 + VARIAN) = If(CBool(DataGridView3.Item(3, q).Value), "1", "0")
            Next
            so(2) = String.Join("*", cepi)
        End If
        ' The extra "*" gives at least two fields. With no combo selection, the old fourth field
        ' is kept when present and "" is used otherwise: "a*b" gives {a, b, ""} and index 2.
        Dim cpr() = (so(3) & "*").Split("*"c)
        Dim b = Function(c As CheckBox) If(c.Checked, "1", "0")
        ' These are fourteen fields, in the order the line load reads them back as indexes 0 to
        ' 13.
        so(3) = String.Join("*", {TextBox1.Text, b(CheckBox1), TextBox2.Text, If(ComboBox1.SelectedItem Is Nothing, cpr(Math.Min(3, cpr.Length - 1)), ComboBox1.SelectedItem), TextBox3.Text, b(CheckBox2), b(CheckBox3), TextBox4.Text, b(CheckBox4), TextBox5.Text, TextBox6.Text, TextBox7.Text, TextBox8.Text, TextBox9.Text})
        ' An empty grid keeps the stored section unchanged.
        If DataGridView3.RowCount > 0 Then so(4) = String.Join("*", DataGridView3.Rows.Cast(Of DataGridViewRow).Select(Function(r) "" & r.Cells(2).Value))
        If DataGridView5.RowCount > 0 Then
            so(5) = String.Join("*", DataGridView5.Rows.Cast(Of DataGridViewRow).Select(Function(r) "" & r.Cells(2).Value))
            so(6) = String.Join("*", DataGridView5.Rows.Cast(Of DataGridViewRow).Select(Function(r) "" & r.Cells(3).Value))
        End If
        s(LINIA) = String.Join("^", so)
        MASSIV = String.Join("#", s)
    End Sub

    ' Image cells the code leaves DBNull show empty (Mono's grid cannot format DBNull as an image), as in Form2.
    Private Sub Пусто(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles DataGridView1.CellFormatting, DataGridView2.CellFormatting
        ПустоеИзображение(sender, e)
    End Sub

    ''' <summary>
    ''' One handler serves four boxes. The swap keeps the length, so the saved caret position p
    ''' stays valid.
    ''' </summary>
    Private Sub TextBox6_TextChanged(sender As Object, e As EventArgs) Handles TextBox6.TextChanged, TextBox7.TextChanged, TextBox8.TextChanged, TextBox9.TextChanged
        Dim t As TextBox = sender
        If t.Text.Contains(".") Then
            Dim p = t.SelectionStart
            t.Text = t.Text.Replace(".", ",") : t.SelectionStart = p
        End If
    End Sub
End Class
