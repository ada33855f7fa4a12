''' <summary>
''' Collects up to fourteen numeric entries as text and, when Button1 is clicked, writes them into
''' Form1.DLINAPROLET. It then labels Form1.Button10 with one common length in metres, a
''' mixed-values marker or a not-set marker, and closes. TextBox14 acts as a common value: a nonzero
''' entry there is copied into TextBox1 to TextBox11. Editing any of TextBox1 to TextBox10 so that
''' TextBox2 to TextBox11 no longer all match TextBox1 puts "0" back into TextBox14. The shared flag
''' kk is raised around programmatic writes so the TextChanged handlers ignore them and the two
''' directions do not trigger each other. Every box has the same KeyPress filter.
''' </summary>
Public Class Длина_пролёта
    ''' <summary>
    ''' Re-entrancy flag shared by all handlers: 0 means a TextChanged event came from the user and
    ''' should be processed, 1 means this form is writing box texts itself and the TextChanged
    ''' handlers must skip their work.
    ''' </summary>
    Public kk As Integer = 0

    ''' <summary>
    ''' Saves all fourteen boxes into Form1.DLINAPROLET by index (TextBox1 to index 0 through
    ''' TextBox14 to index 13), sets the summary label on Form1.Button10 and closes the form. If any
    ''' step throws, the Catch resets kk and Close is skipped, so the form stays open and the
    ''' elements already written to DLINAPROLET keep their new values.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Try
            ' Raised before the empty boxes are filled with "0" below, because each such write
            ' fires that box's TextChanged handler, which would otherwise call CSIFRA and could
            ' reset TextBox14 in the middle of the save.
            kk = 1
            ' An empty box is stored as "0", so DLINAPROLET never receives an empty string from
            ' this form, and the zero checks further down treat an empty box as an unset entry.
            If TextBox1.Text = "" Then TextBox1.Text = "0"
            Form1.DLINAPROLET(0) = TextBox1.Text
            If TextBox2.Text = "" Then TextBox2.Text = "0"
            Form1.DLINAPROLET(1) = TextBox2.Text
            If TextBox3.Text = "" Then TextBox3.Text = "0"
            Form1.DLINAPROLET(2) = TextBox3.Text
            If TextBox4.Text = "" Then TextBox4.Text = "0"
            Form1.DLINAPROLET(3) = TextBox4.Text
            If TextBox5.Text = "" Then TextBox5.Text = "0"
            Form1.DLINAPROLET(4) = TextBox5.Text
            If TextBox6.Text = "" Then TextBox6.Text = "0"
            Form1.DLINAPROLET(5) = TextBox6.Text
            If TextBox7.Text = "" Then TextBox7.Text = "0"
            Form1.DLINAPROLET(6) = TextBox7.Text
            If TextBox8.Text = "" Then TextBox8.Text = "0"
            Form1.DLINAPROLET(7) = TextBox8.Text
            If TextBox9.Text = "" Then TextBox9.Text = "0"
            Form1.DLINAPROLET(8) = TextBox9.Text
            If TextBox10.Text = "" Then TextBox10.Text = "0"
            Form1.DLINAPROLET(9) = TextBox10.Text
            If TextBox11.Text = "" Then TextBox11.Text = "0"
            Form1.DLINAPROLET(10) = TextBox11.Text
            If TextBox12.Text = "" Then TextBox12.Text = "0"
            Form1.DLINAPROLET(11) = TextBox12.Text
            If TextBox13.Text = "" Then TextBox13.Text = "0"
            Form1.DLINAPROLET(12) = TextBox13.Text
            If TextBox14.Text = "" Then TextBox14.Text = "0"
            Form1.DLINAPROLET(13) = TextBox14.Text
            ' If TextBox1 to TextBox10 all hold the same text, index 13 is overwritten with
            ' TextBox1's text. A length typed into every box by hand is then reported as common
            ' even when TextBox14 holds "0". For example, ten boxes each "24" with TextBox14 "0"
            ' gives DLINAPROLET(13) = "24" and the label "L=24 м". TextBox11 to TextBox13 are not
            ' part of this check.
            Try
                If TextBox1.Text = TextBox2.Text And
                    TextBox2.Text = TextBox3.Text And
                    TextBox3.Text = TextBox4.Text And
                    TextBox4.Text = TextBox5.Text And
                    TextBox5.Text = TextBox6.Text And
                    TextBox6.Text = TextBox7.Text And
                    TextBox7.Text = TextBox8.Text And
                    TextBox8.Text = TextBox9.Text And
                    TextBox9.Text = TextBox10.Text Then Form1.DLINAPROLET(13) = TextBox1.Text
            Catch ex As Exception
            End Try
            ' Index 13 holds the common value, so zero there means no common value was found, and
            ' the label then depends on whether any of the first ten entries is missing.
            If Form1.DLINAPROLET(13) = 0 Then
                ' All ten comparisons are evaluated because Or does not short-circuit. A single
                ' zero among indices 0 to 9 is enough to take the not-set branch. Indices 10 to 12
                ' are not checked here.
                If Form1.DLINAPROLET(0) = 0 Or Form1.DLINAPROLET(1) = 0 Or Form1.DLINAPROLET(2) = 0 Or Form1.DLINAPROLET(3) = 0 Or
                    Form1.DLINAPROLET(4) = 0 Or Form1.DLINAPROLET(5) = 0 Or Form1.DLINAPROLET(6) = 0 Or Form1.DLINAPROLET(7) = 0 Or
                    Form1.DLINAPROLET(8) = 0 Or Form1.DLINAPROLET(9) = 0 Then
                    ' Red text marks an incomplete set: at least one of the first ten entries is
                    ' zero or was left empty.
                    Form1.Button10.Text = "НЕ уст-о!"
                    Form1.Button10.ForeColor = Color.Red
                Else
                    ' Black marker for a complete set of first ten entries that are all nonzero
                    ' but have no common value. For example, "24" in nine boxes and "18" in one,
                    ' with TextBox14 "0", lands here.
                    Form1.Button10.Text = "Разные!"
                    Form1.Button10.ForeColor = Color.Black
                End If
            Else
                ' The label shows the common value followed by the metre unit. For example,
                ' TextBox14 "24" gives "L=24 м".
                Form1.Button10.Text = "L=" & Form1.DLINAPROLET(13) & " м"
                Form1.Button10.ForeColor = Color.Black
            End If
            ' The flag is lowered before Close so that a later reuse of this form instance does
            ' not start with every TextChanged handler suppressed.
            kk = 0
            Close()
        Catch ex As Exception
            kk = 0
        End Try
    End Sub

    ''' <summary>
    ''' Spreads a nonzero common value into TextBox1 to TextBox11. TextBox12 and TextBox13 are left
    ''' untouched, so their entries stay independent of the common value.
    ''' </summary>
    Private Sub TextBox14_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox14.TextChanged
        Try
            ' Ignoring "0" and empty text matters because the other handlers write "0" here to
            ' clear the common value. If this handler copied that "0" out, it would wipe every
            ' per-box entry whenever one box was edited.
            If TextBox14.Text <> "0" And TextBox14.Text <> "" Then
                ' TextBox14 is passed to Form1.CSIFRA before its text is read, so the copies below
                ' take whatever text the box holds after that call.
                Form1.CSIFRA(TextBox14)
                ' Raised while copying so that TextBox1 to TextBox10 do not run their mismatch
                ' checks partway through. With boxes still partly updated, that check would find a
                ' mismatch and set TextBox14 back to "0" during its own copy.
                kk = 1
                TextBox1.Text = TextBox14.Text
                TextBox2.Text = TextBox14.Text
                TextBox3.Text = TextBox14.Text
                TextBox4.Text = TextBox14.Text
                TextBox5.Text = TextBox14.Text
                TextBox6.Text = TextBox14.Text
                TextBox7.Text = TextBox14.Text
                TextBox8.Text = TextBox14.Text
                TextBox9.Text = TextBox14.Text
                TextBox10.Text = TextBox14.Text
                TextBox11.Text = TextBox14.Text
                ' Lowered only after all eleven boxes are filled, so the next user edit to any of
                ' them is checked again.
                kk = 0
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Key filter shared, as a copy, by every box. Digits, comma, period and backspace pass. Any
    ''' other typed character is discarded by setting e.Handled, so letters and minus signs never
    ''' reach the text. More than one separator can still be typed.
    ''' </summary>
    Private Sub TextBox14_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox14.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then
            If e.KeyChar = "," Or e.KeyChar = "." Then
            Else
                If e.KeyChar <> ControlChars.Back Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs only for user edits (kk = 0). After passing the box to Form1.CSIFRA, it treats TextBox1
    ''' as the reference. If any of TextBox2 to TextBox11 differs from it as text, TextBox14 is
    ''' cleared, so the entries are no longer shown as one common value.
    ''' </summary>
    Private Sub TextBox1_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox1.TextChanged
        Try
            If kk = 0 Then
                Form1.CSIFRA(TextBox1)
                ' The comparison is by string, so "24" and "24,0" count as different even if they
                ' mean the same number.
                Dim pervayaDlina As String = TextBox1.Text
                If TextBox2.Text <> pervayaDlina Or
                    TextBox3.Text <> pervayaDlina Or
                    TextBox4.Text <> pervayaDlina Or
                    TextBox5.Text <> pervayaDlina Or
                    TextBox6.Text <> pervayaDlina Or
                    TextBox7.Text <> pervayaDlina Or
                    TextBox8.Text <> pervayaDlina Or
                    TextBox9.Text <> pervayaDlina Or
                    TextBox10.Text <> pervayaDlina Or
                    TextBox11.Text <> pervayaDlina Then
                    ' Writing "0" fires TextBox14's TextChanged handler, but that handler ignores
                    ' "0", so nothing is copied back and no loop occurs.
                    TextBox14.Text = "0"
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TextBox1_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then
            If e.KeyChar = "," Or e.KeyChar = "." Then
            Else
                If e.KeyChar <> ControlChars.Back Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same check as the TextBox1 handler, run after this box's text goes through Form1.CSIFRA. Any
    ''' edit here that leaves TextBox2 to TextBox11 not all equal to TextBox1 clears TextBox14.
    ''' </summary>
    Private Sub TextBox2_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox2.TextChanged
        Try
            If kk = 0 Then
                Form1.CSIFRA(TextBox2)
                Dim pervayaDlina As String = TextBox1.Text
                If TextBox2.Text <> pervayaDlina Or
                    TextBox3.Text <> pervayaDlina Or
                    TextBox4.Text <> pervayaDlina Or
                    TextBox5.Text <> pervayaDlina Or
                    TextBox6.Text <> pervayaDlina Or
                    TextBox7.Text <> pervayaDlina Or
                    TextBox8.Text <> pervayaDlina Or
                    TextBox9.Text <> pervayaDlina Or
                    TextBox10.Text <> pervayaDlina Or
                    TextBox11.Text <> pervayaDlina Then
                    TextBox14.Text = "0"
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same digit, comma, period and backspace filter as the other boxes.
    ''' </summary>
    Private Sub TextBox2_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then
            If e.KeyChar = "," Or e.KeyChar = "." Then
            Else
                If e.KeyChar <> ControlChars.Back Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same mismatch check against TextBox1 as in the handlers above, triggered by edits to
    ''' TextBox3.
    ''' </summary>
    Private Sub TextBox3_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox3.TextChanged
        Try
            If kk = 0 Then
                Form1.CSIFRA(TextBox3)
                Dim pervayaDlina As String = TextBox1.Text
                If TextBox2.Text <> pervayaDlina Or
                    TextBox3.Text <> pervayaDlina Or
                    TextBox4.Text <> pervayaDlina Or
                    TextBox5.Text <> pervayaDlina Or
                    TextBox6.Text <> pervayaDlina Or
                    TextBox7.Text <> pervayaDlina Or
                    TextBox8.Text <> pervayaDlina Or
                    TextBox9.Text <> pervayaDlina Or
                    TextBox10.Text <> pervayaDlina Or
                    TextBox11.Text <> pervayaDlina Then
                    TextBox14.Text = "0"
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same key filter as the other boxes.
    ''' </summary>
    Private Sub TextBox3_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox3.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then
            If e.KeyChar = "," Or e.KeyChar = "." Then
            Else
                If e.KeyChar <> ControlChars.Back Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same mismatch check against TextBox1, triggered by edits to TextBox4.
    ''' </summary>
    Private Sub TextBox4_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox4.TextChanged
        Try
            If kk = 0 Then
                Form1.CSIFRA(TextBox4)
                Dim pervayaDlina As String = TextBox1.Text
                If TextBox2.Text <> pervayaDlina Or
                    TextBox3.Text <> pervayaDlina Or
                    TextBox4.Text <> pervayaDlina Or
                    TextBox5.Text <> pervayaDlina Or
                    TextBox6.Text <> pervayaDlina Or
                    TextBox7.Text <> pervayaDlina Or
                    TextBox8.Text <> pervayaDlina Or
                    TextBox9.Text <> pervayaDlina Or
                    TextBox10.Text <> pervayaDlina Or
                    TextBox11.Text <> pervayaDlina Then
                    TextBox14.Text = "0"
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same key filter as the other boxes.
    ''' </summary>
    Private Sub TextBox4_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox4.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then
            If e.KeyChar = "," Or e.KeyChar = "." Then
            Else
                If e.KeyChar <> ControlChars.Back Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same mismatch check against TextBox1, triggered by edits to TextBox5.
    ''' </summary>
    Private Sub TextBox5_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox5.TextChanged
        Try
            If kk = 0 Then
                Form1.CSIFRA(TextBox5)
                Dim pervayaDlina As String = TextBox1.Text
                If TextBox2.Text <> pervayaDlina Or
                    TextBox3.Text <> pervayaDlina Or
                    TextBox4.Text <> pervayaDlina Or
                    TextBox5.Text <> pervayaDlina Or
                    TextBox6.Text <> pervayaDlina Or
                    TextBox7.Text <> pervayaDlina Or
                    TextBox8.Text <> pervayaDlina Or
                    TextBox9.Text <> pervayaDlina Or
                    TextBox10.Text <> pervayaDlina Or
                    TextBox11.Text <> pervayaDlina Then
                    TextBox14.Text = "0"
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same key filter as the other boxes.
    ''' </summary>
    Private Sub TextBox5_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox5.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then
            If e.KeyChar = "," Or e.KeyChar = "." Then
            Else
                If e.KeyChar <> ControlChars.Back Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same mismatch check against TextBox1, triggered by edits to TextBox6.
    ''' </summary>
    Private Sub TextBox6_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox6.TextChanged
        Try
            If kk = 0 Then
                Form1.CSIFRA(TextBox6)
                Dim pervayaDlina As String = TextBox1.Text
                If TextBox2.Text <> pervayaDlina Or
                    TextBox3.Text <> pervayaDlina Or
                    TextBox4.Text <> pervayaDlina Or
                    TextBox5.Text <> pervayaDlina Or
                    TextBox6.Text <> pervayaDlina Or
                    TextBox7.Text <> pervayaDlina Or
                    TextBox8.Text <> pervayaDlina Or
                    TextBox9.Text <> pervayaDlina Or
                    TextBox10.Text <> pervayaDlina Or
                    TextBox11.Text <> pervayaDlina Then
                    TextBox14.Text = "0"
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same key filter as the other boxes.
    ''' </summary>
    Private Sub TextBox6_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox6.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then
            If e.KeyChar = "," Or e.KeyChar = "." Then
            Else
                If e.KeyChar <> ControlChars.Back Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same mismatch check against TextBox1, triggered by edits to TextBox7.
    ''' </summary>
    Private Sub TextBox7_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox7.TextChanged
        Try
            If kk = 0 Then
                Form1.CSIFRA(TextBox7)
                Dim pervayaDlina As String = TextBox1.Text
                If TextBox2.Text <> pervayaDlina Or
                    TextBox3.Text <> pervayaDlina Or
                    TextBox4.Text <> pervayaDlina Or
                    TextBox5.Text <> pervayaDlina Or
                    TextBox6.Text <> pervayaDlina Or
                    TextBox7.Text <> pervayaDlina Or
                    TextBox8.Text <> pervayaDlina Or
                    TextBox9.Text <> pervayaDlina Or
                    TextBox10.Text <> pervayaDlina Or
                    TextBox11.Text <> pervayaDlina Then
                    TextBox14.Text = "0"
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same key filter as the other boxes.
    ''' </summary>
    Private Sub TextBox7_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox7.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then
            If e.KeyChar = "," Or e.KeyChar = "." Then
            Else
                If e.KeyChar <> ControlChars.Back Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same mismatch check against TextBox1, triggered by edits to TextBox8.
    ''' </summary>
    Private Sub TextBox8_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox8.TextChanged
        Try
            If kk = 0 Then
                Form1.CSIFRA(TextBox8)
                Dim pervayaDlina As String = TextBox1.Text
                If TextBox2.Text <> pervayaDlina Or
                    TextBox3.Text <> pervayaDlina Or
                    TextBox4.Text <> pervayaDlina Or
                    TextBox5.Text <> pervayaDlina Or
                    TextBox6.Text <> pervayaDlina Or
                    TextBox7.Text <> pervayaDlina Or
                    TextBox8.Text <> pervayaDlina Or
                    TextBox9.Text <> pervayaDlina Or
                    TextBox10.Text <> pervayaDlina Or
                    TextBox11.Text <> pervayaDlina Then
                    TextBox14.Text = "0"
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same key filter as the other boxes.
    ''' </summary>
    Private Sub TextBox8_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox8.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then
            If e.KeyChar = "," Or e.KeyChar = "." Then
            Else
                If e.KeyChar <> ControlChars.Back Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same mismatch check against TextBox1, triggered by edits to TextBox9.
    ''' </summary>
    Private Sub TextBox9_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox9.TextChanged
        Try
            If kk = 0 Then
                Form1.CSIFRA(TextBox9)
                Dim pervayaDlina As String = TextBox1.Text
                If TextBox2.Text <> pervayaDlina Or
                    TextBox3.Text <> pervayaDlina Or
                    TextBox4.Text <> pervayaDlina Or
                    TextBox5.Text <> pervayaDlina Or
                    TextBox6.Text <> pervayaDlina Or
                    TextBox7.Text <> pervayaDlina Or
                    TextBox8.Text <> pervayaDlina Or
                    TextBox9.Text <> pervayaDlina Or
                    TextBox10.Text <> pervayaDlina Or
                    TextBox11.Text <> pervayaDlina Then
                    TextBox14.Text = "0"
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same key filter as the other boxes.
    ''' </summary>
    Private Sub TextBox9_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox9.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then
            If e.KeyChar = "," Or e.KeyChar = "." Then
            Else
                If e.KeyChar <> ControlChars.Back Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same mismatch check against TextBox1, triggered by edits to TextBox10. This is the last box
    ''' whose own edits can clear TextBox14.
    ''' </summary>
    Private Sub TextBox10_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox10.TextChanged
        Try
            If kk = 0 Then
                Form1.CSIFRA(TextBox10)
                Dim pervayaDlina As String = TextBox1.Text
                If TextBox2.Text <> pervayaDlina Or
                    TextBox3.Text <> pervayaDlina Or
                    TextBox4.Text <> pervayaDlina Or
                    TextBox5.Text <> pervayaDlina Or
                    TextBox6.Text <> pervayaDlina Or
                    TextBox7.Text <> pervayaDlina Or
                    TextBox8.Text <> pervayaDlina Or
                    TextBox9.Text <> pervayaDlina Or
                    TextBox10.Text <> pervayaDlina Or
                    TextBox11.Text <> pervayaDlina Then
                    TextBox14.Text = "0"
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same key filter as the other boxes.
    ''' </summary>
    Private Sub TextBox10_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox10.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then
            If e.KeyChar = "," Or e.KeyChar = "." Then
            Else
                If e.KeyChar <> ControlChars.Back Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' TextBox11 receives the common value from TextBox14 and is part of the mismatch checks above,
    ''' but editing it only passes it to Form1.CSIFRA. A change here alone therefore leaves
    ''' TextBox14 unchanged until one of TextBox1 to TextBox10 is edited next.
    ''' </summary>
    Private Sub TextBox11_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox11.TextChanged
        Try
            If kk = 0 Then
                Form1.CSIFRA(TextBox11)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same key filter as the other boxes.
    ''' </summary>
    Private Sub TextBox11_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox11.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then
            If e.KeyChar = "," Or e.KeyChar = "." Then
            Else
                If e.KeyChar <> ControlChars.Back Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' TextBox12 is outside the common-value logic in both directions. Its edits are only passed to
    ''' Form1.CSIFRA, and it is saved as index 11 by Button1.
    ''' </summary>
    Private Sub TextBox12_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox12.TextChanged
        Try
            If kk = 0 Then
                Form1.CSIFRA(TextBox12)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same key filter as the other boxes.
    ''' </summary>
    Private Sub TextBox12_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox12.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then
            If e.KeyChar = "," Or e.KeyChar = "." Then
            Else
                If e.KeyChar <> ControlChars.Back Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' TextBox13 is handled like TextBox12: it is only passed to Form1.CSIFRA on user edits and is
    ''' saved as index 12.
    ''' </summary>
    Private Sub TextBox13_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox13.TextChanged
        Try
            If kk = 0 Then
                Form1.CSIFRA(TextBox13)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same key filter as the other boxes. This is the last handler in the form.
    ''' </summary>
    Private Sub TextBox13_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox13.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then
            If e.KeyChar = "," Or e.KeyChar = "." Then
            Else
                If e.KeyChar <> ControlChars.Back Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub


End Class
