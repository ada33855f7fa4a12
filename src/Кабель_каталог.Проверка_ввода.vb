' Validates typed input and handles a few small actions on a form with several grids, text boxes
' and combo boxes. Numeric text boxes take only digits, comma, period and Backspace on key press;
' their text-changed handlers then swap any period for a comma, so the comma is the only decimal
' separator left in them. In DataGridView2, row 6 is filtered as it is typed: a TextChanged
' handler is attached to the grid's editing control when editing starts, and it strips every
' character other than digits, comma and minus. The combo boxes and TextBox100 rerun FILTRK on
' change, a toolbar handler opens a Yandex web search built from the first three grid rows, and
' Button1k resets the search text and the DataGridView10 selection. Apart from the key-press
' filters, every handler swallows its exceptions, so an error ends it silently.
Imports System.Data.SqlServerCe
Imports System.Runtime.InteropServices
Imports System.Security.AccessControl
Imports System.Text
Imports System.Text.RegularExpressions
Partial Public Class Кабель_каталог
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Equals the value of MsgBoxStyle.SystemModal (4096); added into a message box style, it keeps
    ''' the box above other windows.
    ''' </summary>
    Const TopMostMsg As Integer = &H1000

    Friend WithEvents Button1K As System.Windows.Forms.Button
    Friend WithEvents TextBox100 As System.Windows.Forms.TextBox

    Sub editStart2(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView2.EditingControlShowing
        Try
            If DataGridView2.RowCount > 0 Then

                ' The editing control is reused across cells, so the handler stays attached when
                ' other rows are edited, and CellEditing2 repeats this row check. Removing before
                ' adding keeps exactly one subscription however often editing starts.
                If DataGridView2.CurrentCell.RowIndex = 6 Then
                    RemoveHandler DataGridView2.EditingControl.TextChanged, AddressOf CellEditing2
                    AddHandler DataGridView2.EditingControl.TextChanged, AddressOf CellEditing2
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Runs on every keystroke in the row 6 editor, removing rejected characters and showing a
    ''' warning when any were found.
    ''' </summary>
    Sub CellEditing2(sender As Object, e As EventArgs)
        Try
            If DataGridView2.CurrentCell.RowIndex = 6 Then
                Dim TB As DataGridViewTextBoxEditingControl = DirectCast(sender, DataGridViewTextBoxEditingControl)
                Dim rx As String = "[^0-9,-]"
                ' The class matches any character other than a digit, comma or minus sign.
                ' Assigning TB.Text below raises TextChanged again, but the cleaned text no longer
                ' matches, so the re-entry ends after one pass.
                If System.Text.RegularExpressions.Regex.IsMatch(TB.Text, rx) Then
                    Dim selStart As Integer = System.Text.RegularExpressions.Regex.Replace(TB.Text.Substring(0, TB.SelectionStart), rx, "").Length
                    TB.Text = System.Text.RegularExpressions.Regex.Replace(TB.Text, rx, "")
                    ' This steps back by the number of rejected characters that stood before it.
                    ' With the caret at 3 after "12a", it ends at 2, after "12".
                    TB.SelectionStart = selStart
                    ' The Double quotients are rounded into Integer, so on an 800 by 600 form the
                    ' warning is placed at 400,300 relative to the form and shown for 3000 ms.
                    Dim Py As Integer = Me.Height / 2
                    Dim Px As Integer = Me.Width / 2
                    Tt.ForeColor = System.Drawing.Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = System.Drawing.Color.DarkRed
                    Tt.Show("Введите целое число (с запятой)!!!", Me, Px, Py, 3000)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub TextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
        ' Any key other than a digit, comma, period or Backspace is swallowed by setting Handled,
        ' so it never reaches the box. The period is let through here and turned into a comma by
        ' TextBox2_TextChanged.
        If Not Char.IsDigit(e.KeyChar) AndAlso Not e.KeyChar = "," AndAlso Not e.KeyChar = "." Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub

    '** Обрабатываем событие при изменении текста
    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
        Dim pos As Integer

        Try
            ' Assigning Text moves the caret to the start, so its position is saved first and put
            ' back. Each period becomes a single comma, so the length and the saved index stay
            ' valid: "3.5" with the caret at 3 becomes "3,5" with the caret at 3. The assignment
            ' re-raises TextChanged, which finds no period and stops.
            pos = TextBox2.SelectionStart
            If TextBox2.Text.Contains(".") Then
                TextBox2.Text = TextBox2.Text.Replace(".", ",")
                TextBox2.SelectionStart = pos
            End If
        Catch
        End Try
    End Sub
    Private Sub TextBox3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox3.KeyPress
        ' Same filter as TextBox2_KeyPress.
        If Not Char.IsDigit(e.KeyChar) AndAlso Not e.KeyChar = "," AndAlso Not e.KeyChar = "." Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub

    '** Обрабатываем событие при изменении текста
    Private Sub TextBox3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox3.TextChanged
        Dim pos As Integer

        Try
            ' Same period-to-comma swap and caret restore as TextBox2_TextChanged.
            pos = TextBox3.SelectionStart
            If TextBox3.Text.Contains(".") Then
                TextBox3.Text = TextBox3.Text.Replace(".", ",")
                TextBox3.SelectionStart = pos
            End If
        Catch
        End Try
    End Sub

    Private Sub TextBox4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox4.KeyPress
        ' Same filter as TextBox2_KeyPress.
        If Not Char.IsDigit(e.KeyChar) AndAlso Not e.KeyChar = "," AndAlso Not e.KeyChar = "." Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub

    '** Обрабатываем событие при изменении текста
    Private Sub TextBox4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox4.TextChanged
        Dim pos As Integer

        Try
            ' Same period-to-comma swap and caret restore as TextBox2_TextChanged.
            pos = TextBox4.SelectionStart
            If TextBox4.Text.Contains(".") Then
                TextBox4.Text = TextBox4.Text.Replace(".", ",")
                TextBox4.SelectionStart = pos
            End If
        Catch
        End Try
    End Sub
    Private Sub TextBox5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox5.KeyPress
        ' Same filter as TextBox2_KeyPress.
        If Not Char.IsDigit(e.KeyChar) AndAlso Not e.KeyChar = "," AndAlso Not e.KeyChar = "." Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub

    '** Обрабатываем событие при изменении текста
    Private Sub TextBox5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox5.TextChanged
        Dim pos As Integer

        Try
            ' Same period-to-comma swap and caret restore as TextBox2_TextChanged.
            pos = TextBox5.SelectionStart
            If TextBox5.Text.Contains(".") Then
                TextBox5.Text = TextBox5.Text.Replace(".", ",")
                TextBox5.SelectionStart = pos
            End If
        Catch
        End Try
    End Sub
    Private Sub TextBox6_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Same filter as TextBox2_KeyPress.
        If Not Char.IsDigit(e.KeyChar) AndAlso Not e.KeyChar = "," AndAlso Not e.KeyChar = "." Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub

    '** Обрабатываем событие при изменении текста
    Private Sub TextBox6_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim pos As Integer

        Try
            ' Same period-to-comma swap and caret restore as TextBox2_TextChanged.
            pos = TextBox6.SelectionStart
            If TextBox6.Text.Contains(".") Then
                TextBox6.Text = TextBox6.Text.Replace(".", ",")
                TextBox6.SelectionStart = pos
            End If
        Catch
        End Try
    End Sub
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs)
        Try
            Dim Message As String

            Message = "НАЙТИ позицию в интернете???"
            Dim title As String
            Dim style As MsgBoxStyle
            Dim response As MsgBoxResult
            style = MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg
            title = "Сообщение"
            response = MsgBox(Message, style, title)
            ' Only a Yes answer goes on to the search; every other result leaves the handler.
            If response = MsgBoxResult.No Or response = MsgBoxResult.Cancel _
             Or response = MsgBoxResult.Abort Or response = MsgBoxResult.Ignore Then
                Exit Sub
            End If
            ComboBox3.Focus()

            ' With an empty grid there are no cells to build the query from.
            If DataGridView2.RowCount = 0 Then
                MsgBox("Выберите арматуру!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End If

            Try
                ' The query joins column 1 of rows 1, 0 and 2 in that order, with double quotes
                ' removed from the third value. EscapeDataString percent-encodes spaces and
                ' Cyrillic letters so the text fits in the URL. With fewer than three rows, Item
                ' throws and the inner Catch drops the search without a message.
                Dim searchQuery As String = "https://yandex.ru/search/?text=" +
                                            Uri.EscapeDataString(DataGridView2.Item(1, 1).Value + " " + DataGridView2.Item(1, 0).Value + " " + DataGridView2.Item(1, 2).Value.ToString.Replace(Chr(34), ""))
                ' Starting a URL hands it to the system's default handler for web links.
                System.Diagnostics.Process.Start(searchQuery)
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ComboBox100_SelectedIndexChanged(sender As Object, e As EventArgs)


        Try
            ' Each change of a filter combo box reruns FILTRK. Any exception it throws is
            ' discarded, so a failed refresh shows no message.
            FILTRK()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ComboBox200_SelectedIndexChanged(sender As Object, e As EventArgs)


        Try
            FILTRK()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ComboBox300_SelectedIndexChanged(sender As Object, e As EventArgs)


        Try
            FILTRK()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ComboBox400_SelectedIndexChanged(sender As Object, e As EventArgs)


        Try
            FILTRK()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ComboBox600_SelectedIndexChanged(sender As Object, e As EventArgs)


        Try
            FILTRK()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub TextBox100_TextChanged(sender As Object, e As EventArgs)


        Try
            ' FILTRK runs first. If it throws, the Catch skips the button update below, and
            ' Button1K keeps its previous visibility.
            FILTRK()
            ' The clear button is visible only while the box holds text to clear.
            If TextBox100.Text = "" Then
                Button1K.Visible = False
            Else
                Button1K.Visible = True
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Button1k_Click(sender As Object, e As EventArgs)

        Try
            ' Emptying the box, then dropping the current cell and clearing the selection, leaves
            ' DataGridView10 with no highlighted row.
            TextBox100.Text = ""
            DataGridView10.CurrentCell = Nothing
            DataGridView10.ClearSelection()
        Catch ex As Exception

        End Try
    End Sub

End Class
