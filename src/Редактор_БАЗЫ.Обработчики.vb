' Runs the editor's menu commands and the handlers of five grids that set a loaded base beside the
' own one. Bulk add and single-row add reuse the grids' cell-click handlers by passing built
' DataGridViewCellEventArgs. The shared flags Без_вопроса and Одна_строка are set before such a
' call and reset in Finally, so an exception cannot leave them on. Info clicks fill the shared
' Редактор_БАЗЫ_Info window and show one or both of its panes. A filter handler and a tab handler
' keep both tab controls and the five filter combos in step.
Partial Public Class Редактор_БАЗЫ
    ' Bulk imports answer the per-row questions themselves; Одна_строка limits ToolStripMenuItem5 to one catalogue row.
    Friend Без_вопроса As Boolean, Одна_строка As Integer = -1

    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem3.Click
        ' Only an explicit Yes goes on; No and Cancel both leave the base unchanged.
        If MsgBox("Вы уверены, что хотите добавить ВСЕ новые опоры???", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, "Сообщение") <> MsgBoxResult.Yes Then Exit Sub
        ' Tab 2 and filter 0 are chosen first so every row of DataGridView30 is visible during the
        ' adds; the tab change runs Вкладка and the combo change runs Фильтр.
        TabControl2.SelectedIndex = 2
        If ComboBox22.SelectedIndex <> 0 Then ComboBox22.SelectedIndex = 0
        Без_вопроса = True
        Try
            For i = 0 To DataGridView30.RowCount - 1
                ' A tag of "2" in column 27 is the same value the "only new" filter keeps; the
                ' click is sent to column 29 once for each such row.
                If DataGridView30.Item(27, i).Tag = "2" Then DataGridView30_CellClick(DataGridView30, New DataGridViewCellEventArgs(29, i))
            Next
        Finally
            Без_вопроса = False
        End Try
    End Sub

    Private Sub ToolStripSplitButton1_ButtonClick(sender As Object, e As EventArgs) Handles ToolStripSplitButton1.ButtonClick
        ToolStripSplitButton1.ShowDropDown()
    End Sub

    ' Project info from the own base: with a loaded row of the same code the side-by-side view of DataGridView10 is shown.
    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        ' Or evaluates both sides, but either condition is enough to exit, so a header click with
        ' RowIndex -1 never reads a row.
        If e.ColumnIndex <> 10 Or e.RowIndex < 0 Then Exit Sub
        For j = 0 To DataGridView10.RowCount - 1
            ' Column 2 holds the project code; the first loaded row with that code takes over
            ' through DataGridView10's handler, which shows both panes.
            If DataGridView10(2, j).Value = DataGridView1(2, e.RowIndex).Value Then DataGridView10_CellClick(DataGridView10, New DataGridViewCellEventArgs(10, j)) : Exit Sub
        Next
        Dim n As String() = {"Шифр проекта", "Описание проекта", "Категория проекта", "Тяжение, кН"}
        With Редактор_БАЗЫ_Info
            .DataGridView1.RowCount = 0
            .DataGridView2.RowCount = 0
            .DataGridView1.RowCount = 4
            .DataGridView1.Columns(2).Visible = False
            .SplitContainer1.Panel1Collapsed = False
            .SplitContainer1.Panel2Collapsed = True
            .Width = 600
            .Height = 200
            For k = 0 To 3
                .DataGridView1(0, k).Value = n(k)
                ' Label k pairs with column k + 2, so the four labels cover columns 2 to 5 of the
                ' clicked row.
                .DataGridView1(1, k).Value = DataGridView1(k + 2, e.RowIndex).Value
            Next
            .Text = "Информация по типовому проекту"
            .Show(Me)
        End With
    End Sub

    ' Catalogue row of the loaded base: col 25 shows it (beside the own row of the same mark and maker), col 26 adds it.
    Friend Sub DataGridView50_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView50.CellClick
        If e.RowIndex < 0 Then Exit Sub
        If e.ColumnIndex = 25 Then
            For k = 0 To DataGridView5.RowCount - 1
                ' Mark (column 2) and column 11 are joined and compared as one string, and the
                ' column 24 tags must also agree; the first own row that passes hands over to
                ' DataGridView5_CellClick.
                If DataGridView5(2, k).Value & DataGridView5(11, k).Value = DataGridView50(2, e.RowIndex).Value & DataGridView50(11, e.RowIndex).Value And DataGridView5(24, k).Tag = DataGridView50(24, e.RowIndex).Tag Then DataGridView5_CellClick(DataGridView5, New DataGridViewCellEventArgs(25, k)) : Exit Sub
            Next
            With Редактор_БАЗЫ_Info
                .DataGridView1.RowCount = 0
                .DataGridView2.RowCount = 0
                ' The 22 rows cover columns 2 to 23, labelled by the grid's header texts, so the
                ' list follows the grid's columns.
                .DataGridView2.RowCount = 22
                .SplitContainer1.Panel1Collapsed = True
                .SplitContainer1.Panel2Collapsed = False
                .Width = 600
                .Height = 560
                For k = 0 To 21
                    .DataGridView2(1, k).Value = DataGridView50.Columns(k + 2).HeaderText
                    .DataGridView2(0, k).Value = DataGridView50(k + 2, e.RowIndex).Value
                Next
                .Text = "Информация по позиции каталога"
                .Show(Me)
            End With
        ElseIf e.ColumnIndex = 26 And DataGridView50.Item(24, e.RowIndex).Tag = "2" Then
            If MsgBox("Вы уверены, что хотите добавить позицию " + vbCr + DataGridView50.Item(2, e.RowIndex).Value + " ???", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, "Сообщение") <> MsgBoxResult.Yes Then Exit Sub
            Без_вопроса = True
            Одна_строка = e.RowIndex
            Try
                ' Both flags are reset in Finally, so a failure inside the menu handler leaves
                ' later imports unrestricted.
                ToolStripMenuItem5_Click(ToolStripMenuItem5, EventArgs.Empty)
            Finally
                Без_вопроса = False
                Одна_строка = -1
            End Try
        End If
    End Sub

    ' Filters 0 all, 1 hide equal, 2 only new, 3 only changed, by the status tag of the loaded grid.
    Private Sub Фильтр(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged, ComboBox21.SelectedIndexChanged, ComboBox22.SelectedIndexChanged, ComboBox23.SelectedIndexChanged, ComboBox24.SelectedIndexChanged
        Dim c As ComboBox() = {ComboBox2, ComboBox21, ComboBox22, ComboBox23, ComboBox24}
        Dim g As DataGridView() = {DataGridView10, DataGridView20, DataGridView30, DataGridView40, DataGridView50}
        ' Index t, the sender's position in c, picks the grid and its tag column, so the three
        ' arrays must stay in the same order.
        Dim s As Integer() = {9, 29, 27, 14, 24}
        Dim t = Array.IndexOf(c, sender)
        If g(t).DataSource Is Nothing Then Exit Sub
        Dim cm = CType(g(t).BindingContext(g(t).DataSource, g(t).DataMember), CurrencyManager)
        ' Visibility is worked out in one pass before any row changes, so a row that stays can be
        ' chosen before hiding starts.
        Dim vis(g(t).RowCount - 1) As Boolean
        For Each r As DataGridViewRow In g(t).Rows
            Dim v = r.Cells(s(t)).Tag
            ' Choose is 1-based, so SelectedIndex 0 gives True and 3 keeps rows tagged "0"; an
            ' index of -1 makes Choose return Nothing, read as False.
            vis(r.Index) = Choose(c(t).SelectedIndex + 1, True, v <> "1", v = "2", v = "0")
        Next
        ' Mono hides no row at the position even with binding suspended: the position goes to a row that stays.
        For Each r As DataGridViewRow In g(t).Rows
            If vis(r.Index) Then r.Visible = True
        Next
        If Array.IndexOf(vis, True) >= 0 Then cm.Position = Array.IndexOf(vis, True)
        ' The current cell is cleared so its row is no longer current when hiding begins.
        g(t).CurrentCell = Nothing
        cm.SuspendBinding()
        For Each r As DataGridViewRow In g(t).Rows
            Try
                ' A row that still refuses to hide is left visible and the loop goes on.
                If Not vis(r.Index) Then r.Visible = False
            Catch ex As InvalidOperationException
            End Try
        Next
        cm.ResumeBinding()
    End Sub

    ' Both tab controls show the same table; only its filter box is shown.
    Private Sub Вкладка(sender As TabControl, e As EventArgs) Handles TabControl1.SelectedIndexChanged, TabControl2.SelectedIndexChanged
        Dim i = sender.SelectedIndex
        If i < 0 Or i > 4 Then Exit Sub
        ' Setting each control raises this handler again, but both indices already equal i, so it
        ' stops there.
        TabControl1.SelectedIndex = i
        TabControl2.SelectedIndex = i
        Dim c As ComboBox() = {ComboBox2, ComboBox21, ComboBox22, ComboBox23, ComboBox24}
        For k = 0 To 4
            c(k).Visible = k = i
        Next
    End Sub

    ' The imports clear an add icon with DBNull: .NET paints it empty, Mono's image cell throws while painting.
    Private Sub Пусто(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles DataGridView10.CellFormatting, DataGridView20.CellFormatting, DataGridView30.CellFormatting, DataGridView40.CellFormatting, DataGridView50.CellFormatting
        ' FormattingApplied keeps the framework from formatting the replaced value further.
        If e.Value Is DBNull.Value AndAlso TypeOf sender.Columns(e.ColumnIndex) Is DataGridViewImageColumn Then e.Value = Nothing : e.FormattingApplied = True
    End Sub
End Class
