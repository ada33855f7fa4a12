''' <summary>
''' Shows data in two read-only grids stacked in a horizontal split, in a window that stays on top:
''' a parameter, value and unit table above and a single remarks column below. Rows come from code
''' outside this class, since users cannot add them.
''' </summary>
Public Class Параметры_линии
    Inherits Form
    Friend WithEvents SplitContainer1 As New SplitContainer With {.Dock = DockStyle.Fill, .Orientation = Orientation.Horizontal}
    Friend WithEvents DataGridView1 As New DataGridView With {.Dock = DockStyle.Fill, .ColumnCount = 3, .AllowUserToAddRows = False, .ReadOnly = True, .RowHeadersVisible = False, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells}
    Friend WithEvents DataGridView2 As New DataGridView With {.Dock = DockStyle.Fill, .ColumnCount = 1, .AllowUserToAddRows = False, .ReadOnly = True, .RowHeadersVisible = False, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}

    Public Sub New()
        ' The columns indexed here exist because the field initializers set ColumnCount, and those
        ' run before this constructor body.
        DataGridView1.Columns(0).HeaderText = "Параметр"
        DataGridView1.Columns(1).HeaderText = "Значение"
        DataGridView1.Columns(2).HeaderText = "Ед."
        DataGridView2.Columns(0).HeaderText = "Замечания"
        SplitContainer1.Panel1.Controls.Add(DataGridView1)
        SplitContainer1.Panel2.Controls.Add(DataGridView2)
        Controls.Add(SplitContainer1)
        ClientSize = New Size(520, 480)
        TopMost = True
    End Sub
End Class
