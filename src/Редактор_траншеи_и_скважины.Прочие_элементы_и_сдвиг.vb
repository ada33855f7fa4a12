' Edits positions in DataGridView1L and shifts marked rows up or down across four grids:
' DataGridView1P, DataGridView1K, DataGridView1T and DataGridView1L. A click on column 0 loads a
' row into the editor fields and stores its index in POZ. Button6 writes those fields back to row
' POZ, and a click on column 5 deletes a row and renumbers column 0. Clicking column 1 toggles a
' mark kept in the cell Tag, PAR and Panel1 reflect whether any grid holds a mark, and Button1R,
' Button2R and Button5R act only on marked rows. Key filters and a regex filter on in-cell edits
' keep the numeric fields numeric, and nearly every change ends with a PERERISOVKA redraw.
Imports System.Text.RegularExpressions

Partial Public Class Редактор_траншеи_и_скважины
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Dispatches on the clicked column: 5 deletes, 1 toggles the mark, 0 loads the row for
    ''' editing. Exceptions in any branch are swallowed by the outer Catch, so the grid stays as far
    ''' as the branch got.
    ''' </summary>
    Private Sub DataGridView1l_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1L.CellClick
        Try
            ' e.RowIndex >= 0 keeps header clicks from reaching RemoveAt.
            If e.ColumnIndex = 5 And e.RowIndex >= 0 Then
                Dim i As String : Dim z As MsgBoxStyle : Dim a As String : ' переменные
                i = "Вы уверены, что хотите УДАЛИТЬ позицию???" : z = MsgBoxStyle.YesNoCancel : a = "Сообщение"
                Dim responce As MsgBoxResult = MsgBox(i, z + MsgBoxStyle.Question + TopMostMsg, a)
                ' A YesNoCancel box returns only Yes, No or Cancel, so only Yes reaches the
                ' deletion.
                If responce = MsgBoxResult.No Or responce = MsgBoxResult.Cancel Or responce = MsgBoxResult.Abort Or responce = MsgBoxResult.Ignore Then
                    Exit Sub
                Else
                    DataGridView1L.Rows.RemoveAt(e.RowIndex)
                    ' POZ is the row Button6 saves into, so removing a row above it moves it up by
                    ' one; e.g. POZ 4 with row 2 removed gives POZ 3. Removing the POZ row itself
                    ' leaves POZ on the row that moved into its place.
                    If e.RowIndex < POZ Then POZ -= 1
                    For g = 0 To DataGridView1L.RowCount - 1
                        ' Rewrites the visible 1-based numbers after the gap closes, e.g. 1, 2, 4
                        ' becomes 1, 2, 3. Each write raises CellValueChanged and so a redraw.
                        DataGridView1L.Item(0, g).Value = CStr(g + 1)
                    Next
                    Try
                        ' rng.Next(2000, 2000) returns 2000 because equal bounds give the lower
                        ' bound, and the height is likewise always 100. A failing toast is ignored
                        ' so the redraw below still runs.
                        Dim myForm As New ToastForm(rng.Next(2000, 2000), "Позиция удалена!!!") With {
                            .Height = rng.Next(100, 100)}
                        myForm.Show()
                    Catch ex As Exception
                    End Try
                    PERERISOVKA()
                End If
            End If

            If e.ColumnIndex = 1 Then
                ' Tag holds the mark: 1 means marked, anything else unmarked. An empty Tag
                ' compares equal to 0 in this late-bound test, so a never-marked cell becomes
                ' marked on its first click.
                If DataGridView1L.Item(1, e.RowIndex).Tag = 0 Then
                    DataGridView1L.Item(1, e.RowIndex).Tag = 1
                    DataGridView1L.Item(1, e.RowIndex).Style.BackColor = Color.Gold
                Else
                    DataGridView1L.Item(1, e.RowIndex).Tag = 0
                    DataGridView1L.Item(1, e.RowIndex).Style.BackColor = Color.White
                End If
                ' Scans all four grids, not only this one, so the shift panel stays open while any
                ' row anywhere is still marked; each loop stops at its first hit.
                Dim ЕстьОтметка As Integer = 0
                Try
                    For g = 0 To DataGridView1P.RowCount - 1
                        If DataGridView1P.Item(1, g).Tag = 1 Then ЕстьОтметка = 1 : Exit For
                    Next
                    For g = 0 To DataGridView1K.RowCount - 1
                        If DataGridView1K.Item(1, g).Tag = 1 Then ЕстьОтметка = 1 : Exit For
                    Next
                    For g = 0 To DataGridView1T.RowCount - 1
                        If DataGridView1T.Item(1, g).Tag = 1 Then ЕстьОтметка = 1 : Exit For
                    Next
                    For g = 0 To DataGridView1L.RowCount - 1
                        If DataGridView1L.Item(1, g).Tag = 1 Then ЕстьОтметка = 1 : Exit For
                    Next
                Catch ex As Exception
                End Try
                If ЕстьОтметка = 1 Then

                    ' PAR = 1 is the condition Button1R and Button2R check before shifting;
                    ' focusing TextBox1R lets the step be typed at once.
                    PAR = 1
                    Panel1.Visible = True
                    TextBox1R.Focus()
                Else
                    PAR = 0
                    Panel1.Visible = False
                End If
                PERERISOVKA()
            End If

            If e.ColumnIndex = 0 Then
                Try
                    ' The row's name lives in the ToolTipText of column 1. When ComboBox3L does
                    ' not list it, the two other combo boxes are set to "!Все" before the name is
                    ' assigned; otherwise only the name is set.
                    If Not ComboBox3L.Items.Contains(DataGridView1L.Item(1, e.RowIndex).ToolTipText) Then
                        ComboBox1L.Text = "!Все"
                        ComboBox2L.Text = "!Все"
                        ComboBox3L.Text = DataGridView1L.Item(1, e.RowIndex).ToolTipText
                    Else
                        ComboBox3L.Text = DataGridView1L.Item(1, e.RowIndex).ToolTipText
                    End If
                    TextBox3L.Text = DataGridView1L.Item(1, e.RowIndex).Value
                    TextBox1L.Text = DataGridView1L.Item(2, e.RowIndex).Value
                    TextBox2L.Text = DataGridView1L.Item(3, e.RowIndex).Value
                    ' Column 4 selects the shape. "0" is a rectangle with three sizes in columns 6
                    ' to 8 and a placement variant 0 or 1 in column 9; any other value is a circle
                    ' whose diameter is in column 6, matching what Button6 writes.
                    If DataGridView1L.Item(4, e.RowIndex).Value = "0" Then
                        TabControl3.SelectedIndex = 0
                        TextBox4L.Text = DataGridView1L.Item(6, e.RowIndex).Value
                        TextBox5L.Text = DataGridView1L.Item(7, e.RowIndex).Value
                        TextBox6L.Text = DataGridView1L.Item(8, e.RowIndex).Value
                        If DataGridView1L.Item(9, e.RowIndex).Value = "0" Then
                            ComboBox4L.SelectedIndex = 0
                        Else
                            ComboBox4L.SelectedIndex = 1
                        End If
                    Else
                        TabControl3.SelectedIndex = 1
                        TextBox7L.Text = DataGridView1L.Item(6, e.RowIndex).Value
                    End If
                    ' POZ is set only after every field was filled, so an exception above leaves
                    ' the previous save target unchanged.
                    POZ = e.RowIndex
                    Try
                        Dim myForm As New ToastForm(rng.Next(2000, 2000), "Команда выполнна успешно!!!") With {
                            .Height = rng.Next(100, 100)}
                        myForm.Show()
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Saves the editor fields into row POZ after confirmation and validation. Each failed check
    ''' shows a message and jumps to Выход, which leaves the row untouched.
    ''' </summary>
    Private Sub Button6_Click(sender As System.Object, e As System.EventArgs) Handles Button6.Click
        Try
            Dim i As String : Dim z As MsgBoxStyle : Dim a As String : ' переменные
            i = "Вы уверены, что хотите СОХРАНИТЬ изменения для позиции №" & CStr(POZ + 1) & "???" : z = MsgBoxStyle.YesNoCancel : a = "Сообщение"
            Dim responce As MsgBoxResult = MsgBox(i, z + MsgBoxStyle.Question + TopMostMsg, a)
            If responce = MsgBoxResult.No Or responce = MsgBoxResult.Cancel Or responce = MsgBoxResult.Abort Or responce = MsgBoxResult.Ignore Then
                GoTo Выход
            Else
                ' kof99 is 1 only while the row is being written. It is reset before the redraw
                ' and again at Выход, which every path through this method reaches.
                kof99 = 1
                Try
                    Try
                        ' A typed name that matches no list item leaves SelectedIndex at -1 and is
                        ' refused.
                        If ComboBox3L.SelectedIndex < 0 Then
                            MsgBox("Выберите наименование из списка!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                            GoTo Выход
                        End If
                        If TextBox1L.Text = "" Or TextBox2L.Text = "" Then
                            MsgBox("Укажите координаты расположение трубы!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                            GoTo Выход
                        End If
                        If TextBox3L.Text = "" Then
                            MsgBox("Заполните текст!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                            GoTo Выход
                        End If

                        If TabControl3.SelectedIndex = 0 Then
                            If TextBox4L.Text = "" Or TextBox5L.Text = "" Or TextBox6L.Text = "" Then
                                MsgBox("Заполните параметры прямоугольника!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                                GoTo Выход
                            End If
                            If ComboBox4L.SelectedIndex < 0 Then
                                MsgBox("Заполните вариант расположеня прямоугольника!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                                GoTo Выход
                            End If
                        Else
                            If TextBox7L.Text = "" Then
                                MsgBox("Заполните диаметр круга!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                                GoTo Выход
                            End If
                        End If

                    Catch ex As Exception

                    End Try

                    ' Column 1 keeps the text as its value and the chosen name as its ToolTipText,
                    ' the same pair the column-0 click reads back.
                    DataGridView1L.Item(1, POZ).Value = TextBox3L.Text
                    DataGridView1L.Item(1, POZ).ToolTipText = ComboBox3L.Text

                    DataGridView1L.Item(2, POZ).Value = TextBox1L.Text
                    DataGridView1L.Item(3, POZ).Value = TextBox2L.Text
                    ' For a circle only columns 4 and 6 are written, so columns 7 to 9 keep
                    ' whatever the row held before.
                    If TabControl3.SelectedIndex = 0 Then
                        DataGridView1L.Item(4, POZ).Value = "0"
                        DataGridView1L.Item(6, POZ).Value = TextBox4L.Text
                        DataGridView1L.Item(7, POZ).Value = TextBox5L.Text
                        DataGridView1L.Item(8, POZ).Value = TextBox6L.Text
                        ' The placement is stored as the combo index in text, "0" or "1", which
                        ' the column-0 click maps back to SelectedIndex.
                        DataGridView1L.Item(9, POZ).Value = CStr(ComboBox4L.SelectedIndex)
                    Else
                        DataGridView1L.Item(4, POZ).Value = "1"
                        DataGridView1L.Item(6, POZ).Value = TextBox7L.Text
                    End If
                    kof99 = 0
                    PERERISOVKA()
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception

        End Try
Выход:
        ' Reached by every GoTo above and by normal fall-through, so kof99 always ends at 0.
        kof99 = 0


    End Sub


    ''' <summary>
    ''' Redraws after every cell change, including values set from code, so bulk writes in this file
    ''' cause one redraw per cell written.
    ''' </summary>
    Private Sub DataGridView1l_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1L.CellValueChanged
        Try

            PERERISOVKA()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Typed characters other than digits, '-' and Backspace are discarded. The minus lets column 2
    ''' hold negative coordinates; TextBox2L below does not allow it.
    ''' </summary>
    Private Sub TextBox1l_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1L.KeyPress
        If Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "-" Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True

            End If
        End If
    End Sub
    ''' <summary>
    ''' Digits and Backspace only, so column 3 cannot be typed negative here, and Button2R also
    ''' clamps it at 0.
    ''' </summary>
    Private Sub TextBox2l_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox2L.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True

            End If
        End If
    End Sub
    ''' <summary>
    ''' TextBox3L through TextBox7L all follow this same digits-and-Backspace rule.
    ''' </summary>
    Private Sub TextBox3l_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox3L.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True

            End If
        End If
    End Sub

    Private Sub TextBox4l_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox4L.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True

            End If
        End If
    End Sub
    Private Sub TextBox5l_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox5L.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True

            End If
        End If
    End Sub
    Private Sub TextBox6l_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox6L.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub TextBox7l_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox7L.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs when the grid shows its editing control for a cell. For columns 2, 3, 6, 7 and 8 it
    ''' subscribes CellEditing5 to the control's TextChanged. Removing the handler first keeps a
    ''' single subscription, because the grid reuses the same editing control for later edits.
    ''' </summary>
    Public Sub EditStart5(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView1L.EditingControlShowing
        Try
            If DataGridView1L.RowCount > 0 Then
                If DataGridView1L.CurrentCell.ColumnIndex = 2 Or DataGridView1L.CurrentCell.ColumnIndex = 3 Or DataGridView1L.CurrentCell.ColumnIndex = 6 Or DataGridView1L.CurrentCell.ColumnIndex = 7 Or DataGridView1L.CurrentCell.ColumnIndex = 8 Then
                    RemoveHandler DataGridView1L.EditingControl.TextChanged, AddressOf CellEditing5
                    AddHandler DataGridView1L.EditingControl.TextChanged, AddressOf CellEditing5 'Добавляем обработчик, ввод текста
                End If
            End If


        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Strips characters the current column may not hold. The handler stays attached while other
    ''' columns are edited, so this column test decides the filtering. Assigning tb.Text raises
    ''' TextChanged again, and that second pass finds nothing to strip.
    ''' </summary>
    Public Sub CellEditing5(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' Columns 2 and 3 accept digits and '-', the same set TextBox1L allows for typed
            ' input.
            If DataGridView1L.CurrentCell.ColumnIndex = 2 Or DataGridView1L.CurrentCell.ColumnIndex = 3 Then
                Dim tb As DataGridViewTextBoxEditingControl = CType(sender, DataGridViewTextBoxEditingControl)
                Dim pattern As String = "[^0-9-]" 'Регулярное выражение
                If Regex.IsMatch(tb.Text, pattern) Then
                    Dim cursorPosition As Integer = Regex.Replace(tb.Text.Substring(0, tb.SelectionStart), pattern, "").Length
                    tb.Text = Regex.Replace(tb.Text, pattern, "")
                    ' Steps back over the removed characters before the caret, e.g. typing "a" at
                    ' the end of "12" gives "12a", caret 3, then "12", caret 2.
                    tb.SelectionStart = cursorPosition

                    ' Me.Height / 2 is a Double converted to Integer with banker's rounding, e.g.
                    ' 601 / 2 = 300.5 gives 300. The tip appears near the middle of the form,
                    ' relative to it, for 3000 ms.
                    Dim VtY As Integer = (Me.Height / 2)
                    Dim VtX As Integer = (Me.Width / 2)
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите целое число!!!", Me, VtX, VtY, 3000)

                End If
            End If
            ' Columns 6 to 8 hold the shape sizes and accept digits only, with no minus.
            If DataGridView1L.CurrentCell.ColumnIndex = 6 Or DataGridView1L.CurrentCell.ColumnIndex = 7 Or DataGridView1L.CurrentCell.ColumnIndex = 8 Then
                Dim tb As DataGridViewTextBoxEditingControl = CType(sender, DataGridViewTextBoxEditingControl)
                Dim pattern As String = "[^0-9]" 'Регулярное выражение
                If Regex.IsMatch(tb.Text, pattern) Then
                    Dim cursorPosition As Integer = Regex.Replace(tb.Text.Substring(0, tb.SelectionStart), pattern, "").Length
                    tb.Text = Regex.Replace(tb.Text, pattern, "")
                    tb.SelectionStart = cursorPosition

                    Dim VtY As Integer = (Me.Height / 2)
                    Dim VtX As Integer = (Me.Width / 2)
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите целое число!!!", Me, VtX, VtY, 3000)

                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Clears every mark in all four grids, hides the shift panel and sets PAR to 0. This is the
    ''' same state the column-1 click reaches when the last mark is removed.
    ''' </summary>
    Private Sub Button5R_Click(sender As System.Object, e As System.EventArgs) Handles Button5R.Click
        Try
            For y = 0 To DataGridView1P.RowCount - 1
                DataGridView1P.Item(1, y).Tag = 0
                DataGridView1P.Item(1, y).Style.BackColor = Color.White
            Next
            For y = 0 To DataGridView1K.RowCount - 1
                DataGridView1K.Item(1, y).Tag = 0
                DataGridView1K.Item(1, y).Style.BackColor = Color.White
            Next
            For y = 0 To DataGridView1T.RowCount - 1
                DataGridView1T.Item(1, y).Tag = 0
                DataGridView1T.Item(1, y).Style.BackColor = Color.White
            Next
            For y = 0 To DataGridView1L.RowCount - 1
                DataGridView1L.Item(1, y).Tag = 0
                DataGridView1L.Item(1, y).Style.BackColor = Color.White
            Next
            PAR = 0
            Panel1.Visible = False
            PERERISOVKA()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Raises column 3 of every marked row by the step in TextBox1R. K rows take part only when
    ''' column 7 is blank and T rows only when column 8 is blank; P and L rows have no such test.
    ''' </summary>
    Private Sub Button1R_Click(sender As System.Object, e As System.EventArgs) Handles Button1R.Click
        Try
            If PAR = 1 Then
                ' An empty or "0" step is replaced by 100 in the box itself, so later clicks also
                ' use 100.
                If TextBox1R.Text = "0" Or TextBox1R.Text = "" Then TextBox1R.Text = "100"
                For g = 0 To DataGridView1P.RowCount - 1
                    If DataGridView1P.Item(1, g).Tag = 1 Then

                        ' Values are parsed with CDbl and written back as text with CStr, e.g.
                        ' "250" plus step "100" gives "350".
                        DataGridView1P.Item(3, g).Value = CStr(CDbl(DataGridView1P.Item(3, g).Value) + CDbl(TextBox1R.Text))
                    End If
                Next
                For g = 0 To DataGridView1K.RowCount - 1
                    If DataGridView1K.Item(1, g).Tag = 1 And DataGridView1K.Item(7, g).Value = "" Then
                        DataGridView1K.Item(3, g).Value = CStr(CDbl(DataGridView1K.Item(3, g).Value) + CDbl(TextBox1R.Text))
                    End If
                Next
                For g = 0 To DataGridView1T.RowCount - 1
                    If DataGridView1T.Item(1, g).Tag = 1 And DataGridView1T.Item(8, g).Value = "" Then
                        DataGridView1T.Item(3, g).Value = CStr(CDbl(DataGridView1T.Item(3, g).Value) + CDbl(TextBox1R.Text))
                    End If
                Next
                For g = 0 To DataGridView1L.RowCount - 1
                    If DataGridView1L.Item(1, g).Tag = 1 Then
                        DataGridView1L.Item(3, g).Value = CStr(CDbl(DataGridView1L.Item(3, g).Value) + CDbl(TextBox1R.Text))
                    End If
                Next
                PERERISOVKA()
                ' Focus returns to the step box so the step can be changed or the shift repeated.
                If Not TextBox1R.Focused Then TextBox1R.Focus()
            End If
        Catch ex As Exception
            ' A non-numeric step or cell stops the loops at that row. Rows already raised keep
            ' their new values, and the grid is redrawn with them.
            MsgBox(ex.Message)
            PERERISOVKA()
        End Try
    End Sub

    ''' <summary>
    ''' Lowers column 3 of marked rows by the step, using the same blank-column filters for K and T
    ''' rows as Button1R. A result below 0 is set to "0" with one toast per such row, e.g. "50"
    ''' minus 100 gives -50, stored as "0".
    ''' </summary>
    Private Sub Button2R_Click(sender As System.Object, e As System.EventArgs) Handles Button2R.Click
        Try
            If PAR = 1 Then
                If TextBox1R.Text = "0" Or TextBox1R.Text = "" Then TextBox1R.Text = "100"
                For g = 0 To DataGridView1P.RowCount - 1
                    If DataGridView1P.Item(1, g).Tag = 1 Then
                        ' A non-numeric step or cell makes CDbl throw; the outer Catch reports it
                        ' and redraws, and rows already shifted keep their new values.
                        DataGridView1P.Item(3, g).Value = CStr(CDbl(DataGridView1P.Item(3, g).Value) - CDbl(TextBox1R.Text))
                        ' The written value is parsed again to test its sign, so a clamped cell is
                        ' written twice and raises CellValueChanged twice.
                        If CDbl(DataGridView1P.Item(3, g).Value) < 0 Then
                            DataGridView1P.Item(3, g).Value = "0"
                            Try
                                Dim myForm As New ToastForm(rng.Next(2000, 2000), "Отметка Y плиты меньше 0!!!") With {
                                    .Height = rng.Next(100, 100)}
                                myForm.Show()
                            Catch ex As Exception
                            End Try

                        End If
                    End If
                Next
                For g = 0 To DataGridView1K.RowCount - 1
                    ' Rows with text in column 7 are skipped here, as in Button1R.
                    If DataGridView1K.Item(1, g).Tag = 1 And DataGridView1K.Item(7, g).Value = "" Then
                        DataGridView1K.Item(3, g).Value = CStr(CDbl(DataGridView1K.Item(3, g).Value) - CDbl(TextBox1R.Text))
                        If CDbl(DataGridView1K.Item(3, g).Value) < 0 Then
                            DataGridView1K.Item(3, g).Value = "0"
                            Try
                                Dim myForm As New ToastForm(rng.Next(2000, 2000), "Отметка Y плиты меньше 0!!!") With {
                                    .Height = rng.Next(100, 100)}
                                myForm.Show()
                            Catch ex As Exception
                            End Try

                        End If
                    End If
                Next
                For g = 0 To DataGridView1T.RowCount - 1
                    ' For T rows the blank test is on column 8 rather than 7.
                    If DataGridView1T.Item(1, g).Tag = 1 And DataGridView1T.Item(8, g).Value = "" Then
                        DataGridView1T.Item(3, g).Value = CStr(CDbl(DataGridView1T.Item(3, g).Value) - CDbl(TextBox1R.Text))
                        If CDbl(DataGridView1T.Item(3, g).Value) < 0 Then
                            DataGridView1T.Item(3, g).Value = "0"
                            Try
                                Dim myForm As New ToastForm(rng.Next(2000, 2000), "Отметка Y плиты меньше 0!!!") With {
                                    .Height = rng.Next(100, 100)}
                                myForm.Show()
                            Catch ex As Exception
                            End Try

                        End If
                    End If
                Next
                For g = 0 To DataGridView1L.RowCount - 1
                    If DataGridView1L.Item(1, g).Tag = 1 Then
                        DataGridView1L.Item(3, g).Value = CStr(CDbl(DataGridView1L.Item(3, g).Value) - CDbl(TextBox1R.Text))
                        If CDbl(DataGridView1L.Item(3, g).Value) < 0 Then
                            DataGridView1L.Item(3, g).Value = "0"
                            Try
                                Dim myForm As New ToastForm(rng.Next(2000, 2000), "Отметка Y плиты меньше 0!!!") With {
                                    .Height = rng.Next(100, 100)}
                                myForm.Show()
                            Catch ex As Exception
                            End Try

                        End If
                    End If
                Next
                ' One final redraw after all four grids, whether or not any row was clamped.
                PERERISOVKA()
                If Not TextBox1R.Focused Then TextBox1R.Focus()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            PERERISOVKA()
        End Try
    End Sub
End Class
