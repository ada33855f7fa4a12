Partial Public Class Первоначальная
    ' Приложение для проектирования кабельных линий.
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        Кабель_основная.Show()
        Hide()
    End Sub
End Class
