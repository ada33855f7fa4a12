Imports System.Data.SqlServerCe
Imports System.Data.SQLite
Imports Newtonsoft.Json
Partial Public Class Экспресс_панель
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripMenuItem16 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem17 As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' A failure opening the window is ignored without any message.
    ''' </summary>
    Private Sub ToolStripMenuItem74_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem74.Click
        Try
            Расстановка_размеров.Show()
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Runs the main cable window's own menu command through PerformClick, so behaviour stays
    ''' identical to that menu; any exception it raises is reported to the user here.
    ''' </summary>
    Private Sub ToolStripMenuItem42_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem42.Click
        Try
            Кабель_основная.ToolStripMenuItem16.PerformClick()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub ToolStripMenuItem43_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem43.Click
        Try
            Кабель_основная.ToolStripMenuItem17.PerformClick()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

End Class
