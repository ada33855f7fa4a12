' Forwards events of DataGridView400, DataGridView10K, Button29 and ToolStripButton53 to
' same-named methods of Двойники, always passing the form itself with the event arguments. Three
' DataGridView400 handlers and the ToolStripButton53 handler also pass PRAZDELV, PRAZDELVgot and
' PSORTV2, so those calls all work on the same form values.
Imports System.Text
Imports System.Data.SqlServerCe
Imports System.Drawing.Printing


Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    Private Sub DataGridView400_CellValueChanged(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView400.CellValueChanged
        Двойники.DataGridView400_CellValueChanged(Me, sender, e, PRAZDELV, PRAZDELVgot, PSORTV2)
    End Sub

    Private Sub DataGridView400_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles DataGridView400.KeyDown
        Двойники.DataGridView400_KeyDown(Me, sender, e, PRAZDELV, PRAZDELVgot, PSORTV2)
    End Sub
    Sub editStart12(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView400.EditingControlShowing
        Двойники.editStart12(Me, sender, e)
    End Sub
    ''' <summary>
    ''' Bound to CellClick despite its name, so it runs on a click anywhere in a cell, not only on
    ''' cell content; it also passes pred.
    ''' </summary>
    Private Sub DataGridView400_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView400.CellClick
        Двойники.DataGridView400_CellContentClick(Me, sender, e, pred, PRAZDELV, PRAZDELVgot, PSORTV2)
    End Sub

    Private Sub Button29_Click(sender As System.Object, e As System.EventArgs) Handles Button29.Click
        Двойники.Button29_Click(Me, sender, e)
    End Sub

    ''' <summary>
    ''' Passes PRAZDEL, PRAZDELgot and PSORT2 as well as the V set.
    ''' </summary>
    Private Sub ToolStripButton53_Click(sender As Object, e As System.EventArgs) Handles ToolStripButton53.Click
        Двойники.ToolStripButton53_Click(Me, sender, e, PRAZDEL, PRAZDELV, PRAZDELgot, PRAZDELVgot, PSORT2, PSORTV2)
    End Sub
    Sub editStart120(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView10K.EditingControlShowing
        Двойники.editStart120(Me, sender, e)
    End Sub
    Private Sub DataGridView10k_CurrentCellDirtyStateChanged(sender As Object, e As System.EventArgs) Handles DataGridView10K.CurrentCellDirtyStateChanged
        Двойники.DataGridView10k_CurrentCellDirtyStateChanged(Me, sender, e)
    End Sub

End Class
