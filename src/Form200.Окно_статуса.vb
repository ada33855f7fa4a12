' Shows an fStatus form as a modal dialog, then disposes it.
Partial Public Class Form200
    Inherits System.Windows.Forms.Form

    Private Sub startForm()
        Dim f As New fStatus
        f.ShowDialog()
        ' ShowDialog leaves the closed form undisposed, so it is released here.
        f.Dispose()
    End Sub

End Class
