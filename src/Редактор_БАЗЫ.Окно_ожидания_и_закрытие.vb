' Gives the editor form a blocking status dialog, a reflection-based double-buffering switch for
' any control, and a closing handler that shows Первоначальная again.
Imports System.Data.SqlServerCe
Imports System.Reflection
Partial Public Class Редактор_БАЗЫ
    Inherits System.Windows.Forms.Form

    Private Sub startForm()

        Try
            ' ShowDialog blocks until fStatus closes, then Using disposes it; exceptions are
            ' swallowed.
            Using f As New fStatus
                f.ShowDialog()
            End Using
        Catch ex As Exception

        End Try
    End Sub


    Public Shared Sub SetDoubleBuffered(ByVal control As Control)
        ' set instance non-public property with name "DoubleBuffered" to true
        GetType(Control).InvokeMember("DoubleBuffered", BindingFlags.SetProperty Or BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, control, New Object() {True})

    End Sub
    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Errors from Show are ignored, so they never escape the closing handler.
        Try
            Первоначальная.Show()
        Catch ex As Exception

        End Try

    End Sub
End Class
