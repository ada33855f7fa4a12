' Handles numeric input for Form2's climate and load boxes: keystroke filters limit the characters
' allowed, and the TextChanged handlers turn a typed dot into the comma decimal separator. An edit
' in TextBox3 through TextBox6 discards earlier results. It returns TabControl4 to its first tab,
' clears the result grids, blanks DataGridView17, zeroes REZKOF and two totals, resets the check
' labels and pictures, and then calls Obnovlenie. TextBox3 and TextBox6 also fill a dependent
' value: TextBox34, or one cell of DataGridView14. Edits in TextBox18, TextBox59, TextBox24 and
' TextBox33 hide the check indicators and rerun ARMATURA on every change. Almost every step sits
' in its own Try with an empty Catch, so a failing step is skipped silently and the next one still
' runs.
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Drawing.Printing
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These three boxes are declared WithEvents so that the Handles clauses of their KeyPress and
    ''' TextChanged handlers below can bind to them.
    ''' </summary>
    Friend WithEvents TextBox18 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox24 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox33 As System.Windows.Forms.TextBox

    Private Sub TextBox3_TextChanged(sender As Object, e As EventArgs) Handles TextBox3.TextChanged
        Try
            ' Assigning Text moves the caret, so its position is saved first. Swapping one
            ' character for another keeps the length, so the saved index is still valid: typing
            ' "1." leaves the caret at 2, and the text becomes "1," with the caret back at 2.
            Dim cursPosition As Integer = TextBox3.SelectionStart
            If TextBox3.Text.Contains(".") Then
                ' This assignment raises TextChanged again before it returns. The nested call
                ' finds no dot and runs the whole reset, then this call continues and runs the
                ' reset a second time.
                TextBox3.Text = TextBox3.Text.Replace(".", ",")
                TextBox3.SelectionStart = cursPosition
            End If
        Catch exc As Exception
        End Try
        ' Returns the form to its state before any calculation. Each group below has its own Try,
        ' so a failure in one group does not stop the later ones.
        Try
            TabControl4.SelectedIndex = 0
            DataGridView11.Rows.Clear()
            DataGridView12.Rows.Clear()
            DataGridView15.Rows.Clear()
            PictureBox1.Image = Nothing
            TrackBar1.Visible = False
            TextBox35.Visible = False
            TextBox36.Visible = False
            Button7.Visible = False
            DataGridView16.Visible = False

        Catch ex As Exception
        End Try

        Try
            'управляющий расчёт... 
            For o = 0 To DataGridView17.Rows.Count - 1
                ' Blanks columns 1 to 9 on every row and keeps column 0. An exception on any row
                ' ends the loop, and because TextBox54 and TextBox49 sit in the same Try, they are
                ' then not reset to "0".
                DataGridView17.Item(1, o).Value = ""
                DataGridView17.Item(2, o).Value = ""
                DataGridView17.Item(3, o).Value = ""
                DataGridView17.Item(4, o).Value = ""
                DataGridView17.Item(5, o).Value = ""
                DataGridView17.Item(6, o).Value = ""
                DataGridView17.Item(7, o).Value = ""
                DataGridView17.Item(8, o).Value = ""
                DataGridView17.Item(9, o).Value = ""
            Next
            TextBox54.Text = "0"
            TextBox49.Text = "0"
        Catch ex As Exception

        End Try

        Try
            ' REZKOF is a field of the class, not a local, so zeroing it here discards the result
            ' for the whole form until it is computed again.
            REZKOF = 0
            ToolStripButton29.Visible = False
            ToolStripSeparator18.Visible = False
            ToolStripButton8.Visible = False
            Try
                Label52.Text = " = "
                Label54.Text = " = "
                Label64.Text = " = "
                Label65.Text = " = "
                Label61.Text = " = "
                Label62.Text = " = "
                Label67.Text = " = "
                Label66.Text = " = "
                ' The prompt in Label63 and its black colour remain until a new check replaces
                ' them.
                Label63.Text = "Выполни проверку!"
                Label63.ForeColor = Color.Black
            Catch ex As Exception

            End Try

            Try
                PictureBox8.Visible = False
                PictureBox10.Visible = False
                PictureBox13.Visible = False
                PictureBox12.Visible = False
                PictureBox15.Visible = False
                PictureBox14.Visible = False
                PictureBox11.Visible = False
                PictureBox9.Visible = False
            Catch ex As Exception

            End Try
            Try
                ' Obnovlenie is called last, so it runs only after the grids, labels and pictures
                ' have been cleared.
                Obnovlenie()
            Catch ex As Exception

            End Try


        Catch ex As Exception
        End Try

        Try
            If TextBox3.Text <> "" Then
                ' The string is compared with a number by late-bound conversion. "-7" or "-5"
                ' gives "-10", and "-3" gives "-5". Partial input such as "-" cannot be converted,
                ' so the Catch leaves TextBox34 unchanged.
                If TextBox3.Text <= -5 Then
                    ' Setting TextBox34.Text raises TextBox34_TextChanged when the value actually
                    ' changes. That handler calls Focus only while TextBox34 has focus, so focus
                    ' stays in TextBox3.
                    TextBox34.Text = "-10"
                Else
                    TextBox34.Text = "-5"
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub


    '' Textbox04
    Private Sub TextBox4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox4.KeyPress
        ' Any key other than a digit, comma, dot, minus or Backspace is marked handled, so it
        ' never reaches the box. A dot gets through here and is turned into a comma in
        ' TextChanged.
        If Not Char.IsDigit(e.KeyChar) AndAlso Not e.KeyChar = "," AndAlso Not e.KeyChar = "." AndAlso Not e.KeyChar = "-" AndAlso Not e.KeyChar = ControlChars.Back Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Performs the same dot conversion and reset as TextBox3, but sets no dependent value.
    ''' </summary>
    Private Sub TextBox4_TextChanged(sender As Object, e As EventArgs) Handles TextBox4.TextChanged
        Try
            Dim cursPosition As Integer = TextBox4.SelectionStart
            If TextBox4.Text.Contains(".") Then
                TextBox4.Text = TextBox4.Text.Replace(".", ",")
                TextBox4.SelectionStart = cursPosition
            End If
        Catch exc As Exception
        End Try
        Try
            TabControl4.SelectedIndex = 0
            DataGridView11.Rows.Clear()
            DataGridView12.Rows.Clear()
            DataGridView15.Rows.Clear()
            PictureBox1.Image = Nothing
            TrackBar1.Visible = False
            TextBox35.Visible = False
            TextBox36.Visible = False
            Button7.Visible = False
            DataGridView16.Visible = False

        Catch ex As Exception
        End Try

        Try
            'управляющий расчёт... 
            For o = 0 To DataGridView17.Rows.Count - 1
                DataGridView17.Item(1, o).Value = ""
                DataGridView17.Item(2, o).Value = ""
                DataGridView17.Item(3, o).Value = ""
                DataGridView17.Item(4, o).Value = ""
                DataGridView17.Item(5, o).Value = ""
                DataGridView17.Item(6, o).Value = ""
                DataGridView17.Item(7, o).Value = ""
                DataGridView17.Item(8, o).Value = ""
                DataGridView17.Item(9, o).Value = ""
            Next
            TextBox54.Text = "0"
            TextBox49.Text = "0"

        Catch ex As Exception

        End Try
        Try
            REZKOF = 0
            ToolStripButton29.Visible = False
            ToolStripSeparator18.Visible = False
            ToolStripButton8.Visible = False
            Try
                Label52.Text = " = "
                Label54.Text = " = "
                Label64.Text = " = "
                Label65.Text = " = "
                Label61.Text = " = "
                Label62.Text = " = "
                Label67.Text = " = "
                Label66.Text = " = "
                Label63.Text = "Выполни проверку!"
                Label63.ForeColor = Color.Black
            Catch ex As Exception

            End Try

            Try
                PictureBox8.Visible = False
                PictureBox10.Visible = False
                PictureBox13.Visible = False
                PictureBox12.Visible = False
                PictureBox15.Visible = False
                PictureBox14.Visible = False
                PictureBox11.Visible = False
                PictureBox9.Visible = False
            Catch ex As Exception

            End Try
            Try
                Obnovlenie()
            Catch ex As Exception

            End Try

        Catch ex As Exception
        End Try

    End Sub
    '' Textbox05
    Private Sub TextBox5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox5.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso Not e.KeyChar = "," AndAlso Not e.KeyChar = "." AndAlso Not e.KeyChar = "-" AndAlso Not e.KeyChar = ControlChars.Back Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Performs the same dot conversion and reset as TextBox4. The nested re-entry on a replaced
    ''' dot also happens here.
    ''' </summary>
    Private Sub TextBox5_TextChanged(sender As Object, e As EventArgs) Handles TextBox5.TextChanged
        Try
            Dim cursPosition As Integer = TextBox5.SelectionStart
            If TextBox5.Text.Contains(".") Then
                TextBox5.Text = TextBox5.Text.Replace(".", ",")
                TextBox5.SelectionStart = cursPosition
            End If
        Catch exc As Exception
        End Try
        Try
            TabControl4.SelectedIndex = 0
            DataGridView11.Rows.Clear()
            DataGridView12.Rows.Clear()
            DataGridView15.Rows.Clear()
            PictureBox1.Image = Nothing
            TrackBar1.Visible = False
            TextBox35.Visible = False
            TextBox36.Visible = False
            Button7.Visible = False
            DataGridView16.Visible = False

        Catch ex As Exception
        End Try

        Try
            'управляющий расчёт... 
            For o = 0 To DataGridView17.Rows.Count - 1
                DataGridView17.Item(1, o).Value = ""
                DataGridView17.Item(2, o).Value = ""
                DataGridView17.Item(3, o).Value = ""
                DataGridView17.Item(4, o).Value = ""
                DataGridView17.Item(5, o).Value = ""
                DataGridView17.Item(6, o).Value = ""
                DataGridView17.Item(7, o).Value = ""
                DataGridView17.Item(8, o).Value = ""
                DataGridView17.Item(9, o).Value = ""
            Next
            TextBox54.Text = "0"
            TextBox49.Text = "0"

        Catch ex As Exception

        End Try
        Try
            REZKOF = 0
            ToolStripButton29.Visible = False
            ToolStripSeparator18.Visible = False
            ToolStripButton8.Visible = False
            Try
                Label52.Text = " = "
                Label54.Text = " = "
                Label64.Text = " = "
                Label65.Text = " = "
                Label61.Text = " = "
                Label62.Text = " = "
                Label67.Text = " = "
                Label66.Text = " = "
                Label63.Text = "Выполни проверку!"
                Label63.ForeColor = Color.Black
            Catch ex As Exception

            End Try

            Try
                PictureBox8.Visible = False
                PictureBox10.Visible = False
                PictureBox13.Visible = False
                PictureBox12.Visible = False
                PictureBox15.Visible = False
                PictureBox14.Visible = False
                PictureBox11.Visible = False
                PictureBox9.Visible = False
            Catch ex As Exception

            End Try
            Try
                Obnovlenie()
            Catch ex As Exception

            End Try

        Catch ex As Exception
        End Try


    End Sub

    '' Textbox06
    Private Sub TextBox6_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox6.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso Not e.KeyChar = "," AndAlso Not e.KeyChar = "." AndAlso Not e.KeyChar = "-" AndAlso Not e.KeyChar = ControlChars.Back Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' An outer Try wraps all of the groups, so even an error raised outside an inner block cannot
    ''' escape the event handler.
    ''' </summary>
    Private Sub TextBox6_TextChanged(sender As Object, e As EventArgs) Handles TextBox6.TextChanged
        Try
            Try
                Dim cursPosition As Integer = TextBox6.SelectionStart
                If TextBox6.Text.Contains(".") Then
                    TextBox6.Text = TextBox6.Text.Replace(".", ",")
                    TextBox6.SelectionStart = cursPosition
                End If
            Catch exc As Exception
            End Try
            Try
                TabControl4.SelectedIndex = 0
                DataGridView11.Rows.Clear()
                DataGridView12.Rows.Clear()
                DataGridView15.Rows.Clear()
                PictureBox1.Image = Nothing
                TrackBar1.Visible = False
                TextBox35.Visible = False
                TextBox36.Visible = False
                Button7.Visible = False
                DataGridView16.Visible = False

            Catch ex As Exception
            End Try

            Try
                'управляющий расчёт... 
                For o = 0 To DataGridView17.Rows.Count - 1
                    DataGridView17.Item(1, o).Value = ""
                    DataGridView17.Item(2, o).Value = ""
                    DataGridView17.Item(3, o).Value = ""
                    DataGridView17.Item(4, o).Value = ""
                    DataGridView17.Item(5, o).Value = ""
                    DataGridView17.Item(6, o).Value = ""
                    DataGridView17.Item(7, o).Value = ""
                    DataGridView17.Item(8, o).Value = ""
                    DataGridView17.Item(9, o).Value = ""
                Next
                TextBox54.Text = "0"
                TextBox49.Text = "0"

            Catch ex As Exception

            End Try
            Try
                REZKOF = 0
                ToolStripButton29.Visible = False
                ToolStripSeparator18.Visible = False
                ToolStripButton8.Visible = False
                Try
                    Label52.Text = " = "
                    Label54.Text = " = "
                    Label64.Text = " = "
                    Label65.Text = " = "
                    Label61.Text = " = "
                    Label62.Text = " = "
                    Label67.Text = " = "
                    Label66.Text = " = "
                    Label63.Text = "Выполни проверку!"
                    Label63.ForeColor = Color.Black
                Catch ex As Exception

                End Try

                Try
                    PictureBox8.Visible = False
                    PictureBox10.Visible = False
                    PictureBox13.Visible = False
                    PictureBox12.Visible = False
                    PictureBox15.Visible = False
                    PictureBox14.Visible = False
                    PictureBox11.Visible = False
                    PictureBox9.Visible = False
                Catch ex As Exception

                End Try
                Try
                    Obnovlenie()
                Catch ex As Exception

                End Try

            Catch ex As Exception
            End Try
            Try
                ' Requiring exactly eight rows keeps row index 6 inside the grid. Because And is
                ' used, both conditions are evaluated even when the text is empty.
                If TextBox6.Text <> "" And DataGridView14.RowCount = 8 Then
                    Dim val6 As Double = CDbl(TextBox6.Text.Replace(".", ","))
                    ' The limit is strict: "20" writes "1,6" into column 1 of the seventh row,
                    ' while "15" or "-3" writes "1,3". The values are written with a comma, the
                    ' same separator the boxes use.
                    If val6 > 15 Then
                        DataGridView14.Item(1, 6).Value = "1,6"
                    Else
                        DataGridView14.Item(1, 6).Value = "1,3"
                    End If
                End If
            Catch ex As Exception

            End Try


        Catch exc As Exception
        End Try

    End Sub

    Private Sub TextBox34_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox34.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso Not e.KeyChar = "," AndAlso Not e.KeyChar = "." AndAlso Not e.KeyChar = "-" AndAlso Not e.KeyChar = ControlChars.Back Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox34_TextChanged(sender As Object, e As EventArgs) Handles TextBox34.TextChanged
        Try
            ' Any dot becomes a comma, and a leading comma gets a "0" in front of it, so ",5"
            ' becomes "0,5".
            TextBox34.Text = TextBox34.Text.Replace(".", ",")
            ' On an empty box, Substring(0, 1) throws. The Catch then skips the caret and focus
            ' steps, so clearing the box does nothing further.
            If (TextBox34.Text.Substring(0, 1) = ",") Then
                TextBox34.Text = "0" + TextBox34.Text
            End If
            ' The caret goes to the end rather than back to its old place. When an edit in the
            ' middle adds the leading zero, this still leaves the caret on the last character.
            TextBox34.SelectionStart = TextBox34.TextLength
            ' Focus is kept only while the user edits this box, not when the text is set from code.
            If TextBox34.Focused Then TextBox34.Focus()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TextBox18_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox18.KeyPress
        ' This filter has no minus, unlike the ones for TextBox3 to TextBox6 and TextBox34, so
        ' only non-negative values can be typed here.
        If Not Char.IsDigit(e.KeyChar) AndAlso Not e.KeyChar = "," AndAlso Not e.KeyChar = "." AndAlso Not e.KeyChar = ControlChars.Back Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Like TextBox24 and TextBox33, this handler hides the check indicators before
    ''' recalculating.
    ''' </summary>
    Private Sub TextBox18_TextChanged(sender As Object, e As EventArgs) Handles TextBox18.TextChanged
        ' SbrosProverki is called outside any Try, before the text is normalised, so it sees the
        ' text exactly as the user typed it.
        SbrosProverki()
        Try
            TextBox18.Text = TextBox18.Text.Replace(".", ",")
            ' The caret goes to the end. This differs from TextBox3 to TextBox6, which put the
            ' caret back where it was.
            TextBox18.SelectionStart = TextBox18.TextLength
            ' Focus is called whenever the text changes, so setting this box's text from code also
            ' moves focus into it.
            TextBox18.Focus()
        Catch ex As Exception
        End Try
        'управляющий расчёт... 
        Try
            ' The fittings are recalculated on every keystroke. Partial input such as "" or ","
            ' fails in ARMATURA, which then clears the results and asks for a new check.
            ARMATURA()
        Catch ex As Exception

        End Try

    End Sub
    Private Sub TextBox59_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox59.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso Not e.KeyChar = "," AndAlso Not e.KeyChar = "." AndAlso Not e.KeyChar = ControlChars.Back Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Follows the same order as TextBox18: call SbrosProverki, convert the dot to a comma, move
    ''' the caret to the end, take focus, then rerun ARMATURA.
    ''' </summary>
    Private Sub TextBox59_TextChanged(sender As Object, e As EventArgs) Handles TextBox59.TextChanged
        SbrosProverki()
        Try
            TextBox59.Text = TextBox59.Text.Replace(".", ",")
            TextBox59.SelectionStart = TextBox59.TextLength
            TextBox59.Focus()
        Catch ex As Exception
        End Try
        'управляющий расчёт... 
        Try
            ' ARMATURA runs on each change of this box, including partial input. Its errors are
            ' ignored here.
            ARMATURA()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub TextBox24_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox24.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso Not e.KeyChar = "," AndAlso Not e.KeyChar = "." AndAlso Not e.KeyChar = ControlChars.Back Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Clears the check indicators directly instead of calling SbrosProverki. It hides the same
    ''' eight pictures as the reset in TextBox3 to TextBox6 and puts the Label63 prompt back.
    ''' </summary>
    Private Sub TextBox24_TextChanged(sender As Object, e As EventArgs) Handles TextBox24.TextChanged
        Try
            PictureBox8.Visible = False
            PictureBox10.Visible = False
            PictureBox13.Visible = False
            PictureBox12.Visible = False
            PictureBox15.Visible = False
            PictureBox14.Visible = False
            PictureBox11.Visible = False
            PictureBox9.Visible = False

            Label63.Text = "Выполни проверку!"
            Label63.ForeColor = Color.Black
        Catch ex As Exception
        End Try
        Try
            ' Replacing the dot raises this handler again. The nested pass hides the indicators
            ' and calls ARMATURA, and then this pass calls ARMATURA once more.
            TextBox24.Text = TextBox24.Text.Replace(".", ",")
            TextBox24.SelectionStart = TextBox24.TextLength
            TextBox24.Focus()
        Catch ex As Exception
        End Try
        'управляющий расчёт... 
        Try
            ' ARMATURA runs only after the indicators are hidden, so a run that fails leaves them
            ' hidden.
            ARMATURA()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub TextBox33_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox33.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso Not e.KeyChar = "," AndAlso Not e.KeyChar = "." AndAlso Not e.KeyChar = ControlChars.Back Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Performs the same indicator reset, dot conversion and ARMATURA call as TextBox24, in the
    ''' same order.
    ''' </summary>
    Private Sub TextBox33_TextChanged(sender As Object, e As EventArgs) Handles TextBox33.TextChanged
        Try
            PictureBox8.Visible = False
            PictureBox10.Visible = False
            PictureBox13.Visible = False
            PictureBox12.Visible = False
            PictureBox15.Visible = False
            PictureBox14.Visible = False
            PictureBox11.Visible = False
            PictureBox9.Visible = False
            Label63.Text = "Выполни проверку!"
            Label63.ForeColor = Color.Black
        Catch ex As Exception
        End Try
        Try
            TextBox33.Text = TextBox33.Text.Replace(".", ",")
            TextBox33.SelectionStart = TextBox33.TextLength
            ' As with TextBox18, focus is taken whenever the text changes, including changes made
            ' from code.
            TextBox33.Focus()
        Catch ex As Exception
        End Try
        'управляющий расчёт... 
        Try
            ' Because ARMATURA runs after every keystroke, the results always match the current
            ' contents of TextBox18, TextBox59, TextBox24 and TextBox33.
            ARMATURA()
        Catch ex As Exception

        End Try

    End Sub

End Class
