Partial Public Class Кабель_редактор
    'ПРОЕКТ чертежа: линии "#", разделы "^", поля "*"
    Public MASSIVPAM As String = ""
    Public vardynamicblockpropertiesBlPAM As Object

    'фильтр строк: линия (4), цепь (18), вариант траншеи (24), тип элемента (6), диапазон номеров точек (3) или муфт (14)
    Public Sub FILTRLIN()
        Dim ot = Val(TextBox1.Text), po = If(TextBox2.Text = "", Double.MaxValue, Val(TextBox2.Text))
        For Each r As DataGridViewRow In DataGridView1.Rows
            If r.IsNewRow Then Continue For
            Dim t = r.Cells(6).Value & "", v = True
            If ComboBox1.Text <> "" AndAlso ComboBox1.Text <> "!Все" AndAlso r.Cells(4).Value & "" <> ComboBox1.Text Then v = False
            If ComboBox2.Text <> "" AndAlso ComboBox2.Text <> "!Все" AndAlso Not CStr(r.Cells(18).Value & "").Split("^"c).Any(Function(o) o.Split("*"c)(0) = ComboBox2.Text) Then v = False
            If ComboBox4.Text <> "" AndAlso ComboBox4.Text <> "!Все" AndAlso r.Cells(24).Value & "" <> ComboBox4.Text Then v = False
            If t = "Муфта" Then
                If Not CheckBox3.Checked Then v = False
            ElseIf t = "Закрытый переход" Then
                If Not CheckBox4.Checked Then v = False
            ElseIf t.StartsWith("Труб") Then
                If Not CheckBox5.Checked Then v = False
            ElseIf Not CheckBox2.Checked Then
                v = False
            End If
            If ComboBox3.SelectedIndex = 1 AndAlso (Val(r.Cells(3).Value & "") < ot OrElse Val(r.Cells(3).Value & "") > po) Then v = False
            If ComboBox3.SelectedIndex = 2 Then
                Dim n = System.Text.RegularExpressions.Regex.Match(r.Cells(14).Value & "", "[0-9]+").Value
                If t <> "Муфта" OrElse n = "" OrElse Val(n) < ot OrElse Val(n) > po Then v = False
            End If
            If r.Visible <> v Then
                If Not v AndAlso DataGridView1.CurrentRow Is r Then DataGridView1.CurrentCell = Nothing
                r.Visible = v
            End If
        Next
    End Sub

    Private Sub TextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> ChrW(8) Then e.Handled = True
    End Sub
End Class
