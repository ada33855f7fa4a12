' Mirrors two text boxes onto the block in BlockPAM: key filters admit only digits, comma, period
' and backspace, and each text change writes the value into the block and refreshes it while koff
' is 0.
Option Strict Off

Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    Private Sub TextBox48_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox48.KeyPress
        If Not Char.IsDigit(e.KeyChar) _
        AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            ' Any other key, including other control keys, is dropped by marking the event
            ' handled.
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub


    Private Sub TextBox48_TextChanged(sender As Object, e As EventArgs) Handles TextBox48.TextChanged
        Try
            CSIFRA(TextBox48)
            If koff = 0 And izm100 = 0 And TextBox48.Text <> "" Then
                ' Both properties get the entered number divided by 2000, e.g. 500 gives 0.25;
                ' text CDbl rejects, such as a lone period, throws and leaves the block unchanged.
                vardynamicblockpropertiesBlPAM(23).value = CDbl(TextBox48.Text) / 2000
                vardynamicblockpropertiesBlPAM(25).value = CDbl(TextBox48.Text) / 2000
                BlockPAM.Update()
            End If
        Catch ex As Exception

        End Try

        ' A separate Try lets Proverca still run when the block update above fails.
        Try
            If SvoistvIZM = 0 Then
                Proverca()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TextBox42_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox42.KeyPress
        If Not Char.IsDigit(e.KeyChar) _
        AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub TextBox42_TextChanged(sender As Object, e As EventArgs) Handles TextBox42.TextChanged
        Try
            CSIFRA(TextBox42)
            If koff = 0 Then
                ' Takes the raw text, so an empty box empties the attribute.
                varAttributesBlPAM(1).TextString = TextBox42.Text
                BlockPAM.Update()
            End If

        Catch ex As Exception

        End Try
    End Sub

End Class
