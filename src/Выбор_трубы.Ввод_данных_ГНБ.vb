' Handles input for six numeric text boxes and one preset combo box on the pipe selection form.
' Each text box has two handlers. A KeyPress filter admits only digits, comma, period and
' backspace. A TextChanged handler passes the box to CSIFRA, turns its paired label red while the
' box is empty and black otherwise, then calls CHISTKAG. The combo box writes a preset value into
' TextBox6G, which then runs that box's TextChanged path. Exceptions in the change handlers are
' caught and discarded, so a failure leaves the form as it is without any message.
Partial Public Class Выбор_трубы
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Indexes 0 to 6 map to preset strings that use a comma as the decimal separator, so index 3
    ''' writes "0,6". Any other index, including -1 when the selection is cleared, leaves TextBox6G
    ''' unchanged.
    ''' </summary>
    Private Sub ComboBox7g_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox7G.SelectedIndexChanged
        Try
            If ComboBox7G.SelectedIndex = 0 Then
                TextBox6G.Text = "0,1"
            End If
            If ComboBox7G.SelectedIndex = 1 Then
                TextBox6G.Text = "0,3"
            End If
            If ComboBox7G.SelectedIndex = 2 Then
                TextBox6G.Text = "0,5"
            End If
            If ComboBox7G.SelectedIndex = 3 Then
                TextBox6G.Text = "0,6"
            End If
            If ComboBox7G.SelectedIndex = 4 Then
                TextBox6G.Text = "0,8"
            End If
            If ComboBox7G.SelectedIndex = 5 Then
                TextBox6G.Text = "1,0"
            End If
            If ComboBox7G.SelectedIndex = 6 Then
                TextBox6G.Text = "1,5"
            End If
            ' A new preset raises TextBox6g_TextChanged, which calls CHISTKAG itself, so CHISTKAG
            ' runs there and again here. If the preset equals the current text, no change event
            ' fires and only this call runs.
            CHISTKAG()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' A key is suppressed unless it is a digit, comma, period or backspace. Char.IsDigit accepts
    ''' any Unicode decimal digit, not just ASCII. Pasted text and code that assigns Text bypass
    ''' this filter, so the change handler can still see other characters.
    ''' </summary>
    Private Sub TextBox6g_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox6G.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
                If Not e.KeyChar = ControlChars.Back Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    Private Sub TextBox6g_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox6G.TextChanged
        Try
            ' CSIFRA receives the box itself and runs before the emptiness check, so the label
            ' colour reflects the text as that call leaves it.
            ZENTATIX.Кабель_основная.CSIFRA(TextBox6G)

            ' A red label flags a field that is still empty. Any non-empty text, valid or not,
            ' turns it black.
            If TextBox6G.Text = "" Then
                Label84.ForeColor = Color.Red
            Else
                Label84.ForeColor = Color.Black
            End If
            ' This runs on every text change, including changes made by the combo box preset.
            CHISTKAG()
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' This is the same key filter as TextBox6G's; accepted separators are comma and period.
    ''' </summary>
    Private Sub TextBoxd12_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxd12.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
                If Not e.KeyChar = ControlChars.Back Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' This follows the same sequence as TextBox6G: CSIFRA, then the colour of Label89, then
    ''' CHISTKAG. Errors are swallowed.
    ''' </summary>
    Private Sub TextBoxd12_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxd12.TextChanged
        Try
            ZENTATIX.Кабель_основная.CSIFRA(TextBoxd12)

            If TextBoxd12.Text = "" Then
                Label89.ForeColor = Color.Red
            Else
                Label89.ForeColor = Color.Black
            End If
            CHISTKAG()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TextBoxd13_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxd13.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
                If Not e.KeyChar = ControlChars.Back Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' This is the same change sequence, paired with Label90.
    ''' </summary>
    Private Sub TextBoxd13_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxd13.TextChanged
        Try
            ZENTATIX.Кабель_основная.CSIFRA(TextBoxd13)

            If TextBoxd13.Text = "" Then
                Label90.ForeColor = Color.Red
            Else
                Label90.ForeColor = Color.Black
            End If
            CHISTKAG()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TextBoxd14_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxd14.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
                If Not e.KeyChar = ControlChars.Back Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' This is the same change sequence, paired with Label94.
    ''' </summary>
    Private Sub TextBoxd14_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxd14.TextChanged
        Try
            ZENTATIX.Кабель_основная.CSIFRA(TextBoxd14)

            If TextBoxd14.Text = "" Then
                Label94.ForeColor = Color.Red
            Else
                Label94.ForeColor = Color.Black
            End If
            CHISTKAG()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TextBoxd2_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxd2.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
                If Not e.KeyChar = ControlChars.Back Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' This is the same change sequence, paired with Label96.
    ''' </summary>
    Private Sub TextBoxd2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxd2.TextChanged
        Try
            ZENTATIX.Кабель_основная.CSIFRA(TextBoxd2)
            If TextBoxd2.Text = "" Then
                Label96.ForeColor = Color.Red
            Else
                Label96.ForeColor = Color.Black
            End If
            CHISTKAG()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TextBoxd3_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxd3.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
                If Not e.KeyChar = ControlChars.Back Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' This is the same change sequence, paired with Label98, the last box in this group.
    ''' </summary>
    Private Sub TextBoxd3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxd3.TextChanged
        Try
            ZENTATIX.Кабель_основная.CSIFRA(TextBoxd3)

            If TextBoxd3.Text = "" Then
                Label98.ForeColor = Color.Red
            Else
                Label98.ForeColor = Color.Black
            End If
            CHISTKAG()
        Catch ex As Exception

        End Try
    End Sub

End Class
