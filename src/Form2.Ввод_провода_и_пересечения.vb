' Handles conductor and crossing input on Form2. It keeps grid headers and labels in step with the
' support numbers typed in, limits numeric boxes to digits and separators, turns a typed period
' into a comma, and paints zero or empty fields green. Edits to TextBox46 or to cells of
' DataGridView9 wipe earlier results and then call Obnovlenie. The crossing type in ComboBox28
' decides which crossing boxes are editable. One shared guard on TextBox48 and TextBox52 decides
' whether OPRGabar runs or TextBox54 is set to "0". Most handlers wrap each step in its own Try,
' so a failed step does not stop the later ones.
Option Strict Off
Imports System.Data.SqlServerCe
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Drawing.Printing
Partial Public Class Form2
    Inherits Form

    ''' <summary>
    ''' The typed support number is spliced into column 1's header and into two distance labels. For
    ''' example, typing 5 gives the header "Н на опоре №5, м". If DataGridView17 lacks that column,
    ''' the exception is swallowed and the labels keep their old text.
    ''' </summary>
    Private Sub TextBox30_TextChanged(sender As Object, e As EventArgs) Handles TextBox30.TextChanged
        Try
            DataGridView17.Columns(1).HeaderText = "Н на опоре №" + TextBox30.Text + ", м"
            Label201.Text = "Расстояние от опоры №" + TextBox30.Text + ", м:"
            Label198.Text = "Расстояние от опоры №" + TextBox30.Text + ", м:"
        Catch a As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same as TextBox30, but for column 2 of DataGridView17, which carries the second support's
    ''' number.
    ''' </summary>
    Private Sub TextBox31_TextChanged(sender As Object, e As EventArgs) Handles TextBox31.TextChanged
        Try
            DataGridView17.Columns(2).HeaderText = "Н на опоре №" + TextBox31.Text + ", м"
        Catch a As Exception
        End Try
    End Sub

    Private Sub TextBox46_TextChanged(sender As Object, e As EventArgs) Handles TextBox46.TextChanged
        Try
            ' Assigning Text moves the caret to the start, so its position is saved and restored.
            ' Replace swaps one character for one, so the saved index still points to the same
            ' place. The assignment raises TextChanged again, and the nested pass finds no period
            ' and runs the whole handler before this one continues.
            Dim SS As Integer = TextBox46.SelectionStart
            If TextBox46.Text.Contains(".") Then
                TextBox46.Text = TextBox46.Text.Replace(".", ",")
                TextBox46.SelectionStart = SS
            End If
            ' Green marks a missing value: exactly "0" or empty. Any other text, such as "0,0" or
            ' "12", turns the box white.
            If TextBox46.Text <> "0" And TextBox46.Text <> "" Then
                TextBox46.BackColor = Color.White
            Else
                TextBox46.BackColor = Color.Green
            End If
        Catch ex As Exception
        End Try

        Try
            ' A new value here makes earlier output stale. The result grids, chart image, trackbar
            ' and its boxes, Button7 and DataGridView16 are cleared or hidden before anything is
            ' recomputed.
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
        Catch ex As Exception
        End Try

        Try
            ' Columns 1 to 9 of every row are blanked, and column 0 keeps its text. TextBox54 and
            ' TextBox49 go back to "0", the same value the crossing checks write when they skip a
            ' calculation.
            For I = 0 To DataGridView17.Rows.Count - 1
                DataGridView17.Item(1, I).Value = ""
                DataGridView17.Item(2, I).Value = ""
                DataGridView17.Item(3, I).Value = ""
                DataGridView17.Item(4, I).Value = ""
                DataGridView17.Item(5, I).Value = ""
                DataGridView17.Item(6, I).Value = ""
                DataGridView17.Item(7, I).Value = ""
                DataGridView17.Item(8, I).Value = ""
                DataGridView17.Item(9, I).Value = ""
            Next
            TextBox54.Text = "0"
            TextBox49.Text = "0"
        Catch ex As Exception
        End Try

        Try
            ' REZKOF is zeroed and the result toolbar buttons are hidden. The eight result labels
            ' return to " = ", and Label63 asks the user to run the check again, in black.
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
            ' The eight result icons are hidden so none from an earlier check stays on screen.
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
        ' Obnovlenie runs last, after every reset above, so it starts from the cleared state.
        Try
            Obnovlenie()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Only digits, comma, period and Backspace reach the box. Any other key is marked Handled and
    ''' is not inserted. A minus sign is refused here, unlike in TextBox47 and TextBox52.
    ''' </summary>
    Private Sub TextBox46_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox46.KeyPress
        If Not Char.IsDigit(e.KeyChar) _
        AndAlso e.KeyChar <> "," _
        AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> ChrW(Keys.Back) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses the same period-to-comma and green-when-missing handling as TextBox46. Afterwards it
    ''' calls only ARMATURA and does not reset the calculated results.
    ''' </summary>
    Private Sub TextBox58_TextChanged(sender As Object, e As EventArgs) Handles TextBox58.TextChanged
        Try
            Dim SS As Integer = TextBox58.SelectionStart
            If TextBox58.Text.Contains(".") Then
                TextBox58.Text = TextBox58.Text.Replace(".", ",")
                TextBox58.SelectionStart = SS
            End If
            If TextBox58.Text <> "0" And TextBox58.Text <> "" Then
                TextBox58.BackColor = Color.White
            Else
                TextBox58.BackColor = Color.Green
            End If
        Catch ex As Exception
        End Try
        Try
            ARMATURA()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same digit, comma, period and Backspace filter as TextBox46.
    ''' </summary>
    Private Sub TextBox58_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox58.KeyPress
        If Not Char.IsDigit(e.KeyChar) _
        AndAlso e.KeyChar <> "," _
        AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> ChrW(Keys.Back) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Passes this form as the dialog owner and its ComboBox9 as the list source.
    ''' </summary>
    Private Sub PictureBox59_Click(sender As Object, e As EventArgs) Handles PictureBox59.Click
        PRIVEDPROLET(Me, ComboBox9)
    End Sub

    ''' <summary>
    ''' RASHET and the ComboBox6 items are set before the modal dialog opens, so it shows the
    ''' caller's lines and choice. Механика's PictureBox59 opens it too, with its own lines.
    ''' </summary>
    Friend Shared Sub PRIVEDPROLET(f As Form, ComboBox9 As ComboBox)
        ' Any exception while filling or opening the dialog is swallowed, so the click simply does
        ' nothing.
        Try
            ПРдлина.RASHET = 0
            ПРдлина.ComboBox6.Items.Clear()
            ' The items are copied one by one, so ComboBox6 lists the same entries in the same
            ' order. The index then selects the matching entry, or none if ComboBox9 had no
            ' selection (-1).
            For I = 0 To ComboBox9.Items.Count - 1
                ПРдлина.ComboBox6.Items.Add(ComboBox9.Items(I))
            Next
            ПРдлина.ComboBox6.SelectedIndex = ComboBox9.SelectedIndex
            ПРдлина.ShowDialog(f)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The clicked cell is selected first, so the right-click menu acts on the cell under the
    ''' pointer. ContextMenuStrip12 is attached only for columns 0 and 1 of rows 10 and 11, the rows
    ''' its items rewrite. A header click gives RowIndex -1, Item throws, and the menu set by the
    ''' previous click stays.
    ''' </summary>
    Private Sub DataGridView9_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView9.CellMouseDown
        Try
            DataGridView9.ClearSelection()
            DataGridView9.Item(e.ColumnIndex, e.RowIndex).Selected = True
            If (e.ColumnIndex = 0 Or e.ColumnIndex = 1) And (e.RowIndex = 10 Or e.RowIndex = 11) Then
                DataGridView9.ContextMenuStrip = ContextMenuStrip12
            Else
                DataGridView9.ContextMenuStrip = Nothing
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Captions rows 10 and 11 as allowed stresses in MPa. The values already in column 1 are left
    ''' unchanged.
    ''' </summary>
    Private Sub ToolStripMenuItem22_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem22.Click
        Try
            DataGridView9.Item(0, 10).Value = "Допустимое напряжение Gmax и Gtmin, МПа (ПУЭ т.2.5.7)"
            DataGridView9.Item(0, 11).Value = "Допустимое напряжение G при среднегодовой t, МПа"
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Captions row 10 as maximum conductor tension in newtons. Row 11 is not used in this mode, so
    ''' its caption becomes "---//---" and its value is cleared.
    ''' </summary>
    Private Sub ToolStripMenuItem23_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem23.Click
        Try
            DataGridView9.Item(0, 10).Value = "Максимальное тяжение провода, Н"
            DataGridView9.Item(0, 11).Value = "---//---"
            DataGridView9.Item(1, 11).Value = ""
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Runs when the current cell's dirty state changes, so an edit in any cell of DataGridView9
    ''' invalidates results. The reset matches the one for TextBox46, except that DataGridView17 and
    ''' TextBoxes 54 and 49 are not blanked.
    ''' </summary>
    Private Sub DataGridView9_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DataGridView9.CurrentCellDirtyStateChanged
        Try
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
        Catch ex As Exception
        End Try

        ' Zeroes REZKOF, hides the result toolbar buttons, and resets the result labels and icons
        ' as in the TextBox46 handler.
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
        ' Obnovlenie runs last, after the reset, as it does for TextBox46.
        Try
            Obnovlenie()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Exactly one of columns 4 and 7 is shown in red across all rows. Column 4 is red while the
    ''' button is checked and column 7 while it is not. CheckedChanged fires on both check and
    ''' uncheck, so the else branch restores the other state.
    ''' </summary>
    Private Sub RadioButton4_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton4.CheckedChanged
        Try
            If RadioButton4.Checked = True Then
                For I = 0 To DataGridView17.Rows.Count - 1
                    DataGridView17.Item(4, I).Style.ForeColor = Color.Red
                    DataGridView17.Item(7, I).Style.ForeColor = Color.Black
                Next
            Else
                For I = 0 To DataGridView17.Rows.Count - 1
                    DataGridView17.Item(4, I).Style.ForeColor = Color.Black
                    DataGridView17.Item(7, I).Style.ForeColor = Color.Red
                Next
            End If
        Catch
        End Try
        Try
            ' Crossing type 0 computes with no further input. Types 1 and 2 need both TextBox48
            ' and TextBox52 filled and non-zero, and otherwise TextBox54 shows "0".
            If ComboBox28.Text <> "" And ComboBox28.Text <> Nothing Then
                Try
                    If ComboBox28.SelectedIndex = 0 Then
                        OPRGabar()
                    Else
                        If TextBox48.Text <> "0" And TextBox48.Text <> "" And TextBox52.Text <> "0" And TextBox52.Text <> "" Then
                            OPRGabar()
                        Else
                            TextBox54.Text = "0"
                        End If
                    End If
                Catch
                End Try
            End If
            ' OPRGabarK runs only if TextBox56 is non-zero and smaller than TextBox32. For
            ' example, 120 against 300 computes, while 300 against 300 sets TextBox49 to "0". Text
            ' that CDbl cannot parse throws and ends this block.
            If ComboBox32.Text <> "" And ComboBox32.Text <> Nothing Then
                If TextBox56.Text <> "0" And TextBox56.Text <> "" Then
                    If CDbl(TextBox56.Text) < CDbl(TextBox32.Text) Then
                        OPRGabarK()
                    Else
                        TextBox49.Text = "0"
                    End If
                Else
                    TextBox49.Text = "0"
                End If
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' With Option Strict Off, comparing a String to Nothing treats Nothing as "", so both tests
    ''' catch an empty selection. With no type chosen, all five crossing boxes are locked and
    ''' painted green.
    ''' </summary>
    Private Sub ComboBox28_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox28.SelectedIndexChanged
        Try
            If ComboBox28.Text = "" Or ComboBox28.Text = Nothing Then
                Label200.Text = "Отметка пересечения (вверх), м:"
                TextBox47.BackColor = Color.Green
                TextBox48.BackColor = Color.Green
                TextBox52.BackColor = Color.Green
                TextBox53.BackColor = Color.Green
                TextBox54.BackColor = Color.Green
                TextBox47.ReadOnly = True
                TextBox48.ReadOnly = True
                TextBox52.ReadOnly = True
                TextBox53.ReadOnly = True
                TextBox54.ReadOnly = True
                TextBox48.ForeColor = Color.Black
                TextBox52.ForeColor = Color.Black
            Else
                ' Gabar runs before OPRGabar on every type change. OPRGabar uses the same per-type
                ' gate as in RadioButton4_CheckedChanged.
                Try
                    Gabar()
                    If ComboBox28.SelectedIndex = 0 Then
                        OPRGabar()
                    Else
                        If TextBox48.Text <> "0" And TextBox48.Text <> "" And TextBox52.Text <> "0" And TextBox52.Text <> "" Then
                            OPRGabar()
                        Else
                            TextBox54.Text = "0"
                        End If
                    End If
                Catch
                End Try
            End If
            ' This layout is applied after the calculation above. For type 0, the three geometry
            ' boxes 47, 48 and 52 are locked and green, while TextBox53 and TextBox54 stay
            ' editable.
            If ComboBox28.SelectedIndex = 0 Then
                Label200.Text = "Отметка пересечения (вверх), м:"
                TextBox47.BackColor = Color.Green
                TextBox48.BackColor = Color.Green
                TextBox52.BackColor = Color.Green
                TextBox53.BackColor = Color.White
                TextBox54.BackColor = Color.White
                TextBox47.ReadOnly = True
                TextBox48.ReadOnly = True
                TextBox52.ReadOnly = True
                TextBox53.ReadOnly = False
                TextBox54.ReadOnly = False
                TextBox48.ForeColor = Color.Black
                TextBox52.ForeColor = Color.Black
                PictureBox60.Visible = True
            End If
            ' Types 1 and 2 open all five boxes. TextBox48 and TextBox52 turn red if either is "0"
            ' or if their sum exceeds TextBox32; for example, 120 + 200 = 320 > 300 turns both
            ' red. Or evaluates every operand, so CDbl parses both boxes even when one is "0".
            If ComboBox28.SelectedIndex = 1 Then
                Label200.Text = "Отметка пересечения (вверх), м:"
                TextBox47.BackColor = Color.White
                TextBox48.BackColor = Color.White
                TextBox52.BackColor = Color.White
                TextBox53.BackColor = Color.White
                TextBox54.BackColor = Color.White
                TextBox47.ReadOnly = False
                TextBox48.ReadOnly = False
                TextBox52.ReadOnly = False
                TextBox53.ReadOnly = False
                TextBox54.ReadOnly = False
                If TextBox52.Text = "0" Or TextBox48.Text = "0" Or CDbl(TextBox48.Text) + CDbl(TextBox52.Text) > CDbl(TextBox32.Text) Then
                    TextBox48.ForeColor = Color.Red
                    TextBox52.ForeColor = Color.Red
                Else
                    TextBox48.ForeColor = Color.Black
                    TextBox52.ForeColor = Color.Black
                End If
                PictureBox60.Visible = True
            End If
            ' Type 2 gets the same editable layout and sum check as type 1.
            If ComboBox28.SelectedIndex = 2 Then
                Label200.Text = "Отметка пересечения (вверх), м:"
                TextBox47.BackColor = Color.White
                TextBox48.BackColor = Color.White
                TextBox52.BackColor = Color.White
                TextBox53.BackColor = Color.White
                TextBox54.BackColor = Color.White
                TextBox47.ReadOnly = False
                TextBox48.ReadOnly = False
                TextBox52.ReadOnly = False
                TextBox53.ReadOnly = False
                TextBox54.ReadOnly = False
                If TextBox52.Text = "0" Or TextBox48.Text = "0" Or CDbl(TextBox48.Text) + CDbl(TextBox52.Text) > CDbl(TextBox32.Text) Then
                    TextBox48.ForeColor = Color.Red
                    TextBox52.ForeColor = Color.Red
                Else
                    TextBox48.ForeColor = Color.Black
                    TextBox52.ForeColor = Color.Black
                End If
                PictureBox60.Visible = True
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Unlike TextBox48, this box also accepts "-", so a negative value can be typed.
    ''' </summary>
    Private Sub TextBox47_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox47.KeyPress
        If Not Char.IsDigit(e.KeyChar) _
        AndAlso e.KeyChar <> "," _
        AndAlso e.KeyChar <> "." _
        AndAlso e.KeyChar <> "-" Then
            If e.KeyChar <> ChrW(Keys.Back) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' After normalising the separator, OPRGabar is re-run under the shared guard on TextBox48 and
    ''' TextBox52. TextBox47's own value is not part of the guard.
    ''' </summary>
    Private Sub TextBox47_TextChanged(sender As Object, e As EventArgs) Handles TextBox47.TextChanged
        Try
            Dim SS As Integer = TextBox47.SelectionStart
            If TextBox47.Text.Contains(".") Then
                TextBox47.Text = TextBox47.Text.Replace(".", ",")
                TextBox47.SelectionStart = SS
            End If
        Catch ex As Exception
        End Try
        Try
            If TextBox48.Text <> "0" And TextBox48.Text <> "" And TextBox52.Text <> "0" And TextBox52.Text <> "" Then
                OPRGabar()
            Else
                TextBox54.Text = "0"
            End If
        Catch
        End Try
    End Sub

    Private Sub TextBox48_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox48.KeyPress
        If Not Char.IsDigit(e.KeyChar) _
        AndAlso e.KeyChar <> "," _
        AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> ChrW(Keys.Back) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The red check applies only while the box is editable and the type is 1 or 2. Both boxes are
    ''' recoloured because the limit is on their sum against TextBox32.
    ''' </summary>
    Private Sub TextBox48_TextChanged(sender As Object, e As EventArgs) Handles TextBox48.TextChanged
        Try
            Dim SS As Integer = TextBox48.SelectionStart
            If TextBox48.Text.Contains(".") Then
                TextBox48.Text = TextBox48.Text.Replace(".", ",")
                TextBox48.SelectionStart = SS
            End If
        Catch ex As Exception
        End Try
        Try
            If TextBox48.ReadOnly = False Then
                If ComboBox28.SelectedIndex = 1 Or ComboBox28.SelectedIndex = 2 Then
                    If TextBox48.Text = "0" Or CDbl(TextBox48.Text) + CDbl(TextBox52.Text) > CDbl(TextBox32.Text) Then
                        TextBox48.ForeColor = Color.Red
                        TextBox52.ForeColor = Color.Red
                    Else
                        TextBox48.ForeColor = Color.Black
                        TextBox52.ForeColor = Color.Black
                    End If
                End If
            End If
        Catch
        End Try
        ' This is the same OPRGabar guard as in the TextBox47 handler: TextBox54 is set to "0"
        ' unless both boxes hold non-zero text.
        Try
            If TextBox48.Text <> "0" And TextBox48.Text <> "" And TextBox52.Text <> "0" And TextBox52.Text <> "" Then
                OPRGabar()
            Else
                TextBox54.Text = "0"
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Allows "-" as well, so a negative value here can bring the sum below TextBox32 while
    ''' TextBox48 stays positive.
    ''' </summary>
    Private Sub TextBox52_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox52.KeyPress
        If Not Char.IsDigit(e.KeyChar) _
        AndAlso e.KeyChar <> "," _
        AndAlso e.KeyChar <> "." _
        AndAlso e.KeyChar <> "-" Then
            If e.KeyChar <> ChrW(Keys.Back) Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub TextBox52_TextChanged(sender As Object, e As EventArgs) Handles TextBox52.TextChanged
        Try
            Dim SS As Integer = TextBox52.SelectionStart
            If TextBox52.Text.Contains(".") Then
                TextBox52.Text = TextBox52.Text.Replace(".", ",")
                TextBox52.SelectionStart = SS
            End If
        Catch ex As Exception
        End Try
        ' Mirrors the TextBox48 check, testing this box for "0". Both boxes are repainted
        ' together.
        Try
            If TextBox48.ReadOnly = False Then
                If ComboBox28.SelectedIndex = 1 Or ComboBox28.SelectedIndex = 2 Then
                    If TextBox52.Text = "0" Or CDbl(TextBox48.Text) + CDbl(TextBox52.Text) > CDbl(TextBox32.Text) Then
                        TextBox48.ForeColor = Color.Red
                        TextBox52.ForeColor = Color.Red
                    Else
                        TextBox48.ForeColor = Color.Black
                        TextBox52.ForeColor = Color.Black
                    End If
                End If
            End If
        Catch
        End Try
        ' This is the same OPRGabar guard as in the TextBox47 and TextBox48 handlers.
        Try
            If TextBox48.Text <> "0" And TextBox48.Text <> "" And TextBox52.Text <> "0" And TextBox52.Text <> "" Then
                OPRGabar()
            Else
                TextBox54.Text = "0"
            End If
        Catch
        End Try
    End Sub

End Class
