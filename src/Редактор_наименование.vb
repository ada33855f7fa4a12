' Names written on the equipment markers that Редактор places (pam1…pam8, empty = block default).
Public Class Редактор_наименование
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        With Редактор
            .pam1 = TextBox1.Text : .pam2 = TextBox2.Text : .pam3 = TextBox3.Text : .pam4 = TextBox4.Text
            .pam5 = TextBox5.Text : .pam6 = TextBox6.Text : .pam7 = TextBox7.Text : .pam8 = TextBox8.Text
            .MOZHNO = 1
        End With
        DialogResult = DialogResult.OK
    End Sub
End Class
