' Filters and normalises keyboard input for the form's text fields, and keeps DataGridView1 in
' step with TextBox3 and ComboBox8. Key-press handlers let through only digits and backspace, or
' digits, comma, dot and backspace, and the TextChanged handlers then turn every dot into a comma
' while keeping the caret where it was. Enter in many fields becomes a button click. Any change to
' TextBox3 also creates or updates the single grid row marked by the tooltip "Остаток", filling it
' from Первоначальная_База.DataGridView6. It then calls PLOSHAD and, when MOZHNOIZM is 1, writes
' ComboBox3's index and the texts of TextBox1 to TextBox3 into Baza. EditStart attaches
' CellEditing to the grid's in-cell editor for columns 2, 3 and 5.
Imports Newtonsoft.Json
Partial Public Class Редактор_траншеи
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button7 As System.Windows.Forms.Button
    ''' <summary>
    ''' Button9 and Button8 are clicked from code when Enter is pressed in TextBox6 and TextBox5
    ''' respectively.
    ''' </summary>
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button

    ''' <summary>
    ''' Runs in four stages: dot-to-comma conversion, maintenance of the "Остаток" row, a PLOSHAD
    ''' call, and the write-back into Baza. Each risky stage has its own Try, so a failure in one
    ''' stage does not stop the later ones.
    ''' </summary>
    Private Sub TextBox3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox3.TextChanged
        Try
            Dim selectposit As Integer
            ' The caret position is saved first because assigning Text moves the caret. Replace
            ' swaps one character for one, so the saved index still points to the same place: for
            ' "1.5" with the caret at 2, the result is "1,5" with the caret still at 2.
            selectposit = Me.TextBox3.SelectionStart
            If Me.TextBox3.Text.Contains(".") = True Then
                ' Assigning Text raises TextChanged again inside this call. The nested run finds
                ' no dot and goes through the grid, PLOSHAD and Baza stages itself before this run
                ' continues.
                Me.TextBox3.Text = Me.TextBox3.Text.Replace(".", ",")
                Me.TextBox3.SelectionStart = selectposit
            End If
        Catch ex As Exception
        End Try
        ' With no text in ComboBox2 the handler stops here, so neither the grid, PLOSHAD nor Baza
        ' is touched.
        If ComboBox2.Text = "" Then Exit Sub
        ' The grid row is created or refreshed only while ComboBox8 has a selected item. Otherwise
        ' the handler falls through to PLOSHAD and the Baza write.
        If ComboBox8.SelectedItem <> Nothing Then
            ' Empty grid: the "Остаток" row becomes the first row.
            If DataGridView1.RowCount = 0 Then
                DataGridView1.Rows.Add()
                ' Column 0 holds the one-based row number as text, so the first row added to an
                ' empty grid gets "1".
                DataGridView1.Item(0, DataGridView1.RowCount - 1).Value = CStr(DataGridView1.RowCount)
                DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = ComboBox8.Text
                ' This tooltip is the marker that the branch below uses to find this row again on
                ' later changes. Removing it would make each change append a new row.
                DataGridView1.Item(1, DataGridView1.RowCount - 1).ToolTipText = "Остаток"
                'Получаем код насосного или опорного блока
                Try
                    ' Looks for the row of DataGridView6 whose column 1 and column 9, joined by
                    ' one space, equal ComboBox8's text. Only the first match is used. Column 12
                    ' of that row is split on "^"; the first piece goes to column 6 and the whole
                    ' value to column 9. Split returns at least one element, so masstring(0)
                    ' exists whenever Split is reached. An error while reading a cell stops the
                    ' search and leaves columns 6 and 9 empty.
                    For z = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                        If ComboBox8.Text = Первоначальная_База.DataGridView6.Item(1, z).Value + " " + Первоначальная_База.DataGridView6.Item(9, z).Value Then
                            Dim masstring() As String = Первоначальная_База.DataGridView6.Item(12, z).Value.ToString.Split("^")
                            If masstring.Length > 0 Then
                                DataGridView1.Item(6, DataGridView1.RowCount - 1).Value = masstring(0)
                            End If
                            DataGridView1.Item(9, DataGridView1.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(12, z).Value
                            Exit For
                        End If
                    Next
                Catch ex As Exception

                End Try

                ' Column 3 is locked on this row, and the unit in column 4 is fixed to "кв.м".
                DataGridView1.Item(3, DataGridView1.RowCount - 1).ReadOnly = True
                DataGridView1.Item(4, DataGridView1.RowCount - 1).Value = "кв.м"
                Try
                    ' The cast to DataGridViewComboBoxCell fails, and is swallowed, if column 4 is
                    ' not a combo-box column. On success the two "шт." units are removed from this
                    ' cell's own list, leaving "кв.м" among the remaining choices.
                    Dim cb As DataGridViewComboBoxCell = DataGridView1.Item(4, DataGridView1.RowCount - 1)
                    cb.Items.Remove("шт./п.м.")
                    cb.Items.Remove("шт./через")
                Catch ex As Exception

                End Try

                DataGridView1.Item(4, DataGridView1.RowCount - 1).ReadOnly = True
                ' Column 5 is cleared and locked, so the user cannot edit it for this row.
                DataGridView1.Item(5, DataGridView1.RowCount - 1).Value = ""
                DataGridView1.Item(5, DataGridView1.RowCount - 1).ReadOnly = True
                'код в базе
                DataGridView1.Item(8, DataGridView1.RowCount - 1).Value = "Остаток"
                ' Colours columns 0 to 6 of the new row: light green (192, 255, 192) when
                ' STILLEPRPO is 0, light grey (224, 224, 224) when it is 1. Any other value leaves
                ' the default colours. Columns from 7 onward are never coloured here.
                Try
                    If Первоначальная.STILLEPRPO = 0 Then 'столбики однозначно
                        DataGridView1.Item(0, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                        DataGridView1.Item(1, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                        DataGridView1.Item(2, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                        DataGridView1.Item(3, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                        DataGridView1.Item(4, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                        DataGridView1.Item(5, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                        DataGridView1.Item(6, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                    End If
                    If Первоначальная.STILLEPRPO = 1 Then 'столбики земляные работы
                        DataGridView1.Item(0, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                        DataGridView1.Item(1, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                        DataGridView1.Item(2, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                        DataGridView1.Item(3, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                        DataGridView1.Item(4, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                        DataGridView1.Item(5, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                        DataGridView1.Item(6, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                    End If
                Catch ex As Exception

                End Try
                Try
                    ' PLOSHAD runs here right after the row is built, and runs again
                    ' unconditionally after the branch.
                    PLOSHAD()
                Catch ex As Exception

                End Try

            Else
                ' Non-empty grid: the loop stops at the first row carrying the "Остаток" tooltip
                ' and updates it in place. If it reaches the last row without finding one, it
                ' appends a new row. The upper bound is evaluated once, so the appended row is not
                ' visited by this loop.
                For i = 0 To DataGridView1.RowCount - 1
                    If DataGridView1.Item(1, i).ToolTipText = "Остаток" Then
                        ' Reapplies the item name and the marker tooltip, then repeats the
                        ' DataGridView6 lookup for the current ComboBox8 text. If the new item has
                        ' no match, columns 6 and 9 keep the values from the previous item.
                        DataGridView1.Item(1, i).Value = ComboBox8.Text
                        DataGridView1.Item(1, i).ToolTipText = "Остаток"
                        'Получаем код насосного или опорного блока
                        Try
                            For z = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                                If ComboBox8.Text = Первоначальная_База.DataGridView6.Item(1, z).Value + " " + Первоначальная_База.DataGridView6.Item(9, z).Value Then
                                    Dim masstring() As String = Первоначальная_База.DataGridView6.Item(12, z).Value.ToString.Split("^")
                                    If masstring.Length > 0 Then
                                        DataGridView1.Item(6, i).Value = masstring(0)
                                    End If
                                    DataGridView1.Item(9, i).Value = Первоначальная_База.DataGridView6.Item(12, z).Value
                                    Exit For
                                End If
                            Next
                        Catch ex As Exception

                        End Try

                        ' The in-place update sets the same locks and unit as a new row. It does
                        ' not remove items from the column 4 list or change the row colours,
                        ' because a row carrying the marker was already given those when it was
                        ' appended.
                        DataGridView1.Item(3, i).ReadOnly = True
                        DataGridView1.Item(4, i).Value = "кв.м"
                        DataGridView1.Item(4, i).ReadOnly = True
                        DataGridView1.Item(5, i).Value = ""
                        DataGridView1.Item(5, i).ReadOnly = True
                        'код в базе
                        DataGridView1.Item(8, i).Value = "Остаток"
                        ' Stops at the first marked row, so at most one row is updated per change.
                        Exit For
                    Else
                        ' The append runs only while visiting the original last row, after every
                        ' row has been checked for the marker. For example, with three unmarked
                        ' rows it happens at i = 2 and adds a fourth row numbered "4".
                        If i = DataGridView1.RowCount - 1 Then
                            DataGridView1.Rows.Add()
                            DataGridView1.Item(0, DataGridView1.RowCount - 1).Value = CStr(DataGridView1.RowCount)
                            DataGridView1.Item(1, DataGridView1.RowCount - 1).Value = ComboBox8.Text
                            DataGridView1.Item(1, DataGridView1.RowCount - 1).ToolTipText = "Остаток"
                            'Получаем код насосного или опорного блока
                            Try
                                For z = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                                    If ComboBox8.Text = Первоначальная_База.DataGridView6.Item(1, z).Value + " " + Первоначальная_База.DataGridView6.Item(9, z).Value Then
                                        Dim masstring() As String = Первоначальная_База.DataGridView6.Item(12, z).Value.ToString.Split("^")
                                        If masstring.Length > 0 Then
                                            DataGridView1.Item(6, DataGridView1.RowCount - 1).Value = masstring(0)
                                        End If
                                        DataGridView1.Item(9, DataGridView1.RowCount - 1).Value = Первоначальная_База.DataGridView6.Item(12, z).Value
                                        Exit For
                                    End If
                                Next
                            Catch ex As Exception

                            End Try

                            ' The appended row gets the same set-up as the first-row case:
                            ' read-only column 3, "кв.м" with a trimmed unit list, cleared column
                            ' 5, and the STILLEPRPO colour.
                            DataGridView1.Item(3, DataGridView1.RowCount - 1).ReadOnly = True
                            DataGridView1.Item(4, DataGridView1.RowCount - 1).Value = "кв.м"

                            Try
                                Dim cb As DataGridViewComboBoxCell = DataGridView1.Item(4, DataGridView1.RowCount - 1)
                                cb.Items.Remove("шт./п.м.")
                                cb.Items.Remove("шт./через")
                            Catch ex As Exception

                            End Try
                            DataGridView1.Item(4, DataGridView1.RowCount - 1).ReadOnly = True
                            DataGridView1.Item(5, DataGridView1.RowCount - 1).Value = ""
                            DataGridView1.Item(5, DataGridView1.RowCount - 1).ReadOnly = True
                            'код в базе
                            DataGridView1.Item(8, DataGridView1.RowCount - 1).Value = "Остаток"
                            Try
                                If Первоначальная.STILLEPRPO = 0 Then 'столбики однозначно
                                    DataGridView1.Item(0, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                                    DataGridView1.Item(1, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                                    DataGridView1.Item(2, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                                    DataGridView1.Item(3, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                                    DataGridView1.Item(4, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                                    DataGridView1.Item(5, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                                    DataGridView1.Item(6, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(192, 255, 192)
                                End If
                                If Первоначальная.STILLEPRPO = 1 Then 'столбики земляные работы
                                    DataGridView1.Item(0, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                                    DataGridView1.Item(1, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                                    DataGridView1.Item(2, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                                    DataGridView1.Item(3, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                                    DataGridView1.Item(4, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                                    DataGridView1.Item(5, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                                    DataGridView1.Item(6, DataGridView1.RowCount - 1).Style.BackColor = Color.FromArgb(224, 224, 224)
                                End If
                            Catch ex As Exception

                            End Try

                            Try
                                PLOSHAD()
                            Catch ex As Exception

                            End Try
                        End If
                    End If
                Next
            End If
        End If
        Try
            ' Runs for every change once ComboBox2 has text, including when ComboBox8 has no
            ' selection and the grid was left alone.
            PLOSHAD()
        Catch ex As Exception

        End Try
        Try
            ' MOZHNOIZM = 1 is the gate for copying the fields into Baza. The row index is
            ' ComboBox2.SelectedIndex; column 1 receives ComboBox3's index as text and columns 2
            ' to 4 the raw texts of TextBox1, TextBox2 and TextBox3. The text is stored as typed,
            ' after the dot has become a comma.
            If MOZHNOIZM = 1 Then
                Baza(ComboBox2.SelectedIndex, 1) = CStr(ComboBox3.SelectedIndex)
                Baza(ComboBox2.SelectedIndex, 2) = TextBox1.Text
                Baza(ComboBox2.SelectedIndex, 3) = TextBox2.Text
                Baza(ComboBox2.SelectedIndex, 4) = TextBox3.Text
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Integer-only filter shared by TextBox4 and TextBox14. Any keystroke that is neither a digit
    ''' nor backspace is marked handled, so it is not inserted.
    ''' </summary>
    Private Sub TextBox4_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox4.KeyPress, TextBox14.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Decimal filter: digits, comma, dot and backspace pass. Each keystroke is checked on its own,
    ''' so a dot typed here reaches TextChanged, where it is turned into a comma.
    ''' </summary>
    Private Sub TextBox5_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox5.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> ControlChars.Back Then
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only the dot-to-comma conversion runs here. Unlike TextBox3, this field does not touch the
    ''' grid or Baza.
    ''' </summary>
    Private Sub TextBox5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox5.TextChanged
        Try
            Dim selectposit As Integer
            selectposit = Me.TextBox5.SelectionStart
            If Me.TextBox5.Text.Contains(".") = True Then
                Me.TextBox5.Text = Me.TextBox5.Text.Replace(".", ",")
                Me.TextBox5.SelectionStart = selectposit
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Integer-only filter for TextBox6, the field whose Enter clicks Button9.
    ''' </summary>
    Private Sub TextBox6_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox6.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Decimal filter for TextBox7, paired with TextBox7_TextChanged below.
    ''' </summary>
    Private Sub TextBox7_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox7.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> ControlChars.Back Then
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same caret-preserving conversion as TextBox5. Restoring SelectionStart is valid because the
    ''' replacement does not change the text length.
    ''' </summary>
    Private Sub TextBox7_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox7.TextChanged
        Try
            Dim selectposit As Integer
            selectposit = Me.TextBox7.SelectionStart
            If Me.TextBox7.Text.Contains(".") = True Then
                Me.TextBox7.Text = Me.TextBox7.Text.Replace(".", ",")
                Me.TextBox7.SelectionStart = selectposit
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Enter in this field acts as a click on Button7, in the other sections' fields on the add
    ''' button of the field's own row.
    ''' </summary>
    Private Sub TextBox4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox4.KeyDown, TextBox4D.KeyDown, TextBox5D.KeyDown, TextBox6D.KeyDown, TextBox4G.KeyDown, TextBox5G.KeyDown, TextBox11G.KeyDown, TextBox4U.KeyDown, TextBox5U.KeyDown, TextBox6U.KeyDown, TextBox7U.KeyDown, TextBox9M.KeyDown, TextBox13M.KeyDown, TextBox16M.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Takes the first Button in the sender's parent's Controls collection, in
                ' collection order. So each listed field relies on its container holding the
                ' intended button first. A container with no button makes First throw, and the
                ' error is swallowed, so Enter then does nothing.
                CType(sender, Control).Parent.Controls.OfType(Of Button)().First().PerformClick()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TextBox5_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox5.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Enter in TextBox5 is routed to Button8 directly rather than through the
                ' parent-container lookup.
                Button8.PerformClick()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TextBox6_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox6.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Enter in TextBox6 clicks Button9.
                Button9.PerformClick()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The same decimal filter as TextBox5, applied to TextBox4M.
    ''' </summary>
    Private Sub TextBox4M_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox4M.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> ControlChars.Back Then
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Dot-to-comma conversion for TextBox4M; the caret stays where it was.
    ''' </summary>
    Private Sub TextBox4M_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox4M.TextChanged
        Try
            Dim selectposit As Integer
            selectposit = Me.TextBox4M.SelectionStart
            If Me.TextBox4M.Text.Contains(".") = True Then
                Me.TextBox4M.Text = Me.TextBox4M.Text.Replace(".", ",")
                Me.TextBox4M.SelectionStart = selectposit
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Decimal filter for TextBox5M.
    ''' </summary>
    Private Sub TextBox5M_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox5M.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> ControlChars.Back Then
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The same conversion for TextBox5M. The nested TextChanged raised by the assignment finds no
    ''' dot and returns without changing anything.
    ''' </summary>
    Private Sub TextBox5M_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox5M.TextChanged
        Try
            Dim selectposit As Integer
            selectposit = Me.TextBox5M.SelectionStart
            If Me.TextBox5M.Text.Contains(".") = True Then
                Me.TextBox5M.Text = Me.TextBox5M.Text.Replace(".", ",")
                Me.TextBox5M.SelectionStart = selectposit
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Decimal filter for TextBox6M.
    ''' </summary>
    Private Sub TextBox6M_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox6M.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> ControlChars.Back Then
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The same conversion for TextBox6M.
    ''' </summary>
    Private Sub TextBox6M_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox6M.TextChanged
        Try
            Dim selectposit As Integer
            selectposit = Me.TextBox6M.SelectionStart
            If Me.TextBox6M.Text.Contains(".") = True Then
                Me.TextBox6M.Text = Me.TextBox6M.Text.Replace(".", ",")
                Me.TextBox6M.SelectionStart = selectposit
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Decimal filter for TextBox7M.
    ''' </summary>
    Private Sub TextBox7M_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox7M.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> ControlChars.Back Then
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The same conversion for TextBox7M.
    ''' </summary>
    Private Sub TextBox7M_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox7M.TextChanged
        Try
            Dim selectposit As Integer
            selectposit = Me.TextBox7M.SelectionStart
            If Me.TextBox7M.Text.Contains(".") = True Then
                Me.TextBox7M.Text = Me.TextBox7M.Text.Replace(".", ",")
                Me.TextBox7M.SelectionStart = selectposit
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Decimal filter for TextBox8M.
    ''' </summary>
    Private Sub TextBox8M_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox8M.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> ControlChars.Back Then
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The same conversion for TextBox8M.
    ''' </summary>
    Private Sub TextBox8m_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox8M.TextChanged
        Try
            Dim selectposit As Integer
            selectposit = Me.TextBox8M.SelectionStart
            If Me.TextBox8M.Text.Contains(".") = True Then
                Me.TextBox8M.Text = Me.TextBox8M.Text.Replace(".", ",")
                Me.TextBox8M.SelectionStart = selectposit
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Decimal filter for TextBox8.
    ''' </summary>
    Private Sub TextBox8_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox8.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> ControlChars.Back Then
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The same conversion for TextBox8.
    ''' </summary>
    Private Sub TextBox8_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox8.TextChanged
        Try
            Dim selectposit As Integer
            selectposit = Me.TextBox8.SelectionStart
            If Me.TextBox8.Text.Contains(".") = True Then
                Me.TextBox8.Text = Me.TextBox8.Text.Replace(".", ",")
                Me.TextBox8.SelectionStart = selectposit
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Decimal filter for TextBox9.
    ''' </summary>
    Private Sub TextBox9_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox9.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> ControlChars.Back Then
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The same conversion for TextBox9.
    ''' </summary>
    Private Sub TextBox9_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox9.TextChanged
        Try
            Dim selectposit As Integer
            selectposit = Me.TextBox9.SelectionStart
            If Me.TextBox9.Text.Contains(".") = True Then
                Me.TextBox9.Text = Me.TextBox9.Text.Replace(".", ",")
                Me.TextBox9.SelectionStart = selectposit
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Decimal filter for TextBox10.
    ''' </summary>
    Private Sub TextBox10_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox10.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> "," Then
                If e.KeyChar <> "." Then
                    If e.KeyChar <> ControlChars.Back Then
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The same conversion for TextBox10.
    ''' </summary>
    Private Sub TextBox10_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox10.TextChanged
        Try
            Dim selectposit As Integer
            selectposit = Me.TextBox10.SelectionStart
            If Me.TextBox10.Text.Contains(".") = True Then
                Me.TextBox10.Text = Me.TextBox10.Text.Replace(".", ",")
                Me.TextBox10.SelectionStart = selectposit
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs each time a cell editor is shown in DataGridView1 and subscribes CellEditing to that
    ''' editor's TextChanged for columns 2, 3 and 5. This way CellEditing sees every keystroke while
    ''' the cell is being edited, not only the committed value.
    ''' </summary>
    Sub EditStart(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView1.EditingControlShowing
        Try
            ' Requiring rows first means CurrentCell is expected to be set before its ColumnIndex
            ' is read.
            If DataGridView1.RowCount > 0 Then
                If DataGridView1.CurrentCell.ColumnIndex = 2 Or DataGridView1.CurrentCell.ColumnIndex = 3 Or DataGridView1.CurrentCell.ColumnIndex = 5 Then
                    ' DataGridView reuses one editing control across edits. Removing the handler
                    ' before adding it keeps exactly one subscription; without it, each new edit
                    ' would add another and CellEditing would run several times per keystroke.
                    ' RemoveHandler on a handler that is not attached does nothing.
                    RemoveHandler DataGridView1.EditingControl.TextChanged, AddressOf CellEditing
                    AddHandler DataGridView1.EditingControl.TextChanged, AddressOf CellEditing
                End If

            End If
        Catch ex As Exception

        End Try


    End Sub


End Class
