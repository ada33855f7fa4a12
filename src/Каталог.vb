' Catalogue list window behind Инфо: DGV is the grid the card edits (DataGridView1 catalogue, DataGridView4 supports).
Public Class Каталог
    Inherits Form
    Friend WithEvents ToolStrip1 As New ToolStrip
    Friend WithEvents ToolStripComboBox2 As New ToolStripComboBox
    Friend ToolStripLabel1 As New ToolStripLabel
    Friend WithEvents DataGridView1 As New DataGridView With {.Name = "DataGridView1", .Dock = DockStyle.Fill, .AllowUserToAddRows = False, .ColumnCount = 3}
    Friend WithEvents DataGridView4 As New DataGridView With {.Name = "DataGridView4", .Dock = DockStyle.Fill, .AllowUserToAddRows = False, .ColumnCount = 3}
    ''' <summary>
    ''' DGV starts out pointing at DataGridView1, which its initializer has already created. Other
    ''' code can point DGV at DataGridView4, and KOLICHESTVO then counts whichever grid DGV
    ''' references.
    ''' </summary>
    Public DGV As DataGridView = DataGridView1
    Public NomDGV, NomKatalog As Integer

    Public Sub New()
        ToolStrip1.Items.AddRange({ToolStripComboBox2, ToolStripLabel1})
        ' The grid is added before the tool strip, so the strip docks first and the filling grid
        ' takes the space left below it.
        Controls.AddRange({DataGridView1, ToolStrip1})
        Text = "Каталог"
    End Sub

    Public Sub KOLICHESTVO()
        ' With AllowUserToAddRows False there is no placeholder new row, so Rows.Count is exactly
        ' the number of data rows.
        ToolStripLabel1.Text = "Позиций: " & DGV.Rows.Count
    End Sub
End Class
