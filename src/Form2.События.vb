Partial Public Class Form2
    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem3.Click
        Try
            If DataGridView1.CurrentCell.ColumnIndex = 1 AndAlso DataGridView1.CurrentCell.Value & "" <> "" Then
                DataGridView1.CurrentCell.Value = DataGridView1.CurrentCell.Value.ToString.Replace(" (3ф.)", "").Replace(" (1ф.№1)", "").Replace(" (1ф.№2)", "").Replace(" (1ф.№3)", "") & " (3ф.)"
            End If
        Catch ex As Exception
        End Try
    End Sub

    ' "Добавить цепь": one more wire, poles of the project for that many wires.
    Private Sub Button26_Click(sender As Object, e As EventArgs) Handles Button26.Click
        If ComboBox37.Visible Then MsgBox("Для ВЛН меняем количество проводов!!!", 0 + 64 + 4096, "Сообщение") : Exit Sub
        DataGridView3.Rows.AddCopy(0) : DataGridView3(0, DataGridView3.Rows.Count - 1).Value = Nothing
        DataGridView3.Columns(0).HeaderText = "Провод (" & DataGridView3.Rows.Count & " шт.)"
        pred = 1 : ComboBox37.Items.Clear() : ComboBox37.Items.Add(CStr(DataGridView3.Rows.Count)) : ComboBox37.SelectedIndex = 0 : pred = 0
        ComboBox37_SelectedIndexChanged(ComboBox37, e)
    End Sub

    Private Sub DataGridView3_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView3.CellValueChanged
        If pred = 0 And e.ColumnIndex = 0 Then ComboBox37_SelectedIndexChanged(ComboBox37, e)
    End Sub

    Private Sub DataGridView3_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView3.CellClick
        If e.ColumnIndex = 0 And e.RowIndex >= 0 Then DataGridView3.CurrentCell = DataGridView3(0, e.RowIndex) : DataGridView3.BeginEdit(True)
    End Sub

    ' The parts of the pole clicked (row stroka): stand and positions from column 5, sections from 7.
    Private Sub DataGridView2_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellClick
        If e.RowIndex < 0 Then Exit Sub
        pred = 1
        Try
            stroka = e.RowIndex : DataGridView4.Rows.Clear()
            Dim a = DataGridView2(5, stroka).Value.ToString.Split("*"), r = (DataGridView2(7, stroka).Value & "").Split("*")
            For k = 0 To (a.Length - 4) \ 3
                DataGridView4.Rows.Add()
                DataGridView4(0, k).Value = If(k = 0, a(0) & " " & a(1), a(3 * k + 1))
                DataGridView4(1, k).Value = a(3 * k + 2) : DataGridView4(2, k).Value = a(3 * k + 3)
                If k < r.Length Then DataGridView4(3, k).Value = r(k)
            Next
        Catch ex As Exception
        End Try
        pred = 0
    End Sub

    ' A changed cable line clears results made before it.
    Private Sub DataGridView10K_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView10K.CellValueChanged
        If pred = 0 Then
            For Each g In {DataGridView5, DataGridView500, DataGridView330} : g.Rows.Clear() : g.Visible = False : Next
        End If
    End Sub

    Private Sub ToolStripButton60_Click(sender As Object, e As EventArgs) Handles ToolStripButton60.Click
        SplitContainer14.Panel2Collapsed = True
    End Sub

    ' Specification and photo, specification only, or photo only.
    Private Sub ToolStripComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBox3.SelectedIndexChanged
        SplitContainer15.Panel1Collapsed = ToolStripComboBox3.SelectedIndex = 2
        SplitContainer15.Panel2Collapsed = ToolStripComboBox3.SelectedIndex = 1
    End Sub

    ' Hovered row green, as in DataGridView5; marked (yellow, pink) cells keep their colour.
    Private Sub DataGridView13_CellMouseMove(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView13.CellMouseMove, DataGridView130.CellMouseMove
        Подсветка(sender, e.RowIndex, e.ColumnIndex, Color.ForestGreen, Color.White)
    End Sub

    Private Sub DataGridView13_CellMouseLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView13.CellMouseLeave, DataGridView130.CellMouseLeave
        Подсветка(sender, e.RowIndex, e.ColumnIndex, Color.White, Color.Black)
    End Sub

    Private Sub Подсветка(g As DataGridView, r As Integer, c As Integer, b As Color, f As Color)
        If c < 0 Or r < 0 Then Exit Sub
        For j = 0 To g.ColumnCount - 1
            Dim s = g(j, r).Style
            If s.BackColor <> Color.Yellow And s.BackColor <> Color.FromArgb(255, 192, 192) Then s.BackColor = b : s.ForeColor = f
        Next
    End Sub

    ' "Добавить цепь": one more wire row of the span (number in column 3) and its row in DataGridView17, as ToolStripMenuItem20 removes one.
    Private Sub ToolStripMenuItem19_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem19.Click
        DOBPROVOD() : DataGridView17.Rows.Add()
        DataGridView8.Columns(0).HeaderText = "Провод СИП (" & DataGridView8.Rows.Count & " шт.)"
        USTAREL()
    End Sub

    ' "Вниз" / "Вверх": the current row of the preliminary list swaps with its neighbour (values and colours).
    Private Sub ToolStripButton12_Click(sender As Object, e As EventArgs) Handles ToolStripButton12.Click, ToolStripButton14.Click
        If DataGridView5.CurrentCell Is Nothing Then Exit Sub
        Dim r = DataGridView5.CurrentCell.RowIndex, n = r + If(sender Is ToolStripButton12, 1, -1)
        If n < 0 Or n >= DataGridView5.RowCount Then Exit Sub
        For j = 1 To DataGridView5.ColumnCount - 1
            Dim a = DataGridView5(j, r), b = DataGridView5(j, n), v = a.Value, s = a.Style
            a.Value = b.Value : a.Style = b.Style : b.Value = v : b.Style = s
        Next
        DataGridView5.CurrentCell = DataGridView5(DataGridView5.CurrentCell.ColumnIndex, n)
    End Sub

    ' Column 11 deletes the position (asked first) and numbers the rest again.
    Private Sub DataGridView30_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView30.CellClick
        If e.ColumnIndex <> 11 Or e.RowIndex < 0 Then Exit Sub
        If MsgBox("Вы действительно хотите удалить позицию №" & DataGridView30(0, e.RowIndex).Value & "???", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, "Сообщение") <> MsgBoxResult.Yes Then Exit Sub
        DataGridView30.Rows.RemoveAt(e.RowIndex)
        For i = 0 To DataGridView30.RowCount - 1 : DataGridView30(0, i).Value = CStr(i + 1) : Next
    End Sub
End Class
