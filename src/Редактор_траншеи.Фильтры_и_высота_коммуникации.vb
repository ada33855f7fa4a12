' Partial form class holding input filtering for the form's numeric fields, plus the logic that
' keeps one "remainder" row of DataGridView1T in step with the choice in ComboBox8T. CellEditing
' strips disallowed characters from the grid's text editing control, picking the allowed set by
' column and by the unit in column 4, and warns with a red tooltip. The KeyPress handlers swallow
' unwanted keys, and the TextChanged handlers turn dots into commas while keeping the caret.
' TextBox1T_TextChanged then finds or adds the row marked "Остаток" and fills it from
' Первоначальная_База.DataGridView6. It recalculates with PLOSHADT and, when MOZHNOIZMT is 1,
' copies ComboBox3T's index and the three T text boxes into BazaT at the row given by
' ComboBox2T.SelectedIndex.
Partial Public Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Its Text is the lookup key: TextBox1T_TextChanged compares it with column 1, a space and
    ''' column 9 of each row in Первоначальная_База.DataGridView6, and writes it into column 1 of
    ''' the remainder row.
    ''' </summary>
    Friend WithEvents ComboBox8T As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' TextBox1T, TextBox2T and TextBox3T are copied verbatim into BazaT slots 2, 3 and 4, and
    ''' ComboBox3T's SelectedIndex into slot 1, whenever TextBox1T changes and MOZHNOIZMT is 1.
    ''' </summary>
    Friend WithEvents TextBox3T As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2T As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1T As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox3T As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Has no Handles clause, so it runs only where it is attached to an event whose sender is the
    ''' grid's text editing control; any other sender makes the CType fail, and the empty Catch ends
    ''' the method silently. It rewrites the text as it is typed rather than rejecting keys, so
    ''' pasted text is filtered too.
    ''' </summary>
    Public Sub CellEditing(sender As Object, e As System.EventArgs)
        Try
            ' Column 3's allowed characters depend on the unit stored in column 4 of the same row:
            ' "шт." and "компл." allow digits only, and every other unit allows digits, comma and
            ' minus.
            If (DataGridView1.CurrentCell.ColumnIndex = 3) Then
                Dim tb As DataGridViewTextBoxEditingControl = CType(sender, DataGridViewTextBoxEditingControl)
                If DataGridView1.Item(4, DataGridView1.CurrentCell.RowIndex).Value = "шт." Or DataGridView1.Item(4, DataGridView1.CurrentCell.RowIndex).Value = "компл." Then
                    ' Matches any single character that is not a digit, so "12а3" fails IsMatch
                    ' and is rewritten as "123".
                    Dim MyPattern As String = "[^0-9]" ' МОЖНО ВВОДИТЬ ТОЛЬКО ЦЕЛЫЕ ЗНАЧЕНИЯ
                    If System.Text.RegularExpressions.Regex.IsMatch(tb.Text, MyPattern) Then
                        ' The count of kept characters to the left of the caret becomes the new
                        ' caret position. For example, with "1а2" before the caret in "1а23", the
                        ' stripped prefix is "12", so the caret lands at 2, right after the "2".
                        Dim conv As Integer = System.Text.RegularExpressions.Regex.Replace(tb.Text.Substring(0, tb.SelectionStart), MyPattern, "").Length
                        tb.Text = System.Text.RegularExpressions.Regex.Replace(tb.Text, MyPattern, "")
                        ' Moves the caret back by the number of rejected characters that stood
                        ' before it.
                        tb.SelectionStart = conv
                        ' The tooltip is placed at half the form's width and height in form
                        ' coordinates and closes after 3000 ms. It is restyled before every Show
                        ' because the same Tt object is shared by all three branches.
                        Dim mssgY As Integer = CInt(Me.Height / 2)
                        Dim mssgX As Integer = CInt(Me.Width / 2)
                        Tt.ForeColor = Color.White
                        Tt.ToolTipIcon = ToolTipIcon.Info
                        Tt.ToolTipTitle = "Ошибка!"
                        Tt.BackColor = Color.DarkRed ' цвет фона
                        Tt.Show("Введите целое число!!!", Me, mssgX, mssgY, 3000) ' показать все это хозяйство
                    End If
                Else
                    ' Keeps digits, commas and minus signs. A dot is rejected, so "1.5" becomes
                    ' "15", and only the character class is tested, so "1,2,3" or "-,5" pass
                    ' unchanged.
                    Dim MyPattern As String = "[^0-9,-]" 'МОЖНО ВВОДИТЬ ТОЛЬКО ЦЕЛЫЕ С ЗАПЯТОЙ
                    If System.Text.RegularExpressions.Regex.IsMatch(tb.Text, MyPattern) Then
                        Dim conv As Integer = System.Text.RegularExpressions.Regex.Replace(tb.Text.Substring(0, tb.SelectionStart), MyPattern, "").Length
                        tb.Text = System.Text.RegularExpressions.Regex.Replace(tb.Text, MyPattern, "")
                        tb.SelectionStart = conv
                        Dim mssgY As Integer = CInt(Me.Height / 2)
                        Dim mssgX As Integer = CInt(Me.Width / 2)
                        Tt.ForeColor = Color.White
                        Tt.ToolTipIcon = ToolTipIcon.Info
                        Tt.ToolTipTitle = "Ошибка!"
                        Tt.BackColor = Color.DarkRed ' цвет фона
                        Tt.Show("Введите целое число (с запятой)!!!", Me, mssgX, mssgY, 3000) ' показать все это хозяйство
                    End If
                End If
            End If

            ' Columns 2 and 5 always get the digits-comma-minus set, whatever the unit in column
            ' 4. This If is separate from the column 3 check but cannot match the same cell, since
            ' a cell has one column index.
            If (DataGridView1.CurrentCell.ColumnIndex = 2 Or DataGridView1.CurrentCell.ColumnIndex = 5) Then
                Dim tb As DataGridViewTextBoxEditingControl = CType(sender, DataGridViewTextBoxEditingControl)
                Dim MyPattern As String = "[^0-9,-]" 'МОЖНО ВВОДИТЬ ТОЛЬКО ЦЕЛЫЕ С ЗАПЯТОЙ
                If System.Text.RegularExpressions.Regex.IsMatch(tb.Text, MyPattern) Then
                    Dim conv As Integer = System.Text.RegularExpressions.Regex.Replace(tb.Text.Substring(0, tb.SelectionStart), MyPattern, "").Length
                    tb.Text = System.Text.RegularExpressions.Regex.Replace(tb.Text, MyPattern, "")
                    tb.SelectionStart = conv
                    Dim mssgY As Integer = CInt(Me.Height / 2)
                    Dim mssgX As Integer = CInt(Me.Width / 2)
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed ' цвет фона
                    Tt.Show("Введите целое число (с запятой)!!!", Me, mssgX, mssgY, 3000) ' показать все это хозяйство
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Lets through digits, comma, dot and Backspace. Setting Handled drops every other character,
    ''' including minus. Keys that raise no KeyPress, such as Delete or the arrows, are unaffected.
    ''' </summary>
    Private Sub TextBox4Mm_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox4MM.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> Microsoft.VisualBasic.ChrW(Keys.Back) Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Dots are accepted by the KeyPress filter and normalized here to commas. Assigning Text
    ''' raises TextChanged again, but that second pass finds no dot, so the recursion stops after
    ''' one level.
    ''' </summary>
    Private Sub TextBox4Mm_TextChanged(sender As Object, e As System.EventArgs) Handles TextBox4MM.TextChanged

        Try
            ' Saved before the Text assignment because replacing Text moves the caret. A
            ' one-for-one swap keeps the length, so "3.|5" becomes "3,|5" with the caret still at
            ' 2.
            Dim cs As Integer = TextBox4MM.SelectionStart
            If TextBox4MM.Text.Contains(".") = True Then
                TextBox4MM.Text = TextBox4MM.Text.Replace(".", ",")
                TextBox4MM.SelectionStart = cs
            End If
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Same rule as the TextBox4MM filter: digits, comma, dot and Backspace only.
    ''' </summary>
    Private Sub TextBox5Mm_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox5MM.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> Microsoft.VisualBasic.ChrW(Keys.Back) Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Turns every dot into a comma and puts the caret back where it was, exactly as for
    ''' TextBox4MM.
    ''' </summary>
    Private Sub TextBox5Mm_TextChanged(sender As Object, e As System.EventArgs) Handles TextBox5MM.TextChanged

        Try
            Dim cs As Integer = TextBox5MM.SelectionStart
            If TextBox5MM.Text.Contains(".") = True Then
                TextBox5MM.Text = TextBox5MM.Text.Replace(".", ",")
                TextBox5MM.SelectionStart = cs
            End If
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Same digit-comma-dot-Backspace filter as TextBox4MM and TextBox5MM.
    ''' </summary>
    Private Sub TextBox6Mm_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox6MM.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> Microsoft.VisualBasic.ChrW(Keys.Back) Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Dot-to-comma normalization with caret restore, the same as the other MM boxes.
    ''' </summary>
    Private Sub TextBox6Mm_TextChanged(sender As Object, e As System.EventArgs) Handles TextBox6MM.TextChanged

        Try
            Dim cs As Integer = TextBox6MM.SelectionStart
            If TextBox6MM.Text.Contains(".") = True Then
                TextBox6MM.Text = TextBox6MM.Text.Replace(".", ",")
                TextBox6MM.SelectionStart = cs
            End If
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Same digit-comma-dot-Backspace filter as the other MM boxes.
    ''' </summary>
    Private Sub TextBox7Mm_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox7MM.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> Microsoft.VisualBasic.ChrW(Keys.Back) Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Dot-to-comma normalization with caret restore; the equal-length replacement is what makes
    ''' the saved position still valid.
    ''' </summary>
    Private Sub TextBox7Mm_TextChanged(sender As Object, e As System.EventArgs) Handles TextBox7MM.TextChanged

        Try
            Dim cs As Integer = TextBox7MM.SelectionStart
            If TextBox7MM.Text.Contains(".") = True Then
                TextBox7MM.Text = TextBox7MM.Text.Replace(".", ",")
                TextBox7MM.SelectionStart = cs
            End If
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Same digit-comma-dot-Backspace filter as the other MM boxes.
    ''' </summary>
    Private Sub TextBox8Mm_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox8MM.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> Microsoft.VisualBasic.ChrW(Keys.Back) Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Dot-to-comma normalization with caret restore, matching the other MM boxes.
    ''' </summary>
    Private Sub TextBox8mm_TextChanged(sender As Object, e As System.EventArgs) Handles TextBox8MM.TextChanged

        Try
            Dim cs As Integer = TextBox8MM.SelectionStart
            If TextBox8MM.Text.Contains(".") = True Then
                TextBox8MM.Text = TextBox8MM.Text.Replace(".", ",")
                TextBox8MM.SelectionStart = cs
            End If
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Unlike the MM boxes, no comma or dot is allowed, so only whole numbers can be typed;
    ''' Backspace is still let through.
    ''' </summary>
    Private Sub TextBox16m_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox16M.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> Microsoft.VisualBasic.ChrW(Keys.Back) Then ' И УДАЛЕНИЕ
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Whole numbers only, the same as TextBox16M.
    ''' </summary>
    Private Sub TextBox9m_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox9M.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> Microsoft.VisualBasic.ChrW(Keys.Back) Then  ' И УДАЛЕНИЕ
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Whole numbers only, the same as TextBox16M.
    ''' </summary>
    Private Sub TextBox14m_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox14M.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> Microsoft.VisualBasic.ChrW(Keys.Back) Then  ' И УДАЛЕНИЕ
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Whole numbers only, the same as TextBox16M.
    ''' </summary>
    Private Sub TextBox13m_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox13M.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> Microsoft.VisualBasic.ChrW(Keys.Back) Then  ' И УДАЛЕНИЕ
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Digits, comma, dot and Backspace only; the TextChanged handler below turns any dot into a
    ''' comma.
    ''' </summary>
    Private Sub TextBox1T_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1T.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> Microsoft.VisualBasic.ChrW(Keys.Back) Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' After the dot-to-comma pass it keeps one remainder row in DataGridView1T. If the grid is
    ''' empty it adds the row; otherwise it scans for the row whose column 1 tooltip is "Остаток",
    ''' updates it, or appends one if no row carries that mark. Every failure inside is swallowed by
    ''' an empty Catch, so an error leaves the grid partly filled without any message.
    ''' </summary>
    Private Sub TextBox1T_TextChanged(sender As Object, e As System.EventArgs) Handles TextBox1T.TextChanged

        Try
            Dim cs As Integer = TextBox1T.SelectionStart
            If TextBox1T.Text.Contains(".") = True Then
                TextBox1T.Text = TextBox1T.Text.Replace(".", ",")
                TextBox1T.SelectionStart = cs
            End If
        Catch ex As Exception
        End Try

        ' An empty ComboBox2T ends the handler here, after the comma normalization but before the
        ' grid update, PLOSHADT and the BazaT write.
        If ComboBox2T.Text = "" Then Exit Sub

        ' With no item selected in ComboBox8T the grid is left alone, and only the PLOSHADT call
        ' and the BazaT write further down still run.
        If ComboBox8T.SelectedItem <> Nothing Then


            If DataGridView1T.RowCount = 0 Then
                DataGridView1T.Rows.Add()

                ' Column 0 gets the 1-based row number; for the first row RowCount is 1, so it
                ' shows "1".
                DataGridView1T.Item(0, DataGridView1T.RowCount - 1).Value = CStr(DataGridView1T.RowCount)
                DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Value = ComboBox8T.Text
                ' The tooltip "Остаток" is the marker the Else branch searches for later, so
                ' removing or changing it would make each edit append another remainder row.
                DataGridView1T.Item(1, DataGridView1T.RowCount - 1).ToolTipText = "Остаток"
                Try
                    ' Linear search; the first DataGridView6 row whose column 1, a space and
                    ' column 9 equal ComboBox8T.Text wins, and Exit For ignores later duplicates.
                    ' With no match, columns 6 and 9 stay empty.
                    For I As Integer = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                        If ComboBox8T.Text = Первоначальная_База.DataGridView6.Item(1, I).Value + " " + Первоначальная_База.DataGridView6.Item(9, I).Value Then
                            Dim strArray As String()
                            ' Column 12 holds "^"-separated parts. The first part goes to column 6
                            ' and the whole unsplit value to column 9. Split always returns at
                            ' least one element, so "a^b" yields "a" and a value without "^" is
                            ' copied whole.
                            strArray = Первоначальная_База.DataGridView6.Item(12, I).Value.ToString.Split("^")
                            If strArray.Length > 0 Then
                                DataGridView1T.Item(6, DataGridView1T.RowCount - 1).Value = strArray(0)
                            End If
                            DataGridView1T.Item(9, DataGridView1T.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(12, I).Value
                            Exit For
                        End If
                    Next
                Catch ex As Exception
                End Try
                ' The remainder row takes its unit as "кв.м". Its quantity in column 3, unit in
                ' column 4 and column 5 are locked, so the user cannot edit these cells.
                DataGridView1T.Item(3, DataGridView1T.RowCount - 1).ReadOnly = True
                DataGridView1T.Item(4, DataGridView1T.RowCount - 1).Value = "кв.м"

                Try
                    ' DirectCast succeeds only if column 4 is a combo box cell; otherwise the
                    ' removal of the two unit choices is skipped via the empty Catch.
                    Dim Cbb = DirectCast(DataGridView1T.Item(4, DataGridView1T.RowCount - 1), DataGridViewComboBoxCell)
                    Cbb.Items.Remove("шт./п.м.")
                    Cbb.Items.Remove("шт./через")
                Catch ex As Exception
                End Try

                DataGridView1T.Item(4, DataGridView1T.RowCount - 1).ReadOnly = True
                DataGridView1T.Item(5, DataGridView1T.RowCount - 1).Value = ""
                DataGridView1T.Item(5, DataGridView1T.RowCount - 1).ReadOnly = True
                DataGridView1T.Item(8, DataGridView1T.RowCount - 1).Value = "Остаток"
                Try
                    ' STILLEPRPO picks the row tint for columns 0 to 6: 0 gives light green (192,
                    ' 255, 192), 1 gives light gray (224, 224, 224), and any other value keeps the
                    ' default colors.
                    If Первоначальная.STILLEPRPO = 0 Then
                        DataGridView1T.Item(0, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
                        DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
                        DataGridView1T.Item(2, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
                        DataGridView1T.Item(3, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
                        DataGridView1T.Item(4, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
                        DataGridView1T.Item(5, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
                        DataGridView1T.Item(6, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))

                    End If
                    If Первоначальная.STILLEPRPO = 1 Then
                        DataGridView1T.Item(0, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
                        DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
                        DataGridView1T.Item(2, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
                        DataGridView1T.Item(3, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
                        DataGridView1T.Item(4, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
                        DataGridView1T.Item(5, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
                        DataGridView1T.Item(6, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
                    End If
                Catch ex As Exception
                End Try
                Try
                    ' Recalculation right after the first row is added; the unconditional PLOSHADT
                    ' call at the end of the handler then runs a second time.
                    PLOSHADT()
                Catch ex As Exception
                End Try
            Else

                ' VB evaluates the upper bound once, so a row appended inside this loop is not
                ' visited again. The first marked row found is updated and the loop exits.
                For I As Integer = 0 To DataGridView1T.RowCount - 1
                    If DataGridView1T.Item(1, I).ToolTipText = "Остаток" Then

                        ' The update path rewrites the text, lookups, unit and locks, but it does
                        ' not touch the combo box items or the tint, which were set when the row
                        ' was added.
                        DataGridView1T.Item(1, I).Value = ComboBox8T.Text
                        DataGridView1T.Item(1, I).ToolTipText = "Остаток"
                        Try
                            ' Same first-match lookup into Первоначальная_База.DataGridView6 as
                            ' for a new row, filling columns 6 and 9 of the marked row I.
                            For iot As Integer = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                                If ComboBox8T.Text = Первоначальная_База.DataGridView6.Item(1, iot).Value + " " + Первоначальная_База.DataGridView6.Item(9, iot).Value Then
                                    Dim strArray As String()
                                    strArray = Первоначальная_База.DataGridView6.Item(12, iot).Value.ToString.Split("^")
                                    If strArray.Length > 0 Then
                                        DataGridView1T.Item(6, I).Value = strArray(0)
                                    End If

                                    DataGridView1T.Item(9, I).Value = Первоначальная_База.DataGridView6.Item(12, iot).Value
                                    Exit For
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                        DataGridView1T.Item(3, I).ReadOnly = True
                        DataGridView1T.Item(4, I).Value = "кв.м"
                        DataGridView1T.Item(4, I).ReadOnly = True
                        DataGridView1T.Item(5, I).Value = ""
                        DataGridView1T.Item(5, I).ReadOnly = True
                        DataGridView1T.Item(8, I).Value = "Остаток"
                        Exit For
                    End If
                    ' Only reached on the last row when no earlier row carried the marker, because
                    ' a match leaves the loop through Exit For first.
                    If I = DataGridView1T.RowCount - 1 Then
                        DataGridView1T.Rows.Add()

                        ' The new row is numbered after the existing ones: with 3 rows already
                        ' present, RowCount is 4 after the Add, so it shows "4".
                        DataGridView1T.Item(0, DataGridView1T.RowCount - 1).Value = CStr(DataGridView1T.RowCount)
                        DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Value = ComboBox8T.Text
                        DataGridView1T.Item(1, DataGridView1T.RowCount - 1).ToolTipText = "Остаток"
                        Try
                            ' Same lookup as in the empty-grid branch, applied to the row just
                            ' appended.
                            For qw As Integer = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                                If ComboBox8T.Text = Первоначальная_База.DataGridView6.Item(1, qw).Value + " " + Первоначальная_База.DataGridView6.Item(9, qw).Value Then
                                    Dim strArray As String()
                                    strArray = Первоначальная_База.DataGridView6.Item(12, qw).Value.ToString.Split("^")
                                    If strArray.Length > 0 Then
                                        DataGridView1T.Item(6, DataGridView1T.RowCount - 1).Value = strArray(0)
                                    End If
                                    DataGridView1T.Item(9, DataGridView1T.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(12, qw).Value
                                    Exit For
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                        DataGridView1T.Item(3, DataGridView1T.RowCount - 1).ReadOnly = True
                        DataGridView1T.Item(4, DataGridView1T.RowCount - 1).Value = "кв.м"
                        ' Same narrowing of the unit choices as for the first row, skipped if
                        ' column 4 is not a combo box cell.
                        Try
                            Dim Cbb = DirectCast(DataGridView1T.Item(4, DataGridView1T.RowCount - 1), DataGridViewComboBoxCell)
                            Cbb.Items.Remove("шт./п.м.")
                            Cbb.Items.Remove("шт./через")
                        Catch ex As Exception
                        End Try
                        DataGridView1T.Item(4, DataGridView1T.RowCount - 1).ReadOnly = True
                        DataGridView1T.Item(5, DataGridView1T.RowCount - 1).Value = ""
                        DataGridView1T.Item(5, DataGridView1T.RowCount - 1).ReadOnly = True
                        DataGridView1T.Item(8, DataGridView1T.RowCount - 1).Value = "Остаток"
                        Try
                            ' Same STILLEPRPO-based tint as in the empty-grid branch: 0 light
                            ' green, 1 light gray, other values untouched.
                            If Первоначальная.STILLEPRPO = 0 Then
                                DataGridView1T.Item(0, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
                                DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
                                DataGridView1T.Item(2, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
                                DataGridView1T.Item(3, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
                                DataGridView1T.Item(4, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
                                DataGridView1T.Item(5, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
                                DataGridView1T.Item(6, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))

                            End If
                            If Первоначальная.STILLEPRPO = 1 Then
                                DataGridView1T.Item(0, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
                                DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
                                DataGridView1T.Item(2, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
                                DataGridView1T.Item(3, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
                                DataGridView1T.Item(4, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
                                DataGridView1T.Item(5, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
                                DataGridView1T.Item(6, DataGridView1T.RowCount - 1).Style.BackColor = Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))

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
        ' Runs on every text change, even when no grid row was touched, so area figures follow any
        ' edit of TextBox1T.
        Try
            PLOSHADT()
        Catch ex As Exception
        End Try
        Try
            ' Only when MOZHNOIZMT is 1 are the four fields stored in row ComboBox2T.SelectedIndex
            ' of BazaT: ComboBox3T's index in slot 1, then the three text boxes in slots 2 to 4.
            ' Any failure here, such as an index outside BazaT, is swallowed by the empty Catch.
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
    ''' Digits, comma, dot and Backspace only, the same key set as TextBox1T.
    ''' </summary>
    Private Sub TextBox2T_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2T.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            If e.KeyChar <> Microsoft.VisualBasic.ChrW(Keys.Back) Then
                e.Handled = True
            End If
        End If
    End Sub


End Class
