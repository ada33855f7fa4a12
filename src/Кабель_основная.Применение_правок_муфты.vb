' Clicking Button12 on this form runs PRIMENIT.
Imports System.Data.SqlServerCe
Imports System.Data.OleDb
Imports System.Data.SQLite


Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click

        ' Any exception raised by PRIMENIT is caught and discarded, so the click handler ends
        ' without reporting it.
        Try
            PRIMENIT()
        Catch
        End Try


    End Sub
End Class
