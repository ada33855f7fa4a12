' Event handlers for the Инфо form's editing mode. ToolStripButton1 unlocks the grids and menus,
' and ToolStripButton2 becomes the way to save. Mouse-down handlers record the pressed row in
' stroka and stroka3, which the remove menu items later use as indexes. Cells in rows 4 and 5 of
' DataGridView2, and in column 1 of DataGridView3, get a filter that keeps only digits and commas.
Partial Class Инфо
    ''' <summary>
    ''' Row of DataGridView3 last pressed. ToolStripMenuItem10 removes this row.
    ''' </summary>
    Dim stroka3 As Integer

    ' Editing of the shown position: grids, category, photo and unit menus open.
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        For Each g In {DataGridView1, DataGridView2, DataGridView3} : g.ReadOnly = False : Next
        ' Column 0 is locked again after the grid-wide unlock, so only the other columns of
        ' DataGridView2 become editable.
        DataGridView2.Columns(0).ReadOnly = True : DataGridView1.Columns(2).Visible = True : DataGridView3.Columns(3).Visible = True
        ComboBox1.Enabled = True : PictureBox1.ContextMenuStrip = ContextMenuStrip1 : DataGridView2.ContextMenuStrip = ContextMenuStrip3
        ToolStripButton1.Visible = False : ToolStripButton2.Visible = True
    End Sub

    Private Sub DataGridView1_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseDown
        ' A header press gives -1, so the later RemoveAt(stroka) throws and its Catch leaves the
        ' grid unchanged.
        stroka = e.RowIndex
    End Sub

    Private Sub DataGridView3_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView3.CellMouseDown
        stroka3 = e.RowIndex
    End Sub

    Private Sub DataGridView2_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView2.CellMouseDown
        ' The pressed cell becomes current before any context menu opens, so
        ' DataGridView2_CellValueChanged checks this row through CurrentRow.
        If e.RowIndex >= 0 And e.ColumnIndex >= 0 Then DataGridView2.CurrentCell = DataGridView2(e.ColumnIndex, e.RowIndex)
    End Sub

    ' Unit of measure (row 8) from the menu.
    Private Sub ToolStripMenuItem4_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem4.Click, ToolStripMenuItem5.Click, ToolStripMenuItem6.Click, ToolStripMenuItem7.Click, ToolStripMenuItem8.Click
        DataGridView2(1, 8).Value = sender.Text
    End Sub

    Private Sub ToolStripMenuItem9_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem9.Click
        DataGridView3.Rows.Add()
        DataGridView3.CurrentCell = DataGridView3(0, DataGridView3.Rows.Count - 1)
    End Sub

    Private Sub ToolStripMenuItem10_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem10.Click
        Try
            DataGridView3.Rows.RemoveAt(stroka3)
        Catch ex As Exception
        End Try
    End Sub

    ' The picture column deletes its row.
    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick, DataGridView3.CellContentClick
        Dim g As DataGridView = sender
        ' The e.RowIndex >= 0 test skips clicks on the header row.
        If e.RowIndex >= 0 AndAlso TypeOf g.Columns(e.ColumnIndex) Is DataGridViewImageColumn Then g.Rows.RemoveAt(e.RowIndex)
    End Sub

    Private Sub DataGridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView1.KeyDown, DataGridView2.KeyDown
        Dim c = CType(sender, DataGridView).CurrentCell
        ' Only editable cells are cleared, and they get "" rather than Nothing.
        If e.KeyCode = Keys.Delete AndAlso c IsNot Nothing AndAlso Not c.ReadOnly Then c.Value = ""
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        If PictureBox1.ContextMenuStrip IsNot Nothing Then ToolStripMenuItem1.PerformClick()
    End Sub
    ' Mass and load (rows 4, 5) and the composition count take numbers only.
    Private Sub DataGridView2_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView2.EditingControlShowing, DataGridView3.EditingControlShowing
        ' DataGridView reuses its editing TextBox. Removing the handler first keeps at most one
        ' Число subscription and lifts the filter from cells that should not have it.
        RemoveHandler e.Control.TextChanged, AddressOf Число
        Dim c = CType(sender, DataGridView).CurrentCell
        If If(sender Is DataGridView2, c.RowIndex = 4 Or c.RowIndex = 5, c.ColumnIndex = 1) Then AddHandler e.Control.TextChanged, AddressOf Число
    End Sub

    Private Sub Число(sender As Object, e As EventArgs)
        ' SelectionStart is saved before Text is reset, because setting Text moves the caret. For
        ' example, typing into "12" to make "1a2" gives "12", and the caret goes back one place.
        Dim t As TextBox = sender, p = t.SelectionStart, v = System.Text.RegularExpressions.Regex.Replace(t.Text, "[^0-9,]", "")
        ' Setting Text raises TextChanged again, but the second pass finds nothing to strip.
        If v <> t.Text Then t.Text = v : t.SelectionStart = Math.Max(p - 1, 0)
    End Sub
End Class
