''' <summary>
''' The cable/catalogue information window: its callers fill DataGridView1 (parameter, value),
''' PictureBox1 and the title, then show it.
''' </summary>
Public Class Кабель_информация
    Inherits System.Windows.Forms.Form

    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents PictureBox1 As PictureBox

    Public Sub New()
        DataGridView1 = New DataGridView() With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .ReadOnly = True, .RowHeadersVisible = False, .ColumnCount = 2, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
        DataGridView1.Columns(0).HeaderText = "Параметр"
        DataGridView1.Columns(1).HeaderText = "Значение"
        PictureBox1 = New PictureBox() With {.Dock = DockStyle.Top, .Height = 200, .SizeMode = PictureBoxSizeMode.Zoom, .Visible = False}
        Me.Controls.Add(DataGridView1)
        Me.Controls.Add(PictureBox1)
        Me.ClientSize = New Size(500, 600)
        Me.Text = "Информация"
    End Sub
End Class
