''' <summary>
''' Simultaneity factors of the electrical calculation (Form2.MASKO: number of consumers and its
''' factor), edited in DataGridView1 and written back to MASKO on close.
''' </summary>
Public Class Электрика_Ко
    Inherits System.Windows.Forms.Form

    Friend WithEvents DataGridView1 As DataGridView

    Public Sub New()
        DataGridView1 = New DataGridView() With {.Dock = DockStyle.Fill, .RowHeadersVisible = False}
        DataGridView1.Columns.Add("", "Количество потребителей")
        DataGridView1.Columns.Add("", "Ко")
        Me.Controls.Add(DataGridView1)
        Me.ClientSize = New Size(360, 400)
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Text = "Коэффициенты одновременности"
    End Sub

    Private Sub Электрика_Ко_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dim n = 0
        For Each r As DataGridViewRow In DataGridView1.Rows
            If Not r.IsNewRow AndAlso r.Cells(0).Value & "" <> "" Then
                Form2.MASKO(n, 0) = r.Cells(0).Value : Form2.MASKO(n, 1) = r.Cells(1).Value & "" : n += 1
            End If
        Next
        For i = n To Form2.MASKO.GetUpperBound(0)
            Form2.MASKO(i, 0) = "" : Form2.MASKO(i, 1) = ""
        Next
    End Sub
End Class
