' The typical project's wire grid (DataGridView3) and pole parts (DataGridView4) of Form2 and Form200.
Module Типовой_проект
    ' «Добавить цепь»: one more wire row, its count into ComboBox37; not for ВЛН, where ComboBox37 picks the count.
    Function ДобавитьЦепь(g As DataGridView, c As ComboBox) As Boolean
        If c.Visible Then MsgBox("Для ВЛН меняем количество проводов!!!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение") : Return False
        g.Rows.AddCopy(0) : g(0, g.Rows.Count - 1).Value = Nothing
        g.Columns(0).HeaderText = "Провод (" & g.Rows.Count & " шт.)"
        c.Items.Clear() : c.Items.Add(CStr(g.Rows.Count)) : c.SelectedIndex = 0
        Return True
    End Function

    Sub ПравкаПровода(g As DataGridView, e As DataGridViewCellEventArgs)
        If e.ColumnIndex = 0 And e.RowIndex >= 0 Then g.CurrentCell = g(0, e.RowIndex) : g.BeginEdit(True)
    End Sub

    ' The parts of the pole in row r of g2 (column 5: stand, then name*count*unit; sections in column 7) into g4:
    ' the stand with its alternatives (column 9), each position with its catalogue analogues (Каталог column 14).
    Sub ЧастиОпоры(g2 As DataGridView, g4 As DataGridView, r As Integer, ds As Database1DataSet1)
        Try
            g4.Rows.Clear()
            Dim a = g2(5, r).Value.ToString.Split("*"), s = (g2(7, r).Value & "").Split("*")
            For k = 0 To (a.Length - 4) \ 3
                g4.Rows.Add()
                Dim c As DataGridViewComboBoxCell = g4(0, k), v = If(k = 0, a(0) & " " & a(1), a(3 * k + 1))
                If k = 0 Then
                    For Each m In g2(9, r).Value.ToString.Split("^") : c.Items.Add(m.Replace("*", " ")) : Next
                Else
                    For Each x As DataRow In ds.Каталог.Rows
                        If x(1) & " " & x(10) = v Then c.Items.AddRange(x(14).ToString.Split({"^"c}, StringSplitOptions.RemoveEmptyEntries))
                    Next
                End If
                If Not c.Items.Contains(v) Then c.Items.Add(v)
                c.Value = v : g4(1, k).Value = a(3 * k + 2) : g4(2, k).Value = a(3 * k + 3)
                If k < s.Length Then g4(3, k).Value = s(k)
            Next
        Catch ex As Exception
        End Try
    End Sub
End Module

Partial Public Class Form2
    ' Image cells the code sets to DBNull show empty (Mono's grid cannot format DBNull as an image).
    Private Sub Пусто(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles DataGridView2.CellFormatting, DataGridView4.CellFormatting, DataGridView5.CellFormatting, DataGridView500.CellFormatting, DataGridView13.CellFormatting, DataGridView10K.CellFormatting
        ПустоеИзображение(sender, e)
    End Sub

    Private Sub Button26_Click(sender As Object, e As EventArgs) Handles Button26.Click
        pred = 1 : Dim ok = ДобавитьЦепь(DataGridView3, ComboBox37) : pred = 0
        If ok Then ComboBox37_SelectedIndexChanged(ComboBox37, e)
    End Sub

    ' A changed wire specifies the poles again, for as many wires as rows (ВЛН: the count in ComboBox37);
    ' the wires are the lines of ToolStripComboBox2, as on picking the project.
    Private Sub DataGridView3_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView3.CellValueChanged
        If pred <> 0 Or e.ColumnIndex <> 0 Then Exit Sub
        ToolStripComboBox2.Items.Clear()
        For l = 0 To DataGridView3.RowCount - 1 : If DataGridView3(0, l).Value <> "" Then ToolStripComboBox2.Items.Add(DataGridView3(0, l).Value)
        Next
        If Not ComboBox37.Visible Then pred = 1 : ComboBox37.Text = CStr(DataGridView3.RowCount) : pred = 0
        ComboBox37_SelectedIndexChanged(ComboBox37, e)
    End Sub

    Private Sub DataGridView3_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView3.CellClick
        ПравкаПровода(DataGridView3, e)
    End Sub

    ' The clicked pole's parts (row stroka, which DataGridView4's edits write back to).
    Private Sub DataGridView2_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellClick
        If e.RowIndex < 1 Then Exit Sub
        pred = 1 : stroka = e.RowIndex : ЧастиОпоры(DataGridView2, DataGridView4, stroka, Form1.Database1DataSet1) : pred = 0
    End Sub
End Class
