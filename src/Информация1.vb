''' <summary>
''' The wire card: its callers fill DataGridView1 (parameter, value), RichTextBox1, the pictures and
''' ComboBox2 (the wire and its alternatives), then show it. proect is the typical project the card
''' belongs to; provod is set by the callers.
''' </summary>
Public Class Информация1
    Inherits System.Windows.Forms.Form

    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents ComboBox2 As ComboBox
    Friend WithEvents RichTextBox1 As RichTextBox
    Public proect As String
    Public provod As Integer

    Public Sub New()
        DataGridView1 = New DataGridView() With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .ReadOnly = True, .RowHeadersVisible = False, .ColumnHeadersVisible = False, .ColumnCount = 2, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
        PictureBox1 = New PictureBox() With {.Dock = DockStyle.Left, .Width = 200, .SizeMode = PictureBoxSizeMode.Zoom}
        PictureBox2 = New PictureBox() With {.Dock = DockStyle.Bottom, .Height = 40, .SizeMode = PictureBoxSizeMode.Zoom, .Visible = False}
        ComboBox2 = New ComboBox() With {.Dock = DockStyle.Top}
        RichTextBox1 = New RichTextBox() With {.Dock = DockStyle.Bottom, .Height = 80, .ReadOnly = True}
        Me.Controls.AddRange(New Control() {DataGridView1, PictureBox1, RichTextBox1, PictureBox2, ComboBox2})
        Me.ClientSize = New Size(700, 500)
        Me.Text = "Информация"
    End Sub

    ' A wire picked from the alternatives in ComboBox2 is shown from the Провод catalogue
    ' (columns as the callers fill the card), taking only wires flagged for proect.
    Private Sub ComboBox2_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles ComboBox2.SelectionChangeCommitted
        Dim b = Первоначальная_База, n = 0
        For i = 0 To b.DataGridView1.Rows.Count - 1
            If b.DataGridView1.Item(1, i).Value.ToString = proect Then n = i : Exit For
        Next
        Dim k = {4, 3, 7, 14, 17, 12, 13, 8, 19, 18, 20, 21, 22, 23, 24, 16}
        For i = 0 To b.DataGridView5.Rows.Count - 1
            Dim r = b.DataGridView5.Rows(i)
            Dim f = r.Cells(10).Value.ToString.Split("^")
            If r.Cells(1).Value.ToString & " " & r.Cells(2).Value.ToString = ComboBox2.Text AndAlso f.Length > n AndAlso f(n) = "1" Then
                RichTextBox1.Text = r.Cells(5).Value.ToString
                For j = 0 To 15
                    DataGridView1.Item(1, j).Value = r.Cells(k(j)).Value.ToString
                Next
                PictureBox2.Visible = DataGridView1.Item(1, 2).Value.ToString.Contains("Zalnonix")
                Exit For
            End If
        Next
    End Sub
End Class
