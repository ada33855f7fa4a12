''' <summary>
''' Price sheet of a specification (Form2, cost estimate): position, supplier, quantity, unit
''' price, price with VAT, in DataGridView1.
''' </summary>
Public Class Стоимость
    Inherits System.Windows.Forms.Form

    Friend WithEvents DataGridView1 As DataGridView

    Public Sub New()
        DataGridView1 = New DataGridView() With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .RowHeadersVisible = False}
        For Each h In {"№", "Наименование", "Поставщик", "Количество", "Цена за ед., руб.", "Цена с НДС, руб."}
            DataGridView1.Columns.Add("", h)
        Next
        Me.Controls.Add(DataGridView1)
        Me.ClientSize = New Size(900, 500)
        Me.Text = "Стоимость"
    End Sub

    Private Sub Стоимость_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If Owner IsNot Nothing Then Owner.Enabled = True
    End Sub
End Class
