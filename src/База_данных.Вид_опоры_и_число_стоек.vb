' Validates the inputs of one form panel, picks the single diagram PictureBox to show, and writes
' a count into the grid and the stoica string. ComboBox10 and ComboBox11 are kept in step through
' the shared MOCH field: each handler sets it to 1 around its assignment to the other box, so the
' nested SelectedIndexChanged only retitles its label. Both combo handlers, and
' TextBox27_TextChanged for ComboBox2 indices 1 and 2, hide pictures and then choose one from
' ComboBox2, ComboBox10, ComboBox11 and the TextBox28, TextBox32 and TextBox33 values, so the same
' selection rules appear in three places. Validation results are stored as label colours, with
' DarkRed for failure, and the combo handlers read those colours back to decide whether to show a
' diagram. Text is converted to numbers implicitly, and every Try in these handlers has an empty
' catch, so conversion failures are swallowed.
Imports System.Data.SqlServerCe
Imports System.Data.SqlServerCe.SqlCeDataReader
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Data.OleDb
Imports System.Data.Sql
Imports Microsoft.Win32
Imports System.Data.Common
Imports A = DocumentFormat.OpenXml.Drawing
Imports DW = DocumentFormat.OpenXml.Drawing.Wordprocessing
Imports PIC = DocumentFormat.OpenXml.Drawing.Pictures
Imports WP = DocumentFormat.OpenXml.Wordprocessing
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports System.Globalization.CultureInfo
Imports System.Management
Imports System.Threading.Thread
Imports Newtonsoft
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json
Imports System.Diagnostics.Process
Imports System.Security.Permissions
Imports System.Data.SqlClient

Partial Public Class База_данных
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Re-validates TextBox28 and TextBox10, keeps ComboBox11 in step with this box, and shows the
    ''' one diagram that matches ComboBox2 and ComboBox10. ComboBox11_SelectedIndexChanged repeats
    ''' the same steps, so a change to one must also be made to the other.
    ''' </summary>
    Private Sub ComboBox10_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox10.SelectedIndexChanged
        ' A failure after the hiding step, such as text in TextBox32 or TextBox33 that cannot be
        ' read as a number, leaves every diagram hidden once this catch swallows it.
        Try
            ' The label text follows the selection even when the rest of the handler is skipped.
            ' This keeps Label32 correct when ComboBox11's handler moves this box with MOCH set to
            ' 1.
            If ComboBox10.SelectedIndex = 0 Then
                ' Index 0 gives the L caption. Every other index, including -1 when nothing is
                ' selected, gives the D caption.
                Label32.Text = "L, м:"
            Else
                Label32.Text = "D, м:"
            End If
            ' Both values must be at least 0.3, and TextBox28 must not be smaller than TextBox10;
            ' any failure paints Label32 or Label45 DarkRed. The text is converted implicitly, so
            ' non-numeric text throws, and the outer catch ends the handler with the diagrams left
            ' as they were.
            If ComboBox10.Enabled = True And MOCH = 0 Then
                ' The comparison is strict, so 0.3 itself passes and 0.29 fails. An empty box is
                ' marked red without any conversion being tried.
                If TextBox28.Text <> "" Then
                    If TextBox28.Text < 0.3 Then
                        Label32.ForeColor = Color.DarkRed
                    Else
                        Label32.ForeColor = Color.Black
                    End If
                Else
                    Label32.ForeColor = Color.DarkRed
                End If
                ' TextBox10 gets the same test against 0.3, with the result shown on Label45
                ' instead of Label32.
                If TextBox10.Text <> "" Then
                    If TextBox10.Text < 0.3 Then
                        Label45.ForeColor = Color.DarkRed
                    Else
                        Label45.ForeColor = Color.Black
                    End If
                Else
                    Label45.ForeColor = Color.DarkRed
                End If
                ' If either box is empty the conversion throws and the exception is ignored here,
                ' because the empty box has already been marked red above.
                Try
                    ' Example: TextBox28 = 0.4 and TextBox10 = 0.5 each pass the 0.3 test, but
                    ' because 0.4 is below 0.5 both labels turn DarkRed. Equal values, such as 0.5
                    ' and 0.5, pass.
                    If CDbl(TextBox28.Text) < CDbl(TextBox10.Text) Then
                        Label32.ForeColor = Color.DarkRed
                        Label45.ForeColor = Color.DarkRed
                    End If

                Catch ex As Exception

                End Try
                ' Every diagram is hidden first so that at most one is visible after the choice
                ' below. A PictureBox added to that choice must also be added to this list.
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
                ' ComboBox11 follows this box only for indices 0 and 1. At index 2 ComboBox11 is
                ' left free and later decides between the T and TK diagrams for several ComboBox2
                ' choices.
                If ComboBox10.SelectedIndex = 0 Or ComboBox10.SelectedIndex = 1 Then
                    ' MOCH is 1 while ComboBox11 is moved, so the SelectedIndexChanged raised by
                    ' this assignment only retitles Label45 and skips its checks and diagram
                    ' choice. MOCH must go back to 0 straight after, or both handlers keep
                    ' skipping their bodies.
                    MOCH = 1
                    ' Copying an index that ComboBox11 already holds raises no
                    ' SelectedIndexChanged, so the nested handler runs only on a real change.
                    ' ComboBox11 needs items at indices 0 and 1 for this copy to succeed.
                    ComboBox11.SelectedIndex = ComboBox10.SelectedIndex
                    ' The nested handler runs synchronously inside the assignment above, so it has
                    ' already finished with MOCH at 1 by the time this line resets it.
                    MOCH = 0
                End If
                ' The selections are synchronized and every diagram hidden before this exit, so
                ' invalid input shows no diagram but still keeps the two combo boxes in step.
                If Label32.ForeColor = Color.DarkRed Or Label45.ForeColor = Color.DarkRed Then Exit Sub


                ' At most one ComboBox2 block matches. Indices 0 and 3 have a single T diagram
                ' whatever ComboBox11 holds. An index of -1 or above 13 leaves every diagram
                ' hidden.
                If ComboBox2.SelectedIndex = 0 Then
                    ' The ComboBox10 index picks the variant of a diagram: 0 gives the plain
                    ' picture, 1 the K picture and 2 the T picture. The three tests are separate
                    ' Ifs on distinct values, so at most one of them sets a picture visible.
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
                    ' An empty TextBox32 leaves 0 here. Non-empty text is converted implicitly,
                    ' and text that cannot be read as a number throws to the outer catch after
                    ' every diagram has already been hidden.
                    Dim dlinaPodkosa As Double = 0
                    If TextBox32.Text <> "" Then
                        dlinaPodkosa = TextBox32.Text

                    End If
                    ' TextBox32 is compared with TextBox28 times 1000. Example: TextBox28 = 0.5
                    ' gives 500, so TextBox32 = 600 shows diagram 2 and TextBox32 = 400 shows
                    ' diagram 1. An empty TextBox32 counts as 0; since TextBox28 is at least 0.3
                    ' here, it always gives diagram 1.
                    If dlinaPodkosa >= TextBox28.Text * 1000 Then
                        ' Diagram 2 has four variants. With ComboBox10 at 2, a ComboBox11 index of
                        ' 0 gives the T picture, and any other index, including 1, 2 or -1, gives
                        ' TK.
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
                        ' Below the threshold the diagram 1 pictures are reused, so ComboBox2
                        ' index 1 then looks the same as index 0.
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
                    ' rb and xs default to 0 when their boxes are empty. Any threshold that gets
                    ' past the 0.3 check is at least 300, so two empty boxes always give diagram
                    ' 1, and an empty TextBox33 with TextBox32 at or above the threshold gives
                    ' diagram 2.
                    Dim rb As Double = 0
                    Dim xs As Double = 0
                    If TextBox32.Text <> "" Then
                        rb = TextBox32.Text

                    End If
                    ' In this choice TextBox33 is read only for ComboBox2 index 2. For indices 10
                    ' and 11 it matters only when TextBox27_TextChanged rebuilds stoica.
                    If TextBox33.Text <> "" Then
                        xs = TextBox33.Text

                    End If
                    ' If TextBox32 and TextBox33 are both at or above TextBox28 times 1000,
                    ' diagram 3 is shown. If both are below, diagram 1 is shown, and a split gives
                    ' diagram 2. Example with TextBox28 = 0.4, a threshold of 400: 500/500 gives
                    ' 3, 300/300 gives 1, and 500/300 gives 2.
                    If rb >= TextBox28.Text * 1000 And xs >= TextBox28.Text * 1000 Then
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


                        If rb < TextBox28.Text * 1000 And xs < TextBox28.Text * 1000 Then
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
                            ' This branch is reached when exactly one of rb and xs reaches the
                            ' threshold. It reuses the diagram 2 pictures, including the T and TK
                            ' choice, that ComboBox2 index 1 shows above its threshold.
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

                ' Index 3 shows the diagram 4 pictures and, like index 0, has no TK variant, so
                ' ComboBox11 is not read.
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
                End If

                ' For indices 4, 5, 7, 8, 9 and 13, every ComboBox10 index other than 0, including
                ' 2, shows the K diagram.
                If ComboBox2.SelectedIndex = 4 Then
                    If ComboBox10.SelectedIndex = 0 Then
                        PictureBox_5.Visible = True
                    Else
                        PictureBox_5K.Visible = True
                    End If
                End If

                If ComboBox2.SelectedIndex = 5 Then
                    If ComboBox10.SelectedIndex = 0 Then
                        PictureBox_6.Visible = True
                    Else
                        PictureBox_6K.Visible = True
                    End If
                End If

                ' Index 6 always uses the diagram 2 pictures, without the TextBox32 threshold test
                ' used for index 1.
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
                End If

                ' From index 7 on, the picture number equals the ComboBox2 index. Indices 0, 3, 4
                ' and 5 instead use the number one above the index.
                If ComboBox2.SelectedIndex = 7 Then
                    If ComboBox10.SelectedIndex = 0 Then
                        PictureBox_7.Visible = True
                    Else
                        PictureBox_7K.Visible = True
                    End If
                End If

                If ComboBox2.SelectedIndex = 8 Then
                    If ComboBox10.SelectedIndex = 0 Then
                        PictureBox_8.Visible = True
                    Else
                        PictureBox_8K.Visible = True
                    End If
                End If

                If ComboBox2.SelectedIndex = 9 Then
                    If ComboBox10.SelectedIndex = 0 Then
                        PictureBox_9.Visible = True
                    Else
                        PictureBox_9K.Visible = True
                    End If
                End If

                ' Indices 10, 11 and 12 follow the full four-variant pattern of plain, K, T and TK
                ' with no threshold test. The choice between T and TK depends only on whether
                ' ComboBox11 is at 0.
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
                End If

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
                End If

                ' A new ComboBox2 index needs a block here, a matching block in
                ' ComboBox11_SelectedIndexChanged and, for a threshold-based choice, one in
                ' TextBox27_TextChanged.
                If ComboBox2.SelectedIndex = 13 Then
                    If ComboBox10.SelectedIndex = 0 Then
                        PictureBox_13.Visible = True
                    Else
                        PictureBox_13K.Visible = True
                    End If
                End If

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' This handler mirrors ComboBox10_SelectedIndexChanged under the same guard on
    ''' ComboBox10.Enabled and MOCH. It differs only in the label it retitles and the direction of
    ''' the synchronization.
    ''' </summary>
    Private Sub ComboBox11_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox11.SelectedIndexChanged
        ' As in ComboBox10_SelectedIndexChanged, the whole body sits in a Try with an empty catch,
        ' so a conversion failure on TextBox28, TextBox32 or TextBox33 silently ends the handler.
        Try
            ' Label45 follows ComboBox11 the way Label32 follows ComboBox10. It is retitled before
            ' the guard so the caption stays correct when ComboBox10's handler moves this box with
            ' MOCH at 1.
            If ComboBox11.SelectedIndex = 0 Then
                Label45.Text = "L, м:"
            Else
                Label45.Text = "D, м:"
            End If
            ' The guard reads ComboBox10.Enabled, not ComboBox11.Enabled. With ComboBox10
            ' disabled, a change here still retitles Label45 but skips validation, synchronization
            ' and the diagram choice.
            If ComboBox10.Enabled = True And MOCH = 0 Then
                If TextBox28.Text <> "" Then
                    ' Both label colours are recomputed here even though only ComboBox11 changed,
                    ' so the exit test below reflects the current text of both boxes.
                    If TextBox28.Text < 0.3 Then
                        Label32.ForeColor = Color.DarkRed
                    Else
                        Label32.ForeColor = Color.Black
                    End If
                Else
                    Label32.ForeColor = Color.DarkRed
                End If
                If TextBox10.Text <> "" Then
                    If TextBox10.Text < 0.3 Then
                        Label45.ForeColor = Color.DarkRed
                    Else
                        Label45.ForeColor = Color.Black
                    End If
                Else
                    Label45.ForeColor = Color.DarkRed
                End If
                Try
                    ' Example: TextBox28 = 1 and TextBox10 = 1.2 turn both labels DarkRed, and the
                    ' exit below then leaves every diagram hidden.
                    If CDbl(TextBox28.Text) < CDbl(TextBox10.Text) Then
                        Label32.ForeColor = Color.DarkRed
                        Label45.ForeColor = Color.DarkRed
                    End If

                Catch ex As Exception

                End Try
                ' This list must match the one in ComboBox10_SelectedIndexChanged. A picture
                ' missing from either list could stay visible next to the newly chosen one.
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
                ' ComboBox10 takes ComboBox11's index only while ComboBox10 is at 0 or 1. While
                ' ComboBox10 is at 2, a change here only switches between the T and TK diagrams.
                If ComboBox10.SelectedIndex = 0 Or ComboBox10.SelectedIndex = 1 Then
                    MOCH = 1
                    ' Example: with ComboBox10 at 0, choosing index 2 here moves ComboBox10 to 2.
                    ' Its nested handler only retitles Label32 to the D caption. The choice below
                    ' then sees ComboBox10 at 2 and ComboBox11 at 2, so for ComboBox2 index 10 it
                    ' shows PictureBox_10TK.
                    ComboBox10.SelectedIndex = ComboBox11.SelectedIndex
                    MOCH = 0
                End If
                ' The exit test reads only the label colours set above, so any new check must
                ' paint Label32 or Label45 DarkRed if it is to block the diagram.
                If Label32.ForeColor = Color.DarkRed Or Label45.ForeColor = Color.DarkRed Then Exit Sub


                ' The ComboBox10 index read from here on may have just been copied from
                ' ComboBox11, so the chosen variant reflects both boxes.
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
                    Dim dlinaPodkosa As Double = 0
                    If TextBox32.Text <> "" Then
                        dlinaPodkosa = TextBox32.Text

                    End If
                    ' This is the same threshold rule as in ComboBox10_SelectedIndexChanged and
                    ' TextBox27_TextChanged: TextBox32 at or above TextBox28 times 1000 selects
                    ' diagram 2. A change to this rule must be made in all three handlers.
                    If dlinaPodkosa >= TextBox28.Text * 1000 Then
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
                    Dim rb As Double = 0
                    Dim xs As Double = 0
                    If TextBox32.Text <> "" Then
                        rb = TextBox32.Text

                    End If
                    If TextBox33.Text <> "" Then
                        xs = TextBox33.Text

                    End If
                    ' Example with TextBox28 = 0.3, a threshold of 300: TextBox32 = 300 and
                    ' TextBox33 = 300 show diagram 3, because both tests use >=.
                    If rb >= TextBox28.Text * 1000 And xs >= TextBox28.Text * 1000 Then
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


                        If rb < TextBox28.Text * 1000 And xs < TextBox28.Text * 1000 Then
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
                End If

                If ComboBox2.SelectedIndex = 4 Then
                    If ComboBox10.SelectedIndex = 0 Then
                        PictureBox_5.Visible = True
                    Else
                        PictureBox_5K.Visible = True
                    End If
                End If

                If ComboBox2.SelectedIndex = 5 Then
                    If ComboBox10.SelectedIndex = 0 Then
                        PictureBox_6.Visible = True
                    Else
                        PictureBox_6K.Visible = True
                    End If
                End If

                ' As in the other handler, index 6 shows the diagram 2 variants without testing
                ' TextBox32.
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
                End If

                If ComboBox2.SelectedIndex = 7 Then
                    If ComboBox10.SelectedIndex = 0 Then
                        PictureBox_7.Visible = True
                    Else
                        PictureBox_7K.Visible = True
                    End If
                End If

                If ComboBox2.SelectedIndex = 8 Then
                    If ComboBox10.SelectedIndex = 0 Then
                        PictureBox_8.Visible = True
                    Else
                        PictureBox_8K.Visible = True
                    End If
                End If

                If ComboBox2.SelectedIndex = 9 Then
                    If ComboBox10.SelectedIndex = 0 Then
                        PictureBox_9.Visible = True
                    Else
                        PictureBox_9K.Visible = True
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
                End If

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
                End If

                If ComboBox2.SelectedIndex = 13 Then
                    If ComboBox10.SelectedIndex = 0 Then
                        PictureBox_13.Visible = True
                    Else
                        PictureBox_13K.Visible = True
                    End If
                End If

            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Only digits and backspace, Chr(8), get through, so a typed count never has a sign or decimal
    ''' separator.
    ''' </summary>
    Private Sub TextBox27_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox27.KeyPress

        ' Char.IsDigit accepts any character in the Unicode decimal-digit category, which covers
        ' more than 0 to 9. The text comparisons in TextBox27_TextChanged accept only the ASCII
        ' digits listed there.
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> Chr(8) Then e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Validates the count in TextBox27 and writes it into DataGridView1 and into every record of
    ''' stoica. The body runs only while TextBox27 is enabled and MOCH is 0.
    ''' </summary>
    Private Sub TextBox27_TextChanged(sender As Object, e As EventArgs) Handles TextBox27.TextChanged
        ' This outer catch takes whatever the two inner Try blocks do not cover, which here is
        ' mainly the write to DataGridView1.
        Try
            ' An assignment to TextBox27.Text made while MOCH is 1 or while the box is disabled
            ' runs none of the steps, so Label34, the grid and stoica are left untouched.
            If TextBox27.Enabled = True And MOCH = 0 Then
                ' Zero and empty counts are red. The ComboBox2 checks below override this result,
                ' so for indices 7, 9, 12 and 13 only the listed values pass. The comparison is on
                ' text, so "02" fails where "2" passes.
                If TextBox27.Text = "0" Or TextBox27.Text = "" Then
                    Label34.ForeColor = Color.DarkRed
                Else
                    Label34.ForeColor = Color.Black
                End If
                ' Example: with ComboBox2 at 12, "1" first passes the zero check and then turns
                ' DarkRed here, while "3" passes both checks.
                If ComboBox2.SelectedIndex = 12 Or ComboBox2.SelectedIndex = 13 Then
                    If TextBox27.Text <> "2" And TextBox27.Text <> "3" Then
                        Label34.ForeColor = Color.DarkRed
                    Else
                        Label34.ForeColor = Color.Black
                    End If
                End If
                ' Example: with ComboBox2 at 7, "3" is black after the first check and DarkRed
                ' after this one. An empty box fails both checks.
                If ComboBox2.SelectedIndex = 7 Then
                    If TextBox27.Text <> "1" And TextBox27.Text <> "2" Then
                        Label34.ForeColor = Color.DarkRed
                    Else
                        Label34.ForeColor = Color.Black
                    End If
                End If
                If ComboBox2.SelectedIndex = 9 Then
                    If TextBox27.Text <> "1" And TextBox27.Text <> "3" Then
                        Label34.ForeColor = Color.DarkRed
                    Else
                        Label34.ForeColor = Color.Black
                    End If
                End If


                ' With ComboBox2 at 1 or 2, an empty or non-numeric TextBox28 makes the
                ' multiplication throw. The inner catch then skips only the diagram choice, and the
                ' grid and stoica are still updated.
                Try
                    ' Only the eleven pictures that ComboBox2 indices 1 and 2 can show are hidden,
                    ' and only for those indices. For any other index this block leaves every
                    ' picture as it was.
                    If ComboBox2.SelectedIndex = 1 Or ComboBox2.SelectedIndex = 2 Then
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
                    End If
                    If ComboBox2.SelectedIndex = 1 Then
                        Dim dlinaPodkosa As Double = 0
                        If TextBox32.Text <> "" Then
                            dlinaPodkosa = TextBox32.Text

                        End If
                        ' Unlike the combo box handlers, this choice does not check Label32 and
                        ' Label45 first, so a diagram can appear here while those labels are
                        ' DarkRed. The ElseIf chain gives the same result as the separate Ifs
                        ' elsewhere because the ComboBox10 indices are distinct.
                        If dlinaPodkosa >= TextBox28.Text * 1000 Then
                            If ComboBox10.SelectedIndex = 0 Then
                                PictureBox_2.Visible = True
                            ElseIf ComboBox10.SelectedIndex = 1 Then
                                PictureBox_2K.Visible = True
                            ElseIf ComboBox10.SelectedIndex = 2 Then
                                If ComboBox11.SelectedIndex = 0 Then
                                    PictureBox_2T.Visible = True
                                Else
                                    PictureBox_2TK.Visible = True
                                End If
                            End If

                        Else
                            If ComboBox10.SelectedIndex = 0 Then
                                PictureBox_1.Visible = True
                            ElseIf ComboBox10.SelectedIndex = 1 Then
                                PictureBox_1K.Visible = True
                            ElseIf ComboBox10.SelectedIndex = 2 Then
                                PictureBox_1T.Visible = True
                            End If
                        End If
                    End If
                    If ComboBox2.SelectedIndex = 2 Then
                        Dim rb As Double = 0
                        Dim xs As Double = 0
                        If TextBox32.Text <> "" Then
                            rb = TextBox32.Text

                        End If
                        If TextBox33.Text <> "" Then
                            xs = TextBox33.Text

                        End If
                        ' An empty or non-numeric TextBox28 throws here after the pictures have
                        ' been hidden, so none of the eleven remains visible.
                        If rb >= TextBox28.Text * 1000 And xs >= TextBox28.Text * 1000 Then
                            If ComboBox10.SelectedIndex = 0 Then
                                PictureBox_3.Visible = True
                            ElseIf ComboBox10.SelectedIndex = 1 Then
                                PictureBox_3K.Visible = True
                            ElseIf ComboBox10.SelectedIndex = 2 Then
                                If ComboBox11.SelectedIndex = 0 Then
                                    PictureBox_3T.Visible = True
                                Else
                                    PictureBox_3TK.Visible = True
                                End If
                            End If

                        ElseIf rb < TextBox28.Text * 1000 And xs < TextBox28.Text * 1000 Then
                            If ComboBox10.SelectedIndex = 0 Then
                                PictureBox_1.Visible = True
                            ElseIf ComboBox10.SelectedIndex = 1 Then
                                PictureBox_1K.Visible = True
                            ElseIf ComboBox10.SelectedIndex = 2 Then
                                PictureBox_1T.Visible = True
                            End If

                        Else
                            If ComboBox10.SelectedIndex = 0 Then
                                PictureBox_2.Visible = True
                            ElseIf ComboBox10.SelectedIndex = 1 Then
                                PictureBox_2K.Visible = True
                            ElseIf ComboBox10.SelectedIndex = 2 Then
                                If ComboBox11.SelectedIndex = 0 Then
                                    PictureBox_2T.Visible = True
                                Else
                                    PictureBox_2TK.Visible = True
                                End If
                            End If
                        End If
                    End If
                Catch ex As Exception

                End Try
                ' The grid write comes before the stoica rebuild. If DataGridView1 has no row 0,
                ' the exception goes to the outer catch and the rebuild is skipped as well.
                If ComboBox30.Text <> "" Then
                    ' Neither this write nor the stoica rebuild checks Label34, so a count marked
                    ' DarkRed is still stored. The cell in column 1 of row 0 receives the text
                    ' exactly as typed.
                    If ComboBox4.SelectedIndex = 0 Then
                        DataGridView1.Item(1, 0).Value = TextBox27.Text
                    End If

                End If

                Try
                    ' The rebuild runs only while TabControl1 has exactly one page and kk is 0;
                    ' otherwise stoica is left as it was.
                    If TabControl1.TabPages.Count = 1 And kk = 0 Then
                        ' stoica holds records joined by "^", and each record is a list of fields
                        ' joined by "*". It is cleared before the loop and rebuilt record by
                        ' record; a record with fewer than five fields is kept as it was.
                        Dim str() As String = stoica.Split("^")
                        stoica = ""
                        For ai = 0 To str.Length - 1
                            ' Split returns at least one element, so polyaStoiki(0) exists even
                            ' for an empty record, and the comparison with ComboBox30.Text cannot
                            ' go out of range.
                            Dim polyaStoiki() As String = str(ai).Split("*")
                            ' Only the record whose first field equals ComboBox30.Text is
                            ' rewritten from the text boxes. Every other record keeps fields 0, 2,
                            ' 3 and 4 but also takes TextBox27's count, and any fields past the
                            ' fifth are dropped. Example: with stoica "A*2*x*y*5^B*3*p*q*7",
                            ' ComboBox30 "A" and TextBox27 "4", the result is "A*4*" plus the
                            ' TextBox30, TextBox31 and TextBox32 texts, then "^B*4*p*q*7".
                            If ComboBox30.Text = polyaStoiki(0) Then
                                ' zz is built from the text boxes and ComboBox30 alone. Every old
                                ' field of the matching record after the first is replaced, and
                                ' any sixth or later field is dropped.
                                Dim zz As String = ""
                                If ComboBox2.SelectedIndex = 2 Or ComboBox2.SelectedIndex = 10 Or ComboBox2.SelectedIndex = 11 Then
                                    ' For ComboBox2 indices 2, 10 and 11 the fifth field holds
                                    ' both values, as in "400/250", when TextBox32 and TextBox33
                                    ' differ. When they are equal it holds one value, as in "400".
                                    If TextBox32.Text = TextBox33.Text Then
                                        zz = ComboBox30.Text & "*" & TextBox27.Text & "*" & TextBox30.Text & "*" & TextBox31.Text & "*" & TextBox32.Text
                                    Else
                                        zz = ComboBox30.Text & "*" & TextBox27.Text & "*" & TextBox30.Text & "*" & TextBox31.Text & "*" & TextBox32.Text & "/" & TextBox33.Text

                                    End If
                                Else
                                    ' For ComboBox2 indices other than 2, 10 and 11, only
                                    ' TextBox32 is stored and TextBox33 is ignored.
                                    zz = ComboBox30.Text & "*" & TextBox27.Text & "*" & TextBox30.Text & "*" & TextBox31.Text & "*" & TextBox32.Text
                                End If
                                ' The "^" separator goes only between records, so the last record
                                ' gets none and the string keeps the shape Split expects on the
                                ' next pass.
                                If ai = str.Length - 1 Then
                                    stoica = stoica & zz
                                Else

                                    stoica = stoica & zz + "^"
                                End If
                            ElseIf polyaStoiki.Length < 5 Then
                                ' The If operator adds "^" after every record except the last, the
                                ' same rule that the other branches follow with separate If
                                ' blocks.
                                stoica = stoica & str(ai) & If(ai = str.Length - 1, "", "^")
                            Else
                                If ai = str.Length - 1 Then
                                    ' Fields 2 to 4 exist here because the branch above has
                                    ' already taken every record with fewer than five fields.
                                    stoica = stoica & polyaStoiki(0) & "*" & TextBox27.Text & "*" & polyaStoiki(2) & "*" & polyaStoiki(3) & "*" & polyaStoiki(4)
                                Else

                                    stoica = stoica & polyaStoiki(0) & "*" & TextBox27.Text & "*" & polyaStoiki(2) & "*" & polyaStoiki(3) & "*" & polyaStoiki(4) & "^"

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

    ''' <summary>
    ''' Digits, comma, period and backspace get through. The text is converted later with the
    ''' current culture, which decides which separator reads as a decimal point.
    ''' </summary>
    Private Sub TextBox28_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox28.KeyPress

        ' Backspace passes the inner test so the box can still be edited. Every other key that is
        ' not a digit, comma or period is discarded by setting Handled to True.
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> Chr(8) Then e.Handled = True
        End If

    End Sub


End Class
