''' <summary>Side-by-side row view of Редактор_БАЗЫ: own base (DataGridView1: name, value, =/≠) | loaded base (DataGridView2: value, name).</summary>
Public Class Редактор_БАЗЫ_Info
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' SplitContainer1 puts DataGridView1 in its left panel and DataGridView2 in its right panel,
    ''' so both grids fill their halves and resize with the form.
    ''' </summary>
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents DataGridView2 As DataGridView

    Public Sub New()
        SplitContainer1 = New SplitContainer() With {.Dock = DockStyle.Fill}
        ' Users cannot add rows, row and column headers are hidden, and the columns share the grid
        ' width by fill weight.
        DataGridView1 = New DataGridView() With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .RowHeadersVisible = False, .ColumnHeadersVisible = False, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
        DataGridView2 = New DataGridView() With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .RowHeadersVisible = False, .ColumnHeadersVisible = False, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
        DataGridView1.Columns.Add("Column1", "")
        DataGridView1.Columns.Add("Column2", "")
        ' Fill weight 10 against the default 100 of each text column gives this image column about
        ' 10/210 of the width.
        DataGridView1.Columns.Add(New DataGridViewImageColumn() With {.Name = "Column3", .FillWeight = 10})
        DataGridView2.Columns.Add("Column1", "")
        ' DataGridView2 has only the two text columns and no image column.
        DataGridView2.Columns.Add("Column2", "")
        SplitContainer1.Panel1.Controls.Add(DataGridView1)
        SplitContainer1.Panel2.Controls.Add(DataGridView2)
        Me.Controls.Add(SplitContainer1)
        Me.ClientSize = New Size(1200, 300)
        Me.StartPosition = FormStartPosition.CenterParent
    End Sub
End Class
