' Input handlers for five text boxes and six combo boxes: typed keys are limited to a numeric set,
' and every text or selection change calls CHISTKAG.
Partial Public Class Выбор_трубы
    'исходные данные трубы ГНБ: только число, при изменении результаты стираются
    Private Sub ИсходныеG_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1G.KeyPress, TextBox2G.KeyPress, TextBox3G.KeyPress, TextBox4G.KeyPress, TextBox5G.KeyPress
        ' Both "," and "." are accepted, so "1,5" and "1.5" can both be typed; any other key, such
        ' as a minus sign or a letter, is dropped.
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> ","c AndAlso e.KeyChar <> "."c AndAlso e.KeyChar <> ControlChars.Back Then e.Handled = True
    End Sub

    Private Sub ИсходныеG_TextChanged(sender As Object, e As EventArgs) Handles TextBox1G.TextChanged, TextBox2G.TextChanged, TextBox3G.TextChanged, TextBox4G.TextChanged, TextBox5G.TextChanged
        Try
            Кабель_основная.CSIFRA(sender)
        Catch ex As Exception
        End Try
        ' CHISTKAG still runs when CSIFRA throws, because the Catch above is empty.
        CHISTKAG()
    End Sub

    Private Sub ВыборG_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1G.SelectedIndexChanged, ComboBox2G.SelectedIndexChanged, ComboBox3G.SelectedIndexChanged, ComboBox4G.SelectedIndexChanged, ComboBox5G.SelectedIndexChanged, ComboBox6G.SelectedIndexChanged
        CHISTKAG()
    End Sub
End Class
