' Menu handlers that forward their clicks to other menu items, two to a command on the main cable
' window and one to another item on this form.
Imports System.Data.SQLite

Partial Public Class Экспресс_панель
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripMenuItem78_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem78.Click
        ' Errors raised by the main window's command are shown to the user in a message.
        Try
            Кабель_основная.ToolStripMenuItem32.PerformClick()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Runs the same main-window command as ToolStripMenuItem78, so both entries behave alike.
    ''' </summary>
    Private Sub ToolStripMenuItem110_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem110.Click
        Try
            Кабель_основная.ToolStripMenuItem32.PerformClick()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub ToolStripMenuItem111_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem111.Click
        Try
            ' Exceptions from this click are caught and dropped, so no message appears.
            ToolStripMenuItem79.PerformClick()
        Catch ex As Exception

        End Try

    End Sub

End Class
