''' <summary>
''' Adds a pole of the chosen typical project (ComboBox100, table Опора) to the pole list of
''' the preliminary specification (DataGridView2) of the form that opened it (Form2, Form200): mark, pole type, quantity 0 and its parts
''' (cell 5), as the project's own pole rows are made.
''' </summary>
Public Class Добавить_опору
    Inherits System.Windows.Forms.Form

    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents Button1 As Button
    Private rows As New List(Of DataRow)

    Public Sub New()
        ComboBox1 = New ComboBox() With {.Location = New Point(12, 12), .Width = 360, .DropDownStyle = ComboBoxStyle.DropDownList}
        Button1 = New Button() With {.Text = "Добавить", .Location = New Point(272, 42), .Width = 100}
        Me.Controls.AddRange(New Control() {ComboBox1, Button1})
        Me.AcceptButton = Button1
        Me.ClientSize = New Size(384, 76)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Text = "Добавить опору"
    End Sub

    Private Sub Добавить_опору_Load(sender As Object, e As EventArgs) Handles Me.Load
        For Each r As DataRow In Данные(Owner).Опора.Rows
            If r(11).ToString = Поле(Owner, "ComboBox100").Text Then rows.Add(r) : ComboBox1.Items.Add(r(1) & " " & r(2))
        Next
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If ComboBox1.SelectedIndex < 0 Then Exit Sub
        Dim r = rows(ComboBox1.SelectedIndex), g = Поле(Owner, "DataGridView2")
        g.Rows.Add()
        Dim n = g.Rows.Count - 1
        g.Item(0, n).Value = r(1) : g.Item(0, n).ToolTipText = Поле(Owner, "ComboBox100").Text
        g.Item(1, n).Value = r(2) : g.Item(2, n).Value = "0"
        g.Item(5, n).Value = r(4).ToString.Split("^"c)(0) & "*" & r(5) & "*шт.*" & r(12).ToString.Split("^"c)(0)
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
