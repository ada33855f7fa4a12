Partial Public Class Первоначальная
    ' Приложение для проектирования воздушных линий.
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        Form1.Show()
        Hide()
    End Sub
End Class
