' Specification from the drawing (J11, J12): the pole's specification.
Partial Public Class Form2
    ' Column 3: the pole's specification (column 4), extras (7) and extra lines (7's Tag) into ComboBox12,
    ' whose entry lists its items in DataGridView104.
    Private Sub DataGridView100_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView100.CellContentClick
        If e.ColumnIndex <> 3 Or e.RowIndex < 0 Then Exit Sub
        Dim c = DataGridView100.Rows(e.RowIndex).Cells, s = c(4).Value & ""
        specif = If(s.Contains("*"), s.Remove(s.IndexOf("*"), 1).Insert(s.IndexOf("*"), " "), s)
        dopol = c(7).Value & "" : dopliniy = c(7).Tag & ""
        ComboBox12.Items.Clear()
        If specif <> "0" And specif <> "" Then ComboBox12.Items.Add(c(2).Value)
        If dopol <> "0" And dopol <> "" Then ComboBox12.Items.AddRange(dopol.Split("^"c).Select(Function(x) x.Split("*"c)(0)).ToArray)
        If dopliniy <> "0" And dopliniy <> "" Then ComboBox12.Items.AddRange(dopliniy.Split("^"c).Select(Function(x) "Дополнительная линия - " & x.Split("*"c)(0)).ToArray)
        SplitContainer9.Panel2Collapsed = False
        If ComboBox12.Items.Count > 0 Then ComboBox12.SelectedIndex = 0
    End Sub
End Class
