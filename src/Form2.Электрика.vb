Partial Public Class Form2
    ' Shows the circuit chosen (or typed: the next new one) in ComboBox8, or "Все" as blocks of kol rows.
    ' The shown rows go to Tablica(row, circuit, slot) first (grid 15→13, 18→14, 9→16, 10→17, as
    ' the loader stores them); spans and, where a circuit has none of its own, the wire come from
    ' circuit 1.
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim c = ComboBox8.Text
        If DataGridView1.RowCount = 0 OrElse chep = "" OrElse Not (ComboBox8.Items.Contains(c) OrElse (c = CStr(ComboBox8.Items.Count) AndAlso c <> "12")) Then Exit Sub
        Dim g = {0, 1, 2, 3, 4, 5, 6, 7, 9, 10, 15, 18}, m = {0, 1, 2, 3, 4, 5, 6, 7, 16, 17, 13, 14}
        If chep <> "Все" Then kol = DataGridView1.RowCount
        For b = 0 To DataGridView1.RowCount \ kol - 1
            Dim d = If(chep = "Все", b, CInt(chep) - 1)
            For i = 1 To kol - 1
                For k = 0 To 11 : Tablica(i, d, m(k)) = DataGridView1(g(k), i + kol * b).Value & "" : Next
            Next
            Tablica(0, d, 12) = DataGridView1(12, kol * b).Value & "" : Tablica(0, d, 14) = DataGridView1(14, kol * b).Value & ""
        Next
        If c <> "Все" AndAlso Not ComboBox8.Items.Contains(c) Then ComboBox8.Items.Insert(ComboBox8.Items.Count - 1, c)
        koff = 1
        DataGridView1.Rows.Clear()
        For Each d In If(c = "Все", Enumerable.Range(0, ComboBox8.Items.Count - 1), {CInt(c) - 1})
            For i = 0 To kol - 1
                Dim r = DataGridView1.Rows(DataGridView1.Rows.Add()), w = If(Tablica(i, d, 4) <> "", d, 0)
                If i = 0 Then
                    r.Cells(0).Value = "Цепь №" & d + 1
                    r.Cells(12).Value = If(Tablica(0, d, 12) <> "", Tablica(0, d, 12), "Iн=") : r.Cells(14).Value = If(Tablica(0, d, 14) <> "", Tablica(0, d, 14), "ΔUн=")
                    r.Cells(12).ReadOnly = False : r.Cells(14).ReadOnly = False
                Else
                    For k = 0 To 11 : r.Cells(g(k)).Value = Tablica(i, If(k = 1 Or k = 2, d, If(k = 0 Or k = 3 Or k = 11, 0, w)), m(k)) : Next
                End If
                For k = 0 To 18
                    If i = 0 And k <> 12 And k <> 14 Then r.Cells(k).Style.BackColor = Color.Yellow
                    If i > 0 And r.Cells(1).Value & "" <> "" Then r.Cells(k).Style.BackColor = Color.FromArgb(192, 255, 192)
                Next
            Next
        Next
        chep = c
        Button3.BackColor = Color.Green
        Button1.Text = "РАСЧЕТ"
        Button1.BackColor = Color.Yellow
        koff = 0
    End Sub
End Class
