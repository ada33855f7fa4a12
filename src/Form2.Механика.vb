Partial Public Class Form2
    ' A wire row of DataGridView8 (name, -, tick, number) offering the wire choices of row 0 and the name given.
    Friend Function DOBPROVOD(Optional name As Object = Nothing, Optional tick As Boolean = False, Optional num As Object = Nothing) As Integer
        Dim i = DataGridView8.Rows.Add(), c As DataGridViewComboBoxCell = DataGridView8(0, i)
        If i > 0 Then c.Items.AddRange(CType(DataGridView8(0, 0), DataGridViewComboBoxCell).Items.Cast(Of Object).ToArray())
        If name IsNot Nothing AndAlso Not c.Items.Contains(name) Then c.Items.Add(name)
        DataGridView8.Rows(i).SetValues(name, Nothing, tick, If(num, CStr(i + 1)))
        Return i
    End Function

    ' The wire list changed: the results and the check no longer hold (as after «Удалить цепь»).
    Private Sub USTAREL()
        REZKOF = 0 : ToolStripButton29.Visible = False : ToolStripSeparator18.Visible = False : ToolStripButton8.Visible = False
        Obnovlenie()
    End Sub

    ' The tick (column 2) marks the one wire the calculation takes; CellMouseDown keeps the edit in column 0.
    Private Sub DataGridView8_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView8.CellClick
        If e.ColumnIndex <> 2 OrElse e.RowIndex < 0 Then Exit Sub
        For Each r As DataGridViewRow In DataGridView8.Rows
            r.Cells(2).Value = r.Index = e.RowIndex
        Next
        rr = e.RowIndex : USTAREL()
    End Sub

    ' Attachment point chosen (wind with ice / without): its deflection factor, shown as Label130/178 show the pole's.
    Private Sub ComboBox17_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox17.SelectedIndexChanged, ComboBox23.SelectedIndexChanged
        Dim c As ComboBox = sender, l = If(c Is ComboBox17, Label127, Label181), m = If(c Is ComboBox17, masf, masf1)
        If c.SelectedIndex >= 0 Then l.Text = " = " & Format(m(c.SelectedIndex), "0.000") & " м"
    End Sub

    ' Fitting chosen ("Позиция Производитель" of Каталог, as PODBOR matches it): its load is the rating
    ' the check compares with, supporting (TextBox24) or tension (TextBox33).
    Private Sub ComboBox24_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox24.SelectedIndexChanged, ComboBox25.SelectedIndexChanged
        Dim c As ComboBox = sender, t = If(c Is ComboBox24, TextBox24, TextBox33)
        For Each r As DataRow In Form1.Database1DataSet1.Каталог.Rows
            If r(1).ToString & " " & r(10).ToString = c.Text Then t.Text = r(5).ToString : Exit For
        Next
    End Sub

    ' Kp and Ko of the pole check: a new value makes its results stale (as Кп, ComboBox14).
    Private Sub TextBox21_TextChanged(sender As Object, e As EventArgs) Handles TextBox21.TextChanged, TextBox29.TextChanged
        Obnovlenie()
    End Sub
End Class
