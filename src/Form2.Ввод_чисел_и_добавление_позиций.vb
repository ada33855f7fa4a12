' Filters typed input in chosen DataGridView columns, stripping disallowed characters as the user
' types and warning with a red tooltip. It also opens the Добавить form after checking
' DataGridView3, passes two button clicks on to Двойники, and resets row colours when the mouse
' leaves a DataGridView5 cell. Each EditingControlShowing handler attaches a TextChanged handler
' to the grid's editing control. That TextChanged handler then rewrites the text and moves the
' caret back.
Imports System.Data.OleDb
Imports System.Text
Imports System.Text.RegularExpressions
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The grid reuses its editing control, so RemoveHandler before AddHandler keeps exactly one
    ''' subscription. Without it, every edit of column 2 would add another copy of CellEditing20,
    ''' and the filter and tooltip would run several times per keystroke.
    ''' </summary>
    Public Sub editStart20(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView2.EditingControlShowing
        Try
            If DataGridView2.RowCount > 0 Then
                If DataGridView2.CurrentCell.ColumnIndex = 2 Then
                    RemoveHandler DataGridView2.EditingControl.TextChanged, AddressOf CellEditing20
                    AddHandler DataGridView2.EditingControl.TextChanged, AddressOf CellEditing20
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Public Sub CellEditing20(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Once attached, the handler stays on the shared editing control when other columns
            ' are edited later. This check keeps it from filtering those columns.
            If DataGridView2.CurrentCell.ColumnIndex = 2 Then
                Dim txtInput As DataGridViewTextBoxEditingControl = DirectCast(sender,
                                               DataGridViewTextBoxEditingControl)
                Dim pattern As String = "[^0-9]"
                If System.Text.RegularExpressions.Regex.IsMatch(txtInput.Text, pattern) Then
                    ' Counts the allowed characters before the caret. For example, with "12a3" and
                    ' the caret at 3 (just after "a"), the prefix "12a" becomes "12", so pos is 2.
                    ' The text becomes "123" and the caret lands between "2" and "3".
                    Dim pos As Integer = System.Text.RegularExpressions.Regex.Replace(txtInput.Text.Substring(0, txtInput.SelectionStart), pattern, "").Length
                    txtInput.Text =
                    System.Text.RegularExpressions.Regex.Replace(txtInput.Text,
                                                                 pattern, "")
                    ' Rewriting Text moves the caret, so it goes back to where it was, less the
                    ' rejected characters that stood before it.
                    txtInput.SelectionStart = pos

                    ' Each half is a Double that is rounded to Integer on assignment. The pair
                    ' gives the point, relative to this form, where the tooltip appears for 3000
                    ' ms.
                    Dim Y As Integer = (Me.Height) / 2
                    Dim X As Integer = (Me.Width) / 2
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите целое число!!!", Me, X, Y, 3000)

                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    '//////////

    Public Sub editStart21(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView6.EditingControlShowing
        Try
            If DataGridView6.RowCount > 0 Then
                ' Same scheme as editStart20, but for DataGridView6 column 1 and handler
                ' CellEditing21.
                If DataGridView6.CurrentCell.ColumnIndex = 1 Then
                    RemoveHandler DataGridView6.EditingControl.TextChanged, AddressOf CellEditing21
                    AddHandler DataGridView6.EditingControl.TextChanged, AddressOf CellEditing21
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Public Sub CellEditing21(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Same digit-only filter and caret restore as CellEditing20, applied to DataGridView6
            ' column 1.
            If DataGridView6.CurrentCell.ColumnIndex = 1 Then
                Dim txtInput As DataGridViewTextBoxEditingControl = DirectCast(sender,
                                               DataGridViewTextBoxEditingControl)
                Dim pattern As String = "[^0-9]"
                If System.Text.RegularExpressions.Regex.IsMatch(txtInput.Text, pattern) Then
                    Dim pos As Integer = System.Text.RegularExpressions.Regex.Replace(txtInput.Text.Substring(0, txtInput.SelectionStart), pattern, "").Length
                    txtInput.Text =
                    System.Text.RegularExpressions.Regex.Replace(txtInput.Text,
                                                                 pattern, "")
                    txtInput.SelectionStart = pos

                    Dim Y As Integer = (Me.Height) / 2
                    Dim X As Integer = (Me.Width) / 2
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите целое число!!!", Me, X, Y, 3000)

                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Public Sub editStart22(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView7.EditingControlShowing
        Try
            If DataGridView7.RowCount > 0 Then
                ' Same scheme for DataGridView7 column 1, wired to CellEditing22.
                If DataGridView7.CurrentCell.ColumnIndex = 1 Then
                    RemoveHandler DataGridView7.EditingControl.TextChanged, AddressOf CellEditing22
                    AddHandler DataGridView7.EditingControl.TextChanged, AddressOf CellEditing22
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Public Sub CellEditing22(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If DataGridView7.CurrentCell.ColumnIndex = 1 Then
                Dim txtInput As DataGridViewTextBoxEditingControl = DirectCast(sender,
                                               DataGridViewTextBoxEditingControl)
                ' Commas are kept so a decimal comma can be typed, for example "12,5". Every comma
                ' survives the filter, so "1,,2" passes unchanged and only other characters are
                ' removed.
                Dim pattern As String = "[^0-9,]"
                If System.Text.RegularExpressions.Regex.IsMatch(txtInput.Text, pattern) Then
                    Dim pos As Integer = System.Text.RegularExpressions.Regex.Replace(txtInput.Text.Substring(0, txtInput.SelectionStart), pattern, "").Length
                    txtInput.Text =
                    System.Text.RegularExpressions.Regex.Replace(txtInput.Text,
                                                                 pattern, "")
                    txtInput.SelectionStart = pos

                    Dim Y As Integer = (Me.Height) / 2
                    Dim X As Integer = (Me.Width) / 2
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите целое число (с запятой)!!!", Me, X, Y, 3000)

                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    '//////////
    Private Sub ToolStripMenuItem31_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem31.Click

        Try
            Try
                ' With no rows there is no project to add to, so the method stops before the add
                ' dialog opens.
                If DataGridView3.Rows.Count = 0 Then
                    MsgBox("Выберите типовой проект!!!", vbCritical + vbSystemModal, "Ошибка")
                    Exit Sub
                Else
                    For i = 0 To DataGridView3.RowCount - 1
                        ' Value is Object, so this is a late-bound comparison in which Nothing
                        ' equals "". An empty or unset wire-mark cell in any row stops the method.
                        If DataGridView3.Rows(i).Cells(0).Value = "" Or DataGridView3.Rows(i).Cells(0).Value = Nothing Then
                            MsgBox("Заполните марку провода!!!", vbCritical + vbSystemModal, "Ошибка")
                            Exit Sub
                        End If
                    Next
                End If
            Catch
            End Try


            ' Both branches show Добавить and set dobavit to 22. Only the first branch also sets
            ' MOZHNO to 1.
            If MOZHNO = 0 Then
                Добавить.Show()
                Добавить.dobavit = 22
                MOZHNO = 1
            Else
                Добавить.Show()
                Добавить.dobavit = 22
            End If

            ' Disables this form while Добавить is shown, so input goes to that form.
            Me.Enabled = False

        Catch
        End Try

    End Sub
    ''' <summary>
    ''' All the work is done in Двойники, which receives this form as its first argument.
    ''' </summary>
    Private Sub ToolStripButton40_Click(sender As Object, e As EventArgs) Handles ToolStripButton40.Click 'сделать стоимость
        Двойники.ToolStripButton40_Click(Me, sender, e)
    End Sub
    ''' <summary>
    ''' Like the button above, but dobopor is also passed on to Двойники.
    ''' </summary>
    Private Sub Button25_Click(sender As Object, e As EventArgs) Handles Button25.Click
        Двойники.Button25_Click(Me, sender, e, dobopor)
    End Sub

    Private Sub DataGridView5_CellMouseLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView5.CellMouseLeave
        Try
            ' Index -1 means a header cell. Those are skipped so the loop only runs for data rows.
            If e.ColumnIndex <> -1 And e.RowIndex <> -1 Then
                For iColumn = 0 To DataGridView5.ColumnCount - 1
                    ' Cells coloured Yellow or FromArgb(255, 192, 192) keep their marking. All
                    ' other cells in the row are set back to white with black text.
                    If DataGridView5(iColumn, e.RowIndex).Style.BackColor <> Color.Yellow And DataGridView5(iColumn, e.RowIndex).Style.BackColor <> Color.FromArgb(255, 192, 192) Then
                        DataGridView5(iColumn, e.RowIndex).Style.BackColor = Color.White
                        DataGridView5(iColumn, e.RowIndex).Style.ForeColor = Color.Black
                    End If
                Next
            End If
        Catch
        End Try
    End Sub


End Class
