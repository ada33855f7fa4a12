' Opens the Первоначальная_настройки window when Button16 is clicked.
Partial Class Первоначальная
    Private Sub Button16_Click(sender As Object, e As EventArgs) Handles Button16.Click
        Первоначальная_настройки.Show()
    End Sub
End Class
