' Shows an fStatus form modally, blocking until it closes; exceptions are ignored.
Imports System


Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    Public Sub startForm1()
        Try
            Dim newForm = New fStatus
            newForm.ShowDialog()
            ' Closing a modal form does not dispose it, so release it here.
            newForm.Dispose()
        Catch ex As Exception

        End Try
    End Sub

End Class
