' Form200's handlers of its cable-line section, price sheet, pole and КЛ-item dialogs; their bodies (Form2's) stand once in Двойники.
Partial Public Class Form200
    ''' <summary>
    ''' Each handler below only forwards to the routine of the same name in Двойники. It passes Me
    ''' first, so that routine works on this form's controls, and any change of behaviour belongs
    ''' there rather than here.
    ''' </summary>
    Sub editStart12(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView400.EditingControlShowing
        Двойники.editStart12(Me, sender, e)
    End Sub
    ''' <summary>
    ''' This is the same editing hook as editStart12, but for DataGridView10K, and it goes through
    ''' the separate routine editStart120.
    ''' </summary>
    Sub editStart120(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView10K.EditingControlShowing
        Двойники.editStart120(Me, sender, e)
    End Sub
    Private Sub DataGridView7_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView7.CellContentClick
        Двойники.DataGridView7_CellContentClick(Me, sender, e)
    End Sub
    Private Sub DataGridView7_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DataGridView7.CurrentCellDirtyStateChanged
        Двойники.DataGridView7_CurrentCellDirtyStateChanged(Me, sender, e)
    End Sub
    Private Sub DataGridView6_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView6.CellValueChanged
        Двойники.DataGridView6_CellValueChanged(Me, sender, e)
    End Sub
    Private Sub ToolStripMenuItem15_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem15.Click
        Двойники.ToolStripMenuItem15_Click(Me, sender, e)
    End Sub
    Private Sub Button29_Click(sender As System.Object, e As System.EventArgs) Handles Button29.Click
        Двойники.Button29_Click(Me, sender, e)
    End Sub
    ''' <summary>
    ''' PRAZDELV, PRAZDELVgot and PSORTV2 are this form's fields. The route-parameter handlers reset
    ''' them to "", "" and "0" whenever TextBox101, ComboBox103 or TextBox106 changes, so the grid
    ''' 400 handlers see that reset state after such edits.
    ''' </summary>
    Private Sub DataGridView400_CellValueChanged(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView400.CellValueChanged
        Двойники.DataGridView400_CellValueChanged(Me, sender, e, PRAZDELV, PRAZDELVgot, PSORTV2)
    End Sub
    ''' <summary>
    ''' Toolbar buttons 59, 52 and 53 pass all six section and sort fields. The grid 400 handlers
    ''' pass only PRAZDELV, PRAZDELVgot and PSORTV2.
    ''' </summary>
    Private Sub ToolStripButton59_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton59.Click
        Двойники.ToolStripButton59_Click(Me, sender, e, PRAZDEL, PRAZDELV, PRAZDELgot, PRAZDELVgot, PSORT2, PSORTV2)
    End Sub
    Private Sub DataGridView10k_CurrentCellDirtyStateChanged(sender As Object, e As System.EventArgs) Handles DataGridView10K.CurrentCellDirtyStateChanged
        Двойники.DataGridView10k_CurrentCellDirtyStateChanged(Me, sender, e)
    End Sub
    ''' <summary>
    ''' The cell click of grid 10K also hands over Nomerspec, while its dirty-state handler above
    ''' forwards no form fields.
    ''' </summary>
    Private Sub DataGridView10k_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView10K.CellClick
        Двойники.DataGridView10k_CellClick(Me, sender, e, Nomerspec)
    End Sub
    ''' <summary>
    ''' Although named for CellContentClick, this is wired to DataGridView400.CellClick, so it runs
    ''' on a click anywhere in a cell. It also receives pred along with the three section fields.
    ''' </summary>
    Private Sub DataGridView400_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView400.CellClick
        Двойники.DataGridView400_CellContentClick(Me, sender, e, pred, PRAZDELV, PRAZDELVgot, PSORTV2)
    End Sub
    Private Sub ToolStripButton52_Click(sender As Object, e As EventArgs) Handles ToolStripButton52.Click
        Двойники.ToolStripButton52_Click(Me, sender, e, PRAZDEL, PRAZDELV, PRAZDELgot, PRAZDELVgot, PSORT2, PSORTV2)
    End Sub
    Private Sub ToolStripButton53_Click(sender As Object, e As System.EventArgs) Handles ToolStripButton53.Click
        Двойники.ToolStripButton53_Click(Me, sender, e, PRAZDEL, PRAZDELV, PRAZDELgot, PRAZDELVgot, PSORT2, PSORTV2)
    End Sub
    Private Sub ToolStripButton61_Click(sender As Object, e As EventArgs) Handles ToolStripButton61.Click
        Двойники.ToolStripButton61_Click(Me, sender, e)
    End Sub
    Private Sub DataGridView400_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles DataGridView400.KeyDown
        Двойники.DataGridView400_KeyDown(Me, sender, e, PRAZDELV, PRAZDELVgot, PSORTV2)
    End Sub
    Private Sub ToolStripButton63_Click(sender As Object, e As EventArgs) Handles ToolStripButton63.Click
        Двойники.ToolStripButton63_Click(Me, sender, e, MOZHNOK)
    End Sub
    Private Sub ToolStripButton40_Click(sender As Object, e As EventArgs) Handles ToolStripButton40.Click
        Двойники.ToolStripButton40_Click(Me, sender, e)
    End Sub
    Private Sub Button25_Click(sender As Object, e As EventArgs) Handles Button25.Click
        Двойники.Button25_Click(Me, sender, e, dobopor)
    End Sub

    ''' <summary>
    ''' One handler serves the CellFormatting event of five grids. The sender tells
    ''' ПустоеИзображение which grid is being formatted, and e carries the cell and its value.
    ''' </summary>
    Private Sub Пусто(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles DataGridView2.CellFormatting, DataGridView4.CellFormatting, DataGridView5.CellFormatting, DataGridView500.CellFormatting, DataGridView10K.CellFormatting
        ПустоеИзображение(sender, e)
    End Sub
End Class
