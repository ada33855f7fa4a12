' Filters and normalises numeric input on the trench editor form's pipeline, cable and laying
' sections, and looks up pipe data for the chosen pipe. KeyPress handlers let only digits and
' backspace through, some also a comma or period, and matching TextChanged handlers turn any
' period into a comma. For the two quantity grids, EditingControlShowing hooks a TextChanged
' handler onto the column 4 cell editor, which strips characters according to the unit in column 5
' and warns through the Tt tooltip. Pipe choices in ComboBox9 and in column 1 of DataGridView3G
' are matched against the "Труба" rows of Первоначальная_База.DataGridView6, whose column 7 holds
' two values split on "^". The pipe selection, row add, row delete and cell value handlers end by
' calling RPLOSHAD, and CellMouseDown records rr and colum for the dirty-state handler to read.
Imports System.Data.SqlServerCe
Imports System.Text.RegularExpressions
Partial Public Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

#Region "Газопровод"

    ''' <summary>
    ''' Integer-only filter: any key that is neither a digit nor backspace (Chr(8)) is marked
    ''' handled, so the character never reaches the box.
    ''' </summary>
    Private Sub TextBox6U_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox6U.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> Chr(8) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The grid hands out an editing control each time a cell goes into edit, and that control can
    ''' be reused. RemoveHandler therefore runs before AddHandler to keep a single CellEditing2U
    ''' subscription. Without it, each edit would add another copy and the cleaning would run
    ''' several times per keystroke. The RowCount guard avoids reading CurrentCell on an empty grid.
    ''' </summary>
    Public Sub EditStart2U(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView2U.EditingControlShowing
        Try
            If DataGridView2U.RowCount > 0 Then
                If DataGridView2U.CurrentCell.ColumnIndex = 4 Then
                    RemoveHandler DataGridView2U.EditingControl.TextChanged, AddressOf CellEditing2U
                    AddHandler DataGridView2U.EditingControl.TextChanged, AddressOf CellEditing2U
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Runs on every text change in an editor it was attached to. The column is checked again here
    ''' because the subscription stays on the editing control after editing moves to another column.
    ''' </summary>
    Public Sub CellEditing2U(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' The double negative is true only when the current column is 4.
            If Not DataGridView2U.CurrentCell.ColumnIndex <> 4 Then
                Dim N As DataGridViewTextBoxEditingControl = CType(sender, DataGridViewTextBoxEditingControl)
                ' The unit in column 5 of the edited row decides the rule: "шт." and "компл."
                ' allow whole numbers only, and any other unit allows digits and commas.
                If DataGridView2U.Item(5, DataGridView2U.CurrentCell.RowIndex).Value = "шт." Or DataGridView2U.Item(5, DataGridView2U.CurrentCell.RowIndex).Value = "компл." Then
                    Dim TextSecond As String = "[^0-9]"
                    ' Assigning the cleaned text below raises TextChanged again. That pass finds
                    ' no match and stops, so the handler does not loop.
                    If Regex.IsMatch(N.Text, TextSecond) = True Then
                        Dim pos = Regex.Replace(N.Text.Substring(0, N.SelectionStart), TextSecond, "").Length
                        N.Text = Regex.Replace(N.Text, TextSecond, "")
                        ' Assigning Text moves the caret, so the saved position is restored, less
                        ' the rejected characters that stood before the caret. For example, typing
                        ' "a" after "12" gives caret 3 and text "12", so the caret lands at 2.
                        N.SelectionStart = pos
                        ' In the Show call, y (half the width) is the horizontal offset and X
                        ' (half the height) the vertical one, placing the tip near the form's
                        ' centre. The / operator gives a Double that rounds to even when stored in
                        ' an Integer, so a height of 601 gives 300.5 and then 300.
                        Dim X As Integer = Me.Height / 2
                        Dim y As Integer = Me.Width / 2
                        Tt.ForeColor = Color.White
                        Tt.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
                        Tt.ToolTipTitle = "Ошибка!"
                        Tt.BackColor = Color.DarkRed
                        ' The tip disappears after 3000 ms. The colours, icon and title set above
                        ' stay on Tt afterwards.
                        Tt.Show("Введите целое число!!!", Me, y, X, 3000)
                    End If
                Else
                    ' The decimal branch keeps only digits and commas, so a period typed into the
                    ' cell is removed rather than converted as the text boxes do.
                    Dim TextSecond As String = "[^0-9,]"
                    If Regex.IsMatch(N.Text, TextSecond) = True Then
                        ' Same caret arithmetic as the integer branch. For "1,x5" with the caret
                        ' at 3, the kept prefix is "1,", so the caret goes to 2.
                        Dim pos = Regex.Replace(N.Text.Substring(0, N.SelectionStart), TextSecond, "").Length
                        N.Text = Regex.Replace(N.Text, TextSecond, "")
                        N.SelectionStart = pos
                        Dim X As Integer = Me.Height / 2
                        Dim y As Integer = Me.Width / 2
                        Tt.ForeColor = Color.White
                        Tt.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
                        Tt.ToolTipTitle = "Ошибка!"
                        Tt.BackColor = Color.DarkRed
                        Tt.Show("Введите целое число (с запятой)!!!", Me, y, X, 3000)
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The tooltip text is chosen at hover time from DataGridView2U's visibility, so it reflects
    ''' the state at that moment: a shown grid gets "Развернуть изображение!".
    ''' </summary>
    Private Sub Button12U_MouseHover(sender As Object, e As EventArgs) Handles Button12U.MouseHover
        Try
            If DataGridView2U.Visible = True Then
                ToolTip1.SetToolTip(Button12U, "Развернуть изображение!")
            Else
                ToolTip1.SetToolTip(Button12U, "Свернуть изображение!")
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Decimal filter: digits, comma, period and backspace pass, and other keys are swallowed. A
    ''' period is let through so the TextChanged handler can turn it into a comma.
    ''' </summary>
    Private Sub TextBox20U_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox20U.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> Chr(8) Then
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Replacing "." with "," keeps the length, so the caret saved before the assignment is still
    ''' valid; without restoring it, setting Text would send the caret back to the start. The
    ''' assignment raises TextChanged once more, which finds no period and ends. For example, "3.5"
    ''' with the caret at 2 becomes "3,5" with the caret at 2.
    ''' </summary>
    Private Sub TextBox20U_TextChanged(sender As Object, e As EventArgs) Handles TextBox20U.TextChanged
        Try
            Dim pos = TextBox20U.SelectionStart
            If TextBox20U.Text.Contains(".") Then
                TextBox20U.Text = TextBox20U.Text.Replace(".", ",")
                TextBox20U.SelectionStart = pos
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same decimal filter as TextBox20U.
    ''' </summary>
    Private Sub TextBox21U_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox21U.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> Chr(8) Then
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same period-to-comma conversion and caret restore as TextBox20U.
    ''' </summary>
    Private Sub TextBox21U_TextChanged(sender As Object, e As EventArgs) Handles TextBox21U.TextChanged
        Try
            Dim pos = TextBox21U.SelectionStart
            If TextBox21U.Text.Contains(".") Then
                TextBox21U.Text = TextBox21U.Text.Replace(".", ",")
                TextBox21U.SelectionStart = pos
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same decimal filter as TextBox20U.
    ''' </summary>
    Private Sub TextBox22U_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox22U.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> Chr(8) Then
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same period-to-comma conversion and caret restore as TextBox20U.
    ''' </summary>
    Private Sub TextBox22U_TextChanged(sender As Object, e As EventArgs) Handles TextBox22U.TextChanged
        Try
            Dim pos = TextBox22U.SelectionStart
            If TextBox22U.Text.Contains(".") Then
                TextBox22U.Text = TextBox22U.Text.Replace(".", ",")
                TextBox22U.SelectionStart = pos
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same decimal filter as TextBox20U.
    ''' </summary>
    Private Sub TextBox24U_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox24U.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> Chr(8) Then
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same period-to-comma conversion and caret restore as TextBox20U.
    ''' </summary>
    Private Sub TextBox24U_TextChanged(sender As Object, e As EventArgs) Handles TextBox24U.TextChanged
        Try
            Dim pos = TextBox24U.SelectionStart
            If TextBox24U.Text.Contains(".") Then
                TextBox24U.Text = TextBox24U.Text.Replace(".", ",")
                TextBox24U.SelectionStart = pos
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same decimal filter as TextBox20U.
    ''' </summary>
    Private Sub TextBox25U_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox25U.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> Chr(8) Then
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same period-to-comma conversion and caret restore as TextBox20U.
    ''' </summary>
    Private Sub TextBox25U_TextChanged(sender As Object, e As EventArgs) Handles TextBox25U.TextChanged
        Try
            Dim pos = TextBox25U.SelectionStart
            If TextBox25U.Text.Contains(".") Then
                TextBox25U.Text = TextBox25U.Text.Replace(".", ",")
                TextBox25U.SelectionStart = pos
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same decimal filter as TextBox20U.
    ''' </summary>
    Private Sub TextBox26U_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox26U.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> Chr(8) Then
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same period-to-comma conversion and caret restore as TextBox20U.
    ''' </summary>
    Private Sub TextBox26U_TextChanged(sender As Object, e As EventArgs) Handles TextBox26U.TextChanged
        Try
            Dim pos = TextBox26U.SelectionStart
            If TextBox26U.Text.Contains(".") Then
                TextBox26U.Text = TextBox26U.Text.Replace(".", ",")
                TextBox26U.SelectionStart = pos
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same decimal filter as TextBox20U.
    ''' </summary>
    Private Sub TextBox27U_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox27U.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> Chr(8) Then
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same period-to-comma conversion and caret restore as TextBox20U.
    ''' </summary>
    Private Sub TextBox27U_TextChanged(sender As Object, e As EventArgs) Handles TextBox27U.TextChanged
        Try
            Dim pos = TextBox27U.SelectionStart
            If TextBox27U.Text.Contains(".") Then
                TextBox27U.Text = TextBox27U.Text.Replace(".", ",")
                TextBox27U.SelectionStart = pos
            End If
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Кабель"

    ''' <summary>
    ''' Same hover-time tooltip choice as Button12U, driven by DataGridView2G's visibility.
    ''' </summary>
    Private Sub Button12G_MouseHover(sender As Object, e As EventArgs) Handles Button12G.MouseHover
        Try
            If DataGridView2G.Visible = True Then
                ToolTip1.SetToolTip(Button12G, "Развернуть изображение!")
            Else
                ToolTip1.SetToolTip(Button12G, "Свернуть изображение!")
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Label45, Label36, TextBox6G and TextBox1G are shown together only while the box is checked.
    ''' Hiding them does not clear the text boxes, so their values remain.
    ''' </summary>
    Private Sub CheckBox1G_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1G.CheckedChanged
        Try
            If CheckBox1G.Checked = True Then
                Label45.Visible = True
                Label36.Visible = True
                TextBox6G.Visible = True
                TextBox1G.Visible = True
            Else
                Label45.Visible = False
                Label36.Visible = False
                TextBox6G.Visible = False
                TextBox1G.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Label37, Label33, TextBox8G and TextBox2G follow CheckBox3G the same way, and their text is
    ''' likewise kept while hidden.
    ''' </summary>
    Private Sub CheckBox3G_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3G.CheckedChanged
        Try
            If CheckBox3G.Checked = True Then
                Label37.Visible = True
                Label33.Visible = True
                TextBox8G.Visible = True
                TextBox2G.Visible = True
            Else
                Label37.Visible = False
                Label33.Visible = False
                TextBox8G.Visible = False
                TextBox2G.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Decimal filter; the TextChanged handler below turns the allowed period into a comma.
    ''' </summary>
    Private Sub TextBox1G_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1G.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> Chr(8) Then
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Period-to-comma conversion with the caret restored, as for the pipeline boxes.
    ''' </summary>
    Private Sub TextBox1G_TextChanged(sender As Object, e As EventArgs) Handles TextBox1G.TextChanged
        Try
            Dim pos = TextBox1G.SelectionStart
            If TextBox1G.Text.Contains(".") Then
                TextBox1G.Text = TextBox1G.Text.Replace(".", ",")
                TextBox1G.SelectionStart = pos
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Decimal filter for TextBox2G.
    ''' </summary>
    Private Sub TextBox2G_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox2G.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> Chr(8) Then
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Period-to-comma conversion with the caret restored.
    ''' </summary>
    Private Sub TextBox2G_TextChanged(sender As Object, e As EventArgs) Handles TextBox2G.TextChanged
        Try
            Dim pos = TextBox2G.SelectionStart
            If TextBox2G.Text.Contains(".") Then
                TextBox2G.Text = TextBox2G.Text.Replace(".", ",")
                TextBox2G.SelectionStart = pos
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Decimal filter for TextBox6G.
    ''' </summary>
    Private Sub TextBox6G_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox6G.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> Chr(8) Then
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Period-to-comma conversion with the caret restored.
    ''' </summary>
    Private Sub TextBox6G_TextChanged(sender As Object, e As EventArgs) Handles TextBox6G.TextChanged
        Try
            Dim pos = TextBox6G.SelectionStart
            If TextBox6G.Text.Contains(".") Then
                TextBox6G.Text = TextBox6G.Text.Replace(".", ",")
                TextBox6G.SelectionStart = pos
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Decimal filter for TextBox7G.
    ''' </summary>
    Private Sub TextBox7G_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox7G.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> Chr(8) Then
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Period-to-comma conversion with the caret restored.
    ''' </summary>
    Private Sub TextBox7G_TextChanged(sender As Object, e As EventArgs) Handles TextBox7G.TextChanged
        Try
            Dim pos = TextBox7G.SelectionStart
            If TextBox7G.Text.Contains(".") Then
                TextBox7G.Text = TextBox7G.Text.Replace(".", ",")
                TextBox7G.SelectionStart = pos
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Decimal filter for TextBox8G.
    ''' </summary>
    Private Sub TextBox8G_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox8G.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> Chr(8) Then
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Period-to-comma conversion with the caret restored.
    ''' </summary>
    Private Sub TextBox8G_TextChanged(sender As Object, e As EventArgs) Handles TextBox8G.TextChanged
        Try
            Dim pos = TextBox8G.SelectionStart
            If TextBox8G.Text.Contains(".") Then
                TextBox8G.Text = TextBox8G.Text.Replace(".", ",")
                TextBox8G.SelectionStart = pos
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Integer-only filter: digits and backspace only, with no decimal mark.
    ''' </summary>
    Private Sub TextBox4g_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox4G.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> Chr(8) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Integer-only filter: digits and backspace only.
    ''' </summary>
    Private Sub TextBox11g_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox11G.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> Chr(8) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Decimal filter for TextBox5G.
    ''' </summary>
    Private Sub TextBox5g_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox5G.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> Chr(8) Then
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Period-to-comma conversion with the caret restored.
    ''' </summary>
    Private Sub TextBox5g_TextChanged(sender As Object, e As EventArgs) Handles TextBox5G.TextChanged
        Try
            Dim pos = TextBox5G.SelectionStart
            If TextBox5G.Text.Contains(".") Then
                TextBox5G.Text = TextBox5G.Text.Replace(".", ",")
                TextBox5G.SelectionStart = pos
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same single-subscription hookup as EditStart2U, attaching CellEditing2g to the column 4
    ''' editor of DataGridView2G.
    ''' </summary>
    Public Sub EditStart2G(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView2G.EditingControlShowing
        Try
            If DataGridView2G.RowCount > 0 Then
                If DataGridView2G.CurrentCell.ColumnIndex = 4 Then
                    RemoveHandler DataGridView2G.EditingControl.TextChanged, AddressOf CellEditing2g
                    AddHandler DataGridView2G.EditingControl.TextChanged, AddressOf CellEditing2g
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Mirrors CellEditing2U for DataGridView2G. The unit in column 5 of the edited row decides
    ''' whether only digits, or digits and commas, may stay. Rejected characters are stripped and a
    ''' three-second warning tip is shown.
    ''' </summary>
    Public Sub CellEditing2g(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If Not DataGridView2G.CurrentCell.ColumnIndex <> 4 Then
                Dim N As DataGridViewTextBoxEditingControl = CType(sender, DataGridViewTextBoxEditingControl)
                If DataGridView2G.Item(5, DataGridView2G.CurrentCell.RowIndex).Value = "шт." Or DataGridView2G.Item(5, DataGridView2G.CurrentCell.RowIndex).Value = "компл." Then
                    Dim TextSecond As String = "[^0-9]"
                    If Regex.IsMatch(N.Text, TextSecond) = True Then
                        Dim pos = Regex.Replace(N.Text.Substring(0, N.SelectionStart), TextSecond, "").Length
                        N.Text = Regex.Replace(N.Text, TextSecond, "")
                        ' The caret is put back by the number of rejected characters that stood
                        ' before it.
                        N.SelectionStart = pos
                        Dim X As Integer = Me.Height / 2
                        Dim y As Integer = Me.Width / 2
                        Tt.ForeColor = Color.White
                        Tt.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
                        Tt.ToolTipTitle = "Ошибка!"
                        Tt.BackColor = Color.DarkRed
                        Tt.Show("Введите целое число!!!", Me, y, X, 3000)
                    End If
                Else
                    Dim TextSecond As String = "[^0-9,]"
                    If Regex.IsMatch(N.Text, TextSecond) = True Then
                        Dim pos = Regex.Replace(N.Text.Substring(0, N.SelectionStart), TextSecond, "").Length
                        N.Text = Regex.Replace(N.Text, TextSecond, "")
                        N.SelectionStart = pos
                        Dim X As Integer = Me.Height / 2
                        Dim y As Integer = Me.Width / 2
                        Tt.ForeColor = Color.White
                        Tt.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
                        Tt.ToolTipTitle = "Ошибка!"
                        Tt.BackColor = Color.DarkRed
                        Tt.Show("Введите целое число (с запятой)!!!", Me, y, X, 3000)
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' TextBox11 and TextBox12 are zeroed first, so a pipe with no matching base row leaves "0" in
    ''' both rather than the previous pipe's values.
    ''' </summary>
    Private Sub ComboBox9_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox9.SelectedIndexChanged
        Try
            Me.TextBox11.Text = "0"
            Me.TextBox12.Text = "0"
            ' Only rows with "Труба" in column 3 are candidates. The combo text must equal column
            ' 1, a space and column 9, the same key used for the laying grid's pipe list, and the
            ' first match wins.
            For i As Integer = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                If Первоначальная_База.DataGridView6.Item(3, i).Value = "Труба" Then
                    If Me.ComboBox9.Text = Первоначальная_База.DataGridView6.Item(1, i).Value + " " + Первоначальная_База.DataGridView6.Item(9, i).Value Then
                        ' Column 7 holds two values joined by "^", so "57^3,5" would fill "57" and
                        ' "3,5". A value without "^" makes mass(1) throw; the Catch then leaves
                        ' TextBox11 filled, TextBox12 at "0", and RPLOSHAD not called.
                        Dim mass() As String = Первоначальная_База.DataGridView6.Item(7, i).Value.ToString.Split("^")
                        Me.TextBox11.Text = mass(0)
                        Me.TextBox12.Text = mass(1)
                        Exit For
                    End If
                End If
            Next
            ' Runs after every selection, including one with no matching row.
            RPLOSHAD()
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Прокладка"

    ''' <summary>
    ''' Adds one laying row. The first row gets its pipe list built from the base grid's "Труба"
    ''' rows, and later rows are added as copies of row 0. Column 0 of the new row starts at "1".
    ''' </summary>
    Private Sub ToolStripMenuItem7_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem7.Click
        Try
            If Me.DataGridView3G.RowCount = 0 Then
                ' Setting RowCount to 1 creates the row, so its column 1 cell exists and can be
                ' cast to a combo cell and filled.
                Me.DataGridView3G.RowCount = 1
                Dim comboboxcolumn1 As DataGridViewComboBoxCell = DataGridView3G.Item(1, 0)
                For i As Integer = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                    If Первоначальная_База.DataGridView6.Item(3, i).Value = "Труба" Then
                        comboboxcolumn1.Items.Add(Первоначальная_База.DataGridView6.Item(1, i).Value + " " + Первоначальная_База.DataGridView6.Item(9, i).Value)
                    End If
                Next
                Me.DataGridView3G.Item(0, 0).Value = "1"
            Else
                ' The new row is always the last one, so its column 0 is set at RowCount - 1.
                Me.DataGridView3G.Rows.AddCopy(0)
                Me.DataGridView3G.Item(0, Me.DataGridView3G.RowCount - 1).Value = "1"
            End If

            ' Setting column 0 above already raises CellValueChanged, which calls RPLOSHAD, so a
            ' row add recalculates twice on either path.
            RPLOSHAD()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' colum comes from the last mouse press. When the press was on the pipe column and the edit is
    ''' still in it (not moved on by keyboard), clearing the current cell ends the edit as soon as
    ''' the cell is dirty. The chosen pipe is then committed and CellValueChanged fills the sizes
    ''' immediately, without waiting for the user to leave the cell.
    ''' </summary>
    Private Sub DataGridView3g_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DataGridView3G.CurrentCellDirtyStateChanged
        Try
            If colum = 1 AndAlso Me.DataGridView3G.CurrentCell IsNot Nothing AndAlso Me.DataGridView3G.CurrentCell.ColumnIndex = 1 Then
                Me.DataGridView3G.ClearSelection()
                Me.DataGridView3G.CurrentCell = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Records the row and column under the last mouse press for the dirty-state handler. A press
    ''' on a column header stores -1 in rr, and one on a row header stores -1 in colum.
    ''' </summary>
    Private Sub DataGridView3g_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView3G.CellMouseDown
        Try
            rr = e.RowIndex
            colum = e.ColumnIndex
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Clicking the pipe cell makes it current and opens it for editing. F4 is then sent as a
    ''' keystroke so the combo's drop-down list opens right away.
    ''' </summary>
    Private Sub DataGridView3g_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView3G.CellContentClick
        Try
            If e.ColumnIndex = 1 Then
                Me.DataGridView3G.CurrentCell = Me.DataGridView3G.Item(e.ColumnIndex, e.RowIndex)
                If Me.DataGridView3G.CurrentCell.IsInEditMode = False Then
                    Me.DataGridView3G.BeginEdit(True)
                    SendKeys.Send("{F4}")
                End If
            End If
            ' A content click in column 4 deletes that row and recalculates; this check is
            ' separate from the column 1 branch above.
            If e.ColumnIndex = 4 Then
                Me.DataGridView3G.Rows.RemoveAt(e.RowIndex)
                RPLOSHAD()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' When column 1 changes, the chosen text is matched to base rows with the same "Труба" filter
    ''' and column 1, space, column 9 key as ComboBox9, and the split of column 7 fills columns 2
    ''' and 3. Those two writes raise CellValueChanged again for their own columns, so RPLOSHAD also
    ''' runs after each of them.
    ''' </summary>
    Private Sub DataGridView3g_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView3G.CellValueChanged
        Try
            If e.ColumnIndex = 1 Then
                For i As Integer = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                    If Первоначальная_База.DataGridView6.Item(3, i).Value = "Труба" Then
                        If Me.DataGridView3G.Item(1, e.RowIndex).Value = Первоначальная_База.DataGridView6.Item(1, i).Value + " " + Первоначальная_База.DataGridView6.Item(9, i).Value Then
                            Dim mass() As String = Первоначальная_База.DataGridView6.Item(7, i).Value.ToString.Split("^")
                            Me.DataGridView3G.Item(2, e.RowIndex).Value = mass(0)
                            Me.DataGridView3G.Item(3, e.RowIndex).Value = mass(1)
                            Exit For
                        End If
                    End If
                Next
            End If
            ' A change in any column triggers RPLOSHAD. A pipe text with no matching base row
            ' leaves columns 2 and 3 as they were.
            RPLOSHAD()
        Catch ex As Exception

        End Try
    End Sub

#End Region

End Class
