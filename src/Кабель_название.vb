''' <summary>Name of a new record for Редактор_траншеи: by its Varint the name goes to Naimen/NaimenD/NaimenU/NaimenG/NaimenM and the matching MOZHNO* becomes 1.</summary>
Public Class Кабель_название
    Inherits System.Windows.Forms.Form
    Friend WithEvents TextBox1 As New TextBox() With {.Location = New Point(12, 12), .Width = 360}
    Friend WithEvents Button1 As New Button() With {.Text = "OK", .Location = New Point(297, 40), .DialogResult = DialogResult.OK}

    Public Sub New()
        Controls.AddRange(New Control() {TextBox1, Button1})
        ' Pressing Enter in the text box clicks Button1, so the name is stored the same way as
        ' with a mouse click.
        AcceptButton = Button1
        ClientSize = New Size(384, 72)
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        Text = "Название"
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        With Редактор_траншеи
            ' A Varint other than 1, 3, 4, 7 or 9 stores nothing and sets no flag. The OK result
            ' still closes the dialog when it was opened with ShowDialog.
            Select Case .Varint
                ' Each case writes the text before raising its flag to 1, so a set flag always
                ' comes with its name.
                Case 1 : .Naimen = TextBox1.Text : .MOZHNO = 1
                Case 3 : .NaimenD = TextBox1.Text : .MOZHNOD = 1
                Case 4 : .NaimenU = TextBox1.Text : .MOZHNOU = 1
                Case 7 : .NaimenG = TextBox1.Text : .MOZHNOG = 1
                Case 9 : .NaimenM = TextBox1.Text : .MOZHNOM = 1
            End Select
        End With
    End Sub
End Class
