' Checks two dimension entries and picks the layout diagram to show on the form. Whenever
' TextBox28 changes, its value and TextBox10's value are checked against a 0.3 minimum and against
' each other, and Label32 and Label45 turn dark red on failure. All diagram picture boxes are then
' hidden. Unless Label32 is red, one diagram is made visible according to ComboBox2 (scheme
' indices 0 to 13), ComboBox10 (the variant) and, for some schemes, ComboBox11. Lengths in
' TextBox32 and TextBox33 are compared with thresholds built from the two dimensions, either to
' choose between diagrams or to colour Label43, while a key filter limits what can be typed into
' TextBox10.
Partial Public Class База_данных
    Inherits System.Windows.Forms.Form

    Private Sub TextBox28_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox28.TextChanged
        ' Any exception inside, typically CDbl on empty or non-numeric text, is swallowed by the
        ' outer Catch. The handler then stops silently and keeps whatever colours and visibility
        ' it had set up to that point.
        Try
            If TextBox28.Enabled = True And MOCH = 0 Then


                ' An empty box counts as invalid, and so does any value under 0.3: for example,
                ' 0.25 turns Label32 dark red while 0.3 leaves it black.
                If TextBox28.Text <> "" Then
                    If CDbl(TextBox28.Text) < 0.3 Then Label32.ForeColor = Color.DarkRed Else Label32.ForeColor = Color.Black
                Else
                    Label32.ForeColor = Color.DarkRed
                End If

                ' TextBox10 is judged by the same rule, but only Label45 shows the result, and a
                ' red Label45 on its own does not stop the diagram selection below.
                If TextBox10.Text <> "" Then
                    If CDbl(TextBox10.Text) < 0.3 Then Label45.ForeColor = Color.DarkRed Else Label45.ForeColor = Color.Black
                Else
                    Label45.ForeColor = Color.DarkRed
                End If

                ' If either box is empty or not numeric, CDbl throws here and this cross-check is
                ' skipped, leaving the colours set above. TextBox28 below TextBox10, for example
                ' 0.4 against 0.5, marks both labels red.
                Try
                    If CDbl(TextBox28.Text) < CDbl(TextBox10.Text) Then
                        Label32.ForeColor = Color.DarkRed
                        Label45.ForeColor = Color.DarkRed
                    End If
                Catch ex As Exception

                End Try


                ' Every diagram is hidden first and each branch below shows at most one, so a
                ' diagram from a previous selection does not remain alongside the new one.
                PictureBox_1.Visible = False
                PictureBox_1K.Visible = False
                PictureBox_1T.Visible = False
                PictureBox_2.Visible = False
                PictureBox_2K.Visible = False
                PictureBox_2T.Visible = False
                PictureBox_2TK.Visible = False
                PictureBox_3.Visible = False
                PictureBox_3K.Visible = False
                PictureBox_3T.Visible = False
                PictureBox_3TK.Visible = False
                PictureBox_4.Visible = False
                PictureBox_4K.Visible = False
                PictureBox_4T.Visible = False
                PictureBox_5.Visible = False
                PictureBox_5K.Visible = False
                PictureBox_6.Visible = False
                PictureBox_6K.Visible = False
                PictureBox_7.Visible = False
                PictureBox_7K.Visible = False
                PictureBox_8.Visible = False
                PictureBox_8K.Visible = False
                PictureBox_9.Visible = False
                PictureBox_9K.Visible = False
                PictureBox_10.Visible = False
                PictureBox_10K.Visible = False
                PictureBox_10T.Visible = False
                PictureBox_10TK.Visible = False
                PictureBox_11.Visible = False
                PictureBox_11K.Visible = False
                PictureBox_11T.Visible = False
                PictureBox_11TK.Visible = False
                PictureBox_12.Visible = False
                PictureBox_12K.Visible = False
                PictureBox_12T.Visible = False
                PictureBox_12TK.Visible = False
                PictureBox_13.Visible = False
                PictureBox_13K.Visible = False
                ' A red Label32 means TextBox28 is empty, under 0.3 or smaller than TextBox10, and
                ' the form is then left with no diagram.
                If Label32.ForeColor = Color.DarkRed Then Exit Sub

                ' Scheme 0 needs no length check: ComboBox10 indices 0, 1 and 2 pick the plain, K
                ' and T forms of diagram 1.
                If ComboBox2.SelectedIndex = 0 Then

                    If ComboBox10.SelectedIndex = 0 Then PictureBox_1.Visible = True
                    If ComboBox10.SelectedIndex = 1 Then PictureBox_1K.Visible = True
                    If ComboBox10.SelectedIndex = 2 Then PictureBox_1T.Visible = True

                End If

                If ComboBox2.SelectedIndex = 1 Then

                    ' An empty TextBox32 counts as length 0, so it falls below any positive
                    ' threshold and diagram 1 is shown. Non-empty text is converted implicitly and
                    ' throws to the outer Catch if it is not numeric.
                    Dim TextBoxs1 As Double = 0
                    If TextBox32.Text <> "" Then
                        TextBoxs1 = TextBox32.Text
                    End If

                    ' The threshold is 500 times the sum of the two dimensions. With TextBox28 =
                    ' 0.6 and TextBox10 = 0.4 it is 300 + 200 = 500, so a TextBox32 value of 450
                    ' falls back to diagram 1, while 500 or more shows diagram 2.
                    If TextBoxs1 >= CDbl(TextBox28.Text) * 500 + CDbl(TextBox10.Text) * 500 Then
                        If ComboBox10.SelectedIndex = 0 Then PictureBox_2.Visible = True
                        If ComboBox10.SelectedIndex = 1 Then PictureBox_2K.Visible = True
                        If ComboBox10.SelectedIndex = 2 Then
                            ' ComboBox11 index 0 selects 2T, and any other index, including -1
                            ' when nothing is selected, selects 2TK.
                            If ComboBox11.SelectedIndex = 0 Then PictureBox_2T.Visible = True Else PictureBox_2TK.Visible = True
                        End If
                    Else
                        If ComboBox10.SelectedIndex = 0 Then PictureBox_1.Visible = True
                        If ComboBox10.SelectedIndex = 1 Then PictureBox_1K.Visible = True
                        If ComboBox10.SelectedIndex = 2 Then PictureBox_1T.Visible = True
                    End If

                End If

                If ComboBox2.SelectedIndex = 2 Then

                    ' Both lengths are tested against the same threshold: if both reach it the
                    ' handler shows diagram 3, if both are below it shows diagram 1, and a mix
                    ' gives diagram 2. Empty boxes count as 0.
                    Dim TextBoxs1 As Double = 0
                    Dim TextBoxs2 As Double = 0
                    If TextBox32.Text <> "" Then TextBoxs1 = TextBox32.Text
                    If TextBox33.Text <> "" Then TextBoxs2 = TextBox33.Text

                    If TextBoxs1 >= CDbl(TextBox28.Text) * 500 + CDbl(TextBox10.Text) * 500 And TextBoxs2 >= CDbl(TextBox28.Text) * 500 + CDbl(TextBox10.Text) * 500 Then
                        If ComboBox10.SelectedIndex = 0 Then PictureBox_3.Visible = True
                        If ComboBox10.SelectedIndex = 1 Then PictureBox_3K.Visible = True
                        If ComboBox10.SelectedIndex = 2 Then
                            If ComboBox11.SelectedIndex = 0 Then PictureBox_3T.Visible = True Else PictureBox_3TK.Visible = True
                        End If
                    Else

                        If TextBoxs1 < CDbl(TextBox28.Text) * 500 + CDbl(TextBox10.Text) * 500 And TextBoxs2 < CDbl(TextBox28.Text) * 500 + CDbl(TextBox10.Text) * 500 Then
                            If ComboBox10.SelectedIndex = 0 Then PictureBox_1.Visible = True
                            If ComboBox10.SelectedIndex = 1 Then PictureBox_1K.Visible = True
                            If ComboBox10.SelectedIndex = 2 Then PictureBox_1T.Visible = True

                        Else
                            ' Exactly one length reaches the threshold, so the scheme-2 diagram
                            ' shows.
                            If ComboBox10.SelectedIndex = 0 Then PictureBox_2.Visible = True
                            If ComboBox10.SelectedIndex = 1 Then PictureBox_2K.Visible = True
                            If ComboBox10.SelectedIndex = 2 Then
                                If ComboBox11.SelectedIndex = 0 Then PictureBox_2T.Visible = True Else PictureBox_2TK.Visible = True
                            End If

                        End If
                    End If

                End If

                ' From this scheme on, the diagram is fixed by the combo boxes and the length only
                ' colours Label43. The limit here is 1000 times TextBox28, so 0.6 gives 600. An
                ' empty TextBox32 makes CDbl throw, which leaves the diagram shown and Label43
                ' unchanged.
                If ComboBox2.SelectedIndex = 3 Then
                    If ComboBox10.SelectedIndex = 0 Then PictureBox_4.Visible = True
                    If ComboBox10.SelectedIndex = 1 Then PictureBox_4K.Visible = True
                    If ComboBox10.SelectedIndex = 2 Then PictureBox_4T.Visible = True
                    If CDbl(TextBox32.Text) < CDbl(TextBox28.Text) * 1000 Then Label43.ForeColor = Color.DarkRed Else Label43.ForeColor = Color.Black
                End If

                If ComboBox2.SelectedIndex = 4 Then

                    ' Only two forms exist here: ComboBox10 index 0 gives the plain diagram, and
                    ' any other index, including 2 or -1, gives the K form. Schemes 5, 7, 8, 9 and
                    ' 13 follow the same pattern.
                    If ComboBox10.SelectedIndex = 0 Then PictureBox_5.Visible = True Else PictureBox_5K.Visible = True
                    If CDbl(TextBox32.Text) < CDbl(TextBox28.Text) * 1000 Then Label43.ForeColor = Color.DarkRed Else Label43.ForeColor = Color.Black
                End If

                If ComboBox2.SelectedIndex = 5 Then

                    If ComboBox10.SelectedIndex = 0 Then PictureBox_6.Visible = True Else PictureBox_6K.Visible = True
                    If CDbl(TextBox32.Text) < CDbl(TextBox28.Text) * 1000 Then Label43.ForeColor = Color.DarkRed Else Label43.ForeColor = Color.Black
                End If


                ' Scheme 6 shows diagram 2 without any length test and checks TextBox32 against
                ' the half-sum threshold rather than 1000 times TextBox28.
                If ComboBox2.SelectedIndex = 6 Then

                    If ComboBox10.SelectedIndex = 0 Then PictureBox_2.Visible = True
                    If ComboBox10.SelectedIndex = 1 Then PictureBox_2K.Visible = True
                    If ComboBox10.SelectedIndex = 2 Then
                        If ComboBox11.SelectedIndex = 0 Then PictureBox_2T.Visible = True Else PictureBox_2TK.Visible = True
                    End If
                    If CDbl(TextBox32.Text) < CDbl(TextBox28.Text) * 500 + CDbl(TextBox10.Text) * 500 Then Label43.ForeColor = Color.DarkRed Else Label43.ForeColor = Color.Black
                End If


                If ComboBox2.SelectedIndex = 7 Then

                    If ComboBox10.SelectedIndex = 0 Then PictureBox_7.Visible = True Else PictureBox_7K.Visible = True
                    If CDbl(TextBox32.Text) < CDbl(TextBox28.Text) * 1000 Then Label43.ForeColor = Color.DarkRed Else Label43.ForeColor = Color.Black
                End If


                If ComboBox2.SelectedIndex = 8 Then

                    If ComboBox10.SelectedIndex = 0 Then PictureBox_8.Visible = True Else PictureBox_8K.Visible = True
                    If CDbl(TextBox32.Text) < CDbl(TextBox28.Text) * 1000 Then Label43.ForeColor = Color.DarkRed Else Label43.ForeColor = Color.Black
                End If


                If ComboBox2.SelectedIndex = 9 Then

                    If ComboBox10.SelectedIndex = 0 Then PictureBox_9.Visible = True Else PictureBox_9K.Visible = True
                    If CDbl(TextBox32.Text) < CDbl(TextBox28.Text) * 1000 Then Label43.ForeColor = Color.DarkRed Else Label43.ForeColor = Color.Black
                End If


                If ComboBox2.SelectedIndex = 10 Then

                    If ComboBox10.SelectedIndex = 0 Then PictureBox_10.Visible = True
                    If ComboBox10.SelectedIndex = 1 Then PictureBox_10K.Visible = True
                    If ComboBox10.SelectedIndex = 2 Then
                        If ComboBox11.SelectedIndex = 0 Then PictureBox_10T.Visible = True Else PictureBox_10TK.Visible = True
                    End If
                    ' Label43 turns red if either length is below the threshold, so both must
                    ' reach it: with a threshold of 500, lengths of 520 and 480 give red. Scheme
                    ' 11 repeats this check.
                    If CDbl(TextBox32.Text) < CDbl(TextBox28.Text) * 500 + CDbl(TextBox10.Text) * 500 Or CDbl(TextBox33.Text) < CDbl(TextBox28.Text) * 500 + CDbl(TextBox10.Text) * 500 Then Label43.ForeColor = Color.DarkRed Else Label43.ForeColor = Color.Black

                End If


                If ComboBox2.SelectedIndex = 11 Then

                    If ComboBox10.SelectedIndex = 0 Then PictureBox_11.Visible = True
                    If ComboBox10.SelectedIndex = 1 Then PictureBox_11K.Visible = True
                    If ComboBox10.SelectedIndex = 2 Then
                        If ComboBox11.SelectedIndex = 0 Then PictureBox_11T.Visible = True Else PictureBox_11TK.Visible = True
                    End If
                    If CDbl(TextBox32.Text) < CDbl(TextBox28.Text) * 500 + CDbl(TextBox10.Text) * 500 Or CDbl(TextBox33.Text) < CDbl(TextBox28.Text) * 500 + CDbl(TextBox10.Text) * 500 Then Label43.ForeColor = Color.DarkRed Else Label43.ForeColor = Color.Black

                End If


                If ComboBox2.SelectedIndex = 12 Then

                    If ComboBox10.SelectedIndex = 0 Then PictureBox_12.Visible = True
                    If ComboBox10.SelectedIndex = 1 Then PictureBox_12K.Visible = True
                    If ComboBox10.SelectedIndex = 2 Then
                        If ComboBox11.SelectedIndex = 0 Then PictureBox_12T.Visible = True Else PictureBox_12TK.Visible = True
                    End If
                    ' Scheme 12 checks only TextBox32 against the threshold, unlike schemes 10 and
                    ' 11, which check both lengths.
                    If CDbl(TextBox32.Text) < CDbl(TextBox28.Text) * 500 + CDbl(TextBox10.Text) * 500 Then Label43.ForeColor = Color.DarkRed Else Label43.ForeColor = Color.Black

                End If

                If ComboBox2.SelectedIndex = 13 Then


                    If ComboBox10.SelectedIndex = 0 Then PictureBox_13.Visible = True Else PictureBox_13K.Visible = True
                    If CDbl(TextBox32.Text) < CDbl(TextBox28.Text) * 1000 Then Label43.ForeColor = Color.DarkRed Else Label43.ForeColor = Color.Black
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Digits, comma, period and backspace pass through, and any other key is suppressed by setting
    ''' Handled. Only single keystrokes are judged, so repeated separators or pasted text can still
    ''' reach TextBox10 and make the CDbl conversions above throw.
    ''' </summary>
    Private Sub TextBox10_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox10.KeyPress
        If Char.IsDigit(e.KeyChar) Then Exit Sub
        If e.KeyChar = "," Then e.Handled = False : Exit Sub
        If e.KeyChar = "." Then e.Handled = False : Exit Sub
        ' Backspace is matched by its character code and left unhandled so that deleting still
        ' works.
        If Not e.KeyChar = Chr(Keys.Back) Then e.Handled = True : Exit Sub

    End Sub

End Class
