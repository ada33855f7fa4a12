''' <summary>Ширина охранной зоны КЛ: задаёт Кабель_основная.RAZMEROZ и KABMOZHNO ("1" OK).</summary>
Public Class Зона
    Inherits Form
    ''' <summary>
    ''' The default width of 1 stays unless the stored width reads as a positive number.
    ''' </summary>
    Friend WithEvents TextBox1 As New TextBox With {.Location = New Point(200, 12), .Text = "1"}
    Friend WithEvents Button1 As New Button With {.Text = "OK", .Location = New Point(225, 42), .DialogResult = DialogResult.OK}

    Public Sub New()
        Controls.AddRange(New Control() {New Label With {.Text = "Ширина охранной зоны, м", .Location = New Point(12, 15), .AutoSize = True}, TextBox1, Button1})
        ' Enter presses OK, whose DialogResult closes the form with OK.
        AcceptButton = Button1
        ClientSize = New Size(312, 75)
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        TopMost = True
        Text = "Охранная зона"
        If Val(Кабель_основная.RAZMEROZ) > 0 Then TextBox1.Text = Кабель_основная.RAZMEROZ
    End Sub

    Private Sub Зона_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Closing any other way, or with text that IsNumeric rejects, leaves both shared values as
        ' they were. Accepted text is stored as typed, not parsed.
        If DialogResult <> DialogResult.OK OrElse Not IsNumeric(TextBox1.Text) Then Exit Sub
        Кабель_основная.RAZMEROZ = TextBox1.Text
        Кабель_основная.KABMOZHNO = "1"
    End Sub
End Class
