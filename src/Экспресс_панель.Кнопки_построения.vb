' Mirrors controls of the main cable form Кабель_основная on a quick-access toolbar. Buttons
' forward their clicks to like-named buttons on that form, and Ctrl+1 and Ctrl+2 press two of the
' toolbar buttons. A combo box and two numeric text boxes copy their values into that form's
' controls, and the combo index decides which distance fields appear. Most handlers wrap their
' work in an empty Catch, so errors are ignored.
Partial Public Class Экспресс_панель
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton13 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton6 As System.Windows.Forms.ToolStripButton

    Private Sub Кабель_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            ' Comparison binds tighter than And, so this reads as Control held and key D1; Ctrl+1
            ' presses ToolStripButton4 and Ctrl+2 presses ToolStripButton5.
            If e.Control And e.KeyCode = Keys.D1 Then
                ToolStripButton4.PerformClick()
            End If
            If e.Control And e.KeyCode = Keys.D2 Then
                ToolStripButton5.PerformClick()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Only forwards the click, so the actual action is whatever the main form's ToolStripButton13
    ''' does.
    ''' </summary>
    Private Sub ToolStripButton13_Click(sender As Object, e As EventArgs) Handles ToolStripButton13.Click
        Try
            Кабель_основная.ToolStripButton13.PerformClick()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripButton13_MouseDown(sender As Object, e As MouseEventArgs) Handles ToolStripButton13.MouseDown
        Try
            ' Cursor.Position is in screen coordinates, which is what ContextMenuStrip.Show(x, y)
            ' expects, so the menu opens at the pointer.
            If e.Button = Windows.Forms.MouseButtons.Right Then
                ContextMenuStrip3.Show(Cursor.Position.X, Cursor.Position.Y)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripButton6_Click(sender As Object, e As EventArgs) Handles ToolStripButton6.Click
        Try
            Кабель_основная.ToolStripButton6.PerformClick()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripComboBox11_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBox11.SelectedIndexChanged
        Try
            If ToolStripComboBox11.SelectedIndex = 2 Then
                ToolStripMenuItem91.Text = "Расстояние между 1 и 2-ой линией, мм.:"
                ToolStripMenuItem91.Visible = True
                ToolStripTextBox10.Visible = True

                ToolStripMenuItem92.Visible = True
                ToolStripTextBox11.Visible = True
            End If
            If ToolStripComboBox11.SelectedIndex = 1 Then
                ToolStripMenuItem91.Text = "Расстояние между крайними линиями, мм.:"
                ToolStripTextBox10.Visible = True
                ToolStripTextBox11.Visible = False
                ToolStripMenuItem91.Visible = True
                ToolStripMenuItem92.Visible = False
            End If
            If ToolStripComboBox11.SelectedIndex = 0 Then
                ToolStripMenuItem91.Visible = False
                ToolStripMenuItem92.Visible = False
                ToolStripTextBox10.Visible = False
                ToolStripTextBox11.Visible = False
            End If

            Кабель_основная.ComboBox2.SelectedIndex = ToolStripComboBox11.SelectedIndex
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripTextBox10_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ToolStripTextBox10.KeyPress
        ' Only digits, comma, period and Backspace get through; for example "a" is dropped, while
        ' "3,5" is typed in full.
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> ChrW(Keys.Back) Then e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Each edit is pushed at once into TextBox35 of the main form, so that form always holds the
    ''' latest value.
    ''' </summary>
    Private Sub ToolStripTextBox10_TextChanged(sender As Object, e As EventArgs) Handles ToolStripTextBox10.TextChanged
        Try
            Кабель_основная.TextBox35.Text = ToolStripTextBox10.Text
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripTextBox11_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ToolStripTextBox11.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> ChrW(Keys.Back) Then e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Same pushing as above, but into TextBox38.
    ''' </summary>
    Private Sub ToolStripTextBox11_TextChanged(sender As Object, e As EventArgs) Handles ToolStripTextBox11.TextChanged
        Try
            Кабель_основная.TextBox38.Text = ToolStripTextBox11.Text
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripDropDownButton1_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStripDropDownButton1.DropDownItemClicked
        Try
            ' Turning off AutoClose keeps the drop-down open after an item is clicked, so several
            ' items can be set in one pass, and TopMost keeps this form in front.
            ToolStripDropDownButton1.DropDown.AutoClose = False
            Me.TopMost = True
        Catch ex As Exception

        End Try
    End Sub

End Class
