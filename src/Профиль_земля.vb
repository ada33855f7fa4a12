' Ground profile table of a closed crossing (entry and exit), filled by ПрофильГНБ_корректировка.
Public Class Профиль_земля
    Inherits Form

    Public VID As Integer
    Public Dlinapoplanu As String
    ''' <summary>
    ''' Users get no blank entry row, so rows appear only when code adds them.
    ''' </summary>
    Friend WithEvents DataGridView3 As New DataGridView() With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False}
    Friend WithEvents ToolStrip1 As New ToolStrip()
    Friend WithEvents ToolStripLabel2 As New ToolStripLabel()
    Friend WithEvents ToolStripButton3 As New ToolStripButton()
    Friend WithEvents ToolStripButton8 As New ToolStripButton()
    Friend WithEvents ToolStripSplitButton1 As New ToolStripSplitButton()

    Public Sub New()
        DataGridView3.Columns.Add("Column1", "")
        DataGridView3.Columns.Add("Column2", "")
        ToolStrip1.Items.AddRange(New ToolStripItem() {ToolStripLabel2, ToolStripButton3, ToolStripButton8, ToolStripSplitButton1})
        ' The grid is added before the strip. Docking runs in reverse order of adding, so the
        ' toolbar, docked to the top by default, takes its strip first and the filling grid gets
        ' the rest. Adding them the other way round would let the toolbar cover the grid's top
        ' rows.
        Controls.Add(DataGridView3)
        Controls.Add(ToolStrip1)
    End Sub
End Class
