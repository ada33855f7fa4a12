' Event handlers for the pole editor grid: they filter rows, bulk-edit cells, renumber, move, sort
' and delete rows, zoom the drawing to a pole, and show or hide columns. Most actions touch only
' rows that are both visible and ticked in column 1. In those rows, column 0 holds the block
' handle, column 3 the pole number and column 11 the point as "X;Y". A mouse-down on the grid
' records the clicked row in stroka, which the brand replacement menu reads later.
Partial Public Class Редактор
    ' Filters: line name, layer, line type (ComboBox1/2/4) as ComboBox5 does, and the pole range TextBox1…TextBox2 (CheckBox1).
    Private Sub Фильтр(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged, ComboBox2.SelectedIndexChanged, ComboBox4.SelectedIndexChanged, CheckBox1.CheckedChanged, TextBox1.TextChanged, TextBox2.TextChanged
        ' The ComboBox5 handler runs first, and this method then only hides more rows. It never
        ' makes a row visible again.
        ComboBox5_SelectedIndexChanged(sender, e)
        ' When the checkbox is off or either bound is empty, the range filter is skipped and the
        ' result of the ComboBox5 handler stands.
        If Not CheckBox1.Checked Or TextBox1.Text = "" Or TextBox2.Text = "" Then Exit Sub
        For i = 0 To DataGridView1.RowCount - 1
            ' The range is inclusive, and a pole number that is not numeric is always hidden.
            ' Example: with bounds 5 and 10, "7" stays, while "12" and "7а" are hidden.
            If Not IsNumeric(DataGridView1(3, i).Value) OrElse Val(DataGridView1(3, i).Value) < Val(TextBox1.Text) Or Val(DataGridView1(3, i).Value) > Val(TextBox2.Text) Then DataGridView1.Rows(i).Visible = False
        Next
    End Sub

    Private Sub DataGridView1_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseDown
        ' A click on a header has RowIndex -1, which leaves the last recorded row in place for the
        ' context-menu actions.
        If e.RowIndex >= 0 Then stroka = e.RowIndex
        ' Only columns from index 30 up are recorded in stroka1.
        If e.ColumnIndex >= 30 Then stroka1 = e.ColumnIndex
    End Sub

    Private Sub DataGridView1_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DataGridView1.CurrentCellDirtyStateChanged
        ' The edit is committed at once so that a tick in the checkbox column is already in the
        ' cell's Value when the menu actions read it.
        If DataGridView1.IsCurrentCellDirty Then DataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    ' "Сохранить" (column 26) writes the row into its block, "Обновить" (27) reads it back.
    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        Dim i = e.RowIndex
        If i < 0 Then Exit Sub
        If e.ColumnIndex = 26 Then SOHRANENIE(i)
        If e.ColumnIndex = 27 Then OBNOVLENIE(i)
    End Sub

    ' Column c of the ticked visible rows (все: of every visible row) gets v.
    Private Sub Заменить(c As Integer, v As String, Optional все As Boolean = False)
        For i = 0 To DataGridView1.RowCount - 1
            ' Rows hidden by the filter are never changed, even when все is True.
            If DataGridView1.Rows(i).Visible And (все OrElse DataGridView1(1, i).Value = True) Then DataGridView1(c, i).Value = v
        Next
    End Sub

    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem3.Click
        Заменить(2, ToolStripTextBox2.Text)
    End Sub

    ' Ticked visible rows are numbered on from the number in ToolStripTextBox3.
    Private Sub ToolStripMenuItem4_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem4.Click
        ' Val turns text that is not a number into 0. Example: 5 with three ticked visible rows
        ' writes "5", "6" and "7" in grid order.
        Dim n = CInt(Val(ToolStripTextBox3.Text))
        For i = 0 To DataGridView1.RowCount - 1
            If DataGridView1.Rows(i).Visible And DataGridView1(1, i).Value = True Then DataGridView1(3, i).Value = CStr(n) : n += 1
        Next
    End Sub

    Private Sub ToolStripMenuItem5_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem5.Click
        Заменить(4, ToolStripTextBox4.Text)
    End Sub

    Private Sub ToolStripMenuItem6_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem6.Click
        Заменить(5, ToolStripTextBox5.Text)
    End Sub

    Private Sub ToolStripMenuItem7_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem7.Click
        Заменить(6, ToolStripTextBox6.Text)
    End Sub

    Private Sub ToolStripMenuItem8_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem8.Click
        Заменить(7, ToolStripComboBox7.Text)
    End Sub

    Private Sub ToolStripMenuItem9_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem9.Click
        Заменить(8, ToolStripComboBox8.Text)
    End Sub

    Private Sub ToolStripMenuItem54_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem54.Click
        Заменить(8, ToolStripComboBox8.Text, True)
    End Sub

    Private Sub ToolStripMenuItem11_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem11.Click
        Заменить(10, ToolStripComboBox10.Text)
    End Sub

    ' Poles of the same brand as the row under the menu get the new brand.
    Private Sub ToolStripMenuItem53_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem53.Click
        Dim a = CStr(DataGridView1(10, stroka).Value)
        For i = 0 To DataGridView1.RowCount - 1
            If DataGridView1.Rows(i).Visible And CStr(DataGridView1(10, i).Value) = a Then DataGridView1(10, i).Value = ToolStripComboBox10.Text
        Next
    End Sub

    ' Enter in a column's box does its ЗАМЕНИТЬ / ПРОНУМЕРОВАТЬ.
    Private Sub Ввод(sender As Object, e As KeyEventArgs) Handles ToolStripTextBox2.KeyDown, ToolStripTextBox3.KeyDown, ToolStripTextBox4.KeyDown, ToolStripTextBox5.KeyDown, ToolStripTextBox6.KeyDown, ToolStripComboBox7.KeyDown, ToolStripComboBox8.KeyDown, ToolStripComboBox10.KeyDown
        If e.KeyCode <> Keys.Enter Then Exit Sub
        ' Whichever box had focus, the item at index 1 of its drop-down is clicked, so each such
        ' menu must keep its action item in that place.
        Dim m = CType(CType(sender, ToolStripItem).Owner.Items, ToolStripItemCollection)(1)
        m.PerformClick()
        CType(sender, ToolStripItem).Owner.Hide()
    End Sub

    Private Sub ToolStripTextBox3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ToolStripTextBox3.KeyPress
        ' Only digits and control keys such as Backspace get through, which keeps the start number
        ' numeric.
        If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then e.Handled = True
    End Sub

    ' The selected row moves down / up one place.
    Private Sub Сдвиг(d As Integer)
        If DataGridView1.CurrentRow Is Nothing Then Exit Sub
        Dim i = DataGridView1.CurrentRow.Index, r = DataGridView1.CurrentRow
        ' A move past the first or last row does nothing.
        If i + d < 0 Or i + d >= DataGridView1.RowCount Then Exit Sub
        ' The row is removed and then reinserted d places away. Example: row 4 with d = 1 ends at
        ' index 5, and the row that was at 5 moves up to 4.
        DataGridView1.Rows.RemoveAt(i) : DataGridView1.Rows.Insert(i + d, r)
        ' The current cell follows the row so that repeated clicks keep moving the same row.
        DataGridView1.CurrentCell = DataGridView1(3, i + d)
    End Sub

    Private Sub ToolStripButton9_Click(sender As Object, e As EventArgs) Handles ToolStripButton9.Click
        Сдвиг(1)
    End Sub

    Private Sub ToolStripButton10_Click(sender As Object, e As EventArgs) Handles ToolStripButton10.Click
        Сдвиг(-1)
    End Sub

    ' Sort by pole number (numbers ascending).
    Private Sub ToolStripMenuItem16_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem16.Click, ToolStripButton12.ButtonClick
        ' The key is the numeric value of column 3. Text that is not a number sorts as 0.
        DataGridView1.Sort(New Порядок(Function(r) Val(r.Cells(3).Value)))
    End Sub

    ' Sort by the start point X, then Y.
    Private Sub ToolStripMenuItem17_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem17.Click
        ' The key is X × 1e9 + Y, so X decides and Y only breaks ties. The appended ";" and ";0"
        ' make sure both Split indexes exist. Example: "100;25" gives 100e9 + 25, and "100" alone
        ' gives Y = 0.
        DataGridView1.Sort(New Порядок(Function(r) Val(Split(r.Cells(11).Value & ";", ";")(0)) * 1000000000.0 + Val(Split(r.Cells(11).Value & ";0", ";")(1))))
    End Sub

    ''' <summary>
    ''' This comparer orders grid rows by a Double key taken from each row, so the sort handlers
    ''' only need to supply the key function.
    ''' </summary>
    Private Class Порядок
        Implements IComparer
        ReadOnly k As Func(Of DataGridViewRow, Double)
        Sub New(k As Func(Of DataGridViewRow, Double))
            Me.k = k
        End Sub
        Function Compare(a As Object, b As Object) As Integer Implements IComparer.Compare
            ' Rows with equal keys compare as 0, so their relative order is left to the grid's
            ' sort.
            Return k(a).CompareTo(k(b))
        End Function
    End Class

    ' The blocks of the ticked visible rows are erased from the drawing and their rows removed.
    Private Sub ToolStripButton11_Click(sender As Object, e As EventArgs) Handles ToolStripButton11.Click
        If MsgBox("Удалить выбранные опоры из плана?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + TopMostMsg, "Сообщение") <> MsgBoxResult.Yes Then Exit Sub
        ' The loop runs backwards so that removing a row does not shift the rows not yet visited.
        For i = DataGridView1.RowCount - 1 To 0 Step -1
            If DataGridView1.Rows(i).Visible And DataGridView1(1, i).Value = True Then
                ' If the handle no longer resolves or Delete fails, the error is ignored and the
                ' row is still removed.
                Try : Activdoc.HandleToObject(DataGridView1(0, i).Value).Delete() : Catch : End Try
                DataGridView1.Rows.RemoveAt(i)
            End If
        Next
    End Sub

    ' "Показать ОПОРУ": the view zooms to the pole of the current row.
    Private Sub ToolStripButton7_Click(sender As Object, e As EventArgs) Handles ToolStripButton7.Click
        ' Column 11 holds "X;Y", and the window is a 40-unit square around that point. Example:
        ' "100;50" zooms to (80,30)–(120,70).
        Dim p = Split(DataGridView1(11, DataGridView1.CurrentRow.Index).Value, ";")
        Dim a() As Double = {Val(p(0)) - 20, Val(p(1)) - 20, 0}, b() As Double = {Val(p(0)) + 20, Val(p(1)) + 20, 0}
        Activdoc.Application.ZoomWindow(a, b)
    End Sub

    ' "Фильтр столбцов": each "Столбец-…" item shows or hides the column of that header.
    Private Sub Столбец(sender As Object, e As EventArgs) Handles ToolStripMenuItem18.Click, ToolStripMenuItem19.Click, ToolStripMenuItem20.Click, ToolStripMenuItem21.Click, ToolStripMenuItem23.Click, ToolStripMenuItem24.Click, ToolStripMenuItem25.Click, ToolStripMenuItem26.Click, ToolStripMenuItem27.Click, ToolStripMenuItem28.Click, ToolStripMenuItem29.Click, ToolStripMenuItem30.Click, ToolStripMenuItem31.Click, ToolStripMenuItem32.Click, ToolStripMenuItem43.Click, ToolStripMenuItem44.Click, ToolStripMenuItem47.Click, ToolStripMenuItem48.Click, ToolStripMenuItem49.Click, ToolStripMenuItem50.Click, ToolStripMenuItem51.Click, ToolStripMenuItem52.Click
        Dim m = CType(sender, ToolStripMenuItem)
        ' The check mark is flipped first, and the column visibility then follows the new state.
        m.Checked = Not m.Checked
        For Each c As DataGridViewColumn In DataGridView1.Columns
            ' An item matches a column by its text, which is "Столбец-" followed by the header
            ' text. Example: the header "Марка" matches the item "Столбец-Марка".
            If "Столбец-" & c.HeaderText = m.Text Then c.Visible = m.Checked
        Next
    End Sub

    Private Sub ToolStripSplitButton1_DropDownOpened(sender As Object, e As EventArgs) Handles ToolStripSplitButton1.DropDownOpened
        ' When the drop-down opens, the check marks are resynced with the real column visibility,
        ' so they stay correct after the columns change in other ways.
        For Each m As ToolStripMenuItem In ToolStripSplitButton1.DropDownItems
            For Each c As DataGridViewColumn In DataGridView1.Columns
                If "Столбец-" & c.HeaderText = m.Text Then m.Checked = c.Visible
            Next
        Next
    End Sub

    Private Sub Раскрыть(sender As Object, e As EventArgs) Handles ToolStripSplitButton1.ButtonClick, ToolStripSplitButton4.ButtonClick, ToolStripSplitButton5.ButtonClick
        ' A click on the button part opens the same drop-down as the arrow does.
        CType(sender, ToolStripSplitButton).ShowDropDown()
    End Sub
End Class
