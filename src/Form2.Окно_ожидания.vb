Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    Private Sub startForm()
        Dim f As fStatus = New fStatus()
        ' ShowDialog blocks this method until the fStatus window closes.
        f.ShowDialog()
        ' Closing a form shown with ShowDialog doesn't dispose it, so release it here.
        f.Dispose()
    End Sub
End Class
