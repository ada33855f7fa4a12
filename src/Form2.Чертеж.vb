' Specification from the drawing (J11, J12): grids the designer leaves without columns, the pole's specification.
Partial Public Class Form2
    ' DataGridView13 laid out as DataGridView500 (images at 8, 11, 12), DataGridView10: element, quantity, its items,
    ' the scratch grid DataGridView23 its 11 columns;
    ' DataGridView200, which no code fills, hidden (a grid without columns stops Mono's painting); the grids the code
    ' fills by "Rows.Add() : g(c, RowCount - 1)" without the user's new row. Before Form2_Load, which styles them.
    Protected Overrides Sub OnLoad(e As EventArgs)
        If DataGridView13.ColumnCount = 0 Then
            For i = 0 To 12
                DataGridView13.Columns.Add(If(i = 8 Or i > 10, New DataGridViewImageColumn, New DataGridViewTextBoxColumn))
                DataGridView13.Columns(i).HeaderText = DataGridView500.Columns(i).HeaderText
            Next
        End If
        If DataGridView10.ColumnCount = 0 Then DataGridView10.ColumnCount = 3
        If DataGridView23.ColumnCount = 0 Then DataGridView23.ColumnCount = 11
        DataGridView200.Visible = False
        For Each g In {DataGridView10, DataGridView23, DataGridView13, DataGridView130, DataGridView100, DataGridView101, DataGridView103, DataGridView104} : g.AllowUserToAddRows = False : Next
        MyBase.OnLoad(e)
    End Sub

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
