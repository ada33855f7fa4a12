' Stores Form5 in F2, then runs a message loop for it.
Imports System.Data.SQLite

Partial Public Class Кабель_основная
    Inherits Form

    Sub ShowCancelWindow()
        Try
            F2 = Form5
            ' Blocks this thread until the form closes.
            Application.Run(F2)
        Catch ex As Exception
        End Try
    End Sub
End Class
