' Filters keystrokes and resets results when the input boxes on Form2 change. KeyPress handlers
' let through only digits, comma, period and backspace, and some boxes also allow a minus sign.
' The TextChanged handlers for TextBox26, TextBox27, TextBox32, TextBox1 and TextBox2 do the same
' steps in order: turn periods into commas, clear the result grids and picture, blank
' DataGridView17, set REZKOF to 0, reset the check labels and icons, then call Obnovlenie. Each
' step has its own Try, so a failure in one step does not stop the later ones. TextBox35 splits
' the TextBox32 value and shows the remainder in TextBox36.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These labels, picture boxes and toolbar items are declared WithEvents. The TextChanged
    ''' handlers below reset their Text and Visible properties, so each declared field is touched by
    ''' every reset.
    ''' </summary>
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents PictureBox14 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox15 As System.Windows.Forms.PictureBox
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents PictureBox12 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox13 As System.Windows.Forms.PictureBox
    Friend WithEvents Label64 As System.Windows.Forms.Label

#Region "Проверка ввода значений количества и себестоимости"

    ''' <summary>
    ''' Setting e.Handled to True throws the keystroke away. A key is dropped unless it is a digit,
    ''' a comma, a period or backspace. No minus is allowed, so a negative value cannot be typed
    ''' into TextBox20.
    ''' </summary>
    Private Sub TextBox20_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox20.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            ' Chr(8) is backspace. It is let through so the user can still delete characters even
            ' though it is not a digit.
            If Not e.KeyChar = Chr(8) Then e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Unlike TextBox20, this box also accepts "-". Only the character is checked, not where it
    ''' goes, so text such as "1-2" can be typed and is left for later parsing to reject.
    ''' </summary>
    Private Sub TextBox26_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox26.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." AndAlso e.KeyChar <> "-" Then
            If Not e.KeyChar = Chr(8) Then e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Any edit here makes earlier results stale. The handler clears every result display, shows
    ''' the "check again" state, and recomputes through Obnovlenie.
    ''' </summary>
    Private Sub TextBox26_TextChanged(sender As Object, e As EventArgs) Handles TextBox26.TextChanged
        Try
            ' In a single-line If, both statements after Then are conditional, so the caret is
            ' restored only when a period was replaced. Setting Text raises TextChanged again: the
            ' nested call finds no period and runs the full reset and Obnovlenie, and then this
            ' outer call repeats them. The replacement does not change the length, so the saved
            ' position is still valid, e.g. "1." becomes "1," with the caret back at 2.
            Dim cursor = TextBox26.SelectionStart : If TextBox26.Text.Contains(".") Then TextBox26.Text = TextBox26.Text.Replace(".", ",") : TextBox26.SelectionStart = cursor
        Catch ex As Exception
        End Try

        ' This block is kept apart from the period replacement so that a failed replacement does
        ' not skip clearing the grids, the image and the split controls.
        Try
            DataGridView11.Rows.Clear()
            DataGridView12.Rows.Clear()
            DataGridView15.Rows.Clear()
            PictureBox1.Image = Nothing
            TrackBar1.Visible = False
            TextBox35.Visible = False
            TextBox36.Visible = False
            ' Button7, TextBox35, TextBox36, TrackBar1 and DataGridView16 are hidden along with
            ' the cleared grids, so they only reappear when a new result is built.
            Button7.Visible = False
            DataGridView16.Visible = False
        Catch ex As Exception
        End Try


        Try
            ' Columns 1 to 9 are blanked in every row, and column 0 is kept. If the grid has fewer
            ' than ten columns, Item throws, and the Catch also skips the TextBox54 and TextBox49
            ' resets below.
            For i = 0 To DataGridView17.Rows.Count - 1
                DataGridView17.Item(1, i).Value = ""
                DataGridView17.Item(2, i).Value = ""
                DataGridView17.Item(3, i).Value = ""
                DataGridView17.Item(4, i).Value = ""
                DataGridView17.Item(5, i).Value = ""
                DataGridView17.Item(6, i).Value = ""
                DataGridView17.Item(7, i).Value = ""
                DataGridView17.Item(8, i).Value = ""
                DataGridView17.Item(9, i).Value = ""
            Next
            ' The totals go back to "0" rather than to an empty string, so the boxes still hold a
            ' number after the reset.
            TextBox54.Text = "0"
            TextBox49.Text = "0"

        Catch ex As Exception

        End Try

        Try

            ' REZKOF is set to 0 together with hiding ToolStripButton29, ToolStripSeparator18 and
            ' ToolStripButton8, so the stored value and the visible toolbar state match.
            REZKOF = 0
            ToolStripButton29.Visible = False
            ToolStripSeparator18.Visible = False
            ToolStripButton8.Visible = False

            Try

                ' Every result label goes back to the " = " placeholder. The inner Try keeps a
                ' failure here from skipping the picture box resets.
                Label52.Text = " = "
                Label54.Text = " = "
                Label64.Text = " = "
                Label65.Text = " = "
                Label61.Text = " = "
                Label62.Text = " = "
                Label67.Text = " = "
                Label66.Text = " = "

                ' Label63 shows the prompt "Выполни проверку!" ("Run the check!") and its color
                ' goes back to black.
                Label63.Text = "Выполни проверку!"
                Label63.ForeColor = Color.Black
            Catch ex As Exception
            End Try
            Try
                ' The eight status icons are hidden. With the placeholder labels, this leaves no
                ' pass or fail mark from the earlier check.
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
        Catch ex As Exception
        End Try


        Try
            ' Obnovlenie runs last, so it sees the grids, labels and REZKOF already reset. Any
            ' exception it raises is swallowed here.
            Obnovlenie()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Same filter as TextBox26: digits, comma, period, minus and backspace.
    ''' </summary>
    Private Sub TextBox27_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox27.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." AndAlso e.KeyChar <> "-" Then
            If Not e.KeyChar = Chr(8) Then e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' This is a copy of the TextBox26 handler, step for step. A change to the reset order or its
    ''' contents has to be made in each of the copies for TextBox26, TextBox27, TextBox32, TextBox1
    ''' and TextBox2.
    ''' </summary>
    Private Sub TextBox27_TextChanged(sender As Object, e As EventArgs) Handles TextBox27.TextChanged

        Try
            Dim cursor = TextBox27.SelectionStart : If TextBox27.Text.Contains(".") Then TextBox27.Text = TextBox27.Text.Replace(".", ",") : TextBox27.SelectionStart = cursor
        Catch ex As Exception
        End Try

        Try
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
            For i = 0 To DataGridView17.Rows.Count - 1
                DataGridView17.Item(1, i).Value = ""
                DataGridView17.Item(2, i).Value = ""
                DataGridView17.Item(3, i).Value = ""
                DataGridView17.Item(4, i).Value = ""
                DataGridView17.Item(5, i).Value = ""
                DataGridView17.Item(6, i).Value = ""
                DataGridView17.Item(7, i).Value = ""
                DataGridView17.Item(8, i).Value = ""
                DataGridView17.Item(9, i).Value = ""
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
        Catch ex As Exception
        End Try

        Try
            Obnovlenie()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' No minus here, so only non-negative values can be typed.
    ''' </summary>
    Private Sub TextBox28_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox28.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If Not e.KeyChar = Chr(8) Then e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' TextBox32 only takes non-negative values. That matters because TextBox35 uses it as an upper
    ''' bound.
    ''' </summary>
    Private Sub TextBox32KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox32.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If Not e.KeyChar = Chr(8) Then e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Besides the common reset, changing TextBox32 hides TextBox35 and TextBox36. So a split
    ''' computed against an old TextBox32 value is not left on screen.
    ''' </summary>
    Private Sub TextBox32_TextChanged(sender As Object, e As EventArgs) Handles TextBox32.TextChanged

        Try
            Dim cursor = TextBox32.SelectionStart : If TextBox32.Text.Contains(".") Then TextBox32.Text = TextBox32.Text.Replace(".", ",") : TextBox32.SelectionStart = cursor
        Catch ex As Exception
        End Try

        Try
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
            For i = 0 To DataGridView17.Rows.Count - 1
                DataGridView17.Item(1, i).Value = ""
                DataGridView17.Item(2, i).Value = ""
                DataGridView17.Item(3, i).Value = ""
                DataGridView17.Item(4, i).Value = ""
                DataGridView17.Item(5, i).Value = ""
                DataGridView17.Item(6, i).Value = ""
                DataGridView17.Item(7, i).Value = ""
                DataGridView17.Item(8, i).Value = ""
                DataGridView17.Item(9, i).Value = ""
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
        Catch ex As Exception
        End Try

        Try
            Obnovlenie()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' The split amount takes digits, comma, period and backspace only, so it cannot go negative
    ''' from the keyboard.
    ''' </summary>
    Private Sub TextBox35_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox35.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If Not e.KeyChar = Chr(8) Then e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Keeps TextBox35 between its current value and TextBox32, and writes the remainder to
    ''' TextBox36. For example, with TextBox32 at "10", typing "3,5" gives 10 − 3.5 = 6.5, shown as
    ''' "6,50" under a comma-decimal culture.
    ''' </summary>
    Private Sub TextBox35_TextChanged(sender As Object, e As EventArgs) Handles TextBox35.TextChanged
        Try
            ' The replacement is done without checking first. When it changes the text, the
            ' handler runs again nested, and the outer call then works on the new text.
            TextBox35.Text = TextBox35.Text.Replace(".", ",")
            ' A leading comma gets a zero in front, so ",5" becomes "0,5". When the box is
            ' emptied, Substring(0, 1) throws and the Catch skips the rest and clears TextBox36.
            If TextBox35.Text.Substring(0, 1) = "," Then TextBox35.Text = "0" + TextBox35.Text

            ' CDbl parses using the current culture. If either box is empty or not numeric, it
            ' throws and the Catch clears TextBox36.
            If CDbl(TextBox35.Text) > CDbl(TextBox32.Text) Then
                ' When the value is too large, e.g. "12" against "10", TextBox35 is clamped to
                ' "10". Setting it raises this handler again, and that nested call takes the Else
                ' branch and writes "0,00". Then this line's branch overwrites TextBox36 with "0",
                ' which is the final value.
                TextBox35.Text = TextBox32.Text
                TextBox36.Text = "0"
            Else
                TextBox36.Text = Format(CDbl(TextBox32.Text) - CDbl(TextBox35.Text), "0.00")
            End If
            ' Assigning Text moves the caret to the start. Putting it at the end and focusing the
            ' box lets typing continue where it was.
            TextBox35.SelectionStart = TextBox35.TextLength
            TextBox35.Focus()


        Catch ex As Exception
            ' Any failure, such as empty or non-numeric text, leaves TextBox36 blank instead of
            ' keeping a remainder that no longer matches.
            TextBox36.Text = ""
        End Try
    End Sub

    Private Sub TextBox36_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox36.KeyPress

    End Sub

    Private Sub TextBox36_TextChanged(sender As Object, e As EventArgs) Handles TextBox36.TextChanged

    End Sub

    ''' <summary>
    ''' Same filter as TextBox26, so negative values can be typed.
    ''' </summary>
    Private Sub TextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." AndAlso e.KeyChar <> "-" Then
            If Not e.KeyChar = Chr(8) Then e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Does the same reset as the TextBox26 handler, with two differences: it first switches
    ''' TabControl4 back to its first tab, and it calls Obnovlenie inside the outer Try.
    ''' </summary>
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged

        Try
            Dim cursor = TextBox1.SelectionStart : If TextBox1.Text.Contains(".") Then TextBox1.Text = TextBox1.Text.Replace(".", ",") : TextBox1.SelectionStart = cursor
        Catch ex As Exception
        End Try


        Try
            ' The tab switch is in the same Try as the grid clearing. If it throws, the rows and
            ' image in this block are not cleared.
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
            For i = 0 To DataGridView17.Rows.Count - 1
                DataGridView17.Item(1, i).Value = ""
                DataGridView17.Item(2, i).Value = ""
                DataGridView17.Item(3, i).Value = ""
                DataGridView17.Item(4, i).Value = ""
                DataGridView17.Item(5, i).Value = ""
                DataGridView17.Item(6, i).Value = ""
                DataGridView17.Item(7, i).Value = ""
                DataGridView17.Item(8, i).Value = ""
                DataGridView17.Item(9, i).Value = ""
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

            ' Obnovlenie sits in the outer Try here, but its own Catch swallows its exceptions. So
            ' the result is the same as the separate block used in the other handlers.
            Try
                Obnovlenie()
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try

    End Sub

    Private Sub TextBox2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox2.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." AndAlso e.KeyChar <> "-" Then
            If Not e.KeyChar = Chr(8) Then e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' This is a copy of the TextBox1 handler, including the switch back to the first tab of
    ''' TabControl4.
    ''' </summary>
    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged

        Try
            Dim cursor = TextBox2.SelectionStart : If TextBox2.Text.Contains(".") Then TextBox2.Text = TextBox2.Text.Replace(".", ",") : TextBox2.SelectionStart = cursor
        Catch ex As Exception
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
            For i = 0 To DataGridView17.Rows.Count - 1
                DataGridView17.Item(1, i).Value = ""
                DataGridView17.Item(2, i).Value = ""
                DataGridView17.Item(3, i).Value = ""
                DataGridView17.Item(4, i).Value = ""
                DataGridView17.Item(5, i).Value = ""
                DataGridView17.Item(6, i).Value = ""
                DataGridView17.Item(7, i).Value = ""
                DataGridView17.Item(8, i).Value = ""
                DataGridView17.Item(9, i).Value = ""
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

    ''' <summary>
    ''' TextBox3 takes digits, comma, period, minus and backspace, the same set as TextBox1 and
    ''' TextBox2.
    ''' </summary>
    Private Sub TextBox3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox3.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." AndAlso e.KeyChar <> "-" Then
            If Not e.KeyChar = Chr(8) Then e.Handled = True
        End If
    End Sub

#End Region

End Class
