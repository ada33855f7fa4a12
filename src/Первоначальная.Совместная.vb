Partial Public Class Первоначальная
    ' Приложение для работы с документацией.
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        Совместная_работа_ZENTATIX.Show()
        Hide()
    End Sub
End Class
