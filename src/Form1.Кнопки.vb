Partial Class Form1
    Private Sub Form1_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try : База_данных.OBNOVLENIE() : Catch : End Try
    End Sub

    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Первоначальная.Show()
    End Sub

    Private Sub Form1_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.Control And e.KeyCode = Keys.D1 Then ToolStripButton4.PerformClick()
        If e.Control And e.KeyCode = Keys.D2 Then ToolStripButton5.PerformClick()
    End Sub

    Private Sub ComboBox14_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox14.SelectedIndexChanged
        If ComboBox14.SelectedIndex >= 0 Then MASHTAB = {10.0, 5.0, 2.0, 1.0, 0.5, 0.2}(ComboBox14.SelectedIndex)
    End Sub

    ' Pole brands of the typical project (Опора column 11 the project, column 1 the name).
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        МаркаОпоры.Items.Clear()
        For Each r As DataRow In Database1DataSet1.Опора.Rows
            If r(11).ToString = ComboBox1.Text Then МаркаОпоры.Items.Add(r(1).ToString)
        Next
        If МаркаОпоры.Items.Count > 0 Then МаркаОпоры.SelectedIndex = 0
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        База_данных.Show()
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        WindowState = FormWindowState.Minimized
    End Sub

    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        POSTROENIE(False)
    End Sub

    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs) Handles ToolStripButton5.Click
        POSTROENIE(True)
    End Sub

    ' Builds the line from points picked in the CAD (until the pick is cancelled): a pole at each, spans between.
    ' Continuing starts at the last pole drawn, whose span then reaches the first new point.
    Public Sub POSTROENIE(prodolzhit As Boolean)
        If ComboBox1.Text = "" Then MsgBox("Выберите ТИПОВОЙ ПРОЕКТ!!!", vbCritical + vbSystemModal, "Ошибка") : Exit Sub
        Activdoc = CreateObject(progIDstr).ActiveDocument
        VINOSKA100(DataGridView2, ComboBox1)
        Dim pts As New List(Of Double())
        If prodolzhit AndAlso starBlock IsNot Nothing Then pts.Add(starBlock.InsertionPoint) Else starBlock = Nothing : NOMER = 0 : UGOL = 1000.0
        Do
            Try
                pts.Add(If(pts.Count = 0, Activdoc.Utility.GetPoint(, "Укажите точку опоры:"), Activdoc.Utility.GetPoint(pts.Last, "Укажите точку опоры:")))
            Catch ex As Exception
                Exit Do
            End Try
        Loop
        For i = If(prodolzhit AndAlso starBlock IsNot Nothing, 1, 0) To pts.Count - 1
            Dim TN = pts(i), PT = If(i < pts.Count - 1, pts(i + 1), {2 * TN(0) - pts(Math.Max(i - 1, 0))(0), 2 * TN(1) - pts(Math.Max(i - 1, 0))(1), 0})
            If i > 0 AndAlso starBlock IsNot Nothing Then
                Dim d = starBlock.GetDynamicBlockProperties, P0 = pts(i - 1)
                d(0).Value = Math.Sqrt((TN(0) - P0(0)) ^ 2 + (TN(1) - P0(1)) ^ 2)
                If d.Length > 1 Then d(1).Value = Math.Atan2(TN(1) - P0(1), TN(0) - P0(0))
            End If
            VIDOP2 = If(i = pts.Count - 1, 5, 0)
            RISOVANIE1(Activdoc, TN, UGOL, МаркаОпоры.Text, starBlock, PT, Nothing, NOMER)
        Next
    End Sub

    Private Sub ToolStripMenuItem15_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem15.Click
        SaveFileDialog1.Filter = "Word|*.docx" : SaveFileDialog1.FileName = "Ведомость опор.docx"
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then VEDOMOSTOPOR(SaveFileDialog1.FileName)
    End Sub

    ' Statement of poles: one row a pole of the line (layer TextBox1, or all lines), in number order.
    Public Sub VEDOMOSTOPOR(path As String)
        Activdoc = CreateObject(progIDstr).ActiveDocument
        Dim rows As New List(Of String())
        For Each o In Activdoc.ModelSpace
            If o.ObjectName <> "AcDbBlockReference" OrElse o.EffectiveName <> "Блок_Опора_Нилед" Then Continue For
            If TextBox1.Text <> "" AndAlso o.Layer <> TextBox1.Text Then Continue For
            Dim a = o.GetAttributes, t As String = a(1).TextString, p = o.InsertionPoint, k = t.IndexOf("\P")
            rows.Add({If(k < 0, t, t.Substring(0, k)), If(k < 0, "", t.Substring(k + 2)), a(0).TextString, Format(p(0), "0.00") & "; " & Format(p(1), "0.00")})
        Next
        rows = rows.OrderBy(Function(r) Val(r(0))).ToList()
        Dim w = CreateObject("Word.Application"), doc = w.Documents.Open(Application.StartupPath & "\Файлы\Ведомость опор.docx"), tb = doc.Tables(1)
        For i = 0 To rows.Count - 1
            If i + 2 > tb.Rows.Count Then tb.Rows.Add()
            For c = 0 To 3 : tb.Cell(i + 2, c + 1).Range.Text = rows(i)(c) : Next
        Next
        doc.SaveAs(path)
        doc.Close()
    End Sub
End Class
