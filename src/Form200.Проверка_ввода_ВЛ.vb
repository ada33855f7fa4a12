' Restricts typing in chosen grid columns to digits (digits and commas for DataGridView7) and
' gates a menu command that opens the Добавить form. Each EditingControlShowing handler checks
' that the cell being edited is in its watched column and then attaches a TextChanged handler to
' the grid's editing control. That handler strips rejected characters as the user types, puts the
' caret back, and shows a red tooltip at the centre of the form. The menu handler checks
' DataGridView3 before it shows Добавить with dobavit set to 22 and disables this form.
Partial Public Class Form200
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This runs each time a cell enters edit mode, and only column 2 gets the filter.
    ''' RemoveHandler comes before AddHandler so that repeated edits leave exactly one subscription
    ''' instead of stacking duplicates. Removing a delegate that is not attached does nothing.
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
    ''' <summary>
    ''' The column check is repeated here because the grid can reuse one editing control. A
    ''' subscription made for column 2 may then still be attached while other columns are edited.
    ''' </summary>
    Public Sub CellEditing20(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If DataGridView2.CurrentCell.ColumnIndex = 2 Then
                Dim tb As DataGridViewTextBoxEditingControl = DirectCast(sender, DataGridViewTextBoxEditingControl)
                Dim patternStr As String = "[^0-9]"
                ' This is True when the text holds any character outside 0-9. Text made only of
                ' digits, or empty text, is left untouched.
                Dim IsNum As Boolean = System.Text.RegularExpressions.Regex.IsMatch(tb.Text, patternStr)
                If IsNum = True Then
                    ' curpos counts only the accepted characters to the left of the caret, so it
                    ' is the caret position after the text is cleaned.
                    Dim curpos As Integer = System.Text.RegularExpressions.Regex.Replace(tb.Text.Substring(0, tb.SelectionStart), patternStr, "").Length
                    ' Setting Text raises TextChanged again. The nested call finds no rejected
                    ' characters and returns, so the handler does not loop.
                    tb.Text = System.Text.RegularExpressions.Regex.Replace(tb.Text, patternStr, "")
                    ' The caret steps back by the number of rejected characters that stood before
                    ' it. For example, "12a" with the caret at 3 becomes "12" with the caret at 2.
                    tb.SelectionStart = curpos
                    ' Height / 2 is floating division that is converted to Integer. The tooltip is
                    ' placed at the form's centre, in coordinates relative to Me, and hides after
                    ' 3000 ms.
                    Dim hh As Integer = Me.Height / 2
                    Dim ww As Integer = Me.Width / 2
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите целое число!!!", Me, ww, hh, 3000)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' This is the same wiring as for DataGridView2, but here it applies to column 1 of
    ''' DataGridView6.
    ''' </summary>
    Public Sub editStart21(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView6.EditingControlShowing
        Try
            If DataGridView6.RowCount > 0 Then
                If DataGridView6.CurrentCell.ColumnIndex = 1 Then
                    RemoveHandler DataGridView6.EditingControl.TextChanged, AddressOf CellEditing21
                    AddHandler DataGridView6.EditingControl.TextChanged, AddressOf CellEditing21
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' This uses the same digits-only filter and caret handling as CellEditing20, applied to column
    ''' 1 of DataGridView6.
    ''' </summary>
    Public Sub CellEditing21(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If DataGridView6.CurrentCell.ColumnIndex = 1 Then
                Dim tb As DataGridViewTextBoxEditingControl = DirectCast(sender, DataGridViewTextBoxEditingControl)
                Dim patternStr As String = "[^0-9]"
                Dim IsNum As Boolean = System.Text.RegularExpressions.Regex.IsMatch(tb.Text, patternStr)
                If IsNum = True Then
                    Dim curpos As Integer = System.Text.RegularExpressions.Regex.Replace(tb.Text.Substring(0, tb.SelectionStart), patternStr, "").Length
                    tb.Text = System.Text.RegularExpressions.Regex.Replace(tb.Text, patternStr, "")
                    tb.SelectionStart = curpos
                    Dim hh As Integer = Me.Height / 2
                    Dim ww As Integer = Me.Width / 2
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите целое число!!!", Me, ww, hh, 3000)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' This wires column 1 of DataGridView7 to CellEditing22, using the same remove-then-add order.
    ''' </summary>
    Public Sub editStart22(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView7.EditingControlShowing
        Try
            If DataGridView7.RowCount > 0 Then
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
                Dim tb As DataGridViewTextBoxEditingControl = DirectCast(sender, DataGridViewTextBoxEditingControl)
                ' A comma is accepted as well as digits. The pattern does not limit how many
                ' commas appear, so "1,2,3" passes unchanged.
                Dim patternStr As String = "[^0-9,]"
                Dim IsNum As Boolean = System.Text.RegularExpressions.Regex.IsMatch(tb.Text, patternStr)
                If IsNum = True Then
                    Dim curpos As Integer = System.Text.RegularExpressions.Regex.Replace(tb.Text.Substring(0, tb.SelectionStart), patternStr, "").Length
                    tb.Text = System.Text.RegularExpressions.Regex.Replace(tb.Text, patternStr, "")
                    tb.SelectionStart = curpos
                    Dim hh As Integer = Me.Height / 2
                    Dim ww As Integer = Me.Width / 2
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите целое число (с запятой)!!!", Me, ww, hh, 3000)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The command is refused with a message when DataGridView3 has no rows or any row has an empty
    ''' first cell. Otherwise it goes on to open Добавить.
    ''' </summary>
    Private Sub ToolStripMenuItem31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem31.Click
        Try
            Try

                ' An empty grid stops the command here, before the row loop runs.
                If DataGridView3.Rows.Count = 0 Then
                    MsgBox("Выберите типовой проект!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
                For f = 0 To DataGridView3.RowCount - 1
                    ' The first row with an empty first cell stops the command, so later rows are
                    ' not checked.
                    If DataGridView3.Rows(f).Cells(0).Value = "" Or DataGridView3.Rows(f).Cells(0).Value = Nothing Then
                        MsgBox("Заполните марку провода!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                        Exit Sub
                    End If
                Next
            Catch ex As Exception

            End Try

            ' Both branches show Добавить and set dobavit to 22. They differ only in that MOZHNO
            ' is set to 1 on the first pass.
            If MOZHNO = 0 Then
                Добавить.Show()
                Добавить.dobavit = 22
                MOZHNO = 1
            Else
                Добавить.Show()
                Добавить.dobavit = 22
            End If
            ' This form stays disabled while Добавить is open. Nothing in this handler enables it
            ' again.
            Me.Enabled = False

        Catch ex As Exception

        End Try
    End Sub
End Class
