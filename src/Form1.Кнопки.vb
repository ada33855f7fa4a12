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

    ' Pole brands of the typical project (Опора column 11 the project, 1 the name, 9 the turn-angle limit, 14 the
    ' main role): MassivOpor rows 0–3 the main poles ОП, ОУП, ОУА, ОА, the others from row 4.
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        МаркаОпоры.Items.Clear() : Array.Clear(MassivOpor, 0, MassivOpor.Length)
        Dim n = 4
        For Each r As DataRow In Database1DataSet1.Опора.Rows
            If r(11).ToString <> ComboBox1.Text Then Continue For
            МаркаОпоры.Items.Add(r(1).ToString)
            Dim k = Array.IndexOf({"ОП", "ОУП", "ОУА", "ОА"}, r(14).ToString)
            If k < 0 Then k = n : n += 1
            If k <= 200 Then MassivOpor(k, 0) = r(1).ToString : MassivOpor(k, 5) = r(9).ToString
        Next
        If МаркаОпоры.Items.Count > 0 Then МаркаОпоры.SelectedIndex = 0
    End Sub

    ' The typical-project menu of ComboBox1 (ContextMenuStrip5): filled by the body of Form2's ContextMenuStrip50, a
    ' click picks the project.
    Private Sub ContextMenuStrip5_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip5.Opening
        Form2.МенюПроектов(ComboBox1, ToolStripMenuItem30, ToolStripMenuItem31, ToolStripMenuItem32, ToolStripMenuItem33, ToolStripMenuItem34, ToolStripMenuItem35, ToolStripMenuItem36, ToolStripMenuItem37, ToolStripMenuItem38, ToolStripMenuItem39, ToolStripMenuItem40, ToolStripMenuItem41, ToolStripMenuItem42, ToolStripMenuItem49, ToolStripMenuItem50, ToolStripMenuItem52, ToolStripMenuItem53)
    End Sub

    Private Sub ToolStripMenuItem30_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStripMenuItem30.DropDownItemClicked, ToolStripMenuItem31.DropDownItemClicked, ToolStripMenuItem32.DropDownItemClicked, ToolStripMenuItem33.DropDownItemClicked, ToolStripMenuItem34.DropDownItemClicked, ToolStripMenuItem35.DropDownItemClicked, ToolStripMenuItem36.DropDownItemClicked, ToolStripMenuItem37.DropDownItemClicked, ToolStripMenuItem38.DropDownItemClicked, ToolStripMenuItem39.DropDownItemClicked, ToolStripMenuItem40.DropDownItemClicked, ToolStripMenuItem41.DropDownItemClicked, ToolStripMenuItem42.DropDownItemClicked, ToolStripMenuItem49.DropDownItemClicked, ToolStripMenuItem50.DropDownItemClicked, ToolStripMenuItem52.DropDownItemClicked, ToolStripMenuItem53.DropDownItemClicked
        ComboBox1.Text = e.ClickedItem.Text
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        База_данных.Show()
    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        Длина_пролёта.Show()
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
        If Not NACHALO() Then Exit Sub
        Dim pts As New List(Of Double())
        prodolzhit = prodolzhit AndAlso starBlock IsNot Nothing
        If prodolzhit Then pts.Add(starBlock.InsertionPoint)
        Do
            Try
                pts.Add(If(pts.Count = 0, Activdoc.Utility.GetPoint(, "Укажите точку опоры:"), Activdoc.Utility.GetPoint(pts.Last, "Укажите точку опоры:")))
            Catch ex As Exception
                Exit Do
            End Try
        Loop
        LINIYA(pts, prodolzhit)
    End Sub

    Private Function NACHALO() As Boolean
        If ComboBox1.Text = "" Then MsgBox("Выберите ТИПОВОЙ ПРОЕКТ!!!", vbCritical + vbSystemModal, "Ошибка") : Return False
        Activdoc = CreateObject(progIDstr).ActiveDocument
        VINOSKA100(DataGridView2, ComboBox1)
        Return True
    End Function

    ' Poles at pts (the first one already drawn when prodolzhit), each span toward the next point.
    Private Sub LINIYA(pts As List(Of Double()), prodolzhit As Boolean)
        pts = PROLETY(pts)
        If pts Is Nothing Then Exit Sub
        If Not prodolzhit Then starBlock = Nothing : NOMER = 0 : UGOL = 1000.0
        For i = If(prodolzhit, 1, 0) To pts.Count - 1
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

    ' Span limits (ComboBox7) of Длина_пролёта (DLINAPROLET) for the pair of poles placed, both МаркаОпоры (its type by
    ' MassivOpor rows 0–3 ОП, ОУП, ОУА, ОА; another brand as ОП), in metres of plan (drawing length / MASHTAB):
    ' «Пролёт не более (строго)» refuses a longer span, «Делить на пролёты не более» puts equal spans within the limit,
    ' «Делить на пролёты (строго)» spans of the limit with the rest last.
    Private Function PROLETY(pts As List(Of Double())) As List(Of Double())
        Dim k = Math.Max(0, Array.IndexOf({MassivOpor(0, 0), MassivOpor(1, 0), MassivOpor(2, 0), MassivOpor(3, 0)}, МаркаОпоры.Text))
        Dim L = DLINAPROLET({0, 1, 3, 2}(k)) * MASHTAB, r = pts.Take(1).ToList()
        If ComboBox7.SelectedIndex <= 0 OrElse L <= 0 Then Return pts
        For i = 1 To pts.Count - 1
            Dim a = pts(i - 1), b = pts(i), D = Math.Sqrt((b(0) - a(0)) ^ 2 + (b(1) - a(1)) ^ 2)
            If ComboBox7.SelectedIndex = 1 AndAlso D > L + 0.000001 Then
                MsgBox("Пролёт " & Format(D / MASHTAB, "0.0") & " м больше допустимого (" & L / MASHTAB & " м)!!!", vbCritical + vbSystemModal, "Ошибка")
                Return Nothing
            End If
            Dim s = If(ComboBox7.SelectedIndex = 2, D / Math.Max(1, Math.Ceiling(D / L - 0.000001)), If(ComboBox7.SelectedIndex = 3, L, D))
            For t = s To D - 0.000001 Step s : r.Add({a(0) + (b(0) - a(0)) * t / D, a(1) + (b(1) - a(1)) * t / D, 0}) : Next
            r.Add(b)
        Next
        Return r
    End Function

    ' The route along a picked polyline: a pole at each vertex.
    Private Sub ToolStripButton15_Click(sender As Object, e As EventArgs) Handles ToolStripButton15.Click
        If Not NACHALO() Then Exit Sub
        Dim o As Object = Nothing, p As Object = Nothing
        Try : Activdoc.Utility.GetEntity(o, p, "Выберите полилинию:") : Catch : Exit Sub : End Try
        Dim c = o.Coordinates, pts As New List(Of Double())
        For i = 0 To UBound(c) - 1 Step 2 : pts.Add({CDbl(c(i)), CDbl(c(i + 1)), 0}) : Next
        LINIYA(pts, False)
    End Sub

    ' Scale and length coefficient kept in the drawing's properties, as the other windows read them.
    Private Sub ToolStripButton14_Click(sender As Object, e As EventArgs) Handles ToolStripButton14.Click
        Activdoc = CreateObject(progIDstr).ActiveDocument
        For Each kv In {({"Масштаб_ЛЭП_ПРО", ComboBox14.Text}), ({"Коэффициент_ЛЭП_ПРО", TextBox16.Text.Replace(",", ".")})}
            Try : Activdoc.SummaryInfo.SetCustomByKey(kv(0), kv(1)) : Catch : Activdoc.SummaryInfo.AddCustomInfo(kv(0), kv(1)) : End Try
        Next
    End Sub

    ' Lines of the drawing (layers of the pole blocks).
    Private Sub ToolStripButton6_Click(sender As Object, e As EventArgs) Handles ToolStripButton6.Click
        Activdoc = CreateObject(progIDstr).ActiveDocument
        ComboBox6.Items.Clear()
        For Each o In Activdoc.ModelSpace
            If o.ObjectName = "AcDbBlockReference" AndAlso o.EffectiveName = "Блок_Опора_Нилед" AndAlso Not ComboBox6.Items.Contains(o.Layer) Then ComboBox6.Items.Add(o.Layer)
        Next
        If ComboBox6.Items.Count > 0 Then ComboBox6.SelectedIndex = 0
    End Sub

    ' Poles of the chosen line (ComboBox6, else TextBox1, else all), of the section between poles TextBox7–TextBox8
    ' when RadioButton2 is on, in number order.
    Public Function OPORY() As List(Of Object)
        Activdoc = CreateObject(progIDstr).ActiveDocument
        Dim l = If(ComboBox6.Text <> "", ComboBox6.Text, TextBox1.Text), r As New List(Of Object)
        For Each o In Activdoc.ModelSpace
            If o.ObjectName <> "AcDbBlockReference" OrElse o.EffectiveName <> "Блок_Опора_Нилед" OrElse (l <> "" AndAlso o.Layer <> l) Then Continue For
            If RadioButton2.Checked AndAlso (NOM(o) < Val(TextBox7.Text) OrElse NOM(o) > Val(TextBox8.Text)) Then Continue For
            r.Add(o)
        Next
        Return r.OrderBy(Function(o) NOM(o)).ToList()
    End Function

    Private Shared Function NOM(o As Object) As Double
        Dim t As String = o.GetAttributes()(1).TextString
        Return Val(If(t.Contains("\P"), t.Substring(0, t.IndexOf("\P")), t))
    End Function

    ' Length of the section in plan (spans to the last pole, coefficient TextBox16) and its poles by brand.
    Private Sub ToolStripButton7_Click(sender As Object, e As EventArgs) Handles ToolStripButton7.Click
        Dim op = OPORY(), L = 0.0
        For i = 0 To op.Count - 2 : L += op(i).GetDynamicBlockProperties()(0).Value / MASHTAB : Next
        TextBox9.Text = Format(L * Val(TextBox16.Text.Replace(",", ".")), "0.0")
        RichTextBox2.Text = "Опор: " & op.Count & vbLf & String.Join(vbLf, op.GroupBy(Function(o) CStr(o.GetAttributes()(1).TextString).Split({"\P"}, 2, StringSplitOptions.None).Last).Select(Function(g) g.Key & ": " & g.Count))
    End Sub

    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        Dim op = OPORY()
        If op.Count = 0 Then Exit Sub
        For Each o In op : Try : o.Highlight(True) : Catch : End Try : Next
        Activdoc.Application.ZoomWindow(op(0).InsertionPoint, op.Last.InsertionPoint)
    End Sub

    ' Polyline of the route through its poles, on the line's layer.
    Private Sub ToolStripMenuItem13_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem13.Click
        Dim op = OPORY()
        If op.Count < 2 Then Exit Sub
        Dim c As New List(Of Double)
        For Each o In op : c.Add(o.InsertionPoint(0)) : c.Add(o.InsertionPoint(1)) : Next
        Activdoc.ModelSpace.AddLightWeightPolyline(c.ToArray).Layer = op(0).Layer
    End Sub

    Private Sub ToolStripMenuItem14_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem14.Click
        Кабель_основная.ToolStripMenuItem32.PerformClick()
    End Sub

    Private Sub ToolStripMenuItem22_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem22.Click, ToolStripMenuItem43.Click
        SaveFileDialog1.Filter = "Word|*.docx" : SaveFileDialog1.FileName = "Ведомость координат.docx"
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then VEDOMOSTKOORD(SaveFileDialog1.FileName, sender Is ToolStripMenuItem43)
    End Sub

    ' Statement of coordinates: pole number, X, Y (and with pickets the chainage ПКn+m along the spans).
    Public Sub VEDOMOSTKOORD(path As String, piket As Boolean)
        Dim op = OPORY(), rows As New List(Of String()), L = 0.0
        For i = 0 To op.Count - 1
            Dim p = op(i).InsertionPoint
            If i > 0 Then L += op(i - 1).GetDynamicBlockProperties()(0).Value / MASHTAB
            rows.Add({CStr(NOM(op(i))), Format(p(0), "0.00"), Format(p(1), "0.00"), "ПК" & Int(L / 100) & "+" & Format(L - 100 * Int(L / 100), "0.00")})
        Next
        WORD(path, If(piket, "Ведомость координат №3.docx", "Ведомость координат.docx"), rows, If(piket, 4, 3))
    End Sub

    Private Sub ToolStripMenuItem15_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem15.Click
        SaveFileDialog1.Filter = "Word|*.docx" : SaveFileDialog1.FileName = "Ведомость опор.docx"
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then VEDOMOSTOPOR(SaveFileDialog1.FileName)
    End Sub

    ' Statement of poles: one row a pole (number, brand, wire, coordinates).
    Public Sub VEDOMOSTOPOR(path As String)
        Dim rows As New List(Of String())
        For Each o In OPORY()
            Dim a = o.GetAttributes, t As String = a(1).TextString, p = o.InsertionPoint, k = t.IndexOf("\P")
            rows.Add({If(k < 0, t, t.Substring(0, k)), If(k < 0, "", t.Substring(k + 2)), a(0).TextString, Format(p(0), "0.00") & "; " & Format(p(1), "0.00")})
        Next
        WORD(path, "Ведомость опор.docx", rows, 4)
    End Sub

    ' rows into table 1 of the template (row 1 its header), saved as path.
    Private Sub WORD(path As String, shablon As String, rows As List(Of String()), n As Integer)
        Dim w = CreateObject("Word.Application"), doc = w.Documents.Open(Application.StartupPath & "\Файлы\" & shablon), tb = doc.Tables(1)
        For i = 0 To rows.Count - 1
            If i + 2 > tb.Rows.Count Then tb.Rows.Add()
            For c = 0 To n - 1 : tb.Cell(i + 2, c + 1).Range.Text = rows(i)(c) : Next
        Next
        doc.SaveAs(path)
        doc.Close()
    End Sub

    ' Route reversal: the poles keep their places, the numbers run the other way and each span goes to the next pole.
    Private Sub ToolStripMenuItem17_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem17.Click
        Dim op = OPORY(), nom = op.Select(Function(o) CStr(o.GetAttributes()(1).TextString).Split({"\P"}, 2, StringSplitOptions.None)(0)).ToList()
        op.Reverse()
        For k = 0 To op.Count - 1
            Dim a = op(k).GetAttributes()(1), t As String = a.TextString, d = op(k).GetDynamicBlockProperties(), p = op(k).InsertionPoint
            a.TextString = nom(k) & If(t.Contains("\P"), t.Substring(t.IndexOf("\P")), "")
            Dim q = If(k < op.Count - 1, op(k + 1).InsertionPoint, p)
            d(0).Value = Math.Sqrt((q(0) - p(0)) ^ 2 + (q(1) - p(1)) ^ 2)
            If d.Length > 1 AndAlso k < op.Count - 1 Then d(1).Value = Math.Atan2(q(1) - p(1), q(0) - p(0))
        Next
    End Sub

    ' Rows of the wire, circuit and earth-wire tables.
    Private Sub STROKA(g As DataGridView, dobavit As Boolean, Optional r As Integer = -1)
        If dobavit Then g.Rows.Add() : Exit Sub
        If r < 0 AndAlso g.CurrentRow IsNot Nothing Then r = g.CurrentRow.Index
        If r >= 0 AndAlso g.Rows.Count > 1 Then g.Rows.RemoveAt(r)
    End Sub
    Private Sub ToolStripMenuItem20_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem20.Click, ToolStripMenuItem21.Click
        STROKA(DataGridView22, sender Is ToolStripMenuItem20)
    End Sub
    Private Sub ToolStripMenuItem57_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem57.Click, ToolStripMenuItem58.Click
        STROKA(DataGridView3, sender Is ToolStripMenuItem57)
    End Sub
    Private Sub DataGridView22_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView22.CellContentClick
        If e.RowIndex >= 0 AndAlso (e.ColumnIndex = 2 OrElse e.ColumnIndex = 3) Then STROKA(DataGridView22, e.ColumnIndex = 2, e.RowIndex)
    End Sub
End Class
