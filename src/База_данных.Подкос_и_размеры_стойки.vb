' Checks the decimal values typed in TextBox28 and TextBox10 and colours their labels as warnings.
' It then shows at most one diagram PictureBox, chosen from the layout in ComboBox2 and the
' variant in ComboBox10 and ComboBox11, and colours Label43 when TextBox32 or TextBox33 falls
' below a threshold built from those two decimals. The TextBox30 and TextBox31 change handlers
' rebuild the shared string stoica, a "^"-separated list of "*"-separated records keyed by their
' first field, from the current box values. The form fields MOCH, kk and the TabControl1 page
' count decide whether these handlers act at all. The KeyPress handlers limit several boxes to
' digits and Backspace.
Partial Public Class База_данных
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Recomputes every warning colour and the visible diagram from scratch on each edit, so the
    ''' result depends only on the current box contents and selections, not on earlier edits.
    ''' </summary>
    Private Sub TextBox10_TextChanged(sender As Object, e As EventArgs) Handles TextBox10.TextChanged
        Try

            ' Does nothing unless TextBox10 is enabled and MOCH is zero, so in any other state the
            ' previous colours and pictures stay as they were.
            If TextBox10.Enabled = True And MOCH = 0 Then

                ' The emptiness test comes first because comparing an empty Text with 0.3 converts
                ' "" to Double and throws. An empty field is treated as invalid and turns the
                ' label dark red.
                If TextBox28.Text = "" = False Then

                    If TextBox28.Text < 0.3 Then
                        Label32.ForeColor = Color.DarkRed
                    Else
                        Label32.ForeColor = Color.Black
                    End If
                Else
                    Label32.ForeColor = Color.DarkRed
                End If
                If TextBox10.Text = "" = False Then
                    If TextBox10.Text < 0.3 Then
                        Label45.ForeColor = Color.DarkRed
                    Else
                        Label45.ForeColor = Color.Black
                    End If
                Else
                    Label45.ForeColor = Color.DarkRed
                End If
                ' Has its own Try so that a non-numeric box skips only this cross-check and keeps
                ' the per-field colours. Example: TextBox28 0.3 and TextBox10 0.5 make both labels
                ' red, and because Label45 is then red no picture is shown.
                Try
                    If CDbl(TextBox28.Text) < CDbl(TextBox10.Text) Then
                        Label32.ForeColor = Color.DarkRed
                        Label45.ForeColor = Color.DarkRed
                    End If
                Catch ex As Exception

                End Try
                ' Hides every diagram first, so at most one ends up visible. If the routine exits
                ' or throws further down, the diagrams stay hidden.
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
                ' Only Label45 stops the routine. If TextBox28 is empty, Label32 is red but work
                ' continues, and any threshold that multiplies TextBox28 throws. Layouts 1 and 2
                ' then end with no picture, while later layouts keep the picture they already set
                ' and leave Label43 unchanged.
                If Label45.ForeColor = Color.DarkRed = True Then Exit Sub
                ' ComboBox10 index 0, 1 or 2 selects the plain, K or T picture. Layout 0 has no
                ' threshold, and any other ComboBox10 index leaves nothing visible.
                If ComboBox2.SelectedIndex = 0 Then
                    If ComboBox10.SelectedIndex = 0 Then PictureBox_1.Visible = True
                    If ComboBox10.SelectedIndex = 1 Then PictureBox_1K.Visible = True
                    If ComboBox10.SelectedIndex = 2 Then PictureBox_1T.Visible = True
                End If
                If ComboBox2.SelectedIndex = 1 Then
                    ' An empty TextBox32 counts as 0, so it always falls below the threshold and
                    ' the set-1 pictures are shown.
                    Dim III1 As Double = 0
                    If TextBox32.Text = "" = False Then III1 = TextBox32.Text
                    ' The threshold is 500 times the sum of the two decimals. For example, 0.6 and
                    ' 0.4 give 300 + 200 = 500. TextBox32 at 500 or more selects set 2, where
                    ' ComboBox11 index 0 picks T and any other index picks TK; a lower value falls
                    ' back to set 1.
                    If III1 >= (TextBox28.Text * 500 + TextBox10.Text * 500) Then
                        If ComboBox10.SelectedIndex = 0 Then PictureBox_2.Visible = True
                        If ComboBox10.SelectedIndex = 1 Then PictureBox_2K.Visible = True
                        If ComboBox10.SelectedIndex = 2 Then
                            If ComboBox11.SelectedIndex = 0 Then
                                PictureBox_2T.Visible = True
                            Else
                                PictureBox_2TK.Visible = True
                            End If
                        End If
                    Else
                        If ComboBox10.SelectedIndex = 0 Then PictureBox_1.Visible = True
                        If ComboBox10.SelectedIndex = 1 Then PictureBox_1K.Visible = True
                        If ComboBox10.SelectedIndex = 2 Then PictureBox_1T.Visible = True
                    End If
                End If
                If ComboBox2.SelectedIndex = 2 Then
                    Dim III1 As Double = 0
                    Dim III2 As Double = 0
                    If TextBox32.Text = "" = False Then III1 = TextBox32.Text
                    If TextBox33.Text = "" = False Then III2 = TextBox33.Text
                    ' Both TextBox32 and TextBox33 must reach the shared threshold for set 3 to be
                    ' shown.
                    If III1 >= (TextBox28.Text * 500 + TextBox10.Text * 500) And III2 >= (TextBox28.Text * 500 + TextBox10.Text * 500) Then
                        If ComboBox10.SelectedIndex = 0 Then PictureBox_3.Visible = True
                        If ComboBox10.SelectedIndex = 1 Then PictureBox_3K.Visible = True
                        If ComboBox10.SelectedIndex = 2 Then
                            If ComboBox11.SelectedIndex = 0 Then
                                PictureBox_3T.Visible = True
                            Else
                                PictureBox_3TK.Visible = True
                            End If
                        End If
                    Else
                        ' Both values below the threshold select set 1, and a mixed pair selects
                        ' set 2. Example: with a threshold of 500, values of 600 and 400 show set
                        ' 2.
                        If III1 < (TextBox28.Text * 500 + TextBox10.Text * 500) And III2 < (TextBox28.Text * 500 + TextBox10.Text * 500) Then
                            If ComboBox10.SelectedIndex = 0 Then PictureBox_1.Visible = True
                            If ComboBox10.SelectedIndex = 1 Then PictureBox_1K.Visible = True
                            If ComboBox10.SelectedIndex = 2 Then PictureBox_1T.Visible = True
                        Else
                            If ComboBox10.SelectedIndex = 0 Then PictureBox_2.Visible = True
                            If ComboBox10.SelectedIndex = 1 Then PictureBox_2K.Visible = True
                            If ComboBox10.SelectedIndex = 2 Then
                                If ComboBox11.SelectedIndex = 0 Then
                                    PictureBox_2T.Visible = True
                                Else
                                    PictureBox_2TK.Visible = True
                                End If
                            End If
                        End If
                    End If
                End If
                ' From layout 3 onward the picture depends only on the combo boxes, and the
                ' threshold only colours Label43. An index above 2 in ComboBox10 shows nothing for
                ' layout 3.
                If ComboBox2.SelectedIndex = 3 Then
                    If ComboBox10.SelectedIndex = 0 Then PictureBox_4.Visible = True
                    If ComboBox10.SelectedIndex = 1 Then PictureBox_4K.Visible = True
                    If ComboBox10.SelectedIndex = 2 Then PictureBox_4T.Visible = True
                    ' TextBox32.Text is converted to Double for this comparison. With TextBox28 at
                    ' 0.5 the limit is 500, so 499 turns Label43 dark red. An empty TextBox32
                    ' throws, the outer Catch swallows it, and Label43 keeps its old colour.
                    If TextBox32.Text < TextBox28.Text * 1000 Then
                        Label43.ForeColor = Color.DarkRed
                    Else
                        Label43.ForeColor = Color.Black
                    End If
                End If
                ' This layout has only two variants: ComboBox10 index 0 gives the plain picture,
                ' and any other index, including no selection, gives K. Layouts 5, 7, 8, 9 and 13
                ' below follow the same pattern.
                If ComboBox2.SelectedIndex = 4 Then
                    If ComboBox10.SelectedIndex = 0 Then
                        PictureBox_5.Visible = True
                    Else
                        PictureBox_5K.Visible = True
                    End If
                    If TextBox32.Text < TextBox28.Text * 1000 Then
                        Label43.ForeColor = Color.DarkRed
                    Else
                        Label43.ForeColor = Color.Black
                    End If
                End If
                If ComboBox2.SelectedIndex = 5 Then
                    If ComboBox10.SelectedIndex = 0 Then
                        PictureBox_6.Visible = True
                    Else
                        PictureBox_6K.Visible = True
                    End If
                    If TextBox32.Text < TextBox28.Text * 1000 Then
                        Label43.ForeColor = Color.DarkRed
                    Else
                        Label43.ForeColor = Color.Black
                    End If
                End If
                ' Layout 6 reuses the set-2 pictures and the 500-based threshold, checked against
                ' TextBox32 only.
                If ComboBox2.SelectedIndex = 6 Then
                    If ComboBox10.SelectedIndex = 0 Then PictureBox_2.Visible = True
                    If ComboBox10.SelectedIndex = 1 Then PictureBox_2K.Visible = True
                    If ComboBox10.SelectedIndex = 2 Then
                        If ComboBox11.SelectedIndex = 0 Then
                            PictureBox_2T.Visible = True
                        Else
                            PictureBox_2TK.Visible = True
                        End If
                    End If
                    ' Unlike the 1000-based layouts, this limit depends on both decimals. For
                    ' example, 0.6 and 0.4 give 500.
                    If TextBox32.Text < TextBox28.Text * 500 + TextBox10.Text * 500 Then
                        Label43.ForeColor = Color.DarkRed
                    Else
                        Label43.ForeColor = Color.Black
                    End If
                End If
                If ComboBox2.SelectedIndex = 7 Then
                    If ComboBox10.SelectedIndex = 0 Then
                        PictureBox_7.Visible = True
                    Else
                        PictureBox_7K.Visible = True
                    End If
                    If TextBox32.Text < TextBox28.Text * 1000 Then
                        Label43.ForeColor = Color.DarkRed
                    Else
                        Label43.ForeColor = Color.Black
                    End If
                End If
                If ComboBox2.SelectedIndex = 8 Then
                    If ComboBox10.SelectedIndex = 0 Then
                        PictureBox_8.Visible = True
                    Else
                        PictureBox_8K.Visible = True
                    End If
                    If TextBox32.Text < TextBox28.Text * 1000 Then
                        Label43.ForeColor = Color.DarkRed
                    Else
                        Label43.ForeColor = Color.Black
                    End If
                End If
                If ComboBox2.SelectedIndex = 9 Then
                    If ComboBox10.SelectedIndex = 0 Then
                        PictureBox_9.Visible = True
                    Else
                        PictureBox_9K.Visible = True
                    End If
                    If TextBox32.Text < TextBox28.Text * 1000 Then
                        Label43.ForeColor = Color.DarkRed
                    Else
                        Label43.ForeColor = Color.Black
                    End If
                End If
                ' Layouts 10 and 11 choose among four pictures using ComboBox10 and, for index 2,
                ' ComboBox11, just as set 2 does.
                If ComboBox2.SelectedIndex = 10 Then
                    If ComboBox10.SelectedIndex = 0 Then PictureBox_10.Visible = True
                    If ComboBox10.SelectedIndex = 1 Then PictureBox_10K.Visible = True
                    If ComboBox10.SelectedIndex = 2 Then
                        If ComboBox11.SelectedIndex = 0 Then
                            PictureBox_10T.Visible = True
                        Else
                            PictureBox_10TK.Visible = True
                        End If
                    End If
                    ' Label43 turns red when either value is below the limit. Or evaluates both
                    ' sides, so an empty TextBox33 throws even when TextBox32 alone would already
                    ' decide the result.
                    If TextBox32.Text < TextBox28.Text * 500 + TextBox10.Text * 500 Or TextBox33.Text < TextBox28.Text * 500 + TextBox10.Text * 500 Then
                        Label43.ForeColor = Color.DarkRed
                    Else
                        Label43.ForeColor = Color.Black
                    End If
                End If
                If ComboBox2.SelectedIndex = 11 Then
                    If ComboBox10.SelectedIndex = 0 Then PictureBox_11.Visible = True
                    If ComboBox10.SelectedIndex = 1 Then PictureBox_11K.Visible = True
                    If ComboBox10.SelectedIndex = 2 Then
                        If ComboBox11.SelectedIndex = 0 Then
                            PictureBox_11T.Visible = True
                        Else
                            PictureBox_11TK.Visible = True
                        End If
                    End If
                    If TextBox32.Text < TextBox28.Text * 500 + TextBox10.Text * 500 Or TextBox33.Text < TextBox28.Text * 500 + TextBox10.Text * 500 Then
                        Label43.ForeColor = Color.DarkRed
                    Else
                        Label43.ForeColor = Color.Black
                    End If
                End If
                ' Layout 12 has the four-picture choice, but unlike layouts 10 and 11 it checks
                ' only TextBox32.
                If ComboBox2.SelectedIndex = 12 Then
                    If ComboBox10.SelectedIndex = 0 Then PictureBox_12.Visible = True
                    If ComboBox10.SelectedIndex = 1 Then PictureBox_12K.Visible = True
                    If ComboBox10.SelectedIndex = 2 Then
                        If ComboBox11.SelectedIndex = 0 Then
                            PictureBox_12T.Visible = True
                        Else
                            PictureBox_12TK.Visible = True
                        End If
                    End If
                    If TextBox32.Text < TextBox28.Text * 500 + TextBox10.Text * 500 Then
                        Label43.ForeColor = Color.DarkRed
                    Else
                        Label43.ForeColor = Color.Black
                    End If
                End If
                ' Layout 13 is the last one handled. A ComboBox2 index above 13, or no selection,
                ' leaves every picture hidden and Label43 unchanged.
                If ComboBox2.SelectedIndex = 13 Then
                    If ComboBox10.SelectedIndex = 0 Then
                        PictureBox_13.Visible = True
                    Else
                        PictureBox_13K.Visible = True
                    End If
                    If TextBox32.Text < TextBox28.Text * 1000 Then
                        Label43.ForeColor = Color.DarkRed
                    Else
                        Label43.ForeColor = Color.Black
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Marks every key other than a digit or Backspace as handled so the box never receives it.
    ''' Decimal points and minus signs are therefore rejected. Char.IsDigit also accepts non-ASCII
    ''' decimal digits.
    ''' </summary>
    Private Sub TextBox25_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox25.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then
            If e.KeyChar <> Chr(Keys.Back) Then e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Uses the same digit-and-Backspace filter as TextBox25.
    ''' </summary>
    Private Sub TextBox26_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox26.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then
            If e.KeyChar <> Chr(Keys.Back) Then e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Keeps TextBox30 to whole numbers, which are stored unchanged as the third field of a stoica
    ''' record.
    ''' </summary>
    Private Sub TextBox30_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox30.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then
            If e.KeyChar <> Chr(Keys.Back) Then e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Writes the current box values into the stoica record whose key matches ComboBox30.Text, and
    ''' copies TextBox27.Text into the second field of every other well-formed record.
    ''' </summary>
    Private Sub TextBox30_TextChanged(sender As Object, e As EventArgs) Handles TextBox30.TextChanged
        Try
            ' Acts only when TabControl1 has exactly one page and kk is zero; otherwise stoica is
            ' left untouched.
            If TabControl1.TabPages.Count = 1 And kk = 0 Then
                ' An empty stoica splits into one empty record. That record is kept, so stoica
                ' stays empty unless ComboBox30.Text is also empty, in which case a new record is
                ' built.
                Dim stroka1() As String = stoica.Split("^")
                ' stoica is cleared before the loop and rebuilt record by record; a record with
                ' fewer than five fields is kept as it was.
                stoica = ""
                For k As Integer = 0 To stroka1.Length - 1
                    Dim stroka2() As String = stroka1(k).Split("*")
                    ' Matches on the first field only. If several records share that key, each is
                    ' replaced by the same new record.
                    If ComboBox30.Text = stroka2(0) Then
                        Dim novayaZapis As String = ""
                        Dim III1 As String = "0"
                        ' Empty boxes are stored as "0", so a rebuilt record always has five
                        ' non-empty fields after the key.
                        If TextBox30.Text = "" = False Then III1 = TextBox30.Text
                        Dim III2 As String = "0"
                        If TextBox31.Text = "" = False Then III2 = TextBox31.Text
                        Dim III3 As String = "0"
                        If TextBox32.Text = "" = False Then III3 = TextBox32.Text
                        Dim III4 As String = "0"
                        If TextBox33.Text = "" = False Then III4 = TextBox33.Text
                        ' Layouts 2, 10 and 11 take two values, and the fifth field holds "a/b"
                        ' when they differ, as in "600/400". The comparison is on text, so "600"
                        ' and "0600" count as different.
                        If ComboBox2.SelectedIndex = 2 Or ComboBox2.SelectedIndex = 10 Or ComboBox2.SelectedIndex = 11 Then
                            If III3 = III4 Then
                                novayaZapis = ComboBox30.Text & "*" & TextBox27.Text & "*" & III1 & "*" & III2 & "*" & III3
                            Else
                                novayaZapis = ComboBox30.Text & "*" & TextBox27.Text & "*" & III1 & "*" & III2 & "*" & III3 & "/" & III4
                            End If
                        Else
                            novayaZapis = ComboBox30.Text & "*" & TextBox27.Text & "*" & III1 & "*" & III2 & "*" & III3
                        End If
                        ' The "^" separator is added only between records, so the record count and
                        ' order are preserved.
                        If k = stroka1.Length - 1 Then
                            stoica = stoica & novayaZapis
                        Else
                            stoica = stoica & novayaZapis & "^"

                        End If
                    ElseIf stroka2.Length < 5 Then
                        ' A record too short to rebuild is kept as it stands.
                        stoica = stoica & stroka1(k) & If(k = stroka1.Length - 1, "", "^")
                    Else
                        ' A non-matching record keeps its key and fields 2 to 4 but takes
                        ' TextBox27.Text as its second field, and any fields after index 4 are
                        ' dropped. Example: "B*y*4*5*6*9" with TextBox27 "z" becomes "B*z*4*5*6".
                        If k = stroka1.Length - 1 Then
                            stoica = stoica & stroka2(0) & "*" & TextBox27.Text & "*" & stroka2(2) & "*" & stroka2(3) & "*" & stroka2(4)
                        Else
                            stoica = stoica & stroka2(0) & "*" & TextBox27.Text & "*" & stroka2(2) & "*" & stroka2(3) & "*" & stroka2(4) & "^"
                        End If
                    End If
                Next k
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Keeps TextBox31 to digits and Backspace, since its text becomes the fourth field of the
    ''' matching record.
    ''' </summary>
    Private Sub TextBox31_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox31.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then
            If e.KeyChar <> Chr(Keys.Back) Then e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds stoica exactly as the TextBox30 handler does, so editing either box leaves the same
    ''' record layout.
    ''' </summary>
    Private Sub TextBox31_TextChanged(sender As Object, e As EventArgs) Handles TextBox31.TextChanged
        Try
            If TabControl1.TabPages.Count = 1 And kk = 0 Then
                ' The record list is split before stoica is cleared, so the loop reads the old
                ' contents while appending the new ones.
                Dim stroka1() As String = stoica.Split("^")
                stoica = ""
                For k As Integer = 0 To stroka1.Length - 1
                    Dim stroka2() As String = stroka1(k).Split("*")
                    ' Example: stoica "A*x*1*2*3^B*y*4*5*6", key "A", TextBox27 "z", TextBox30
                    ' "10", TextBox31 empty, TextBox32 "7", layout 0. The result is
                    ' "A*z*10*0*7^B*z*4*5*6".
                    If ComboBox30.Text = stroka2(0) Then
                        Dim III As String = ""
                        Dim III1 As String = "0"
                        If TextBox30.Text = "" = False Then III1 = TextBox30.Text
                        Dim III2 As String = "0"
                        If TextBox31.Text = "" = False Then III2 = TextBox31.Text
                        Dim III3 As String = "0"
                        If TextBox32.Text = "" = False Then III3 = TextBox32.Text
                        Dim III4 As String = "0"
                        If TextBox33.Text = "" = False Then III4 = TextBox33.Text
                        ' Only the two-value layouts 2, 10 and 11 may store TextBox33, and only
                        ' when it differs from TextBox32.
                        If ComboBox2.SelectedIndex = 2 Or ComboBox2.SelectedIndex = 10 Or ComboBox2.SelectedIndex = 11 Then
                            If III3 = III4 Then
                                III = ComboBox30.Text & "*" & TextBox27.Text & "*" & III1 & "*" & III2 & "*" & III3
                            Else
                                III = ComboBox30.Text & "*" & TextBox27.Text & "*" & III1 & "*" & III2 & "*" & III3 & "/" & III4
                            End If
                        Else
                            III = ComboBox30.Text & "*" & TextBox27.Text & "*" & III1 & "*" & III2 & "*" & III3
                        End If
                        If k = stroka1.Length - 1 Then
                            stoica = stoica & III
                        Else
                            stoica = stoica & III & "^"

                        End If
                    ElseIf stroka2.Length < 5 Then
                        ' Copies a short record word for word, which keeps records with fewer than
                        ' five fields untouched by TextBox27.
                        stoica = stoica & stroka1(k) & If(k = stroka1.Length - 1, "", "^")
                    Else
                        ' A record of five or more fields is cut back to five, and its second
                        ' field is replaced with TextBox27.Text.
                        If k = stroka1.Length - 1 Then
                            stoica = stoica & stroka2(0) & "*" & TextBox27.Text & "*" & stroka2(2) & "*" & stroka2(3) & "*" & stroka2(4)
                        Else
                            stoica = stoica & stroka2(0) & "*" & TextBox27.Text & "*" & stroka2(2) & "*" & stroka2(3) & "*" & stroka2(4) & "^"
                        End If
                    End If
                Next k
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Keeps TextBox32 to whole numbers. It is compared with the decimal thresholds in
    ''' TextBox10_TextChanged, though an empty box there still throws.
    ''' </summary>
    Private Sub TextBox32_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox32.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then
            If e.KeyChar <> Chr(Keys.Back) Then e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Keeps TextBox33, the second value for the two-value layouts, to digits and Backspace.
    ''' </summary>
    Private Sub TextBox33_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox33.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then
            If e.KeyChar <> Chr(Keys.Back) Then e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Uses the same digit-and-Backspace filter as TextBox25.
    ''' </summary>
    Private Sub TextBox34_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox34.KeyPress
        If Char.IsDigit(e.KeyChar) = False Then
            If e.KeyChar <> Chr(Keys.Back) Then e.Handled = True
        End If
    End Sub
End Class
