'Совместная прокладка: линии одной траншеи и их тепловыделение -> соседние линии расчёта кабеля
Public Class Кабель_Расчёт_траншеи
    Inherits Form
    ''' <summary>
    ''' One row per line in the trench: number, heat output, axis offset and depth. With
    ''' AllowUserToAddRows off, RowCount counts only real rows, and the copy loop relies on that.
    ''' </summary>
    Friend WithEvents DataGridView1 As New DataGridView With {.Name = "DataGridView1", .Dock = DockStyle.Fill, .AllowUserToAddRows = False}
    Friend WithEvents ToolStrip1 As New ToolStrip With {.Name = "ToolStrip1"}
    Friend WithEvents ToolStripButton1 As New ToolStripButton("Добавить текущий расчёт")
    Friend WithEvents ToolStripButton2 As New ToolStripButton("Удалить")
    Friend WithEvents ToolStripButton3 As New ToolStripButton("В соседние линии")

    Public Sub New()
        Text = "РАСЧЕТ траншеи / совместной прокладки"
        ClientSize = New Size(700, 300)
        DataGridView1.ColumnCount = 4
        DataGridView1.Columns(0).HeaderText = "№ кабельной линии"
        DataGridView1.Columns(1).HeaderText = "Тепловыделение, Вт/м"
        DataGridView1.Columns(2).HeaderText = "Ось линии от начала траншеи, м"
        DataGridView1.Columns(3).HeaderText = "Глубина заложения, м"
        ToolStrip1.Items.AddRange({ToolStripButton1, ToolStripButton2, ToolStripButton3})
        Controls.Add(DataGridView1)
        Controls.Add(ToolStrip1)
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Dim k = Кабель_Расчет
        Dim n = If(k.ComboBox6.Text <> "", k.ComboBox6.Text, k.ToolStripComboBox1.Text)
        ' The line name is taken from ComboBox6, or from ToolStripComboBox1 when ComboBox6 is
        ' empty. The heat output comes from TextBox112 with two decimals, and CDbl throws on
        ' non-numeric text. The axis offset starts at "0" for the user to edit, and the depth is
        ' copied from TextBox221.
        DataGridView1.Rows.Add(n, Format(CDbl(k.TextBox112.Text), "0.00"), "0", k.TextBox221.Text)
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        ' With no current row nothing is removed.
        If DataGridView1.CurrentRow IsNot Nothing Then DataGridView1.Rows.Remove(DataGridView1.CurrentRow)
    End Sub

    'для выбранной строки: остальные линии траншеи -> Кабель_Расчет.DataGridView20
    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        If DataGridView1.CurrentRow Is Nothing Then Exit Sub
        Dim k = Кабель_Расчет, i = DataGridView1.CurrentRow.Index
        ' The target grid is cleared first, so each press replaces the neighbour list instead of
        ' appending to it.
        k.DataGridView20.Rows.Clear()
        For j = 0 To DataGridView1.RowCount - 1
            ' Every line except the selected one is copied with its distance from the selected
            ' line, taken as the absolute difference of their axis offsets. For example, offsets
            ' 1.5 and 0.3 give "1.20". The fifth cell is "0" and the sixth copies TextBox503.
            If j <> i Then k.DataGridView20.Rows.Add(DataGridView1.Item(0, j).Value, DataGridView1.Item(1, j).Value, Format(Math.Abs(CDbl(DataGridView1.Item(2, j).Value) - CDbl(DataGridView1.Item(2, i).Value)), "0.00"), DataGridView1.Item(3, j).Value, "0", k.TextBox503.Text)
        Next
    End Sub
End Class
