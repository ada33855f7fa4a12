' Forwards each cell click on DataGridView30 to Двойники.DataGridView30_CellClick, together with
' this form.
Imports System.IO
Imports System.Data.SqlClient
Imports Newtonsoft.Json

Partial Public Class Form200
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The called routine receives the form instance as its first argument, ahead of sender and e.
    ''' </summary>
    Private Sub DataGridView30_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView30.CellClick
        Двойники.DataGridView30_CellClick(Me, sender, e)
    End Sub

End Class
