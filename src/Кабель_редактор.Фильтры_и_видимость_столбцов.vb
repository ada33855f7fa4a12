' Drives the filter controls and the column visibility of DataGridView1. Every change to
' ComboBox1, ComboBox2, ComboBox4, the two range text boxes or CheckBox2 to CheckBox5 calls
' FILTRLIN again, while ComboBox3 only shows, hides and relabels the GroupBox2 range inputs. Three
' toolbar buttons each hide or show a fixed group of grid columns and keep their on/off state in
' their own BackColor, whose palette depends on Первоначальная.STILLEPRPO being 0 or 1;
' ToolStripButton6 shows every group again. The ToolStripSplitButton1 drop-down mirrors single
' columns as checked menu items, and after an item click it recolours a group button only when its
' whole group agrees.
Imports System.Data.SqlServerCe
Imports System.Data.OleDb

Partial Public Class Кабель_редактор
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Picks the range mode from ComboBox3.SelectedIndex: 0 hides GroupBox2, and 1 and 2 show it
    ''' with captions for a range of points or a range of couplings. Any other index, including -1
    ''' when nothing is selected, changes nothing. Each handled branch clears TextBox1 and TextBox2,
    ''' so bounds typed for one kind of range never carry over to the other.
    ''' </summary>
    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3.SelectedIndexChanged
        Try

            ' Clearing a box that is not already empty raises its TextChanged handler below, which
            ' calls FILTRLIN. Switching modes can therefore run FILTRLIN up to twice, once per
            ' box, even though this handler never calls it directly.
            If ComboBox3.SelectedIndex = 0 Then
                GroupBox2.Visible = False
                TextBox1.Text = ""
                TextBox2.Text = ""
            End If
            ' The group is made visible and relabelled before the boxes are cleared, so it already
            ' shows the new captions when the clears trigger FILTRLIN.
            If ComboBox3.SelectedIndex = 1 Then
                GroupBox2.Visible = True
                Label15.Text = "От точки №:"
                Label6.Text = "До точки №:"
                TextBox1.Text = ""
                TextBox2.Text = ""
            End If
            ' Index 2 uses the same two text boxes as index 1. Only the captions differ, and the
            ' boxes themselves carry nothing that marks which kind of number they hold.
            If ComboBox3.SelectedIndex = 2 Then
                GroupBox2.Visible = True
                Label15.Text = "От муфты №:"
                Label6.Text = "До муфты №:"
                TextBox1.Text = ""
                TextBox2.Text = ""
            End If


        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' ComboBox1, ComboBox2, ComboBox4, both range boxes and CheckBox2 to CheckBox5 all react the
    ''' same way: they call FILTRLIN with no arguments. Any error from it is caught here, and the
    ''' handler returns without reporting it.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged

        Try
            FILTRLIN()


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' SelectedIndexChanged is also raised when the selection is set in code, so a programmatic
    ''' change to ComboBox2 runs FILTRLIN as well.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged

        Try
            FILTRLIN()


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' TextChanged fires for every edit. Typing a bound such as 125 therefore runs FILTRLIN three
    ''' times, with the text 1, then 12, then 125. It also fires when ComboBox3 clears the box.
    ''' </summary>
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged

        Try
            FILTRLIN()


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same as TextBox1, for the second bound. Clearing both boxes in ComboBox3 fires this handler
    ''' after TextBox1's.
    ''' </summary>
    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged

        Try
            FILTRLIN()


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' CheckedChanged fires both when the box is checked and when it is unchecked. No value is
    ''' passed to FILTRLIN, so the handler reacts the same way in both directions.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged

        Try
            FILTRLIN()


        Catch ex As Exception

        End Try
    End Sub

    Private Sub CheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3.CheckedChanged

        Try
            FILTRLIN()


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same reaction as CheckBox2 and CheckBox3: any change of checked state runs FILTRLIN.
    ''' </summary>
    Private Sub CheckBox4_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox4.CheckedChanged

        Try
            FILTRLIN()


        Catch ex As Exception

        End Try
    End Sub

    Private Sub CheckBox5_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox5.CheckedChanged

        Try
            FILTRLIN()


        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' ComboBox4 has no handling of its own. Any selection change just runs FILTRLIN, the same as
    ''' ComboBox1 and ComboBox2.
    ''' </summary>
    Private Sub ComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4.SelectedIndexChanged
        Try
            FILTRLIN()


        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Resets the three group buttons to the "shown" colour of the current palette and makes
    ''' columns 2 to 16 and 19 visible. Columns 0, 1, 17 and 18 are not touched. The colour reset
    ''' matters because buttons 3 to 5 decide between hiding and showing from their colour alone, so
    ''' after this the next click on any of them hides its group. If STILLEPRPO is neither 0 nor 1,
    ''' the colours stay as they were, but the columns are still shown.
    ''' </summary>
    Private Sub ToolStripButton6_Click(sender As Object, e As EventArgs) Handles ToolStripButton6.Click

        Try

            If Первоначальная.STILLEPRPO = 0 Then
                ToolStripButton3.BackColor = Color.FromArgb(192, 255, 192)
                ToolStripButton4.BackColor = Color.FromArgb(192, 255, 192)
                ToolStripButton5.BackColor = Color.FromArgb(192, 255, 192)
            End If
            If Первоначальная.STILLEPRPO = 1 Then
                ToolStripButton3.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton4.BackColor = Color.FromArgb(224, 224, 224)
                ToolStripButton5.BackColor = Color.FromArgb(224, 224, 224)
            End If
            ' This list covers all three toolbar groups (4 and 5, 7 to 13, 16 and 19) plus columns
            ' 2, 3, 6, 14 and 15, which none of the toolbar buttons hide.
            DataGridView1.Columns(2).Visible = True
            DataGridView1.Columns(3).Visible = True
            DataGridView1.Columns(4).Visible = True
            DataGridView1.Columns(5).Visible = True
            DataGridView1.Columns(6).Visible = True
            DataGridView1.Columns(7).Visible = True
            DataGridView1.Columns(8).Visible = True
            DataGridView1.Columns(9).Visible = True
            DataGridView1.Columns(10).Visible = True
            DataGridView1.Columns(11).Visible = True
            DataGridView1.Columns(12).Visible = True
            DataGridView1.Columns(13).Visible = True
            DataGridView1.Columns(14).Visible = True
            DataGridView1.Columns(15).Visible = True
            DataGridView1.Columns(16).Visible = True

            DataGridView1.Columns(19).Visible = True


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Hides or shows columns 4 and 5 together, using the button's own BackColor as its state. In
    ''' mode 0, light green means shown: a click turns it pink and hides both columns, and any other
    ''' colour takes the Else branch, which restores green and shows them. A Color built by FromArgb
    ''' compares equal only to another unnamed Color with the same ARGB, not to a named colour of
    ''' the same shade, so this test relies on the colour having been set with FromArgb.
    ''' </summary>
    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click


        Try
            If Первоначальная.STILLEPRPO = 0 Then
                ' Example in mode 0 with both columns showing: the colour is (192,255,192), so
                ' this branch sets (255,192,192) and hides columns 4 and 5. The next click finds
                ' pink, takes the Else branch and shows them again.
                If ToolStripButton3.BackColor = Color.FromArgb(192, 255, 192) Then
                    ToolStripButton3.BackColor = Color.FromArgb(255, 192, 192)
                    DataGridView1.Columns(4).Visible = False
                    DataGridView1.Columns(5).Visible = False
                Else
                    ToolStripButton3.BackColor = Color.FromArgb(192, 255, 192)
                    DataGridView1.Columns(4).Visible = True
                    DataGridView1.Columns(5).Visible = True
                End If
            End If
            ' Mode 1 uses a grey palette: (224,224,224) means shown and the named Color.Gray means
            ' hidden. The two mode tests are independent, so if STILLEPRPO has any other value, a
            ' click does nothing.
            If Первоначальная.STILLEPRPO = 1 Then
                If ToolStripButton3.BackColor = Color.FromArgb(224, 224, 224) Then
                    ToolStripButton3.BackColor = Color.Gray
                    DataGridView1.Columns(4).Visible = False
                    DataGridView1.Columns(5).Visible = False
                Else
                    ToolStripButton3.BackColor = Color.FromArgb(224, 224, 224)
                    DataGridView1.Columns(4).Visible = True
                    DataGridView1.Columns(5).Visible = True
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Same colour-state scheme as ToolStripButton3, for columns 7 to 13 as one group. If some of
    ''' those columns were hidden one at a time from the drop-down, the button keeps its shown
    ''' colour, because menu items recolour it only when all seven agree. In that case a click hides
    ''' all seven, and a second click shows all seven.
    ''' </summary>
    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click

        Try
            If Первоначальная.STILLEPRPO = 0 Then
                If ToolStripButton4.BackColor = Color.FromArgb(192, 255, 192) Then
                    ToolStripButton4.BackColor = Color.FromArgb(255, 192, 192)
                    DataGridView1.Columns(7).Visible = False
                    DataGridView1.Columns(8).Visible = False
                    DataGridView1.Columns(9).Visible = False
                    DataGridView1.Columns(10).Visible = False

                    DataGridView1.Columns(11).Visible = False
                    DataGridView1.Columns(12).Visible = False
                    DataGridView1.Columns(13).Visible = False

                Else
                    ToolStripButton4.BackColor = Color.FromArgb(192, 255, 192)

                    DataGridView1.Columns(7).Visible = True
                    DataGridView1.Columns(8).Visible = True
                    DataGridView1.Columns(9).Visible = True
                    DataGridView1.Columns(10).Visible = True
                    DataGridView1.Columns(11).Visible = True
                    DataGridView1.Columns(12).Visible = True
                    DataGridView1.Columns(13).Visible = True
                End If
            End If
            If Первоначальная.STILLEPRPO = 1 Then
                If ToolStripButton4.BackColor = Color.FromArgb(224, 224, 224) Then
                    ToolStripButton4.BackColor = Color.Gray
                    DataGridView1.Columns(7).Visible = False
                    DataGridView1.Columns(8).Visible = False
                    DataGridView1.Columns(9).Visible = False
                    DataGridView1.Columns(10).Visible = False

                    DataGridView1.Columns(11).Visible = False
                    DataGridView1.Columns(12).Visible = False
                    DataGridView1.Columns(13).Visible = False

                Else
                    ToolStripButton4.BackColor = Color.FromArgb(224, 224, 224)

                    DataGridView1.Columns(7).Visible = True
                    DataGridView1.Columns(8).Visible = True
                    DataGridView1.Columns(9).Visible = True
                    DataGridView1.Columns(10).Visible = True
                    DataGridView1.Columns(11).Visible = True
                    DataGridView1.Columns(12).Visible = True
                    DataGridView1.Columns(13).Visible = True
                End If
            End If


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same scheme for columns 16 and 19. Column 19 has no check item in the drop-down, so in this
    ''' file only this button and ToolStripButton6 change its visibility.
    ''' </summary>
    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs) Handles ToolStripButton5.Click


        Try
            If Первоначальная.STILLEPRPO = 0 Then
                If ToolStripButton5.BackColor = Color.FromArgb(192, 255, 192) Then
                    ToolStripButton5.BackColor = Color.FromArgb(255, 192, 192)
                    DataGridView1.Columns(16).Visible = False

                    DataGridView1.Columns(19).Visible = False

                Else
                    ToolStripButton5.BackColor = Color.FromArgb(192, 255, 192)
                    DataGridView1.Columns(16).Visible = True

                    DataGridView1.Columns(19).Visible = True

                End If
            End If
            ' Grey-palette branch: Gray hides columns 16 and 19, and any other colour shows them
            ' and restores (224,224,224).
            If Первоначальная.STILLEPRPO = 1 Then
                If ToolStripButton5.BackColor = Color.FromArgb(224, 224, 224) Then
                    ToolStripButton5.BackColor = Color.Gray
                    DataGridView1.Columns(16).Visible = False

                    DataGridView1.Columns(19).Visible = False

                Else
                    ToolStripButton5.BackColor = Color.FromArgb(224, 224, 224)
                    DataGridView1.Columns(16).Visible = True

                    DataGridView1.Columns(19).Visible = True

                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Clicking the main part of the split button opens the same drop-down as its arrow, so both
    ''' routes go through DropDownOpened below.
    ''' </summary>
    Private Sub ToolStripSplitButton1_ButtonClick(sender As Object, e As EventArgs) Handles ToolStripSplitButton1.ButtonClick

        Try
            ToolStripSplitButton1.ShowDropDown()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Copies column visibility into the check marks. Items 18 to 32 match columns 2 to 16, so the
    ''' column index is the item number minus 16; for example, item 25 matches column 9. This runs
    ''' each time the drop-down opens, including the reopen done by the click handlers, so the marks
    ''' pick up changes that toolbar buttons made while the menu was closed.
    ''' </summary>
    Private Sub ToolStripSplitButton1_DropDownOpened(sender As Object, e As EventArgs) Handles ToolStripSplitButton1.DropDownOpened

        Try

            ' Columns 0, 1 and 17 to 19 have no item here. The marks cover only the fifteen
            ' columns 2 to 16.
            If DataGridView1.Columns(2).Visible = True Then
                ToolStripMenuItem18.Checked = True
            Else
                ToolStripMenuItem18.Checked = False
            End If

            If DataGridView1.Columns(3).Visible = True Then
                ToolStripMenuItem19.Checked = True
            Else
                ToolStripMenuItem19.Checked = False
            End If

            If DataGridView1.Columns(4).Visible = True Then
                ToolStripMenuItem20.Checked = True
            Else
                ToolStripMenuItem20.Checked = False
            End If

            If DataGridView1.Columns(5).Visible = True Then
                ToolStripMenuItem21.Checked = True
            Else
                ToolStripMenuItem21.Checked = False
            End If

            If DataGridView1.Columns(6).Visible = True Then
                ToolStripMenuItem22.Checked = True
            Else
                ToolStripMenuItem22.Checked = False
            End If

            If DataGridView1.Columns(7).Visible = True Then
                ToolStripMenuItem23.Checked = True
            Else
                ToolStripMenuItem23.Checked = False
            End If

            If DataGridView1.Columns(8).Visible = True Then
                ToolStripMenuItem24.Checked = True
            Else
                ToolStripMenuItem24.Checked = False
            End If

            If DataGridView1.Columns(9).Visible = True Then
                ToolStripMenuItem25.Checked = True
            Else
                ToolStripMenuItem25.Checked = False
            End If

            If DataGridView1.Columns(10).Visible = True Then
                ToolStripMenuItem26.Checked = True
            Else
                ToolStripMenuItem26.Checked = False
            End If

            If DataGridView1.Columns(11).Visible = True Then
                ToolStripMenuItem27.Checked = True
            Else
                ToolStripMenuItem27.Checked = False
            End If
            If DataGridView1.Columns(12).Visible = True Then
                ToolStripMenuItem28.Checked = True
            Else
                ToolStripMenuItem28.Checked = False
            End If
            If DataGridView1.Columns(13).Visible = True Then
                ToolStripMenuItem29.Checked = True
            Else
                ToolStripMenuItem29.Checked = False
            End If
            If DataGridView1.Columns(14).Visible = True Then
                ToolStripMenuItem30.Checked = True
            Else
                ToolStripMenuItem30.Checked = False
            End If
            If DataGridView1.Columns(15).Visible = True Then
                ToolStripMenuItem31.Checked = True
            Else
                ToolStripMenuItem31.Checked = False
            End If
            If DataGridView1.Columns(16).Visible = True Then
                ToolStripMenuItem32.Checked = True
            Else
                ToolStripMenuItem32.Checked = False
            End If


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Copies the item's Checked value, as it stands when Click is raised, onto column 2. Whether
    ''' Checked has already flipped by then depends on the item's CheckOnClick setting. The menu
    ''' closes on an item click, so ShowDropDown reopens it so that several columns can be switched
    ''' in a row, and the reopen runs DropDownOpened, which re-syncs every mark from the grid.
    ''' </summary>
    Private Sub ToolStripMenuItem18_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem18.Click

        Try
            If ToolStripMenuItem18.Checked = True Then

                DataGridView1.Columns(2).Visible = True
            Else
                DataGridView1.Columns(2).Visible = False
            End If

            ToolStripSplitButton1.ShowDropDown()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Column 3 belongs to no toolbar group, so no button colour needs to change.
    ''' </summary>
    Private Sub ToolStripMenuItem19_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem19.Click

        Try
            If ToolStripMenuItem19.Checked = True Then

                DataGridView1.Columns(3).Visible = True
            Else
                DataGridView1.Columns(3).Visible = False
            End If

            ToolStripSplitButton1.ShowDropDown()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Column 4 is in ToolStripButton3's group together with column 5. After the change, the button
    ''' gets the hidden colour only if both columns are hidden, and the shown colour only if both
    ''' are visible. A mixed state leaves the colour as it was. Example in mode 0 with both columns
    ''' visible and the button green: unchecking this item hides column 4, neither test passes, and
    ''' the button stays green, so its next click hides both columns.
    ''' </summary>
    Private Sub ToolStripMenuItem20_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem20.Click

        Try
            If ToolStripMenuItem20.Checked = True Then

                DataGridView1.Columns(4).Visible = True

            Else
                DataGridView1.Columns(4).Visible = False
            End If

            ' This inner Try means a failure while recolouring skips only the recolour. The
            ' drop-down is still reopened below.
            Try
                If DataGridView1.Columns(4).Visible = False And DataGridView1.Columns(5).Visible = False Then
                    If Первоначальная.STILLEPRPO = 0 Then
                        ToolStripButton3.BackColor = Color.FromArgb(255, 192, 192)
                    End If
                    If Первоначальная.STILLEPRPO = 1 Then
                        ToolStripButton3.BackColor = Color.Gray
                    End If
                End If
                If DataGridView1.Columns(4).Visible = True And DataGridView1.Columns(5).Visible = True Then
                    If Первоначальная.STILLEPRPO = 0 Then
                        ToolStripButton3.BackColor = Color.FromArgb(192, 255, 192)
                    End If
                    If Первоначальная.STILLEPRPO = 1 Then
                        ToolStripButton3.BackColor = Color.FromArgb(224, 224, 224)
                    End If
                End If
            Catch ex As Exception

            End Try

            ToolStripSplitButton1.ShowDropDown()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Column 5 is the other half of ToolStripButton3's group. The recolour uses the same
    ''' both-agree rule as item 20, so the button's colour changes only when columns 4 and 5 match.
    ''' </summary>
    Private Sub ToolStripMenuItem21_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem21.Click

        Try
            If ToolStripMenuItem21.Checked = True Then

                DataGridView1.Columns(5).Visible = True

            Else
                DataGridView1.Columns(5).Visible = False
            End If
            Try
                If DataGridView1.Columns(4).Visible = False And DataGridView1.Columns(5).Visible = False Then
                    If Первоначальная.STILLEPRPO = 0 Then
                        ToolStripButton3.BackColor = Color.FromArgb(255, 192, 192)
                    End If
                    If Первоначальная.STILLEPRPO = 1 Then
                        ToolStripButton3.BackColor = Color.Gray
                    End If
                End If
                If DataGridView1.Columns(4).Visible = True And DataGridView1.Columns(5).Visible = True Then
                    If Первоначальная.STILLEPRPO = 0 Then
                        ToolStripButton3.BackColor = Color.FromArgb(192, 255, 192)
                    End If
                    If Первоначальная.STILLEPRPO = 1 Then
                        ToolStripButton3.BackColor = Color.FromArgb(224, 224, 224)
                    End If
                End If
            Catch ex As Exception

            End Try

            ToolStripSplitButton1.ShowDropDown()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Column 6 is outside every toolbar group, so only its own visibility changes before the menu
    ''' is reopened.
    ''' </summary>
    Private Sub ToolStripMenuItem22_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem22.Click

        Try
            If ToolStripMenuItem22.Checked = True Then

                DataGridView1.Columns(6).Visible = True

            Else
                DataGridView1.Columns(6).Visible = False
            End If
            ToolStripSplitButton1.ShowDropDown()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Column 7 is in ToolStripButton4's seven-column group, 7 to 13. The button is recoloured only
    ''' when all seven columns agree. Example in mode 1 with columns 8 to 13 already hidden:
    ''' unchecking this item hides column 7, the first test passes, and the button turns Gray, so
    ''' its next click shows all seven.
    ''' </summary>
    Private Sub ToolStripMenuItem23_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem23.Click

        Try
            If ToolStripMenuItem23.Checked = True Then

                DataGridView1.Columns(7).Visible = True

            Else
                DataGridView1.Columns(7).Visible = False
            End If
            Try
                ' Both tests read the current Visible flag of all seven columns, not the item's
                ' Checked value. Changes made by the toolbar buttons or other items therefore
                ' count too.
                If DataGridView1.Columns(7).Visible = False And DataGridView1.Columns(8).Visible = False And DataGridView1.Columns(9).Visible = False And DataGridView1.Columns(10).Visible = False And DataGridView1.Columns(11).Visible = False And DataGridView1.Columns(12).Visible = False And DataGridView1.Columns(13).Visible = False Then
                    If Первоначальная.STILLEPRPO = 0 Then
                        ToolStripButton4.BackColor = Color.FromArgb(255, 192, 192)
                    End If
                    If Первоначальная.STILLEPRPO = 1 Then
                        ToolStripButton4.BackColor = Color.Gray
                    End If
                End If
                If DataGridView1.Columns(7).Visible = True And DataGridView1.Columns(8).Visible = True And DataGridView1.Columns(9).Visible = True And DataGridView1.Columns(10).Visible = True And DataGridView1.Columns(11).Visible = True And DataGridView1.Columns(12).Visible = True And DataGridView1.Columns(13).Visible = True Then
                    If Первоначальная.STILLEPRPO = 0 Then
                        ToolStripButton4.BackColor = Color.FromArgb(192, 255, 192)
                    End If
                    If Первоначальная.STILLEPRPO = 1 Then
                        ToolStripButton4.BackColor = Color.FromArgb(224, 224, 224)
                    End If
                End If
            Catch ex As Exception

            End Try

            ToolStripSplitButton1.ShowDropDown()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Item 24 drives column 8 and then re-applies the seven-column rule used by item 23 to
    ''' ToolStripButton4's colour.
    ''' </summary>
    Private Sub ToolStripMenuItem24_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem24.Click

        Try
            If ToolStripMenuItem24.Checked = True Then

                DataGridView1.Columns(8).Visible = True


            Else
                DataGridView1.Columns(8).Visible = False
            End If
            Try
                If DataGridView1.Columns(7).Visible = False And DataGridView1.Columns(8).Visible = False And DataGridView1.Columns(9).Visible = False And DataGridView1.Columns(10).Visible = False And DataGridView1.Columns(11).Visible = False And DataGridView1.Columns(12).Visible = False And DataGridView1.Columns(13).Visible = False Then
                    If Первоначальная.STILLEPRPO = 0 Then
                        ToolStripButton4.BackColor = Color.FromArgb(255, 192, 192)
                    End If
                    If Первоначальная.STILLEPRPO = 1 Then
                        ToolStripButton4.BackColor = Color.Gray
                    End If
                End If
                If DataGridView1.Columns(7).Visible = True And DataGridView1.Columns(8).Visible = True And DataGridView1.Columns(9).Visible = True And DataGridView1.Columns(10).Visible = True And DataGridView1.Columns(11).Visible = True And DataGridView1.Columns(12).Visible = True And DataGridView1.Columns(13).Visible = True Then
                    If Первоначальная.STILLEPRPO = 0 Then
                        ToolStripButton4.BackColor = Color.FromArgb(192, 255, 192)
                    End If
                    If Первоначальная.STILLEPRPO = 1 Then
                        ToolStripButton4.BackColor = Color.FromArgb(224, 224, 224)
                    End If
                End If
            Catch ex As Exception

            End Try

            ToolStripSplitButton1.ShowDropDown()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Item 25 drives column 9. Partly hiding the group leaves ToolStripButton4's colour unchanged
    ''' until every column from 7 to 13 matches.
    ''' </summary>
    Private Sub ToolStripMenuItem25_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem25.Click

        Try
            If ToolStripMenuItem25.Checked = True Then

                DataGridView1.Columns(9).Visible = True


            Else
                DataGridView1.Columns(9).Visible = False
            End If
            Try
                If DataGridView1.Columns(7).Visible = False And DataGridView1.Columns(8).Visible = False And DataGridView1.Columns(9).Visible = False And DataGridView1.Columns(10).Visible = False And DataGridView1.Columns(11).Visible = False And DataGridView1.Columns(12).Visible = False And DataGridView1.Columns(13).Visible = False Then
                    If Первоначальная.STILLEPRPO = 0 Then
                        ToolStripButton4.BackColor = Color.FromArgb(255, 192, 192)
                    End If
                    If Первоначальная.STILLEPRPO = 1 Then
                        ToolStripButton4.BackColor = Color.Gray
                    End If
                End If
                If DataGridView1.Columns(7).Visible = True And DataGridView1.Columns(8).Visible = True And DataGridView1.Columns(9).Visible = True And DataGridView1.Columns(10).Visible = True And DataGridView1.Columns(11).Visible = True And DataGridView1.Columns(12).Visible = True And DataGridView1.Columns(13).Visible = True Then
                    If Первоначальная.STILLEPRPO = 0 Then
                        ToolStripButton4.BackColor = Color.FromArgb(192, 255, 192)
                    End If
                    If Первоначальная.STILLEPRPO = 1 Then
                        ToolStripButton4.BackColor = Color.FromArgb(224, 224, 224)
                    End If
                End If
            Catch ex As Exception

            End Try

            ToolStripSplitButton1.ShowDropDown()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Item 26 drives column 10 with the same all-or-none recolour of ToolStripButton4 in either
    ''' palette.
    ''' </summary>
    Private Sub ToolStripMenuItem26_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem26.Click

        Try
            If ToolStripMenuItem26.Checked = True Then

                DataGridView1.Columns(10).Visible = True


            Else
                DataGridView1.Columns(10).Visible = False
            End If
            Try
                If DataGridView1.Columns(7).Visible = False And DataGridView1.Columns(8).Visible = False And DataGridView1.Columns(9).Visible = False And DataGridView1.Columns(10).Visible = False And DataGridView1.Columns(11).Visible = False And DataGridView1.Columns(12).Visible = False And DataGridView1.Columns(13).Visible = False Then
                    If Первоначальная.STILLEPRPO = 0 Then
                        ToolStripButton4.BackColor = Color.FromArgb(255, 192, 192)
                    End If
                    If Первоначальная.STILLEPRPO = 1 Then
                        ToolStripButton4.BackColor = Color.Gray
                    End If
                End If
                If DataGridView1.Columns(7).Visible = True And DataGridView1.Columns(8).Visible = True And DataGridView1.Columns(9).Visible = True And DataGridView1.Columns(10).Visible = True And DataGridView1.Columns(11).Visible = True And DataGridView1.Columns(12).Visible = True And DataGridView1.Columns(13).Visible = True Then
                    If Первоначальная.STILLEPRPO = 0 Then
                        ToolStripButton4.BackColor = Color.FromArgb(192, 255, 192)
                    End If
                    If Первоначальная.STILLEPRPO = 1 Then
                        ToolStripButton4.BackColor = Color.FromArgb(224, 224, 224)
                    End If
                End If
            Catch ex As Exception

            End Try

            ToolStripSplitButton1.ShowDropDown()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Item 27 drives column 11. As in items 23 to 26, the drop-down is reopened afterwards, so its
    ''' check marks are rebuilt from the grid's current visibility.
    ''' </summary>
    Private Sub ToolStripMenuItem27_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem27.Click

        Try
            If ToolStripMenuItem27.Checked = True Then

                DataGridView1.Columns(11).Visible = True


            Else
                DataGridView1.Columns(11).Visible = False
            End If
            Try
                If DataGridView1.Columns(7).Visible = False And DataGridView1.Columns(8).Visible = False And DataGridView1.Columns(9).Visible = False And DataGridView1.Columns(10).Visible = False And DataGridView1.Columns(11).Visible = False And DataGridView1.Columns(12).Visible = False And DataGridView1.Columns(13).Visible = False Then
                    If Первоначальная.STILLEPRPO = 0 Then
                        ToolStripButton4.BackColor = Color.FromArgb(255, 192, 192)
                    End If
                    If Первоначальная.STILLEPRPO = 1 Then
                        ToolStripButton4.BackColor = Color.Gray
                    End If
                End If
                If DataGridView1.Columns(7).Visible = True And DataGridView1.Columns(8).Visible = True And DataGridView1.Columns(9).Visible = True And DataGridView1.Columns(10).Visible = True And DataGridView1.Columns(11).Visible = True And DataGridView1.Columns(12).Visible = True And DataGridView1.Columns(13).Visible = True Then
                    If Первоначальная.STILLEPRPO = 0 Then
                        ToolStripButton4.BackColor = Color.FromArgb(192, 255, 192)
                    End If
                    If Первоначальная.STILLEPRPO = 1 Then
                        ToolStripButton4.BackColor = Color.FromArgb(224, 224, 224)
                    End If
                End If
            Catch ex As Exception

            End Try

            ToolStripSplitButton1.ShowDropDown()

        Catch ex As Exception

        End Try
    End Sub

End Class
