' Handles input for the trench editor form. Key filters keep several text boxes to digits, some of
' them also allowing a comma or period. TextChanged handlers turn periods into commas. Changing
' TextBox3T keeps one row in DataGridView1T, marked "Остаток", in step with the ComboBox8T choice:
' it fills that row from Первоначальная_База.DataGridView6, calls PLOSHADT and, when MOZHNOIZMT is
' 1, copies the form fields into BazaT. Grid cells in columns 2, 3 and 5 are cleaned while they
' are typed. Первоначальная.STILLEPRPO (0 or 1) picks the colours, and failures are caught by
' empty Catch blocks throughout.
Imports System.Drawing.Drawing2D
Imports System.Text.RegularExpressions
Imports System.Drawing.Imaging
Imports System.Drawing.Text
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms.MessageBox
Imports System.Data.SqlServerCe

Partial Public Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so that the Handles clauses below can bind to these controls.
    ''' </summary>
    Friend WithEvents Button12T As System.Windows.Forms.Button
    Friend WithEvents TextBox21T As System.Windows.Forms.TextBox
    Friend WithEvents TextBox23T As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox1T As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox24T As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Each edit of TextBox3T does several things. It normalises the decimal separator, creates or
    ''' updates the remainder row, runs PLOSHADT and writes the form values into BazaT.
    ''' </summary>
    Private Sub TextBox3T_TextChanged(sender As Object, e As EventArgs) Handles TextBox3T.TextChanged
        Try
            ' The caret is saved because assigning Text moves it to the start. Swapping "." for
            ' "," keeps the length, so the old position stays valid: "3.5" with the caret at 2
            ' becomes "3,5" with the caret at 2. The assignment raises TextChanged again, and that
            ' nested call finds no period and runs the rest of this method before the outer call
            ' goes on.
            Dim st As Integer = TextBox3T.SelectionStart
            If TextBox3T.Text.Contains(".") Then
                TextBox3T.Text = TextBox3T.Text.Replace(".", ",")
                TextBox3T.SelectionStart = st
            End If
        Catch ex As Exception

        End Try
        ' When ComboBox2T shows no text, neither the grid nor BazaT is touched, because its
        ' SelectedIndex picks the BazaT row written at the end.
        If ComboBox2T.Text = "" Then Exit Sub
        If ComboBox8T.SelectedItem <> Nothing Then
            ' On an empty grid the remainder row is the first row, so CStr(RowCount) after Add
            ' numbers it "1".
            If DataGridView1T.RowCount = 0 Then
                DataGridView1T.Rows.Add()
                DataGridView1T.Item(0, DataGridView1T.RowCount - 1).Value = CStr(DataGridView1T.RowCount)
                DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Value = ComboBox8T.Text
                ' The "Остаток" tooltip on column 1 is the marker that the Else branch searches
                ' for to find this row again. Column 8 carries the same word as a value.
                DataGridView1T.Item(1, DataGridView1T.RowCount - 1).ToolTipText = "Остаток"
                Try
                    ' The lookup key is column 1, a space and column 9 of DataGridView6, and it
                    ' must equal the ComboBox8T text exactly. The first match wins. Its column 12
                    ' holds "^"-separated values: the first piece goes to column 6 and the whole
                    ' string to column 9, so "A^B" gives "A" and "A^B". An exception during the
                    ' search leaves both cells as they were.
                    For h = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                        If ComboBox8T.Text = Первоначальная_База.DataGridView6.Item(1, h).Value + " " + Первоначальная_База.DataGridView6.Item(9, h).Value Then
                            Dim m() As String = Первоначальная_База.DataGridView6.Item(12, h).Value.ToString.Split("^")
                            If m.Length > 0 Then
                                DataGridView1T.Item(6, DataGridView1T.RowCount - 1).Value = m(0)
                            End If
                            DataGridView1T.Item(9, DataGridView1T.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(12, h).Value
                            Exit For
                        End If
                    Next
                Catch ex As Exception

                End Try
                ' The remainder row is locked. Its quantity cell is read-only, its unit is forced
                ' to "кв.м" and column 5 is blanked.
                DataGridView1T.Item(3, DataGridView1T.RowCount - 1).ReadOnly = True
                DataGridView1T.Item(4, DataGridView1T.RowCount - 1).Value = "кв.м"
                Try
                    ' The cast works only if column 4 holds combo cells. It takes the two
                    ' piece-based units out of this cell's list, and a failed cast is ignored.
                    Dim cb As DataGridViewComboBoxCell = DataGridView1T.Item(4, DataGridView1T.RowCount - 1)
                    cb.Items.Remove("шт./п.м.")
                    cb.Items.Remove("шт./через")
                Catch ex As Exception

                End Try
                DataGridView1T.Item(4, DataGridView1T.RowCount - 1).ReadOnly = True
                DataGridView1T.Item(5, DataGridView1T.RowCount - 1).Value = ""
                DataGridView1T.Item(5, DataGridView1T.RowCount - 1).ReadOnly = True
                DataGridView1T.Item(8, DataGridView1T.RowCount - 1).Value = "Остаток"

                Try
                    ' The colour scheme matches CheckBox1T_CheckedChanged: 0 paints columns 0–6
                    ' light green, 1 paints them grey, and any other value leaves the defaults.
                    If Первоначальная.STILLEPRPO = 0 Then
                        DataGridView1T.Item(0, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                        DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                        DataGridView1T.Item(2, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                        DataGridView1T.Item(3, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                        DataGridView1T.Item(4, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                        DataGridView1T.Item(5, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                        DataGridView1T.Item(6, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)


                    End If
                    If Первоначальная.STILLEPRPO = 1 Then
                        DataGridView1T.Item(0, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                        DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                        DataGridView1T.Item(2, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                        DataGridView1T.Item(3, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                        DataGridView1T.Item(4, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                        DataGridView1T.Item(5, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                        DataGridView1T.Item(6, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)


                    End If

                Catch ex As Exception

                End Try

                Try
                    ' Runs once the new row is complete. It runs again after the If block below.
                    PLOSHADT()

                Catch ex As Exception

                End Try
            Else
                ' Updates the first row carrying the marker in place. It refreshes the name,
                ' columns 6 and 9 and the locked unit cells, and keeps the number, colours and
                ' unit list set when the row was created.
                For ii = 0 To DataGridView1T.RowCount - 1
                    If DataGridView1T.Item(1, ii).ToolTipText = "Остаток" Then
                        DataGridView1T.Item(1, ii).Value = ComboBox8T.Text
                        DataGridView1T.Item(1, ii).ToolTipText = "Остаток"
                        Try
                            For h = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                                If ComboBox8T.Text = Первоначальная_База.DataGridView6.Item(1, h).Value + " " + Первоначальная_База.DataGridView6.Item(9, h).Value Then
                                    Dim m() As String = Первоначальная_База.DataGridView6.Item(12, h).Value.ToString.Split("^")
                                    If m.Length > 0 Then
                                        DataGridView1T.Item(6, ii).Value = m(0)
                                    End If
                                    DataGridView1T.Item(9, ii).Value = Первоначальная_База.DataGridView6.Item(12, h).Value
                                    Exit For
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                        DataGridView1T.Item(3, ii).ReadOnly = True
                        DataGridView1T.Item(4, ii).Value = "кв.м"
                        DataGridView1T.Item(4, ii).ReadOnly = True
                        DataGridView1T.Item(5, ii).Value = ""
                        DataGridView1T.Item(5, ii).ReadOnly = True
                        DataGridView1T.Item(8, ii).Value = "Остаток"

                        Exit For
                    ElseIf ii = DataGridView1T.RowCount - 1 Then
                        ' Reached only on the last row when no earlier row had the marker. The For
                        ' bound was fixed when the loop started, so the row added here is not
                        ' visited and the loop ends.
                        DataGridView1T.Rows.Add()
                        ' The new row is numbered after the existing ones: with 3 rows, Add makes
                        ' 4 and the cell gets "4".
                        DataGridView1T.Item(0, DataGridView1T.RowCount - 1).Value = CStr(DataGridView1T.RowCount)
                        DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Value = ComboBox8T.Text
                        DataGridView1T.Item(1, DataGridView1T.RowCount - 1).ToolTipText = "Остаток"
                        Try
                            For h = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                                If ComboBox8T.Text = Первоначальная_База.DataGridView6.Item(1, h).Value + " " + Первоначальная_База.DataGridView6.Item(9, h).Value Then
                                    Dim m() As String = Первоначальная_База.DataGridView6.Item(12, h).Value.ToString.Split("^")
                                    If m.Length > 0 Then
                                        DataGridView1T.Item(6, DataGridView1T.RowCount - 1).Value = m(0)
                                    End If
                                    DataGridView1T.Item(9, DataGridView1T.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(12, h).Value
                                    Exit For
                                End If
                            Next
                        Catch ex As Exception

                        End Try
                        DataGridView1T.Item(3, DataGridView1T.RowCount - 1).ReadOnly = True
                        DataGridView1T.Item(4, DataGridView1T.RowCount - 1).Value = "кв.м"
                        Try
                            ' Same trimming of the unit list as for the first row.
                            Dim cb As DataGridViewComboBoxCell = DataGridView1T.Item(4, DataGridView1T.RowCount - 1)
                            cb.Items.Remove("шт./п.м.")
                            cb.Items.Remove("шт./через")
                        Catch ex As Exception

                        End Try
                        DataGridView1T.Item(4, DataGridView1T.RowCount - 1).ReadOnly = True
                        DataGridView1T.Item(5, DataGridView1T.RowCount - 1).Value = ""
                        DataGridView1T.Item(5, DataGridView1T.RowCount - 1).ReadOnly = True
                        DataGridView1T.Item(8, DataGridView1T.RowCount - 1).Value = "Остаток"
                        Try

                            ' Same colour scheme as for the first remainder row.
                            If Первоначальная.STILLEPRPO = 0 Then
                                DataGridView1T.Item(0, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1T.Item(2, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1T.Item(3, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1T.Item(4, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1T.Item(5, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                                DataGridView1T.Item(6, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)


                            End If
                            If Первоначальная.STILLEPRPO = 1 Then
                                DataGridView1T.Item(0, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                                DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                                DataGridView1T.Item(2, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                                DataGridView1T.Item(3, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                                DataGridView1T.Item(4, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                                DataGridView1T.Item(5, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                                DataGridView1T.Item(6, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)


                            End If

                        Catch ex As Exception

                        End Try

                        Try
                            PLOSHADT()

                        Catch ex As Exception

                        End Try
                    End If
                Next
            End If
        End If
        ' Runs on every change of TextBox3T, even with nothing selected in ComboBox8T, so the new
        ' value is always taken into account. On the row-adding paths PLOSHADT has already run
        ' once.
        Try
            PLOSHADT()

        Catch ex As Exception

        End Try

        Try
            ' Write-back happens only when MOZHNOIZMT is 1. The row is ComboBox2T.SelectedIndex.
            ' Column 1 gets the ComboBox3T index as text, and columns 2–4 get the texts of
            ' TextBox1T, TextBox2T and TextBox3T. Any failure is swallowed and the remaining
            ' assignments are skipped.
            If MOZHNOIZMT = 1 Then
                BazaT(ComboBox2T.SelectedIndex, 1) = CStr(ComboBox3T.SelectedIndex)
                BazaT(ComboBox2T.SelectedIndex, 2) = TextBox1T.Text
                BazaT(ComboBox2T.SelectedIndex, 3) = TextBox2T.Text
                BazaT(ComboBox2T.SelectedIndex, 4) = TextBox3T.Text
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The tooltip is chosen on each hover from DataGridView2T.Visible, so it always offers the
    ''' opposite of the current state.
    ''' </summary>
    Private Sub Button12T_MouseHover(sender As Object, e As EventArgs) Handles Button12T.MouseHover

        Try
            If DataGridView2T.Visible = True Then
                ToolTip1.SetToolTip(Button12T, "Развернуть изображение!")
            Else
                ToolTip1.SetToolTip(Button12T, "Свернуть изображение!")
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Only digits and Backspace get through. Setting Handled drops any other key before it reaches
    ''' the box.
    ''' </summary>
    Private Sub TextBox4T_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox4T.KeyPress

        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same whole-number filter as TextBox4T.
    ''' </summary>
    Private Sub TextBox11T_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox11T.KeyPress

        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub


    ''' <summary>
    ''' Digits, Backspace, comma and period are allowed. A period is turned into a comma by
    ''' TextBox5T_TextChanged. Only single keys are checked, so "1,2,3" can still be typed.
    ''' </summary>
    Private Sub TextBox5T_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox5T.KeyPress

        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> ControlChars.Back Then
                If e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
                    e.Handled = True
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Same period-to-comma swap and caret restore as in TextBox3T_TextChanged, without the grid
    ''' work.
    ''' </summary>
    Private Sub TextBox5T_TextChanged(sender As Object, e As EventArgs) Handles TextBox5T.TextChanged
        Try
            Dim st As Integer = TextBox5T.SelectionStart
            If TextBox5T.Text.Contains(".") Then
                TextBox5T.Text = TextBox5T.Text.Replace(".", ",")
                TextBox5T.SelectionStart = st
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Same whole-number filter as TextBox4T.
    ''' </summary>
    Private Sub TextBox6T_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox6T.KeyPress

        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub


    ''' <summary>
    ''' Same decimal filter as TextBox5T.
    ''' </summary>
    Private Sub TextBox7T_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox7T.KeyPress

        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> ControlChars.Back Then
                If e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same period-to-comma swap and caret restore as for TextBox5T.
    ''' </summary>
    Private Sub TextBox7T_TextChanged(sender As Object, e As EventArgs) Handles TextBox7T.TextChanged
        Try
            Dim st As Integer = TextBox7T.SelectionStart
            If TextBox7T.Text.Contains(".") Then
                TextBox7T.Text = TextBox7T.Text.Replace(".", ",")
                TextBox7T.SelectionStart = st
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same whole-number filter as TextBox4T.
    ''' </summary>
    Private Sub TextBox22T_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox22T.KeyPress

        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same whole-number filter as TextBox4T.
    ''' </summary>
    Private Sub TextBox23T_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox23T.KeyPress

        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same decimal filter as TextBox5T.
    ''' </summary>
    Private Sub TextBox24T_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox24T.KeyPress

        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> ControlChars.Back Then
                If e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same period-to-comma swap and caret restore as for TextBox5T.
    ''' </summary>
    Private Sub TextBox24T_TextChanged(sender As Object, e As EventArgs) Handles TextBox24T.TextChanged
        Try
            Dim st As Integer = TextBox24T.SelectionStart
            If TextBox24T.Text.Contains(".") Then
                TextBox24T.Text = TextBox24T.Text.Replace(".", ",")
                TextBox24T.SelectionStart = st
            End If
        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' DataGridView reuses one editing control across cells, so the handler is removed before it is
    ''' added. That keeps a single subscription however often columns 2, 3 or 5 are edited. Leaving
    ''' for another column does not detach it, which is why CellEditing1 checks the current column
    ''' again.
    ''' </summary>
    Sub EditStart1(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView1T.EditingControlShowing
        Try
            'Проверяем наличие строк
            If (DataGridView1T.RowCount > 0) Then
                'Проверяем правильнгость номера столбца
                If DataGridView1T.CurrentCell.ColumnIndex = 2 Or DataGridView1T.CurrentCell.ColumnIndex = 3 Or DataGridView1T.CurrentCell.ColumnIndex = 5 Then
                    'Присваиваем функцию обработки события
                    RemoveHandler DataGridView1T.EditingControl.TextChanged, New EventHandler(AddressOf CellEditing1)
                    AddHandler DataGridView1T.EditingControl.TextChanged, New EventHandler(AddressOf CellEditing1)
                End If
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Strips disallowed characters from the cell editor on every keystroke and shows a red tooltip
    ''' when something was removed. The cast of sender fails for non-text editors, and the error is
    ''' ignored.
    ''' </summary>
    Sub CellEditing1(sender As Object, e As EventArgs)
        Try
            ' In column 3 the rule depends on the unit in column 4. With "шт." or "компл." only
            ' digits are allowed, so "2,5" becomes "25" and a caret at 3 moves to 2.
            If DataGridView1T.CurrentCell.ColumnIndex = 3 Then
                Dim tb As DataGridViewTextBoxEditingControl = sender
                Dim pattern As String
                If DataGridView1T.Item(4, DataGridView1T.CurrentCell.RowIndex).Value = "шт." Or DataGridView1T.Item(4, DataGridView1T.CurrentCell.RowIndex).Value = "компл." Then
                    pattern = "[^0-9]"
                    If Regex.IsMatch(tb.Text, pattern) Then
                        ' The caret steps back by the number of rejected characters that stood
                        ' before it. With "5x" and the caret at 2, the text becomes "5" and the
                        ' caret 1.
                        Dim selst As Integer = Regex.Replace(tb.Text.Substring(0, tb.SelectionStart), pattern, "").Length
                        ' Assigning Text raises TextChanged again. The nested call finds nothing
                        ' to remove and stops, so this does not loop.
                        tb.Text = Regex.Replace(tb.Text, pattern, "")
                        tb.SelectionStart = selst
                        ' Centres the tooltip on the form. The division is floating-point and is
                        ' rounded into an Integer, so a height of 601 gives 300.5 and then 300.
                        ' The tooltip stays 3000 ms.
                        Dim HH As Integer = Me.Height / 2
                        Dim WW As Integer = Me.Width / 2
                        Tt.ForeColor = Color.White
                        Tt.ToolTipIcon = ToolTipIcon.Info
                        Tt.ToolTipTitle = "Ошибка!"
                        Tt.BackColor = Color.DarkRed
                        Tt.Show("Введите целое число!!!", Me, WW, HH, 3000)
                    End If
                Else
                    ' For other units, digits, comma and minus are allowed. Only characters are
                    ' filtered, not their order or count, so "-1,5" and "1,,5-" both stay.
                    pattern = "[^0-9,-]"
                    If Regex.IsMatch(tb.Text, pattern) Then
                        Dim selst As Integer = Regex.Replace(tb.Text.Substring(0, tb.SelectionStart), pattern, "").Length
                        tb.Text = Regex.Replace(tb.Text, pattern, "")
                        tb.SelectionStart = selst

                        Dim HH As Integer = Me.Height / 2
                        Dim WW As Integer = Me.Width / 2
                        Tt.ForeColor = Color.White
                        Tt.ToolTipIcon = ToolTipIcon.Info
                        Tt.ToolTipTitle = "Ошибка!"
                        Tt.BackColor = Color.DarkRed
                        Tt.Show("Введите целое число (с запятой)!!!", Me, WW, HH, 3000)
                    End If
                End If
            End If
            ' Columns 2 and 5 always get the comma-and-minus filter, whatever the unit.
            If DataGridView1T.CurrentCell.ColumnIndex = 2 Or DataGridView1T.CurrentCell.ColumnIndex = 5 Then
                Dim tb As DataGridViewTextBoxEditingControl = sender
                Dim pattern As String
                pattern = "[^0-9,-]"
                If Regex.IsMatch(tb.Text, pattern) Then
                    Dim selst As Integer = Regex.Replace(tb.Text.Substring(0, tb.SelectionStart), pattern, "").Length
                    tb.Text = Regex.Replace(tb.Text, pattern, "")
                    tb.SelectionStart = selst

                    Dim HH As Integer = Me.Height / 2
                    Dim WW As Integer = Me.Width / 2
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите целое число (с запятой)!!!", Me, WW, HH, 3000)
                End If
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Inserts the diameter sign at TextBox21T's caret and replaces any selected text.
    ''' </summary>
    Private Sub ToolStripMenuItem6_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem6.Click
        Try
            TextBox21T.SelectedText = "Ø"

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Checking the box enables TextBox23T with a white background. Unchecking it disables the box
    ''' and colours it by Первоначальная.STILLEPRPO: 0 gives green, 1 gives dark grey, and other
    ''' values keep the current colour.
    ''' </summary>
    Private Sub CheckBox1T_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1T.CheckedChanged
        Try
            If CheckBox1T.Checked = True Then
                TextBox23T.BackColor = Color.White
                TextBox23T.Enabled = True
            Else
                If Первоначальная.STILLEPRPO = 0 Then
                    TextBox23T.BackColor = Color.Green
                End If
                If Первоначальная.STILLEPRPO = 1 Then
                    TextBox23T.BackColor = Color.FromArgb(64, 64, 64)
                End If
                TextBox23T.Enabled = False

            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same decimal filter as TextBox5T: digits, Backspace, comma and period.
    ''' </summary>
    Private Sub TextBox1D_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1D.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> ControlChars.Back Then
                If e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
                    e.Handled = True
                End If

            End If
        End If
    End Sub
End Class
