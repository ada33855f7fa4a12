' Event handlers for Form2's grids and toolbar. Some handle the event in place: tagging a cell
' with a phase suffix, hover highlighting on DataGridView13 and DataGridView130, adding a wire
' row, and moving a DataGridView5 row up or down. Others pass the form, and for DataGridView10K
' the field pred, to Двойники.
Partial Public Class Form2
    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem3.Click
        Try
            ' Appending "" turns a Nothing value into an empty string. A missing CurrentCell
            ' throws, and the catch swallows it.
            If DataGridView1.CurrentCell.ColumnIndex = 1 AndAlso DataGridView1.CurrentCell.Value & "" <> "" Then
                ' Any of the four phase suffixes is removed before " (3ф.)" is appended, so
                ' repeated clicks never stack suffixes. For example, "Л1 (1ф.№2)" becomes "Л1
                ' (3ф.)".
                DataGridView1.CurrentCell.Value = DataGridView1.CurrentCell.Value.ToString.Replace(" (3ф.)", "").Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "") & " (3ф.)"
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DataGridView10K_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView10K.CellValueChanged
        Двойники.DataGridView10K_CellValueChanged(Me, pred)
    End Sub

    Private Sub ToolStripButton60_Click(sender As Object, e As EventArgs) Handles ToolStripButton60.Click
        SplitContainer14.Panel2Collapsed = True
    End Sub

    Private Sub ToolStripComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBox3.SelectedIndexChanged
        Двойники.ToolStripComboBox3_SelectedIndexChanged(Me)
    End Sub

    ' Hovered row green, as in DataGridView5; marked (yellow, pink) cells keep their colour.
    Private Sub DataGridView13_CellMouseMove(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView13.CellMouseMove, DataGridView130.CellMouseMove
        Подсветка(sender, e.RowIndex, e.ColumnIndex, Color.ForestGreen, Color.White)
    End Sub

    Private Sub DataGridView13_CellMouseLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView13.CellMouseLeave, DataGridView130.CellMouseLeave
        Подсветка(sender, e.RowIndex, e.ColumnIndex, Color.White, Color.Black)
    End Sub

    Private Sub Подсветка(g As DataGridView, r As Integer, c As Integer, b As Color, f As Color)
        ' A negative index means a header cell, which has no row to colour.
        If c < 0 Or r < 0 Then Exit Sub
        For j = 0 To g.ColumnCount - 1
            Dim s = g(j, r).Style
            ' The style is changed in place, so hovering and leaving repaint every column of the
            ' row except those two colours.
            If s.BackColor <> Color.Yellow And s.BackColor <> Color.FromArgb(255, 192, 192) Then s.BackColor = b : s.ForeColor = f
        Next
    End Sub

    ' "Добавить цепь": one more wire row of the span (number in column 3) and its row in DataGridView17, as ToolStripMenuItem20 removes one.
    Private Sub ToolStripMenuItem19_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem19.Click
        DOBPROVOD() : DataGridView17.Rows.Add()
        ' The count is read after DOBPROVOD, so four rows give "Провод СИП (4 шт.)".
        DataGridView8.Columns(0).HeaderText = "Провод СИП (" & DataGridView8.Rows.Count & " шт.)"
        USTAREL()
    End Sub

    ' "Вниз" / "Вверх": the current row of the preliminary list swaps with its neighbour (values and colours).
    Private Sub ToolStripButton12_Click(sender As Object, e As EventArgs) Handles ToolStripButton12.Click, ToolStripButton14.Click
        If DataGridView5.CurrentCell Is Nothing Then Exit Sub
        ' ToolStripButton12 moves the row down (+1), and ToolStripButton14 moves it up (-1).
        Dim r = DataGridView5.CurrentCell.RowIndex, n = r + If(sender Is ToolStripButton12, 1, -1)
        ' At either end there is no neighbour, so nothing moves.
        If n < 0 Or n >= DataGridView5.RowCount Then Exit Sub
        ' Column 0 is left in place, so it stays with the position rather than the row.
        For j = 1 To DataGridView5.ColumnCount - 1
            Dim a = DataGridView5(j, r), b = DataGridView5(j, n), v = a.Value, s = a.Style
            a.Value = b.Value : a.Style = b.Style : b.Value = v : b.Style = s
        Next
        ' The selection follows the moved row, so repeated clicks keep moving it.
        DataGridView5.CurrentCell = DataGridView5(DataGridView5.CurrentCell.ColumnIndex, n)
    End Sub

    ' Column 11 deletes the position (asked first), 10 shows its card (as Form200).
    Private Sub DataGridView30_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView30.CellClick
        Двойники.DataGridView30_CellClick(Me, sender, e)
    End Sub
End Class
