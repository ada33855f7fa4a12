' Returns the main form to a blank editing state through CHISTKA. It clears the entry fields and a
' 43-slot svoistva buffer, restores captions, re-enables inputs and reapplies a colour scheme
' chosen by Первоначальная.STILLEPRPO. The scheme is applied in two places, once for checkboxes
' and text boxes and once for GroupBox13 and Button29, so both must change together when a scheme
' value is added. The reset needs svoistva to hold at least 43 elements and every named control to
' exist before it runs. An exception at any step ends the reset there and is discarded, leaving
' the later controls as they were.
Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    Private Sub CHISTKA()
        Try
            ' Hides four toolbar buttons, and CHISTKA never shows them again, so any code that
            ' displays them must run after this reset.
            ToolStripButton27.Visible = False
            ToolStripButton28.Visible = False
            ToolStripButton30.Visible = False
            ToolStripButton31.Visible = False
            Label9.ForeColor = Color.Black
            Label10.ForeColor = Color.Black
            Label12.ForeColor = Color.Black
            Label13.ForeColor = Color.Black
            Label14.ForeColor = Color.Black

            ' A STILLEPRPO of 0 selects the light-green scheme, with RGB 192,255,192 checkbox
            ' backgrounds and green text boxes; any value other than 0 or 1 skips both blocks and
            ' keeps the current colours.
            If Первоначальная.STILLEPRPO = 0 Then
                CheckBox12.BackColor = Color.FromArgb(192, 255, 192)
                CheckBox11.BackColor = Color.FromArgb(192, 255, 192)
                CheckBox8.BackColor = Color.FromArgb(192, 255, 192)
                CheckBox9.BackColor = Color.FromArgb(192, 255, 192)
                CheckBox10.BackColor = Color.FromArgb(192, 255, 192)
                TextBox21.BackColor = Color.Green
                TextBox20.BackColor = Color.Green
                TextBox17.BackColor = Color.Green
                TextBox18.BackColor = Color.Green
                TextBox19.BackColor = Color.Green
            End If

            ' A value of 1 selects the system-control scheme, with dark grey (64,64,64) text
            ' boxes.
            If Первоначальная.STILLEPRPO = 1 Then
                CheckBox12.BackColor = SystemColors.Control
                CheckBox11.BackColor = SystemColors.Control
                CheckBox8.BackColor = SystemColors.Control
                CheckBox9.BackColor = SystemColors.Control
                CheckBox10.BackColor = SystemColors.Control
                TextBox21.BackColor = Color.FromArgb(64, 64, 64)
                TextBox20.BackColor = Color.FromArgb(64, 64, 64)
                TextBox17.BackColor = Color.FromArgb(64, 64, 64)
                TextBox18.BackColor = Color.FromArgb(64, 64, 64)
                TextBox19.BackColor = Color.FromArgb(64, 64, 64)
            End If

            Button4.BackColor = Color.White
            Button5.BackColor = Color.White
            Button6.BackColor = Color.White
            ' Clears both the plain entries and their T- and G-suffixed counterparts, so no value
            ' from the previous state stays visible.
            TextBox10.Text = ""
            TextBox10T.Text = ""
            TextBox12.Text = ""
            TextBox13.Text = ""
            TextBox14.Text = ""
            TextBox15.Text = ""
            TextBox16.Text = ""
            TextBox10G.Text = ""
            TextBox12G.Text = ""
            TextBox13G.Text = ""
            TextBox14G.Text = ""
            TextBox15G.Text = ""
            TextBox16G.Text = ""
            TextBox44.Text = ""
            TextBox520.Text = ""
            TextBox530.Text = ""

            ' Empties slots 0 to 42 one by one; if svoistva holds fewer than 43 elements, the
            ' index error is caught and every step after this point is skipped.
            svoistva(0) = ""
            svoistva(1) = ""
            svoistva(2) = ""
            svoistva(3) = ""
            svoistva(4) = ""
            svoistva(5) = ""
            svoistva(6) = ""
            svoistva(7) = ""
            svoistva(8) = ""
            svoistva(9) = ""
            svoistva(10) = ""
            svoistva(11) = ""
            svoistva(12) = ""
            svoistva(13) = ""
            svoistva(14) = ""
            svoistva(15) = ""
            svoistva(16) = ""
            svoistva(17) = ""
            svoistva(18) = ""
            svoistva(19) = ""
            svoistva(20) = ""
            svoistva(21) = ""
            svoistva(22) = ""
            svoistva(23) = ""
            svoistva(24) = ""
            svoistva(25) = ""
            svoistva(26) = ""
            svoistva(27) = ""
            svoistva(28) = ""
            svoistva(29) = ""
            svoistva(30) = ""
            svoistva(31) = ""
            svoistva(32) = ""
            svoistva(33) = ""
            svoistva(34) = ""
            svoistva(35) = ""
            svoistva(36) = ""
            svoistva(37) = ""
            svoistva(38) = ""
            svoistva(39) = ""
            svoistva(40) = ""
            svoistva(41) = ""
            svoistva(42) = ""

            ' Re-enables the five entry boxes cleared above so they accept input again.
            TextBox12.Enabled = True
            TextBox13.Enabled = True
            TextBox14.Enabled = True
            TextBox15.Enabled = True
            TextBox16.Enabled = True

            Button9.Visible = True
            Button10.Visible = True

            ' DropDownList limits ComboBox7 to its list items, and those items are cleared at the
            ' end, so it offers no choice until it is refilled.
            ComboBox7.DropDownStyle = ComboBoxStyle.DropDownList
            ComboBox7.Enabled = True

            GroupBox3.Visible = True
            GroupBox3.Text = "Параметры отображения трассы:"
            Label10.Text = "Префикс / Номер точки КЛ:"
            GroupBox22.Visible = False
            DataGridView100.ReadOnly = False

            ' Repeats the scheme choice made above for the remaining two controls, with the same
            ' values 0 and 1.
            If Первоначальная.STILLEPRPO = 0 Then
                GroupBox13.BackColor = Color.FromArgb(192, 255, 192)
                Button29.BackColor = Color.FromArgb(192, 255, 192)
            End If

            If Первоначальная.STILLEPRPO = 1 Then
                GroupBox13.BackColor = SystemColors.Control
                Button29.BackColor = SystemColors.Control
            End If


            ' Clearing the items also drops any current selection in ComboBox7.
            ComboBox7.Items.Clear()
            GroupBox3.Enabled = True
        Catch ex As Exception

        End Try
    End Sub

End Class
