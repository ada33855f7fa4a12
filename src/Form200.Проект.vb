' Handlers for choosing a typical project, editing its wires and opening a pole's parts. Choosing
' a project fills the wire grid DataGridView3 and the wire-count list ComboBox37, then calls
' ComboBox37_SelectedIndexChanged. Adding a wire and editing a wire cell also call that method.
' The shared field pred is 1 while the code writes to grids itself, so DataGridView3's
' CellValueChanged does not start the pole refresh halfway through. It is set back to 0 before
' each explicit refresh.
Partial Public Class Form200
    Friend WithEvents ToolStripButton72 As New ToolStripButton("Поопорная спецификация")
    ' Typical project picked: its wires, its wire counts and its poles (through ComboBox37).
    Private Sub ComboBox100_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox100.SelectedIndexChanged
        pred = 1
        Try
            For Each g In {DataGridView5, DataGridView500, DataGridView330} : g.Rows.Clear() : g.Visible = False : Next
            DataGridView60.Rows.Clear() : DataGridView2.Rows.Clear() : DataGridView3.Rows.Clear() : DataGridView3.RowCount = 1
            ' n starts at 1000 so that Math.Min below can find the smallest wire count. vln is
            ' taken from the first project row whose column 1 matches the chosen name.
            Dim ds = Совместная_работа_ZENTATIX.Database1DataSet1, vln = False, n = 1000
            For Each r As DataRow In ds.Проект.Rows
                If r(1).ToString = ComboBox100.Text Then ToolTip1.SetToolTip(ComboBox100, r(2).ToString) : vln = r(3).ToString = "ВЛН 0,4кВ" : Exit For
            Next
            ComboBox37.Items.Clear()
            For Each r As DataRow In ds.Опора.Rows
                ' Column 11 links a pole to its project and column 3 holds its wire count. For
                ' counts "2" and "4", the list gets both values and n becomes 2.
                If r(11).ToString = ComboBox100.Text AndAlso Not ComboBox37.Items.Contains(r(3).ToString) Then ComboBox37.Items.Add(r(3).ToString) : n = Math.Min(n, Val(r(3)))
            Next
            ' With no poles for this project, n would still be 1000, which would add 999 wire
            ' rows, so it falls back to 1.
            If ComboBox37.Items.Count = 0 Then n = 1
            Dim c As DataGridViewComboBoxCell = DataGridView3(0, 0)
            For Each r As DataRow In ds.Провода_Ункомтех.Rows
                ' Only catalogue wires whose column 10 starts with "1" before the first "^" are
                ' offered in the first wire cell.
                If r(10).ToString.Split("^"c)(0) = "1" Then c.Items.Add(r(1).ToString & " " & r(2).ToString)
            Next
            ComboBox37.Visible = vln
            If vln Then
                ' A "ВЛН 0,4кВ" project keeps a single wire row and prefers the count "4". With an
                ' empty list, Items(0) throws and the header text is not updated.
                ComboBox37.Text = If(ComboBox37.Items.Contains("4"), "4", ComboBox37.Items(0).ToString)
            Else
                ' Any other project gets one row per wire in the smallest count. For example, n =
                ' 3 adds two copies of row 0.
                For k = 2 To n : DataGridView3.Rows.AddCopy(0) : Next
                ComboBox37.Text = CStr(n)
            End If
            DataGridView3.Columns(0).HeaderText = "Провод (" & DataGridView3.Rows.Count & " шт.)"
        Catch ex As Exception
        End Try
        ' pred is cleared outside the Try, so the refresh below runs even after a swallowed
        ' exception.
        pred = 0
        ComboBox37_SelectedIndexChanged(ComboBox37, e)
    End Sub

    Private Sub ToolStripMenuItem300_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStripMenuItem300.DropDownItemClicked, ToolStripMenuItem310.DropDownItemClicked, ToolStripMenuItem320.DropDownItemClicked, ToolStripMenuItem330.DropDownItemClicked, ToolStripMenuItem340.DropDownItemClicked, ToolStripMenuItem350.DropDownItemClicked, ToolStripMenuItem360.DropDownItemClicked, ToolStripMenuItem370.DropDownItemClicked, ToolStripMenuItem380.DropDownItemClicked, ToolStripMenuItem390.DropDownItemClicked, ToolStripMenuItem400.DropDownItemClicked, ToolStripMenuItem410.DropDownItemClicked, ToolStripMenuItem420.DropDownItemClicked, ToolStripMenuItem490.DropDownItemClicked, ToolStripMenuItem500.DropDownItemClicked, ToolStripMenuItem520.DropDownItemClicked, ToolStripMenuItem530.DropDownItemClicked
        ComboBox100.Text = e.ClickedItem.Text
    End Sub
    ' "Добавить провод": one more wire, poles of the project for that many wires.
    Private Sub Button26_Click(sender As Object, e As EventArgs) Handles Button26.Click
        pred = 1 : Dim ok = ДобавитьЦепь(DataGridView3, ComboBox37) : pred = 0
        If ok Then ComboBox37_SelectedIndexChanged(ComboBox37, e)
    End Sub

    ' A changed wire specifies the poles again.
    Private Sub DataGridView3_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView3.CellValueChanged
        ' Only user edits reach here, because the fills in the selection handler run with pred =
        ' 1.
        If pred = 0 And e.ColumnIndex = 0 Then ComboBox37_SelectedIndexChanged(ComboBox37, e)
    End Sub

    Private Sub DataGridView3_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView3.CellClick
        ПравкаПровода(DataGridView3, e)
    End Sub

    ' The main specification of the pole clicked: its stand (row 0, its alternatives in column 9) and positions.
    Private Sub DataGridView2_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellClick
        ' A header click gives a row index of -1, and both that and row 0 are ignored.
        If e.RowIndex < 1 Then Exit Sub
        pred = 1 : stroka = e.RowIndex : ЧастиОпоры(DataGridView2, DataGridView4, stroka, Совместная_работа_ZENTATIX.Database1DataSet1) : pred = 0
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
End Class
