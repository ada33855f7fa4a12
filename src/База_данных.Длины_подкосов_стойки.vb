' Keeps a set of pictures and a warning label in step with the length typed into TextBox32, and
' writes the current values back into the stoica string. Each edit hides every picture and, for
' ComboBox2 indexes 2, 10 and 11, copies TextBox32 into TextBox33. It then shows one picture
' chosen by ComboBox2, ComboBox10 and ComboBox11, comparing the lengths with a minimum built from
' TextBox28 and TextBox10. Label43 turns DarkRed when a length is below its minimum. Last, when
' TabControl1 has one page and kk is 0, the matching record in stoica is rebuilt.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Management
Imports System.Data.OleDb.OleDbDataAdapter

Partial Public Class База_данных
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Records joined by "^", each a "*"-separated list whose first field is matched against
    ''' ComboBox30.Text. TextBox32_TextChanged rewrites this string in place, keeping only the first
    ''' five fields of each record it rebuilds.
    ''' </summary>
    Public stoica As String

    ''' <summary>
    ''' The T pictures are shown for ComboBox10 index 2 when ComboBox11 index is 0, and the TK
    ''' pictures for any other ComboBox11 index.
    ''' </summary>
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents PictureBox_1T As PictureBox
    Friend WithEvents PictureBox_2TK As PictureBox
    Friend WithEvents PictureBox_2T As PictureBox
    Friend WithEvents PictureBox_3TK As PictureBox
    Friend WithEvents PictureBox_3T As PictureBox
    Friend WithEvents PictureBox_10TK As PictureBox
    Friend WithEvents PictureBox_10T As PictureBox
    Friend WithEvents PictureBox_4T As PictureBox
    Friend WithEvents PictureBox_12TK As PictureBox
    Friend WithEvents PictureBox_12T As PictureBox
    Friend WithEvents PictureBox_11TK As PictureBox
    Friend WithEvents PictureBox_11T As PictureBox

    ''' <summary>
    ''' The whole body sits in one Try with an empty Catch. Text in TextBox28, TextBox10 or the
    ''' length boxes that cannot be read as a number stops the handler where it is met, with no
    ''' message. Pictures may stay hidden and the stoica update is skipped.
    ''' </summary>
    Private Sub TextBox32_TextChanged(sender As Object, e As EventArgs) Handles TextBox32.TextChanged
        Try
            ' MOCH works as a re-entry flag: the body runs only while it is 0. It holds 1 during
            ' the copy into TextBox33, so any code that checks MOCH during that change sees 1. It
            ' is back at 0 before the picture selection.
            If MOCH = 0 Then
                ' Every picture is hidden first, so at most one is visible after the selection
                ' below. For types that test ComboBox10 indexes 0, 1 and 2 separately, any other
                ' index leaves them all hidden.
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
                MOCH = 1

                Try
                    ' These three types take two lengths. Each edit of TextBox32 overwrites
                    ' TextBox33 with the same text. Its own Try keeps a failure here from skipping
                    ' the picture selection.
                    If ComboBox2.SelectedIndex = 2 Or ComboBox2.SelectedIndex = 10 Or ComboBox2.SelectedIndex = 11 Then
                        TextBox33.Text = TextBox32.Text
                    End If
                Catch ex As Exception
                End Try

                MOCH = 0
                ' Type 0 only picks a variant of picture 1. It does no length check and leaves
                ' Label43 unchanged.
                If ComboBox2.SelectedIndex = 0 Then
                    If ComboBox10.SelectedIndex = 0 Then
                        PictureBox_1.Visible = True
                    End If
                    If ComboBox10.SelectedIndex = 1 Then
                        PictureBox_1K.Visible = True
                    End If
                    If ComboBox10.SelectedIndex = 2 Then
                        PictureBox_1T.Visible = True
                    End If
                End If
                If ComboBox2.SelectedIndex = 1 Then
                    ' d1 stays 0 for an empty box, which is below any positive minimum. The
                    ' minimum is 500 × TextBox28 + 500 × TextBox10. With 2 and 3 it is 2500, so a
                    ' length of 3000 shows the picture 2 family and 2000 falls back to the picture
                    ' 1 family.
                    Dim d1 As Double = 0
                    If TextBox32.Text <> "" Then d1 = TextBox32.Text
                    If d1 >= TextBox28.Text * 500 + TextBox10.Text * 500 Then
                        If ComboBox10.SelectedIndex = 0 Then
                            PictureBox_2.Visible = True
                        End If
                        If ComboBox10.SelectedIndex = 1 Then
                            PictureBox_2K.Visible = True
                        End If
                        If ComboBox10.SelectedIndex = 2 Then
                            If ComboBox11.SelectedIndex = 0 Then
                                PictureBox_2T.Visible = True
                            Else
                                PictureBox_2TK.Visible = True
                            End If
                        End If
                    Else
                        If ComboBox10.SelectedIndex = 0 Then
                            PictureBox_1.Visible = True
                        End If
                        If ComboBox10.SelectedIndex = 1 Then
                            PictureBox_1K.Visible = True
                        End If
                        If ComboBox10.SelectedIndex = 2 Then
                            PictureBox_1T.Visible = True
                        End If
                    End If
                End If
                If ComboBox2.SelectedIndex = 2 Then
                    ' Both lengths at or above the minimum show picture 3, both below show picture
                    ' 1, and a mix shows picture 2. With a minimum of 2500, lengths 3000 and 3000
                    ' give picture 3, and 3000 and 2000 give picture 2.
                    Dim d1 As Double = 0
                    Dim d2 As Double = 0
                    If TextBox32.Text <> "" Then d1 = TextBox32.Text
                    If TextBox33.Text <> "" Then d2 = TextBox33.Text
                    If d1 >= TextBox28.Text * 500 + TextBox10.Text * 500 And d2 >= TextBox28.Text * 500 + TextBox10.Text * 500 Then
                        If ComboBox10.SelectedIndex = 0 Then
                            PictureBox_3.Visible = True
                        End If
                        If ComboBox10.SelectedIndex = 1 Then
                            PictureBox_3K.Visible = True
                        End If
                        If ComboBox10.SelectedIndex = 2 Then
                            If ComboBox11.SelectedIndex = 0 Then
                                PictureBox_3T.Visible = True
                            Else
                                PictureBox_3TK.Visible = True
                            End If
                        End If
                    Else
                        ' Reached when at least one length is below the minimum. Only both below
                        ' gives picture 1; one on each side falls through to picture 2.
                        If d1 < TextBox28.Text * 500 + TextBox10.Text * 500 And d2 < TextBox28.Text * 500 + TextBox10.Text * 500 Then
                            If ComboBox10.SelectedIndex = 0 Then
                                PictureBox_1.Visible = True
                            End If
                            If ComboBox10.SelectedIndex = 1 Then
                                PictureBox_1K.Visible = True
                            End If
                            If ComboBox10.SelectedIndex = 2 Then
                                PictureBox_1T.Visible = True
                            End If
                        Else
                            If ComboBox10.SelectedIndex = 0 Then
                                PictureBox_2.Visible = True
                            End If
                            If ComboBox10.SelectedIndex = 1 Then
                                PictureBox_2K.Visible = True
                            End If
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
                ' From type 3 on, the picture depends only on the ComboBox10 and ComboBox11
                ' indexes. The length only sets Label43's colour. Here the minimum is 1000 ×
                ' TextBox28, so with TextBox28 at 2 a length of 1500 is red and 2000 is black.
                If ComboBox2.SelectedIndex = 3 Then
                    If ComboBox10.SelectedIndex = 0 Then
                        PictureBox_4.Visible = True
                    End If
                    If ComboBox10.SelectedIndex = 1 Then
                        PictureBox_4K.Visible = True
                    End If
                    If ComboBox10.SelectedIndex = 2 Then
                        PictureBox_4T.Visible = True
                    End If
                    ' Comparing a String with a Double converts the text to Double and compares
                    ' the numbers. Empty text turns the label red. Non-numeric text throws here,
                    ' so the outer catch leaves Label43 in its previous colour.
                    If TextBox32.Text = "" OrElse TextBox32.Text < TextBox28.Text * 1000 Then
                        Label43.ForeColor = Color.DarkRed
                    Else
                        Label43.ForeColor = Color.Black
                    End If
                End If
                ' Types 4, 5, 7, 8, 9 and 13 have no T variant. Any ComboBox10 index other than 0
                ' shows the K picture.
                If ComboBox2.SelectedIndex = 4 Then
                    If ComboBox10.SelectedIndex = 0 Then
                        PictureBox_5.Visible = True
                    Else
                        PictureBox_5K.Visible = True
                    End If
                    If TextBox32.Text = "" OrElse TextBox32.Text < TextBox28.Text * 1000 Then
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
                    If TextBox32.Text = "" OrElse TextBox32.Text < TextBox28.Text * 1000 Then
                        Label43.ForeColor = Color.DarkRed
                    Else
                        Label43.ForeColor = Color.Black
                    End If

                End If
                ' Type 6 always shows the picture 2 family without comparing lengths. Its label
                ' check uses the same 500 × TextBox28 + 500 × TextBox10 minimum as types 1 and 2.
                If ComboBox2.SelectedIndex = 6 Then
                    If ComboBox10.SelectedIndex = 0 Then
                        PictureBox_2.Visible = True
                    End If
                    If ComboBox10.SelectedIndex = 1 Then
                        PictureBox_2K.Visible = True
                    End If
                    If ComboBox10.SelectedIndex = 2 Then
                        If ComboBox11.SelectedIndex = 0 Then
                            PictureBox_2T.Visible = True
                        Else
                            PictureBox_2TK.Visible = True
                        End If
                    End If
                    If TextBox32.Text = "" OrElse TextBox32.Text < TextBox28.Text * 500 + TextBox10.Text * 500 Then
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
                    If TextBox32.Text = "" OrElse TextBox32.Text < TextBox28.Text * 1000 Then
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
                    If TextBox32.Text = "" OrElse TextBox32.Text < TextBox28.Text * 1000 Then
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
                    If TextBox32.Text = "" OrElse TextBox32.Text < TextBox28.Text * 1000 Then
                        Label43.ForeColor = Color.DarkRed
                    Else
                        Label43.ForeColor = Color.Black
                    End If

                End If
                If ComboBox2.SelectedIndex = 10 Then
                    If ComboBox10.SelectedIndex = 0 Then
                        PictureBox_10.Visible = True
                    End If
                    If ComboBox10.SelectedIndex = 1 Then
                        PictureBox_10K.Visible = True
                    End If
                    If ComboBox10.SelectedIndex = 2 Then
                        If ComboBox11.SelectedIndex = 0 Then
                            PictureBox_10T.Visible = True
                        Else
                            PictureBox_10TK.Visible = True
                        End If
                    End If
                    ' Either length box empty turns the label red before any conversion is tried.
                    ' Otherwise each text is converted and compared with the minimum. With a
                    ' minimum of 2500, lengths 3000 and 2400 give red.
                    If TextBox32.Text = "" Or TextBox33.Text = "" Then
                        Label43.ForeColor = Color.DarkRed
                    Else
                        If TextBox32.Text < TextBox28.Text * 500 + TextBox10.Text * 500 Or TextBox33.Text < TextBox28.Text * 500 + TextBox10.Text * 500 Then
                            Label43.ForeColor = Color.DarkRed
                        Else
                            Label43.ForeColor = Color.Black
                        End If
                    End If

                End If
                If ComboBox2.SelectedIndex = 11 Then
                    If ComboBox10.SelectedIndex = 0 Then
                        PictureBox_11.Visible = True
                    End If
                    If ComboBox10.SelectedIndex = 1 Then
                        PictureBox_11K.Visible = True
                    End If
                    If ComboBox10.SelectedIndex = 2 Then
                        If ComboBox11.SelectedIndex = 0 Then
                            PictureBox_11T.Visible = True
                        Else
                            PictureBox_11TK.Visible = True
                        End If
                    End If
                    ' The label turns red if either length is below the minimum. As with type 10,
                    ' an empty box turns the label red.
                    If TextBox32.Text = "" OrElse (TextBox32.Text < TextBox28.Text * 500 + TextBox10.Text * 500 Or TextBox33.Text < TextBox28.Text * 500 + TextBox10.Text * 500) Then
                        Label43.ForeColor = Color.DarkRed
                    Else
                        Label43.ForeColor = Color.Black
                    End If

                End If
                ' Type 12 checks only the first length, against the same combined minimum.
                If ComboBox2.SelectedIndex = 12 Then
                    If ComboBox10.SelectedIndex = 0 Then
                        PictureBox_12.Visible = True
                    End If
                    If ComboBox10.SelectedIndex = 1 Then
                        PictureBox_12K.Visible = True
                    End If
                    If ComboBox10.SelectedIndex = 2 Then
                        If ComboBox11.SelectedIndex = 0 Then
                            PictureBox_12T.Visible = True
                        Else
                            PictureBox_12TK.Visible = True
                        End If
                    End If
                    If TextBox32.Text = "" OrElse TextBox32.Text < TextBox28.Text * 500 + TextBox10.Text * 500 Then
                        Label43.ForeColor = Color.DarkRed
                    Else
                        Label43.ForeColor = Color.Black
                    End If

                End If
                If ComboBox2.SelectedIndex = 13 Then
                    If ComboBox10.SelectedIndex = 0 Then
                        PictureBox_13.Visible = True
                    Else
                        PictureBox_13K.Visible = True
                    End If
                    ' Type 13 checks both boxes against 1000 × TextBox28. With TextBox28 at 2,
                    ' lengths 2000 and 1999 give red.
                    If TextBox32.Text = "" OrElse (TextBox32.Text < TextBox28.Text * 1000 Or TextBox33.Text < TextBox28.Text * 1000) Then
                        Label43.ForeColor = Color.DarkRed
                    Else
                        Label43.ForeColor = Color.Black
                    End If
                End If

                ' A separate Try, so a failure while rebuilding stoica leaves the pictures and
                ' label as just set.
                Try
                    ' Both conditions are evaluated, since And does not short-circuit. The record
                    ' update runs only when TabControl1 has exactly one page and kk is 0.
                    If TabControl1.TabPages.Count = 1 And kk = 0 Then
                        ' If stoica is Nothing, Split throws and the inner Catch leaves it
                        ' unchanged. Otherwise stoica is cleared and rebuilt record by record from
                        ' the split copy.
                        Dim ll1 As String() = stoica.Split("^")
                        stoica = ""
                        For jj = 0 To ll1.Length - 1
                            Dim ll2 As String() = ll1(jj).Split("*")
                            ' Only the record named by ComboBox30 takes the current box values.
                            ' Every other record keeps its own fields, apart from the second one.
                            If ComboBox30.Text = ll2(0) Then
                                Dim stoica4 As String = ""
                                ' Empty boxes are stored as "0", so the rebuilt record always has
                                ' five fields.
                                Dim y As String = "0"
                                If TextBox30.Text <> "" Then y = TextBox30.Text
                                Dim y1 As String = "0"
                                If TextBox31.Text <> "" Then y1 = TextBox31.Text
                                Dim y2 As String = "0"
                                If TextBox32.Text <> "" Then y2 = TextBox32.Text
                                Dim y4 As String = "0"
                                If TextBox33.Text <> "" Then y4 = TextBox33.Text
                                If ComboBox2.SelectedIndex = 2 Or ComboBox2.SelectedIndex = 10 Or ComboBox2.SelectedIndex = 11 Then
                                    ' The two lengths are compared as text. Equal texts store one
                                    ' value; different texts store both joined by "/". For
                                    ' example, ComboBox30 "A", TextBox27 "X", TextBox30 empty,
                                    ' TextBox31 "5" and lengths 3000 and 2500 give
                                    ' "A*X*0*5*3000/2500".
                                    If y2 = y4 Then
                                        stoica4 = ComboBox30.Text + "*" + TextBox27.Text + "*" + y + "*" + y1 + "*" + y2
                                    Else
                                        stoica4 = ComboBox30.Text + "*" + TextBox27.Text + "*" + y + "*" + y1 + "*" + y2 + "/" + y4
                                    End If
                                Else
                                    stoica4 = ComboBox30.Text + "*" + TextBox27.Text + "*" + y + "*" + y1 + "*" + y2
                                End If
                                ' "^" follows every record but the last, so the rebuilt string has
                                ' the same number of records and separators as before.
                                If jj = ll1.Length - 1 Then
                                    stoica = stoica + stoica4
                                Else
                                    stoica = stoica + stoica4 + "^"
                                End If
                            ElseIf ll2.Length < 5 Then
                                ' A record too short to rebuild is kept as it stands.
                                stoica = stoica + ll1(jj) + If(jj = ll1.Length - 1, "", "^")
                            Else

                                ' Unmatched records keep fields 0, 2, 3 and 4 but take
                                ' TextBox27.Text as their second field, so that value ends up the
                                ' same in every rebuilt record. Fields after the fifth are
                                ' dropped.
                                If jj = ll1.Length - 1 Then
                                    stoica = stoica + ll2(0) + "*" + TextBox27.Text + "*" + ll2(2) + "*" + ll2(3) + "*" + ll2(4)
                                Else
                                    stoica = stoica + ll2(0) + "*" + TextBox27.Text + "*" + ll2(2) + "*" + ll2(3) + "*" + ll2(4) + "^"
                                End If
                            End If

                        Next
                    End If
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
