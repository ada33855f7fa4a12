' Rebuilds the form's input area and preview each time a different entry is picked in ComboBox2.
' Every preview picture is hidden and the shared inputs are reset. Then one branch for each index
' from 0 to 13 sets the value and edit state of TextBox27, the length caption and fields, whether
' ComboBox10 offers its third shape item, and the single picture to show. TextBox28 is forced to
' "1" first, so every length default derived from it comes out as 1000 or 2000. After the branch,
' when the form has exactly one tab page and kk is 0, each record in stoica is rewritten with the
' new TextBox27 value and lengths. MOCH holds 1 while this runs and goes back to 0 at the end, and
' every failure is dropped by empty Catch blocks.
Partial Public Class База_данных
    Inherits Form

    ''' <summary>
    ''' Runs on every index change of ComboBox2, including changes made from code. All work is gated
    ''' on ComboBox2 being enabled and wrapped in one outer Try. An exception stops the rest of the
    ''' handler but still reaches the final MOCH reset.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        ' MOCH stays 1 for the whole handler. That includes the time when the SelectedIndex
        ' assignments below raise change events of their own controls.
        MOCH = 1
        Try
            ' A disabled ComboBox2 changes nothing on the form. Only MOCH is set and cleared.
            If ComboBox2.Enabled = True Then
                ' Every preview picture is hidden first, so at most one is visible when the branch
                ' below turns its own picture on. Each branch sets at most one Visible = True
                ' among these.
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
                ' These labels go back to black on every change. This handler never gives them any
                ' other color.
                Label43.ForeColor = Color.Black
                Label34.ForeColor = Color.Black
                Label32.ForeColor = Color.Black
                Label45.ForeColor = Color.Black
                ' TextBox28 is reset before any branch reads it, so CDbl(TextBox28.Text) is 1
                ' here. Each "* 1000" default is therefore 1000 and each "* 2000" default is 2000.
                TextBox28.Text = "1"
                TextBox10.Text = "1"
                ' Both shape selectors go back to their first item. Setting SelectedIndex raises
                ' those controls' own change events when the index actually changes.
                ComboBox10.SelectedIndex = 0
                ComboBox11.SelectedIndex = 0

                ' Index 0 keeps TextBox27 editable and red, starting at 1. It hides every length
                ' field and the ComboBox11/TextBox10 pair.
                If ComboBox2.SelectedIndex = 0 Then
                    TextBox27.Text = "1"
                    TextBox27.Enabled = True
                    TextBox27.ForeColor = Color.Red

                    Label43.Visible = False
                    TextBox32.Visible = False
                    TextBox33.Visible = False
                    Label40.Visible = False
                    Label42.Visible = False
                    TextBox34.Visible = False
                    Label44.Visible = False
                    Label45.Visible = False
                    ComboBox11.Visible = False
                    TextBox10.Visible = False

                    Try
                        ' The third item is added only when exactly two items exist. So it always
                        ' lands at index 2 and is never added twice. A failure is ignored and the
                        ' list is left as it was.
                        If ComboBox10.Items.Count = 2 Then
                            ComboBox10.Items.Add("Треугольник")
                        End If
                    Catch ex As Exception

                    End Try

                    ' ComboBox10 index 0, 1 and 2 choose the plain, K and T variants of a picture
                    ' group. After the reset above, the index is normally 0 here.
                    If ComboBox10.SelectedIndex = 0 Then PictureBox_1.Visible = True
                    If ComboBox10.SelectedIndex = 1 Then PictureBox_1K.Visible = True
                    If ComboBox10.SelectedIndex = 2 Then PictureBox_1T.Visible = True
                End If

                ' Index 1 fixes TextBox27 at 2, disables it, and shows one length field.
                If ComboBox2.SelectedIndex = 1 Then
                    TextBox27.Text = "2"
                    TextBox27.Enabled = False
                    TextBox27.ForeColor = Color.Black

                    Label43.Visible = True
                    Label43.Text = "Длина подкоса, мм:"
                    TextBox32.Visible = True
                    ' CDbl("1") * 1000 gives 1000, which VB converts back to the text "1000" on
                    ' assignment.
                    TextBox32.Text = CDbl(TextBox28.Text) * 1000

                    TextBox33.Visible = False
                    Label40.Visible = False
                    Label42.Visible = False
                    TextBox34.Visible = False

                    Try
                        If ComboBox10.Items.Count = 2 Then
                            ComboBox10.Items.Add("Треугольник")
                        End If
                    Catch ex As Exception

                    End Try

                    ' The length was set to TextBox28 * 1000 just above, so the test is 1000 >=
                    ' 1000 and true on this path. A value below that bound would instead fall back
                    ' to the group-1 pictures and hide ComboBox11 and TextBox10.
                    If CDbl(TextBox32.Text) >= CDbl(TextBox28.Text) * 1000 Then
                        Label44.Visible = True
                        Label45.Visible = True
                        ComboBox11.Visible = True
                        TextBox10.Visible = True

                        If ComboBox10.SelectedIndex = 0 Then PictureBox_2.Visible = True
                        If ComboBox10.SelectedIndex = 1 Then PictureBox_2K.Visible = True

                        ' For the third shape, ComboBox11 picks the variant: index 0 shows the T
                        ' picture and any other index shows the TK picture.
                        If ComboBox10.SelectedIndex = 2 Then
                            If ComboBox11.SelectedIndex = 0 Then
                                PictureBox_2T.Visible = True
                            Else
                                PictureBox_2TK.Visible = True
                            End If
                        End If
                    Else
                        ' This is the branch for a length shorter than TextBox28 * 1000. It shows
                        ' the same pictures as index 0 and hides the extra selector.
                        Label44.Visible = False
                        Label45.Visible = False
                        ComboBox11.Visible = False
                        TextBox10.Visible = False
                        If ComboBox10.SelectedIndex = 0 Then PictureBox_1.Visible = True
                        If ComboBox10.SelectedIndex = 1 Then PictureBox_1K.Visible = True
                        If ComboBox10.SelectedIndex = 2 Then PictureBox_1T.Visible = True
                    End If
                End If

                ' Index 2 fixes TextBox27 at 3 and shows two length fields. Both start at
                ' TextBox28 * 1000.
                If ComboBox2.SelectedIndex = 2 Then
                    TextBox27.Text = "3"
                    TextBox27.Enabled = False
                    TextBox27.ForeColor = Color.Black

                    Label43.Visible = True
                    Label43.Text = "Длина подкоса №1, мм / №2, мм:"
                    TextBox32.Visible = True
                    TextBox32.Text = CDbl(TextBox28.Text) * 1000
                    TextBox33.Visible = True
                    TextBox33.Text = CDbl(TextBox28.Text) * 1000
                    Label40.Visible = True
                    Label42.Visible = False
                    TextBox34.Visible = False

                    Try
                        If ComboBox10.Items.Count = 2 Then
                            ComboBox10.Items.Add("Треугольник")
                        End If
                    Catch ex As Exception

                    End Try

                    ' Group 3 is used only when both lengths reach the bound. And evaluates both
                    ' comparisons; a non-numeric field throws and ends the handler.
                    If CDbl(TextBox32.Text) >= CDbl(TextBox28.Text) * 1000 And CDbl(TextBox33.Text) >= CDbl(TextBox28.Text) * 1000 Then
                        Label44.Visible = True
                        Label45.Visible = True
                        ComboBox11.Visible = True
                        TextBox10.Visible = True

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
                        ' When both lengths are below the bound, the group-1 pictures are used.
                        ' When only one is short, for example 1000 and 800 against a bound of
                        ' 1000, the Else branch shows group 2 with the ComboBox11 pair.
                        If CDbl(TextBox32.Text) < CDbl(TextBox28.Text) * 1000 And CDbl(TextBox33.Text) < CDbl(TextBox28.Text) * 1000 Then
                            Label44.Visible = False
                            Label45.Visible = False
                            ComboBox11.Visible = False
                            TextBox10.Visible = False
                            If ComboBox10.SelectedIndex = 0 Then PictureBox_1.Visible = True
                            If ComboBox10.SelectedIndex = 1 Then PictureBox_1K.Visible = True
                            If ComboBox10.SelectedIndex = 2 Then PictureBox_1T.Visible = True
                        Else
                            Label44.Visible = True
                            Label45.Visible = True
                            ComboBox11.Visible = True
                            TextBox10.Visible = True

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

                ' Index 3 writes the literal "1000" instead of deriving it from TextBox28. The
                ' result is the same while TextBox28 is "1". The ComboBox11 pair stays hidden.
                If ComboBox2.SelectedIndex = 3 Then
                    TextBox27.Text = "1"
                    TextBox27.Enabled = False
                    TextBox27.ForeColor = Color.Black

                    Label43.Visible = True
                    Label43.Text = "Длина траверсы, мм:"
                    TextBox32.Visible = True
                    TextBox32.Text = "1000"
                    TextBox33.Visible = False
                    Label40.Visible = False
                    Label42.Visible = False
                    TextBox34.Visible = False
                    Label44.Visible = False
                    Label45.Visible = False
                    ComboBox11.Visible = False
                    TextBox10.Visible = False

                    Try
                        If ComboBox10.Items.Count = 2 Then
                            ComboBox10.Items.Add("Треугольник")
                        End If
                    Catch ex As Exception

                    End Try

                    If ComboBox10.SelectedIndex = 0 Then PictureBox_4.Visible = True
                    If ComboBox10.SelectedIndex = 1 Then PictureBox_4K.Visible = True
                    If ComboBox10.SelectedIndex = 2 Then PictureBox_4T.Visible = True
                End If

                ' Index 4 keeps TextBox27 editable (2, red) and allows only the first two shapes.
                If ComboBox2.SelectedIndex = 4 Then
                    TextBox27.Text = "2"
                    TextBox27.Enabled = True
                    TextBox27.ForeColor = Color.Red

                    Label43.Visible = True
                    Label43.Text = "Длина подкоса, мм:"
                    TextBox32.Visible = True
                    TextBox32.Text = CDbl(TextBox28.Text) * 1000
                    TextBox33.Visible = False
                    Label40.Visible = False
                    Label42.Visible = False
                    TextBox34.Visible = False
                    Label44.Visible = False
                    Label45.Visible = False
                    ComboBox11.Visible = False
                    TextBox10.Visible = False

                    Try
                        ' The third item is removed only when present, so the list goes back to
                        ' two entries. A failure is ignored.
                        If ComboBox10.Items.Count = 3 Then
                            ComboBox10.Items.RemoveAt(2)
                        End If
                    Catch ex As Exception

                    End Try
                    ' The index is forced to 0 after the removal. The following one-line If
                    ' therefore shows PictureBox_5; the K picture would need a nonzero index at
                    ' that point.
                    ComboBox10.SelectedIndex = 0


                    If ComboBox10.SelectedIndex = 0 Then PictureBox_5.Visible = True Else PictureBox_5K.Visible = True
                End If

                ' Index 5 has one disabled value of 1 and one length field. The shape list is
                ' limited to two items and picture group 6 is used.
                If ComboBox2.SelectedIndex = 5 Then
                    TextBox27.Text = "1"
                    TextBox27.Enabled = False
                    TextBox27.ForeColor = Color.Black

                    Label43.Visible = True
                    Label43.Text = "Длина консоли, мм:"
                    TextBox32.Visible = True
                    TextBox32.Text = CDbl(TextBox28.Text) * 1000
                    TextBox33.Visible = False
                    Label40.Visible = False
                    Label42.Visible = False
                    TextBox34.Visible = False
                    Label44.Visible = False
                    Label45.Visible = False
                    ComboBox11.Visible = False
                    TextBox10.Visible = False

                    Try
                        If ComboBox10.Items.Count = 3 Then
                            ComboBox10.Items.RemoveAt(2)
                        End If
                    Catch ex As Exception

                    End Try
                    ComboBox10.SelectedIndex = 0

                    If ComboBox10.SelectedIndex = 0 Then PictureBox_6.Visible = True Else PictureBox_6K.Visible = True
                End If

                ' Index 6 uses the group-2 pictures like index 1 but skips the length comparison.
                ' The ComboBox11 pair is always shown, and the triangle item is made available.
                If ComboBox2.SelectedIndex = 6 Then
                    TextBox27.Text = "1"
                    TextBox27.Enabled = False
                    TextBox27.ForeColor = Color.Black

                    Label43.Visible = True
                    Label43.Text = "Длина подкоса, мм:"
                    TextBox32.Visible = True
                    TextBox32.Text = CDbl(TextBox28.Text) * 1000
                    TextBox33.Visible = False
                    Label40.Visible = False
                    Label42.Visible = False
                    TextBox34.Visible = False
                    Label44.Visible = True
                    Label45.Visible = True
                    ComboBox11.Visible = True
                    TextBox10.Visible = True

                    Try
                        If ComboBox10.Items.Count = 2 Then
                            ComboBox10.Items.Add("Треугольник")
                        End If
                    Catch ex As Exception

                    End Try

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

                ' Index 7 has an editable value of 2 and two fields. They default to TextBox28 *
                ' 1000 and TextBox28 * 2000, which gives 1000 and 2000.
                If ComboBox2.SelectedIndex = 7 Then
                    TextBox27.Text = "2"
                    TextBox27.Enabled = True
                    TextBox27.ForeColor = Color.Red

                    Label43.Visible = True
                    Label43.Text = "L между стойками, мм / траверсы, мм:"
                    TextBox32.Visible = True
                    TextBox32.Text = CDbl(TextBox28.Text) * 1000
                    TextBox33.Visible = True
                    TextBox33.Text = CDbl(TextBox28.Text) * 2000
                    Label40.Visible = True
                    Label42.Visible = False
                    TextBox34.Visible = False
                    Label44.Visible = False
                    Label45.Visible = False
                    ComboBox11.Visible = False
                    TextBox10.Visible = False

                    Try
                        If ComboBox10.Items.Count = 3 Then
                            ComboBox10.Items.RemoveAt(2)
                        End If
                    Catch ex As Exception

                    End Try

                    ComboBox10.SelectedIndex = 0
                    If ComboBox10.SelectedIndex = 0 Then PictureBox_7.Visible = True Else PictureBox_7K.Visible = True

                End If

                ' Index 8 has a single field that defaults to TextBox28 * 2000, giving 2000.
                ' TextBox27 is fixed at 2 and only two shapes are allowed.
                If ComboBox2.SelectedIndex = 8 Then
                    TextBox27.Text = "2"
                    TextBox27.Enabled = False
                    TextBox27.ForeColor = Color.Black

                    Label43.Visible = True
                    Label43.Text = "L между стойками, мм:"
                    TextBox32.Visible = True
                    TextBox32.Text = CDbl(TextBox28.Text) * 2000
                    TextBox33.Visible = False
                    Label40.Visible = False
                    Label42.Visible = False
                    TextBox34.Visible = False
                    Label44.Visible = False
                    Label45.Visible = False
                    ComboBox11.Visible = False
                    TextBox10.Visible = False

                    Try
                        If ComboBox10.Items.Count = 3 Then
                            ComboBox10.Items.RemoveAt(2)
                        End If
                    Catch ex As Exception

                    End Try

                    ComboBox10.SelectedIndex = 0
                    If ComboBox10.SelectedIndex = 0 Then PictureBox_8.Visible = True Else PictureBox_8K.Visible = True

                End If


                ' Index 9 has the same two-field layout as index 7, with defaults of 1000 and
                ' 2000. TextBox27 starts at an editable 3.
                If ComboBox2.SelectedIndex = 9 Then
                    TextBox27.Text = "3"
                    TextBox27.Enabled = True
                    TextBox27.ForeColor = Color.Red

                    Label43.Visible = True
                    Label43.Text = "L1,2 между стойками, мм / траверсы, мм:"
                    TextBox32.Visible = True
                    TextBox32.Text = CDbl(TextBox28.Text) * 1000
                    TextBox33.Visible = True
                    TextBox33.Text = CDbl(TextBox28.Text) * 2000
                    Label40.Visible = True
                    Label42.Visible = False
                    TextBox34.Visible = False
                    Label44.Visible = False
                    Label45.Visible = False
                    ComboBox11.Visible = False
                    TextBox10.Visible = False

                    Try
                        If ComboBox10.Items.Count = 3 Then
                            ComboBox10.Items.RemoveAt(2)
                        End If
                    Catch ex As Exception

                    End Try

                    ComboBox10.SelectedIndex = 0
                    If ComboBox10.SelectedIndex = 0 Then PictureBox_9.Visible = True Else PictureBox_9K.Visible = True

                End If

                ' Index 10 is the only branch that shows a third field. TextBox34 starts at "90"
                ' next to two lengths of 1000, and picture group 10 is used with all three shapes.
                If ComboBox2.SelectedIndex = 10 Then
                    TextBox27.Text = "3"
                    TextBox27.Enabled = False
                    TextBox27.ForeColor = Color.Black

                    Label43.Visible = True
                    Label43.Text = "L подкоса №1, мм / №2, мм / Угол, гр.:"
                    TextBox32.Visible = True
                    TextBox32.Text = CDbl(TextBox28.Text) * 1000
                    TextBox33.Visible = True
                    TextBox33.Text = CDbl(TextBox28.Text) * 1000
                    Label40.Visible = True
                    Label42.Visible = True
                    TextBox34.Visible = True
                    TextBox34.Text = "90"
                    Label44.Visible = True
                    Label45.Visible = True
                    ComboBox11.Visible = True
                    TextBox10.Visible = True

                    Try
                        If ComboBox10.Items.Count = 2 Then
                            ComboBox10.Items.Add("Треугольник")
                        End If
                    Catch ex As Exception

                    End Try

                    If ComboBox10.SelectedIndex = 0 Then PictureBox_10.Visible = True
                    If ComboBox10.SelectedIndex = 1 Then PictureBox_10K.Visible = True

                    If ComboBox10.SelectedIndex = 2 Then
                        If ComboBox11.SelectedIndex = 0 Then
                            PictureBox_10T.Visible = True
                        Else
                            PictureBox_10TK.Visible = True
                        End If
                    End If

                End If

                ' Index 11 has the same fields as index 2 but always uses picture group 11, with
                ' no comparison against TextBox28.
                If ComboBox2.SelectedIndex = 11 Then
                    TextBox27.Text = "3"
                    TextBox27.Enabled = False
                    TextBox27.ForeColor = Color.Black

                    Label43.Visible = True
                    Label43.Text = "Длина подкоса №1, мм / №2, мм:"
                    TextBox32.Visible = True
                    TextBox32.Text = CDbl(TextBox28.Text) * 1000
                    TextBox33.Visible = True
                    TextBox33.Text = CDbl(TextBox28.Text) * 1000
                    Label40.Visible = True
                    Label42.Visible = False
                    TextBox34.Visible = False
                    Label44.Visible = True
                    Label45.Visible = True
                    ComboBox11.Visible = True
                    TextBox10.Visible = True

                    Try
                        If ComboBox10.Items.Count = 2 Then
                            ComboBox10.Items.Add("Треугольник")
                        End If
                    Catch ex As Exception

                    End Try

                    If ComboBox10.SelectedIndex = 0 Then PictureBox_11.Visible = True
                    If ComboBox10.SelectedIndex = 1 Then PictureBox_11K.Visible = True

                    If ComboBox10.SelectedIndex = 2 Then
                        If ComboBox11.SelectedIndex = 0 Then
                            PictureBox_11T.Visible = True
                        Else
                            PictureBox_11TK.Visible = True
                        End If
                    End If
                End If

                ' Index 12 keeps TextBox27 editable at 2. It shows two fields of 1000 plus the
                ' ComboBox11 pair, and uses picture group 12.
                If ComboBox2.SelectedIndex = 12 Then
                    TextBox27.Text = "2"
                    TextBox27.Enabled = True
                    TextBox27.ForeColor = Color.Red

                    Label43.Visible = True
                    Label43.Text = "L подкоса №1,2, мм / S, мм:"
                    TextBox32.Visible = True
                    TextBox32.Text = CDbl(TextBox28.Text) * 1000
                    TextBox33.Visible = True
                    TextBox33.Text = CDbl(TextBox28.Text) * 1000
                    Label40.Visible = True
                    Label42.Visible = False
                    TextBox34.Visible = False
                    Label44.Visible = True
                    Label45.Visible = True
                    ComboBox11.Visible = True
                    TextBox10.Visible = True

                    Try
                        If ComboBox10.Items.Count = 2 Then
                            ComboBox10.Items.Add("Треугольник")
                        End If
                    Catch ex As Exception

                    End Try

                    If ComboBox10.SelectedIndex = 0 Then PictureBox_12.Visible = True
                    If ComboBox10.SelectedIndex = 1 Then PictureBox_12K.Visible = True

                    If ComboBox10.SelectedIndex = 2 Then
                        If ComboBox11.SelectedIndex = 0 Then
                            PictureBox_12T.Visible = True
                        Else
                            PictureBox_12TK.Visible = True
                        End If
                    End If
                End If

                ' Index 13 shows two 1000 fields and an editable value of 2. The shape list is
                ' limited to two items and picture group 13 is used.
                If ComboBox2.SelectedIndex = 13 Then
                    TextBox27.Text = "2"
                    TextBox27.Enabled = True
                    TextBox27.ForeColor = Color.Red

                    Label43.Visible = True
                    Label43.Text = "L между стойками, мм / L подкоса, мм:"
                    TextBox32.Visible = True
                    TextBox32.Text = CDbl(TextBox28.Text) * 1000
                    TextBox33.Visible = True
                    TextBox33.Text = CDbl(TextBox28.Text) * 1000
                    Label40.Visible = True
                    Label42.Visible = False
                    TextBox34.Visible = False
                    Label44.Visible = False
                    Label45.Visible = False
                    ComboBox11.Visible = False
                    TextBox10.Visible = False

                    Try
                        If ComboBox10.Items.Count = 3 Then
                            ComboBox10.Items.RemoveAt(2)
                        End If
                    Catch ex As Exception

                    End Try

                    ComboBox10.SelectedIndex = 0
                    If ComboBox10.SelectedIndex = 0 Then PictureBox_13.Visible = True Else PictureBox_13K.Visible = True

                End If

                ' Each record in stoica is rewritten from the values just set. When ComboBox2's
                ' index matches no branch above, for example -1, TextBox27 and the length fields
                ' keep their earlier contents and those are written instead. A failure here is
                ' ignored.
                Try
                    ' Both conditions are evaluated because And does not short-circuit. The
                    ' rewrite happens only with exactly one tab page and kk equal to 0.
                    If TabControl1.TabPages.Count = 1 And kk = 0 Then
                        Dim tt() As String = stoica.Split("^")
                        ' stoica is cleared before the loop. A record with fewer than four
                        ' fields is kept as it was, so an empty stoica, which splits into one
                        ' empty record, stays "".
                        stoica = ""
                        For i As Integer = 0 To tt.Length - 1
                            ' Records are separated by "^" and fields inside a record by "*".
                            Dim s() As String = tt(i).Split("*")
                            Dim ss As String = ""
                            ' An empty length field is written as "0" instead of an empty string.
                            Dim st As String = "0"
                            If TextBox32.Text <> "" Then
                                st = TextBox32.Text
                            End If
                            Dim st1 As String = "0"
                            If TextBox33.Text <> "" Then
                                st1 = TextBox33.Text
                            End If
                            If s.Length < 4 Then
                                ss = tt(i)
                            ElseIf ComboBox2.SelectedIndex = 2 Or ComboBox2.SelectedIndex = 10 Or ComboBox2.SelectedIndex = 11 Then
                                If st = st1 Then
                                    ' Fields 0, 2 and 3 are kept, field 1 becomes TextBox27, and
                                    ' anything after field 3 is replaced by the length. For
                                    ' example, "A*x*B*C*500*Z" with TextBox27 "3" and both lengths
                                    ' "1000" becomes "A*3*B*C*1000".
                                    ss = s(0) & "*" & TextBox27.Text & "*" & s(2) & "*" & s(3) & "*" & st
                                Else
                                    ' When the two lengths differ they are joined with "/". For
                                    ' example, 1000 and 1200 give "A*3*B*C*1000/1200".
                                    ss = s(0) & "*" & TextBox27.Text & "*" & s(2) & "*" & s(3) & "*" & st & "/" & st1
                                End If
                            Else
                                ' Every other index writes only TextBox32, even where TextBox33 is
                                ' visible, as with indexes 7, 9, 12 and 13.
                                ss = s(0) & "*" & TextBox27.Text & "*" & s(2) & "*" & s(3) & "*" & st
                            End If
                            ' "^" is appended after every record except the last. This restores
                            ' the separators removed by Split without leaving a trailing one.
                            If i = tt.Length - 1 Then
                                stoica = stoica & ss
                            Else
                                stoica = stoica & ss & "^"
                            End If
                        Next
                    End If
                Catch ex As Exception

                End Try

            End If
        Catch ex As Exception

        End Try
        ' MOCH is cleared after the outer Try, so it returns to 0 even when an exception was
        ' swallowed above.
        MOCH = 0
    End Sub

End Class
