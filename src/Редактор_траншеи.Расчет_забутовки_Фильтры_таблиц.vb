' Filters numeric input on the form and computes one derived area. TextBox11 and TextBox12 limit
' keystrokes to digits, comma, dot and Backspace, then rewrite dots as commas and call RPLOSHAD.
' RPLOSHAD takes a circle whose diameter is TextBox11 minus twice TextBox12, subtracts the circles
' listed in DataGridView3G, and writes the result into GroupBox8's caption. For each grid, an
' EditingControlShowing handler subscribes a TextChanged handler to the grid's editing control.
' That handler strips disallowed characters as they are typed, keeps the caret in place and calls
' Tt.Show with a warning. In DataGridView100, DataGridView2P and DataGridView2O, the unit text in
' the column to the right of the edited cell decides whether a comma is kept.
Imports System.Text.RegularExpressions
Partial Public Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Its caption is RPLOSHAD's only output: either the formatted area or one of the error texts.
    ''' </summary>
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' RPLOSHAD subtracts this value twice from TextBox11. A value above half of TextBox11 gives
    ''' the invalid-parameters text.
    ''' </summary>
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Rows hold a count in column 0 and a diameter in column 2, scaled the same way as TextBox11.
    ''' Both are read as cell values and converted with CDbl.
    ''' </summary>
    Friend WithEvents DataGridView3G As System.Windows.Forms.DataGridView
#Region "1Д"
    ''' <summary>
    ''' Recomputes everything from the current control values on each call and changes only
    ''' GroupBox8.Text, so it can be rerun at any time. Both TextChanged handlers below call it.
    ''' </summary>
    Private Sub RPLOSHAD()
        Try
            ' VB treats Nothing as an empty string in a String comparison, so an empty ComboBox9
            ' also resets the caption and skips the calculation.
            If ComboBox9.Text = Nothing Then
                GroupBox8.Text = "Расчет забутовки футляра:"
                Exit Sub
            End If

            Dim Pli As Double = 0

            ' Equality passes this test. For example, 100 and 50 give Pli = 0, and the strict test
            ' further down then shows the "less than 0" text instead of a value.
            If 2 * CDbl(TextBox12.Text) <= CDbl(TextBox11.Text) Then

                ' Dividing by 2000 halves the diameter and divides it by 1000, which turns
                ' millimetres into a radius in metres and fits the m² label. Example: 530 and 10
                ' give an inner diameter of 510, a radius of 0.255 and Pli = π·0.065025 ≈ 0.20428.
                Pli = Math.PI * ((CDbl(TextBox11.Text) - 2 * CDbl(TextBox12.Text)) / 2000) ^ 2

                Dim ploshchadTrub As Double = 0

                ' Each row adds count × circle area. A row with count 2 and diameter 100 adds
                ' 2·π·0.05² ≈ 0.015708, which leaves ≈ 0.189 for the example above.
                For x = 0 To DataGridView3G.RowCount - 1
                    ' Rows with an empty count or diameter are skipped instead of being passed to
                    ' CDbl. A non-numeric value that gets past this test throws and ends in the
                    ' Catch.
                    If DataGridView3G.Item(0, x).Value <> "" And
                        DataGridView3G.Item(0, x).Value <> Nothing And
                        DataGridView3G.Item(2, x).Value <> "" And
                        DataGridView3G.Item(2, x).Value <> Nothing Then

                        ' Column 2 is the diameter and column 0 the multiplier. Swapping them
                        ' would square the count instead.
                        ploshchadTrub += Math.PI * (CDbl(DataGridView3G.Item(2, x).Value) / 2000) ^ 2 * CDbl(DataGridView3G.Item(0, x).Value)

                    End If
                Next

                ' The comparison is strict, so exactly equal areas (zero remainder) also get the
                ' "less than 0" text.
                If Pli > ploshchadTrub Then
                    ' Three decimals, with the current culture's decimal separator.
                    GroupBox8.Text = "Площадь забутовки = " & Format(Pli - ploshchadTrub, "0.000") & " м²"
                Else
                    GroupBox8.Text = "Площадь забутовки меньше 0!"
                End If
            Else
                GroupBox8.Text = "Параметры введены неверно!"
            End If
        Catch ex As Exception
            ' Any conversion failure ends here with the same text as the range check. This
            ' includes text with two commas, which passes the keystroke filter.
            GroupBox8.Text = "Параметры введены неверно!"
        End Try
    End Sub
    ''' <summary>
    ''' Chr(8) is Backspace, and letting it through keeps deletion working. A dot is accepted here
    ''' only so that TextChanged can turn it into a comma.
    ''' </summary>
    Private Sub TextBox11_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox11.KeyPress ' Обработчик события KeyPress.
        If (Not Char.IsDigit(e.KeyChar)) AndAlso (CStr(e.KeyChar) <> ",") AndAlso (CStr(e.KeyChar) <> ".") AndAlso (e.KeyChar <> Chr(8)) Then ' Проверка на цифру.
            e.Handled = True ' Отключаем ввод, если символ не цифра и не запятая.
        End If
    End Sub
    ''' <summary>
    ''' Assigning Text moves the caret to the start, so its position is saved first. A dot and a
    ''' comma have the same length, so the saved index still points at the same place after the
    ''' replace.
    ''' </summary>
    Private Sub TextBox11_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox11.TextChanged
        Try
            Dim carpos = TextBox11.SelectionStart
            If TextBox11.Text.Contains(".") Then
                ' This assignment raises TextChanged again. The nested pass finds no dot and calls
                ' RPLOSHAD, and then this outer pass calls it once more.
                TextBox11.Text = TextBox11.Text.Replace(".", ",")
                TextBox11.SelectionStart = carpos
            End If

            ' Recalculates on every change, so the caption always matches the current text.
            ' Incomplete numbers simply show the error text until they parse.
            RPLOSHAD()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub TextBox12_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox12.KeyPress ' Обработчик события KeyPress.
        If (Not Char.IsDigit(e.KeyChar)) AndAlso (CStr(e.KeyChar) <> ",") AndAlso (CStr(e.KeyChar) <> ".") AndAlso (e.KeyChar <> Chr(8)) Then ' Проверка на цифру.
            e.Handled = True ' Отключаем ввод, если символ не цифра и не запятая.
        End If
    End Sub
    ''' <summary>
    ''' Mirrors TextBox11_TextChanged, so a change in either box refreshes the area.
    ''' </summary>
    Private Sub TextBox12_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox12.TextChanged
        Try
            Dim carpos = TextBox12.SelectionStart
            If TextBox12.Text.Contains(".") Then
                TextBox12.Text = TextBox12.Text.Replace(".", ",")
                TextBox12.SelectionStart = carpos
            End If

            RPLOSHAD()
        Catch ex As Exception

        End Try
    End Sub
#End Region
#Region "3д"
    ''' <summary>
    ''' The grid reuses its text editing control across cells. Removing the handler before adding it
    ''' keeps exactly one CellEditing3g subscription, however often editing starts. The handler
    ''' stays attached while cells in other columns are edited, which is why CellEditing3g checks
    ''' the column again.
    ''' </summary>
    Public Sub EditStart3G(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView3G.EditingControlShowing
        Try
            If DataGridView3G.RowCount > 0 Then
                ' Only columns 0 and 2, the two values RPLOSHAD reads, get the filter.
                If DataGridView3G.CurrentCell.ColumnIndex = 0 Or
                        DataGridView3G.CurrentCell.ColumnIndex = 2 Then

                    RemoveHandler DataGridView3G.EditingControl.TextChanged, AddressOf CellEditing3g
                    AddHandler DataGridView3G.EditingControl.TextChanged, AddressOf CellEditing3g


                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Runs on each text change of the editing control and removes every character other than
    ''' digits and commas. Unlike in the text boxes, a dot is deleted here rather than converted.
    ''' </summary>
    Public Sub CellEditing3g(sender As Object, e As EventArgs)
        Try
            If DataGridView3G.CurrentCell.ColumnIndex = 0 Or
                        DataGridView3G.CurrentCell.ColumnIndex = 2 Then
                ' DirectCast throws for any other editing control type, and the Catch then leaves
                ' the text as typed.
                Dim edit As DataGridViewTextBoxEditingControl = DirectCast(sender, DataGridViewTextBoxEditingControl)

                Dim pattern As String = "[^0-9,]"

                If Regex.IsMatch(edit.Text, pattern) Then
                    ' Counts the allowed characters before the caret. Example: "12a3" with the
                    ' caret after "a" (index 3) has the prefix "12a", which cleans to "12", so the
                    ' caret goes to 2, between "2" and "3" in "123".
                    Dim selectStart As Integer = Regex.Replace(edit.Text.Substring(0, edit.SelectionStart), pattern, "").Length

                    ' Setting Text raises TextChanged again. The nested call finds nothing to
                    ' strip and returns, so there is no loop.
                    edit.Text = Regex.Replace(edit.Text, pattern, "")
                    ' Steps the caret back over the rejected characters that stood before it.
                    edit.SelectionStart = selectStart

                    ' The / operator yields a Double that is rounded to Integer here. g and d are
                    ' half the form's width and height and are passed with Me to Tt.Show.
                    Dim d As Integer = Me.Height / 2
                    Dim g As Integer = Me.Width / 2

                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите целое число (с запятой)!!!", Me, g, d, 3000)

                End If
            End If

        Catch ex As Exception

        End Try
    End Sub
#End Region
#Region "100д"
    ''' <summary>
    ''' Same remove-then-add scheme as EditStart3G, for columns 3 and 7 of DataGridView100.
    ''' </summary>
    Public Sub EditStart100(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView100.EditingControlShowing
        Try
            If DataGridView100.RowCount > 0 Then
                If DataGridView100.CurrentCell.ColumnIndex = 3 Or
                        DataGridView100.CurrentCell.ColumnIndex = 7 Then

                    RemoveHandler DataGridView100.EditingControl.TextChanged, AddressOf CellEditing100
                    AddHandler DataGridView100.EditingControl.TextChanged, AddressOf CellEditing100


                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Column 3 pairs with the unit in column 4 and column 7 with the unit in column 8 of the same
    ''' row. The unit is read on every keystroke, so the rule follows the row's current unit.
    ''' </summary>
    Public Sub CellEditing100(sender As Object, e As EventArgs)
        Try
            If DataGridView100.CurrentCell.ColumnIndex = 3 Then
                Dim edit As DataGridViewTextBoxEditingControl = DirectCast(sender, DataGridViewTextBoxEditingControl)
                Dim pattern As String
                ' For "шт." or "компл." the comma is stripped too, so typing "2,5" leaves "25".
                ' Any other unit, including an empty cell, keeps commas.
                If DataGridView100.Item(4, DataGridView100.CurrentCell.RowIndex).Value = "шт." Or
                        DataGridView100.Item(4, DataGridView100.CurrentCell.RowIndex).Value = "компл." Then

                    pattern = "[^0-9]"

                Else

                    pattern = "[^0-9,]"


                End If


                If Regex.IsMatch(edit.Text, pattern) Then
                    ' Same caret computation as in CellEditing3g, but with whichever pattern was
                    ' chosen for this unit.
                    Dim selectStart As Integer = Regex.Replace(edit.Text.Substring(0, edit.SelectionStart), pattern, "").Length

                    edit.Text = Regex.Replace(edit.Text, pattern, "")
                    edit.SelectionStart = selectStart

                    Dim d As Integer = Me.Height / 2
                    Dim g As Integer = Me.Width / 2

                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    ' The unit test is repeated so that the message matches the pattern used
                    ' above.
                    If DataGridView100.Item(4, DataGridView100.CurrentCell.RowIndex).Value = "шт." Or
                        DataGridView100.Item(4, DataGridView100.CurrentCell.RowIndex).Value = "компл." Then

                        Tt.Show("Введите целое число!!!", Me, g, d, 3000)

                    Else
                        Tt.Show("Введите целое число (с запятой)!!!", Me, g, d, 3000)
                    End If

                End If
            End If

            ' A separate If rather than ElseIf. Only one block can run, because the current column
            ' has one value.
            If DataGridView100.CurrentCell.ColumnIndex = 7 Then
                Dim edit As DataGridViewTextBoxEditingControl = DirectCast(sender, DataGridViewTextBoxEditingControl)
                Dim pattern As String
                ' Same rule as the column 3 block, reading the unit from column 8.
                If DataGridView100.Item(8, DataGridView100.CurrentCell.RowIndex).Value = "шт." Or
                        DataGridView100.Item(8, DataGridView100.CurrentCell.RowIndex).Value = "компл." Then

                    pattern = "[^0-9]"

                Else

                    pattern = "[^0-9,]"


                End If


                If Regex.IsMatch(edit.Text, pattern) Then
                    Dim selectStart As Integer = Regex.Replace(edit.Text.Substring(0, edit.SelectionStart), pattern, "").Length

                    edit.Text = Regex.Replace(edit.Text, pattern, "")
                    edit.SelectionStart = selectStart

                    Dim d As Integer = Me.Height / 2
                    Dim g As Integer = Me.Width / 2

                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    If DataGridView100.Item(8, DataGridView100.CurrentCell.RowIndex).Value = "шт." Or
                        DataGridView100.Item(8, DataGridView100.CurrentCell.RowIndex).Value = "компл." Then

                        Tt.Show("Введите целое число!!!", Me, g, d, 3000)

                    Else
                        Tt.Show("Введите целое число (с запятой)!!!", Me, g, d, 3000)
                    End If

                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region
#Region "1п"
    ''' <summary>
    ''' TextBox1P and TextBox2P get the same keystroke filter and dot-to-comma rewrite as TextBox11
    ''' and TextBox12, but nothing is recalculated when they change.
    ''' </summary>
    Private Sub TextBox1p_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1P.KeyPress ' Обработчик события KeyPress.
        If (Not Char.IsDigit(e.KeyChar)) AndAlso (CStr(e.KeyChar) <> ",") AndAlso (CStr(e.KeyChar) <> ".") AndAlso (e.KeyChar <> Chr(8)) Then ' Проверка на цифру.
            e.Handled = True ' Отключаем ввод, если символ не цифра и не запятая.
        End If
    End Sub
    ''' <summary>
    ''' The caret is saved and restored for the same reason as in TextBox11_TextChanged.
    ''' </summary>
    Private Sub TextBox1P_TextChanged(sender As Object, e As EventArgs) Handles TextBox1P.TextChanged
        Try
            Dim carpos = TextBox1P.SelectionStart
            If TextBox1P.Text.Contains(".") Then
                TextBox1P.Text = TextBox1P.Text.Replace(".", ",")
                TextBox1P.SelectionStart = carpos
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub TextBox2p_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2P.KeyPress ' Обработчик события KeyPress.
        If (Not Char.IsDigit(e.KeyChar)) AndAlso (CStr(e.KeyChar) <> ",") AndAlso (CStr(e.KeyChar) <> ".") AndAlso (e.KeyChar <> Chr(8)) Then ' Проверка на цифру.
            e.Handled = True ' Отключаем ввод, если символ не цифра и не запятая.
        End If
    End Sub
    Private Sub TextBox2P_TextChanged(sender As Object, e As EventArgs) Handles TextBox2P.TextChanged
        Try
            Dim carpos = TextBox2P.SelectionStart
            If TextBox2P.Text.Contains(".") Then
                TextBox2P.Text = TextBox2P.Text.Replace(".", ",")
                TextBox2P.SelectionStart = carpos
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' DataGridView2P uses the column 3/7 scheme of DataGridView100, with CellEditing1P as the
    ''' handler.
    ''' </summary>
    Public Sub EditStart1P(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView2P.EditingControlShowing
        Try
            If DataGridView2P.RowCount > 0 Then
                If DataGridView2P.CurrentCell.ColumnIndex = 3 Or
                        DataGridView2P.CurrentCell.ColumnIndex = 7 Then

                    RemoveHandler DataGridView2P.EditingControl.TextChanged, AddressOf CellEditing1P
                    AddHandler DataGridView2P.EditingControl.TextChanged, AddressOf CellEditing1P


                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same rules as CellEditing100, applied to DataGridView2P: the units in columns 4 and 8 decide
    ''' whether a comma survives.
    ''' </summary>
    Public Sub CellEditing1P(sender As Object, e As EventArgs)
        Try
            If DataGridView2P.CurrentCell.ColumnIndex = 3 Then
                Dim edit As DataGridViewTextBoxEditingControl = DirectCast(sender, DataGridViewTextBoxEditingControl)
                Dim pattern As String
                If DataGridView2P.Item(4, DataGridView2P.CurrentCell.RowIndex).Value = "шт." Or
                        DataGridView2P.Item(4, DataGridView2P.CurrentCell.RowIndex).Value = "компл." Then

                    pattern = "[^0-9]"

                Else

                    pattern = "[^0-9,]"


                End If


                If Regex.IsMatch(edit.Text, pattern) Then
                    Dim selectStart As Integer = Regex.Replace(edit.Text.Substring(0, edit.SelectionStart), pattern, "").Length

                    edit.Text = Regex.Replace(edit.Text, pattern, "")
                    ' Like the other copies, setting Text re-enters this handler once, and that
                    ' pass finds nothing to strip.
                    edit.SelectionStart = selectStart

                    Dim d As Integer = Me.Height / 2
                    Dim g As Integer = Me.Width / 2

                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    If DataGridView2P.Item(4, DataGridView2P.CurrentCell.RowIndex).Value = "шт." Or
                        DataGridView2P.Item(4, DataGridView2P.CurrentCell.RowIndex).Value = "компл." Then

                        Tt.Show("Введите целое число!!!", Me, g, d, 3000)

                    Else
                        Tt.Show("Введите целое число (с запятой)!!!", Me, g, d, 3000)
                    End If

                End If
            End If

            ' Column 7 is paired with column 8, mirroring the 3/4 pair above.
            If DataGridView2P.CurrentCell.ColumnIndex = 7 Then
                Dim edit As DataGridViewTextBoxEditingControl = DirectCast(sender, DataGridViewTextBoxEditingControl)
                Dim pattern As String
                If DataGridView2P.Item(8, DataGridView2P.CurrentCell.RowIndex).Value = "шт." Or
                        DataGridView2P.Item(8, DataGridView2P.CurrentCell.RowIndex).Value = "компл." Then

                    pattern = "[^0-9]"

                Else

                    pattern = "[^0-9,]"


                End If


                If Regex.IsMatch(edit.Text, pattern) Then
                    Dim selectStart As Integer = Regex.Replace(edit.Text.Substring(0, edit.SelectionStart), pattern, "").Length

                    edit.Text = Regex.Replace(edit.Text, pattern, "")
                    edit.SelectionStart = selectStart

                    Dim d As Integer = Me.Height / 2
                    Dim g As Integer = Me.Width / 2

                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    If DataGridView2P.Item(8, DataGridView2P.CurrentCell.RowIndex).Value = "шт." Or
                        DataGridView2P.Item(8, DataGridView2P.CurrentCell.RowIndex).Value = "компл." Then

                        Tt.Show("Введите целое число!!!", Me, g, d, 3000)

                    Else
                        Tt.Show("Введите целое число (с запятой)!!!", Me, g, d, 3000)
                    End If

                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region
#Region "1о"
    ''' <summary>
    ''' DataGridView2O follows the same scheme, with CellEditing1O as the handler.
    ''' </summary>
    Public Sub EditStart1O(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView2O.EditingControlShowing
        Try
            If DataGridView2O.RowCount > 0 Then
                If DataGridView2O.CurrentCell.ColumnIndex = 3 Or
                        DataGridView2O.CurrentCell.ColumnIndex = 7 Then

                    RemoveHandler DataGridView2O.EditingControl.TextChanged, AddressOf CellEditing1O
                    AddHandler DataGridView2O.EditingControl.TextChanged, AddressOf CellEditing1O


                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same logic as CellEditing1P, on DataGridView2O. A change to the unit rule has to be made in
    ''' each of these copies to keep the grids consistent.
    ''' </summary>
    Public Sub CellEditing1O(sender As Object, e As EventArgs)
        Try
            If DataGridView2O.CurrentCell.ColumnIndex = 3 Then
                Dim edit As DataGridViewTextBoxEditingControl = DirectCast(sender, DataGridViewTextBoxEditingControl)
                Dim pattern As String
                If DataGridView2O.Item(4, DataGridView2O.CurrentCell.RowIndex).Value = "шт." Or
                        DataGridView2O.Item(4, DataGridView2O.CurrentCell.RowIndex).Value = "компл." Then

                    pattern = "[^0-9]"

                Else

                    pattern = "[^0-9,]"


                End If


                If Regex.IsMatch(edit.Text, pattern) Then
                    Dim selectStart As Integer = Regex.Replace(edit.Text.Substring(0, edit.SelectionStart), pattern, "").Length

                    edit.Text = Regex.Replace(edit.Text, pattern, "")
                    edit.SelectionStart = selectStart

                    Dim d As Integer = Me.Height / 2
                    Dim g As Integer = Me.Width / 2

                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    If DataGridView2O.Item(4, DataGridView2O.CurrentCell.RowIndex).Value = "шт." Or
                        DataGridView2O.Item(4, DataGridView2O.CurrentCell.RowIndex).Value = "компл." Then

                        Tt.Show("Введите целое число!!!", Me, g, d, 3000)

                    Else
                        Tt.Show("Введите целое число (с запятой)!!!", Me, g, d, 3000)
                    End If

                End If
            End If

            ' The unit for column 7 comes from column 8 of the row being edited.
            If DataGridView2O.CurrentCell.ColumnIndex = 7 Then
                Dim edit As DataGridViewTextBoxEditingControl = DirectCast(sender, DataGridViewTextBoxEditingControl)
                Dim pattern As String
                If DataGridView2O.Item(8, DataGridView2O.CurrentCell.RowIndex).Value = "шт." Or
                        DataGridView2O.Item(8, DataGridView2O.CurrentCell.RowIndex).Value = "компл." Then

                    pattern = "[^0-9]"

                Else

                    pattern = "[^0-9,]"


                End If


                If Regex.IsMatch(edit.Text, pattern) Then
                    Dim selectStart As Integer = Regex.Replace(edit.Text.Substring(0, edit.SelectionStart), pattern, "").Length

                    edit.Text = Regex.Replace(edit.Text, pattern, "")
                    edit.SelectionStart = selectStart

                    Dim d As Integer = Me.Height / 2
                    Dim g As Integer = Me.Width / 2

                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    If DataGridView2O.Item(8, DataGridView2O.CurrentCell.RowIndex).Value = "шт." Or
                        DataGridView2O.Item(8, DataGridView2O.CurrentCell.RowIndex).Value = "компл." Then

                        Tt.Show("Введите целое число!!!", Me, g, d, 3000)

                    Else
                        Tt.Show("Введите целое число (с запятой)!!!", Me, g, d, 3000)
                    End If

                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region
#Region "2м"
    ''' <summary>
    ''' Subscribes CellEditing2m for columns 3 and 5 of DataGridView2M, removing it first so the
    ''' reused editing control never holds it twice.
    ''' </summary>
    Public Sub EditStart2M(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView2M.EditingControlShowing
        Try
            If DataGridView2M.RowCount > 0 Then
                If DataGridView2M.CurrentCell.ColumnIndex = 3 Or
                        DataGridView2M.CurrentCell.ColumnIndex = 5 Then

                    RemoveHandler DataGridView2M.EditingControl.TextChanged, AddressOf CellEditing2m
                    AddHandler DataGridView2M.EditingControl.TextChanged, AddressOf CellEditing2m


                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region


End Class
