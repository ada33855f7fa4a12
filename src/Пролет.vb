''' <summary>
''' A span of the line for the caller's electrical table (owner's DataGridView1): a row after
''' row nomer with the span (cell 0), its length (3), the wire (4: the caller's own handler fills
''' the wire data from it) and "Ответвительная линия" (18) for a branch. The disabled owner is
''' enabled again on close.
''' </summary>
Public Class Пролет
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents Button1 As Button
    Public nomer As Integer

    Public Sub New()
        TextBox1 = New TextBox() With {.Location = New Point(110, 10), .Width = 250}
        TextBox2 = New TextBox() With {.Location = New Point(110, 38), .Width = 250}
        ComboBox1 = New ComboBox() With {.Location = New Point(110, 66), .Width = 250, .DropDownStyle = ComboBoxStyle.DropDownList}
        CheckBox1 = New CheckBox() With {.Text = "Ответвительная линия", .Location = New Point(12, 96), .AutoSize = True}
        Button1 = New Button() With {.Text = "Добавить", .Location = New Point(260, 94), .Width = 100}
        Me.Controls.AddRange(New Control() {New Label() With {.Text = "Участок", .Location = New Point(12, 13), .AutoSize = True}, TextBox1,
            New Label() With {.Text = "Длина, м", .Location = New Point(12, 41), .AutoSize = True}, TextBox2,
            New Label() With {.Text = "Провод", .Location = New Point(12, 69), .AutoSize = True}, ComboBox1, CheckBox1, Button1})
        Me.AcceptButton = Button1
        Me.ClientSize = New Size(372, 128)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.Text = "Пролет"
    End Sub

    Private Sub Пролет_Load(sender As Object, e As EventArgs) Handles Me.Load
        For Each r As DataGridViewRow In Первоначальная_База.DataGridView5.Rows
            ComboBox1.Items.Add(r.Cells(1).Value.ToString & " " & r.Cells(2).Value.ToString)
        Next
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim l = TextBox2.Text.Replace(".", ",")
        If Not IsNumeric(l) OrElse CDbl(l) <= 0 Then MsgBox("Введите длину пролета!!!", vbCritical + vbSystemModal, "Ошибка") : Exit Sub
        If ComboBox1.Text = "" Then MsgBox("Выберите провод!!!", vbCritical + vbSystemModal, "Ошибка") : Exit Sub
        Dim g As DataGridView = Элемент(Owner, "DataGridView1"), n = Math.Min(nomer + 1, g.Rows.Count)
        g.Rows.Insert(n, 1)
        ' Each cell is made current before it is set, as if typed, so the caller's handler
        ' (which works on the current cell) takes it in.
        Dim c = {0, 3, 18, 4}, v = {TextBox1.Text, l, If(CheckBox1.Checked, "Ответвительная линия", ""), ComboBox1.Text}
        For i = 0 To 3
            g.CurrentCell = g.Item(c(i), n)
            g.CurrentCell.Value = v(i)
        Next
        Me.Close()
    End Sub

    Private Sub Пролет_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If Owner IsNot Nothing Then Owner.Enabled = True
    End Sub
End Class
