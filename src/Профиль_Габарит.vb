''' <summary>
''' The clearance table of a cable profile: one row per crossing (0 labels, 1 clearance, 2 allowed
''' clearance, 3 station, 4/5 the two points the clearance was measured between), filled by its
''' callers. A click on a row zooms Профиль.Activdoc37 to that crossing.
''' </summary>
Public Class Профиль_Габарит
    Inherits System.Windows.Forms.Form

    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents ToolStripLabel1 As ToolStripLabel
    Public kofPROF As Double = 50

    Public Sub New()
        DataGridView1 = New DataGridView() With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .ReadOnly = True, .RowHeadersVisible = False, .ColumnCount = 6, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
        DataGridView1.Columns(0).HeaderText = "Пересечение"
        DataGridView1.Columns(1).HeaderText = "Габарит, м"
        DataGridView1.Columns(2).HeaderText = "Допустимый, м"
        DataGridView1.Columns(3).HeaderText = "X"
        DataGridView1.Columns(4).Visible = False
        DataGridView1.Columns(5).Visible = False
        ToolStripLabel1 = New ToolStripLabel()
        Me.Controls.Add(DataGridView1)
        Me.Controls.Add(New ToolStrip(ToolStripLabel1))
        Me.ClientSize = New Size(500, 300)
        Me.TopMost = True
        Me.Text = "Габарит"
    End Sub

    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        Try
            Dim a = DataGridView1.Item(4, e.RowIndex).Value, b = DataGridView1.Item(5, e.RowIndex).Value, d = Math.Abs(a(1) - b(1)) + 5
            Dim p1() As Double = {a(0) - d, Math.Min(a(1), b(1)) - d, 0}, p2() As Double = {a(0) + d, Math.Max(a(1), b(1)) + d, 0}
            Профиль.Activdoc37.Application.ZoomWindow(p1, p2)
        Catch ex As Exception
        End Try
    End Sub
End Class
