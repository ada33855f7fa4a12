' Clicking the main part of the split button opens its drop-down, just as its arrow does.
Imports System.Data.SqlServerCe
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.Data.SqlClient


Partial Public Class Редактор
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripSplitButton3_ButtonClick(sender As Object, e As EventArgs) Handles ToolStripSplitButton3.ButtonClick
        Try
            ' Any exception from opening the drop-down is caught and ignored, so the click then
            ' does nothing.
            ToolStripSplitButton3.ShowDropDown()
        Catch ex As Exception : End Try
    End Sub

End Class
