' Handles menu and toolbar events on the form. Two menu items open other forms, and three items
' flip their own check marks. After each toggle, or a click on item 31, the handlers reopen
' ToolStripDropDownButton3 and its submenu ToolStripMenuItem26, so the user can change options
' without the menu closing. A toolbar text box accepts digits, comma, period and backspace, and
' the text-change handler turns each period into a comma.
Imports DocumentFormat.OpenXml.Drawing.Diagrams
Imports DocumentFormat.OpenXml.Vml.Office

Partial Public Class Экспресс_панель
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets the Handles clauses below bind to these controls.
    ''' </summary>
    Friend WithEvents ToolStripDropDownButton3 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripMenuItem26 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem28 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem29 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem30 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripTextBox1 As System.Windows.Forms.ToolStripTextBox

    Private Sub ToolStripMenuItem93_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem93.Click
        Try
            Кабель_нумерация.Show()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripMenuItem94_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem94.Click
        Try
            Нумерация.Show()
        Catch ex As Exception
        End Try
    End Sub


    Private Sub ToolStripMenuItem28_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem28.Click
        Try
            ' Inverts the current check state on every click.
            If ToolStripMenuItem28.Checked = True Then
                ToolStripMenuItem28.Checked = False
            Else
                ToolStripMenuItem28.Checked = True
            End If

            ' Clicking an item closes the menu, so the parent button is reopened first, then
            ' ToolStripMenuItem26 to bring the submenu back.
            ToolStripDropDownButton3.ShowDropDown()
            ToolStripMenuItem26.ShowDropDown()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripMenuItem29_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem29.Click
        Try
            If ToolStripMenuItem29.Checked = True Then
                ToolStripMenuItem29.Checked = False
            Else
                ToolStripMenuItem29.Checked = True
            End If

            ToolStripDropDownButton3.ShowDropDown()
            ToolStripMenuItem26.ShowDropDown()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripMenuItem30_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem30.Click
        Try
            If ToolStripMenuItem30.Checked = True Then
                ToolStripMenuItem30.Checked = False
            Else
                ToolStripMenuItem30.Checked = True
            End If

            ToolStripDropDownButton3.ShowDropDown()
            ToolStripMenuItem26.ShowDropDown()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Changes no state and only reopens the same menus as the toggle handlers.
    ''' </summary>
    Private Sub ToolStripMenuItem31_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem31.Click

        Try
            ToolStripDropDownButton3.ShowDropDown()
            ToolStripMenuItem26.ShowDropDown()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripTextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ToolStripTextBox1.KeyPress
        ' Blocks every other key: typing "a" is dropped, while "1", ",", "." and backspace
        ' (Chr(8)) get through.
        If Char.IsDigit(e.KeyChar) = False Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> Chr(8) Then
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub ToolStripTextBox1_TextChanged(sender As Object, e As EventArgs) Handles ToolStripTextBox1.TextChanged
        Try
            ' The caret is saved first because assigning Text moves it. Replacing "." with ","
            ' keeps the length, so "3." with the caret at 2 becomes "3," with the caret still at
            ' 2.
            Dim position As Integer = ToolStripTextBox1.SelectionStart

            If ToolStripTextBox1.Text.Contains(".") Then
                ' Assigning Text raises TextChanged again, but the new text has no period, so that
                ' second pass changes nothing.
                ToolStripTextBox1.Text = ToolStripTextBox1.Text.Replace(".", ",")
                ToolStripTextBox1.SelectionStart = position
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
