' Recalculates two derived counts when the route length or difficulty changes, and resets the
' form's result grids, captions and module-level selection state whenever route inputs change.
' TextBox101 is read as a length, divided by 1000 and rounded, then scaled by factors chosen from
' the ComboBox103 difficulty into TextBox104 and TextBox105. The length, difficulty and TextBox106
' handlers all blank PRAZDELV and PRAZDELVgot, set PSORTV2 to "0", and empty and hide
' DataGridView5, DataGridView500 and DataGridView330. Changing tabs in TabControl1 shows or hides
' a fixed set of toolbar items for each tab.
Partial Public Class Form200
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Uses the same calculation and reset as TextBox101_TextChanged, so choosing a difficulty and
    ''' editing the length give identical results.
    ''' </summary>
    Private Sub ComboBox103_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox103.SelectedIndexChanged
        Try

            ' Only these three exact texts are handled; any other text leaves TextBox104 and
            ' TextBox105 unchanged.
            If ComboBox103.Text = "Простая" Then


                ' The text is converted implicitly, so an empty or non-numeric length throws and
                ' the exception is swallowed, keeping the old values. Math.Round rounds halves to
                ' even: 2600 gives 2.6 and then 3, so "Простая" yields 6 and 3 and "Сложная"
                ' yields 15 and 6, while 2500 gives 2.5 and then 2.
                TextBox104.Text = 2 * Math.Round(TextBox101.Text / 1000)
                TextBox105.Text = Math.Round(TextBox101.Text / 1000)

            End If
            If ComboBox103.Text = "Средняя" Then


                TextBox104.Text = 3 * Math.Round(TextBox101.Text / 1000)
                TextBox105.Text = Math.Round(TextBox101.Text / 1000)

            End If
            If ComboBox103.Text = "Сложная" Then


                TextBox104.Text = 5 * Math.Round(TextBox101.Text / 1000)
                TextBox105.Text = 2 * Math.Round(TextBox101.Text / 1000)

            End If

        Catch ex As Exception

        End Try

        ' Runs in its own Try, so the reset happens even when the calculation above failed.
        Try

            DataGridView4.Rows.Clear()
            DataGridView60.Rows.Clear()
            DataGridView40.Rows.Clear()
            DataGridView400.Rows.Clear()
            TextBox22.Text = "Спецификация"
            TextBox220.Text = "Дополнительное оборудование"
            TextBox7.Text = "Ведомость объёмов работ"
            ToolStripLabel3.Text = ""
            ToolStripComboBox2.Text = Nothing
            DataGridView2.CurrentCell = Nothing
            DataGridView2.ClearSelection()
            Try
                ' The inner Try keeps a failure here separate from the grid clearing above, which
                ' has already happened by then.
                PRAZDELV = "" : PRAZDELVgot = "" : PSORTV2 = "0"
                ' A grid is hidden only if it had rows; an already empty grid keeps its current
                ' visibility.
                If DataGridView5.RowCount <> 0 Then
                    DataGridView5.Rows.Clear()
                    DataGridView5.Visible = False

                End If
                If DataGridView500.RowCount <> 0 Then
                    DataGridView500.Rows.Clear()
                    DataGridView500.Visible = False

                End If
                If DataGridView330.RowCount <> 0 Then
                    DataGridView330.Rows.Clear()
                    DataGridView330.Visible = False

                End If
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs on every keystroke, so partial input such as "" or "-" makes the conversion fail
    ''' silently until a number is complete.
    ''' </summary>
    Private Sub TextBox101_TextChanged(sender As Object, e As EventArgs) Handles TextBox101.TextChanged
        Try

            If ComboBox103.Text = "Простая" Then


                TextBox104.Text = 2 * Math.Round(TextBox101.Text / 1000)
                TextBox105.Text = Math.Round(TextBox101.Text / 1000)

            End If
            If ComboBox103.Text = "Средняя" Then


                TextBox104.Text = 3 * Math.Round(TextBox101.Text / 1000)
                TextBox105.Text = Math.Round(TextBox101.Text / 1000)

            End If
            If ComboBox103.Text = "Сложная" Then

                TextBox104.Text = 5 * Math.Round(TextBox101.Text / 1000)
                TextBox105.Text = 2 * Math.Round(TextBox101.Text / 1000)

            End If

        Catch ex As Exception

        End Try

        ' The same reset as in the combo handler; every length edit discards the grid contents and
        ' restores the default captions.
        Try

            DataGridView4.Rows.Clear()
            DataGridView60.Rows.Clear()
            DataGridView40.Rows.Clear()
            DataGridView400.Rows.Clear()
            TextBox22.Text = "Спецификация"
            TextBox220.Text = "Дополнительное оборудование"
            TextBox7.Text = "Ведомость объёмов работ"
            ToolStripLabel3.Text = ""
            ToolStripComboBox2.Text = Nothing
            DataGridView2.CurrentCell = Nothing
            DataGridView2.ClearSelection()

            Try
                PRAZDELV = "" : PRAZDELVgot = "" : PSORTV2 = "0"
                If DataGridView5.RowCount <> 0 Then
                    DataGridView5.Rows.Clear()
                    DataGridView5.Visible = False

                End If
                If DataGridView500.RowCount <> 0 Then
                    DataGridView500.Rows.Clear()
                    DataGridView500.Visible = False

                End If
                If DataGridView330.RowCount <> 0 Then
                    DataGridView330.Rows.Clear()
                    DataGridView330.Visible = False

                End If
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Lets a dot typed as the decimal separator be stored as a comma, and clears the same state as
    ''' the other handlers except the specification grids and captions.
    ''' </summary>
    Private Sub TextBox106_TextChanged(sender As Object, e As EventArgs) Handles TextBox106.TextChanged
        Try
            ' Replacing "." with "," keeps the text length the same, so the saved caret index
            ' still points to the same place afterwards.
            Dim pos As Integer = TextBox106.SelectionStart
            TextBox106.Text = TextBox106.Text.Replace(".", ",")
            ' Assigning Text moves the caret to the start, so it is put back where it was to let
            ' typing continue.
            TextBox106.SelectionStart = pos
            TextBox106.Focus()
            Try
                PRAZDELV = "" : PRAZDELVgot = "" : PSORTV2 = "0"
                If DataGridView5.RowCount <> 0 Then
                    DataGridView5.Rows.Clear()
                    DataGridView5.Visible = False

                End If


                If DataGridView500.RowCount <> 0 Then
                    DataGridView500.Rows.Clear()
                    DataGridView500.Visible = False

                End If


                If DataGridView330.RowCount <> 0 Then
                    DataGridView330.Rows.Clear()
                    DataGridView330.Visible = False

                End If
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Only tab indices 0, 1 and 2 are handled; any other index leaves the toolbar as it was.
    ''' </summary>
    Private Sub TabControl1_TabIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        Try

            If TabControl1.SelectedIndex = 1 Then

                ToolStripButton17.Visible = True
                ToolStripButton10.Visible = True
                ToolStripButton11.Visible = True
                ToolStripSeparator7.Visible = True
                ToolStripSeparator4.Visible = True
                ToolStripSeparator13.Visible = True
                ToolStripButton31.Visible = True
                ToolStripSeparator26.Visible = True
                ToolStripButton44.Visible = True

            End If
            If TabControl1.SelectedIndex = 0 Then

                ToolStripButton17.Visible = False
                ToolStripButton10.Visible = False
                ToolStripButton11.Visible = False

                ToolStripSeparator7.Visible = False
                ToolStripSeparator4.Visible = False
                ToolStripSeparator13.Visible = False

                ToolStripButton31.Visible = False

                ToolStripSeparator26.Visible = False

                ToolStripButton44.Visible = False

            End If

            ' The third tab shows only ToolStripButton10, ToolStripButton11 and
            ' ToolStripSeparator4, a subset of what the second tab shows.
            If TabControl1.SelectedIndex = 2 Then

                ToolStripButton17.Visible = False
                ToolStripButton10.Visible = True
                ToolStripButton11.Visible = True
                ToolStripSeparator7.Visible = False
                ToolStripSeparator4.Visible = True
                ToolStripSeparator13.Visible = False
                ToolStripButton31.Visible = False
                ToolStripSeparator26.Visible = False
                ToolStripButton44.Visible = False

            End If
        Catch ex As Exception

        End Try

    End Sub


End Class
