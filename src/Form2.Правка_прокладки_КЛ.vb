' Forwards toolbar-button and grid events on this form to same-named routines in Двойники, passing
' the form itself along with the sender and event arguments, so that routine, not the form, does
' the work. Two handlers also pass form state: the button 52 handler passes the PRAZDEL, PRAZDELV,
' PRAZDELgot, PRAZDELVgot, PSORT2 and PSORTV2 fields, and the button 63 handler passes MOZHNOK.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 0 until the add dialog's category list has been filled.
    ''' </summary>
    Dim MOZHNOK As Integer

#Region "Редактирование расц"

    Private Sub ToolStripButton52_Click(sender As Object, e As EventArgs) Handles ToolStripButton52.Click
        Двойники.ToolStripButton52_Click(Me, sender, e, PRAZDEL, PRAZDELV, PRAZDELgot, PRAZDELVgot, PSORT2, PSORTV2)
    End Sub

    ''' <summary>
    ''' Only this handler passes MOZHNOK, so it is the one route by which Двойники receives that
    ''' field.
    ''' </summary>
    Private Sub ToolStripButton63_Click(sender As Object, e As EventArgs) Handles ToolStripButton63.Click
        Двойники.ToolStripButton63_Click(Me, sender, e, MOZHNOK)
    End Sub

    Private Sub ToolStripButton61_Click(sender As Object, e As EventArgs) Handles ToolStripButton61.Click
        Двойники.ToolStripButton61_Click(Me, sender, e)
    End Sub
#End Region


#Region "Редактирвоание фин"


    Private Sub DataGridView7_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView7.CellContentClick
        Двойники.DataGridView7_CellContentClick(Me, sender, e)
    End Sub

    Private Sub DataGridView6_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView6.CellValueChanged
        Двойники.DataGridView6_CellValueChanged(Me, sender, e)
    End Sub

    Private Sub DataGridView7_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DataGridView7.CurrentCellDirtyStateChanged
        Двойники.DataGridView7_CurrentCellDirtyStateChanged(Me, sender, e)
    End Sub
#End Region


End Class
