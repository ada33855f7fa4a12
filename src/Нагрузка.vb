''' <summary>
''' A load for the caller's electrical table (owner's DataGridView1): the load, kW (cell 1) and
''' cos φ (2) at the end of the current span row. The disabled owner is enabled again on close.
''' </summary>
Public Class Нагрузка
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents Button1 As Button

    Public Sub New()
        TextBox2 = New TextBox() With {.Location = New Point(110, 38), .Width = 200}
        TextBox3 = New TextBox() With {.Location = New Point(110, 66), .Width = 200, .Text = "0,95"}
        Button1 = New Button() With {.Text = "Добавить", .Location = New Point(210, 94), .Width = 100}
        Me.Controls.AddRange(New Control() {New Label() With {.Text = "Нагрузка, кВт", .Location = New Point(12, 41), .AutoSize = True}, TextBox2,
            New Label() With {.Text = "Cos φ", .Location = New Point(12, 69), .AutoSize = True}, TextBox3, Button1})
        Me.AcceptButton = Button1
        Me.ClientSize = New Size(322, 128)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.TopMost = True
        Me.Text = "Нагрузка"
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim p = TextBox2.Text.Replace(".", ","), c = TextBox3.Text.Replace(".", ",")
        If Not IsNumeric(p) OrElse CDbl(p) <= 0 Then MsgBox("Введите нагрузку!!!", vbCritical + vbSystemModal, "Ошибка") : Exit Sub
        If Not IsNumeric(c) OrElse CDbl(c) <= 0 OrElse CDbl(c) > 1 Then MsgBox("Cosφ не соответствует нормативным значениям!!!", vbCritical + vbSystemModal, "Ошибка") : Exit Sub
        Dim g As DataGridView = Элемент(If(Owner, Form2), "DataGridView1")
        If g.CurrentCell Is Nothing OrElse g.CurrentCell.RowIndex < 1 Then MsgBox("Выберите пролет!!!", vbCritical + vbSystemModal, "Ошибка") : Exit Sub
        Dim n = g.CurrentCell.RowIndex, v = {p, c}
        ' Each cell is made current before it is set, as if typed, so the caller's handler takes it in.
        For i = 1 To 2
            g.CurrentCell = g.Item(i, n)
            g.CurrentCell.Value = v(i - 1)
        Next
        Me.Close()
    End Sub

    Private Sub Нагрузка_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If Owner IsNot Nothing Then Owner.Enabled = True
    End Sub
End Class
