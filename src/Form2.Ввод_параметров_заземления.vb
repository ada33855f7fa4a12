' Ten numeric input boxes (TextBox60, 62–69 and 71) share one pattern: a KeyPress handler that
' lets only digits, Backspace, comma and period reach the box, and a TextChanged handler that
' turns every period into a comma and then calls OCHIS. Each keystroke first passes the KeyPress
' filter; the resulting text change then goes through the TextChanged handler. Exceptions from
' both the text rewrite and OCHIS are caught and ignored, so no edit in these boxes ever raises an
' error to the user.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Any key that is not a digit, Backspace, comma or period is suppressed by setting Handled, so
    ''' the character never reaches the box. Typing "a" is dropped, while "5" or "." passes.
    ''' </summary>
    Private Sub TextBox64_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox64.KeyPress
        ' Char.IsDigit accepts any Unicode decimal digit, not only 0 to 9.
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> ChrW(Keys.Back) Then
                ' The empty comma and period branches are the accepted cases; only the Else
                ' suppresses. A period is let through because TextChanged then rewrites it as a
                ' comma.
                If e.KeyChar = "," Then
                ElseIf e.KeyChar = "." Then
                Else
                    ' This also drops control characters other than Backspace, such as Enter or
                    ' Escape.
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The period-to-comma rewrite runs first and OCHIS second, so OCHIS reads text that already
    ''' uses commas.
    ''' </summary>
    Private Sub TextBox64_TextChanged(sender As Object, e As EventArgs) Handles TextBox64.TextChanged
        Try
            ' The caret is saved because assigning Text moves it to the start. Replacing one
            ' character with one character keeps the length, so the saved index still points at
            ' the same spot: "12.5" with the caret at 3 becomes "12,5" with the caret at 3.
            Dim st As Integer = TextBox64.SelectionStart
            If TextBox64.Text.Contains(".") Then
                ' Assigning Text raises TextChanged again inside this call. The nested run finds
                ' no period, skips the rewrite and calls OCHIS, and then this outer run calls
                ' OCHIS too. So typing a period makes OCHIS run twice.
                TextBox64.Text = TextBox64.Text.Replace(".", ",")
                TextBox64.SelectionStart = st
            End If
        Catch ex As Exception

        End Try
        ' OCHIS sits in its own Try so that it still runs if the rewrite above fails. Any
        ' exception it throws is swallowed without notice.
        Try
            OCHIS()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Each keystroke is checked on its own, so the filter does not limit how many commas are
    ''' entered or where they go; "1,2,3" can be typed.
    ''' </summary>
    Private Sub TextBox65_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox65.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> ChrW(Keys.Back) Then
                If e.KeyChar = "," Then
                ElseIf e.KeyChar = "." Then
                Else
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The handlers below repeat the same two steps per box. A change to the rule must be made in
    ''' every copy to keep the boxes consistent.
    ''' </summary>
    Private Sub TextBox65_TextChanged(sender As Object, e As EventArgs) Handles TextBox65.TextChanged
        Try
            Dim st As Integer = TextBox65.SelectionStart
            If TextBox65.Text.Contains(".") Then
                TextBox65.Text = TextBox65.Text.Replace(".", ",")
                TextBox65.SelectionStart = st
            End If
        Catch ex As Exception

        End Try
        Try
            OCHIS()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same character filter as TextBox64, applied to TextBox62.
    ''' </summary>
    Private Sub TextBox62_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox62.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> ChrW(Keys.Back) Then
                If e.KeyChar = "," Then
                ElseIf e.KeyChar = "." Then
                Else
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same rewrite-then-OCHIS sequence. A period typed here also triggers the nested TextChanged
    ''' run.
    ''' </summary>
    Private Sub TextBox62_TextChanged(sender As Object, e As EventArgs) Handles TextBox62.TextChanged
        Try
            Dim st As Integer = TextBox62.SelectionStart
            If TextBox62.Text.Contains(".") Then
                TextBox62.Text = TextBox62.Text.Replace(".", ",")
                TextBox62.SelectionStart = st
            End If
        Catch ex As Exception

        End Try
        Try
            OCHIS()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same character filter, applied to TextBox63.
    ''' </summary>
    Private Sub TextBox63_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox63.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> ChrW(Keys.Back) Then
                If e.KeyChar = "," Then
                ElseIf e.KeyChar = "." Then
                Else
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same rewrite-then-OCHIS sequence for TextBox63.
    ''' </summary>
    Private Sub TextBox63_TextChanged(sender As Object, e As EventArgs) Handles TextBox63.TextChanged
        Try
            Dim st As Integer = TextBox63.SelectionStart
            If TextBox63.Text.Contains(".") Then
                TextBox63.Text = TextBox63.Text.Replace(".", ",")
                TextBox63.SelectionStart = st
            End If
        Catch ex As Exception

        End Try
        Try
            OCHIS()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same character filter, applied to TextBox68.
    ''' </summary>
    Private Sub TextBox68_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox68.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> ChrW(Keys.Back) Then
                If e.KeyChar = "," Then
                ElseIf e.KeyChar = "." Then
                Else
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same rewrite-then-OCHIS sequence for TextBox68.
    ''' </summary>
    Private Sub TextBox68_TextChanged(sender As Object, e As EventArgs) Handles TextBox68.TextChanged
        Try
            Dim st As Integer = TextBox68.SelectionStart
            If TextBox68.Text.Contains(".") Then
                TextBox68.Text = TextBox68.Text.Replace(".", ",")
                TextBox68.SelectionStart = st
            End If
        Catch ex As Exception

        End Try
        Try
            OCHIS()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same character filter, applied to TextBox60.
    ''' </summary>
    Private Sub TextBox60_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox60.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> ChrW(Keys.Back) Then
                If e.KeyChar = "," Then
                ElseIf e.KeyChar = "." Then
                Else
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same rewrite-then-OCHIS sequence for TextBox60.
    ''' </summary>
    Private Sub TextBox60_TextChanged(sender As Object, e As EventArgs) Handles TextBox60.TextChanged
        Try
            Dim st As Integer = TextBox60.SelectionStart
            If TextBox60.Text.Contains(".") Then
                TextBox60.Text = TextBox60.Text.Replace(".", ",")
                TextBox60.SelectionStart = st
            End If
        Catch ex As Exception

        End Try
        Try
            OCHIS()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same character filter, applied to TextBox71.
    ''' </summary>
    Private Sub TextBox71_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox71.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> ChrW(Keys.Back) Then
                If e.KeyChar = "," Then
                ElseIf e.KeyChar = "." Then
                Else
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same rewrite-then-OCHIS sequence for TextBox71.
    ''' </summary>
    Private Sub TextBox71_TextChanged(sender As Object, e As EventArgs) Handles TextBox71.TextChanged
        Try
            Dim st As Integer = TextBox71.SelectionStart
            If TextBox71.Text.Contains(".") Then
                TextBox71.Text = TextBox71.Text.Replace(".", ",")
                TextBox71.SelectionStart = st
            End If
        Catch ex As Exception

        End Try
        Try
            OCHIS()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same character filter, applied to TextBox69.
    ''' </summary>
    Private Sub TextBox69_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox69.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> ChrW(Keys.Back) Then
                If e.KeyChar = "," Then
                ElseIf e.KeyChar = "." Then
                Else
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same rewrite-then-OCHIS sequence for TextBox69.
    ''' </summary>
    Private Sub TextBox69_TextChanged(sender As Object, e As EventArgs) Handles TextBox69.TextChanged
        Try
            Dim st As Integer = TextBox69.SelectionStart
            If TextBox69.Text.Contains(".") Then
                TextBox69.Text = TextBox69.Text.Replace(".", ",")
                TextBox69.SelectionStart = st
            End If
        Catch ex As Exception

        End Try
        Try
            OCHIS()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same character filter, applied to TextBox67.
    ''' </summary>
    Private Sub TextBox67_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox67.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> ChrW(Keys.Back) Then
                If e.KeyChar = "," Then
                ElseIf e.KeyChar = "." Then
                Else
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same rewrite-then-OCHIS sequence for TextBox67.
    ''' </summary>
    Private Sub TextBox67_TextChanged(sender As Object, e As EventArgs) Handles TextBox67.TextChanged
        Try
            Dim st As Integer = TextBox67.SelectionStart
            If TextBox67.Text.Contains(".") Then
                TextBox67.Text = TextBox67.Text.Replace(".", ",")
                TextBox67.SelectionStart = st
            End If
        Catch ex As Exception

        End Try
        Try
            OCHIS()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same character filter, applied to TextBox66.
    ''' </summary>
    Private Sub TextBox66_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox66.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> ChrW(Keys.Back) Then
                If e.KeyChar = "," Then
                ElseIf e.KeyChar = "." Then
                Else
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same rewrite-then-OCHIS sequence for TextBox66, the last box in this group.
    ''' </summary>
    Private Sub TextBox66_TextChanged(sender As Object, e As EventArgs) Handles TextBox66.TextChanged
        Try
            Dim st As Integer = TextBox66.SelectionStart
            If TextBox66.Text.Contains(".") Then
                TextBox66.Text = TextBox66.Text.Replace(".", ",")
                TextBox66.SelectionStart = st
            End If
        Catch ex As Exception

        End Try
        ' As in every handler here, OCHIS is called after each change to the box, including a
        ' change to empty text.
        Try
            OCHIS()
        Catch ex As Exception

        End Try
    End Sub

End Class
