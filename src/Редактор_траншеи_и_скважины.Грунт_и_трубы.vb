' Handles user input on the trench-and-well editor. Both the layer part and the pipe part read
' catalogue rows from Первоначальная_База.DataGridView6, picking rows whose column 3 is "Слой" or
' "Труба" and labelling each as column 1, a space, then column 9. Layer rows in DataGridView1 are
' rebuilt from the count chosen in ComboBox1. Pipes pass through a cascade: ComboBox1T filters by
' column 9, ComboBox2T by the first "^" piece of column 7, ComboBox3T holds the matches, and
' Button2 appends the chosen pipe to DataGridView1T. Nearly every value change ends in
' PERERISOVKA, and clicking a pipe's name cell toggles a mark whose presence across four grids
' sets PAR and shows Panel1.
Partial Public Class Редактор_траншеи_и_скважины
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Added to the MsgBox style flags of the delete confirmation in DataGridView1t_CellClick.
    ''' </summary>
    Private Const TopMostMsg As Integer = 4096

#Region "Перерасчет и координаты"
    ''' <summary>
    ''' Только цифры
    ''' </summary>
    Private Sub TextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1.KeyPress
        ' Any non-digit key other than Backspace is swallowed by setting Handled, so the character
        ' never reaches the box; TextBox2 and TextBox3 repeat the same rule.
        If Not Char.IsDigit(e.KeyChar) Then
            ' цифры, клавиши BackSpace
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Только цифры
    ''' </summary>
    Private Sub TextBox2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox2.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            ' цифры, клавиши BackSpace
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Только цифры
    ''' </summary>
    Private Sub TextBox3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox3.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            ' цифры, клавиши BackSpace
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' пересчет координат при изменении параметров фигуры
    ''' </summary>
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        ' Every text change triggers a full PERERISOVKA, and any exception it throws is discarded,
        ' so partial input raises no error dialog.
        Try
            PERERISOVKA()
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' пересчет координат при изменении параметров фигуры
    ''' </summary>
    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged
        Try
            PERERISOVKA()
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' пересчет координат при изменении параметров фигуры
    ''' </summary>
    Private Sub TextBox3_TextChanged(sender As Object, e As EventArgs) Handles TextBox3.TextChanged
        Try
            PERERISOVKA()
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' пересчет координат при изменении параметров фигуры
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        Try
            PERERISOVKA()
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' вызов перерасчета
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        Try
            ' Rows are rebuilt from scratch each time.
            DataGridView1.Rows.Clear() 'чистим
            ' The row count is the selected index plus one, so index 2 gives three rows numbered
            ' "1", "2", "3"; with no selection (-1) the loop below runs zero times.
            DataGridView1.RowCount = ComboBox1.SelectedIndex + 1
            For i = 0 To ComboBox1.SelectedIndex
                DataGridView1.Item(0, i).Value = CStr(i + 1)
                Dim cmb1 As DataGridViewComboBoxCell = CType(DataGridView1.Item(1, i), DataGridViewComboBoxCell)
                ' Each row's combo cell is filled separately with every catalogue row typed
                ' "Слой", in catalogue order, and the list is not deduplicated.
                For I3 = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                    If Первоначальная_База.DataGridView6.Item(3, I3).Value = "Слой" Then
                        ' The entry text uses the same "column 1 + space + column 9" label format
                        ' as the pipe lists below.
                        cmb1.Items.Add(Первоначальная_База.DataGridView6.Item(1, I3).Value + " " + Первоначальная_База.DataGridView6.Item(9, I3).Value)
                    End If
                Next
            Next
            DataGridView1.ClearSelection()
            DataGridView1.CurrentCell = Nothing
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' в DataGridView изменен выбор
    ''' </summary>
    Private Sub DataGridView1_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DataGridView1.CurrentCellDirtyStateChanged
        Try
            ' Picking an item in a layer combo makes the cell dirty, and dropping the current cell
            ' ends the edit at once. The choice is committed, and DataGridView1_CellValueChanged
            ' redraws without waiting for the user to leave the cell.
            If DataGridView1.CurrentCell.ColumnIndex = 1 Then
                DataGridView1.CurrentCell = Nothing
                DataGridView1.ClearSelection()
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' В DataGridView был сделан клик
    ''' </summary>
    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        Try
            If e.ColumnIndex = 1 Then
                DataGridView1.CurrentCell = DataGridView1(e.ColumnIndex, e.RowIndex) 'эта строчка чтобы все равно вошел на начальном нажатии, а не только со второго раза.
                If DataGridView1.CurrentCell.IsInEditMode = False Then
                    DataGridView1.BeginEdit(True) ' вошли на редактирование ячейки и выводим список.
                    ' F4 drops down the combo editor opened by BeginEdit, so one click shows the
                    ' list. A click on the header row (RowIndex -1) throws on the indexer and is
                    ' ignored by the Catch.
                    SendKeys.Send("{F4}")
                End If
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' начало редактирования ячейки в DataGridView
    ''' </summary>
    Sub EditStart1(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView1.EditingControlShowing
        Try
            If DataGridView1.RowCount > 0 Then
                'Номер №
                If DataGridView1.CurrentCell.ColumnIndex = 2 Then
                    ' The editing control is reused across edits, so the handler is removed before
                    ' it is added. Without that, CellEditing1 would be attached once more on every
                    ' edit and would run several times per change.
                    RemoveHandler DataGridView1.EditingControl.TextChanged, AddressOf CellEditing1
                    AddHandler DataGridView1.EditingControl.TextChanged, AddressOf CellEditing1
                End If
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' проверка самого редактирования (ввода значения) в ячейке
    ''' </summary>
    Sub CellEditing1(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If DataGridView1.CurrentCell.ColumnIndex = 2 Then
                Dim textBox As DataGridViewTextBoxEditingControl = CType(sender, DataGridViewTextBoxEditingControl)
                ' The pattern matches any character that is not a digit, so "12a3" is matched and
                ' cleaned, while "123" passes untouched.
                Dim pattern As String = "[^0-9]"
                If System.Text.RegularExpressions.Regex.IsMatch(textBox.Text, pattern) Then
                    ' The caret is recomputed from the cleaned text before it. With "12a3" and the
                    ' caret after "a" (index 3), the prefix "12a" becomes "12", so the caret lands
                    ' at 2.
                    Dim cursor As Integer = System.Text.RegularExpressions.Regex.Replace(textBox.Text.Substring(0, textBox.SelectionStart), pattern, "").Length
                    ' Assigning Text raises TextChanged again and re-enters this method; the
                    ' cleaned text no longer matches the pattern, so the second pass does nothing.
                    textBox.Text = _
                        System.Text.RegularExpressions.Regex.Replace(textBox.Text, pattern, "")
                    ' Moves the caret back by the number of rejected characters before it.
                    textBox.SelectionStart = cursor
                    ' The warning tooltip is placed at half the form's width and height, near its
                    ' centre, and stays for 3000 ms.
                    Dim winH As Integer = Me.Height / 2
                    Dim winW As Integer = Me.Width / 2
                    Me.Tt.ForeColor = Color.White
                    Me.Tt.ToolTipIcon = ToolTipIcon.Info
                    Me.Tt.ToolTipTitle = "Ошибка!"
                    Me.Tt.BackColor = Color.DarkRed
                    Me.Tt.Show("Введите целое число!!!", Me, winW, winH, 3000)
                End If
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Значение DataGridView изменено
    ''' </summary>
    Private Sub DataGridView1_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged
        Try
            ' This also fires for programmatic writes, so rebuilding rows in
            ' ComboBox1_SelectedIndexChanged redraws once per written cell.
            PERERISOVKA()
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub
#End Region

#Region "Траншеи"
    ''' <summary>
    ''' Вызов при выборе из ComboBox с диаметром
    ''' </summary>
    Private Sub ComboBox1T_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1T.SelectedIndexChanged
        Try
            ' Both dependent lists are emptied, so any earlier ComboBox2T filter and ComboBox3T
            ' choice are lost and must be chosen again.
            ComboBox2T.Items.Clear()
            ComboBox3T.Items.Clear()

            ' "!Все" is always the first entry of ComboBox2T and means no filter on the column 7
            ' piece, as ComboBox2T_SelectedIndexChanged reads it.
            ComboBox2T.Items.Add("!Все")
            ' "!Все" in ComboBox1T turns off the column 9 filter; otherwise only pipe rows whose
            ' column 9 equals the combo text exactly are taken.
            If ComboBox1T.Text = "!Все" Then
                For i = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                    If Первоначальная_База.DataGridView6.Item(3, i).Value = "Труба" Then

                        ComboBox3T.Items.Add(Первоначальная_База.DataGridView6.Item(1, i).Value + " " + Первоначальная_База.DataGridView6.Item(9, i).Value)
                        ' Column 7 is split on "^" and only the first piece becomes a ComboBox2T
                        ' key, so a value "A^B" offers "A".
                        Dim pr = Первоначальная_База.DataGridView6.Item(7, i).Value.ToString.Split("^")
                        Try
                            If pr.Length > 0 Then
                                ' Contains keeps ComboBox2T free of duplicate keys, and an empty
                                ' first piece is never offered.
                                If ComboBox2T.Items.Contains(pr(0)) = False And pr(0) <> "" Then
                                    ComboBox2T.Items.Add(pr(0))
                                End If
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                Next
            Else
                For i = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                    If Первоначальная_База.DataGridView6.Item(3, i).Value = "Труба" Then
                        If Первоначальная_База.DataGridView6.Item(9, i).Value = ComboBox1T.Text Then

                            ComboBox3T.Items.Add(Первоначальная_База.DataGridView6.Item(1, i).Value + " " + Первоначальная_База.DataGridView6.Item(9, i).Value)

                            Dim pr = Первоначальная_База.DataGridView6.Item(7, i).Value.ToString.Split("^")
                            Try
                                If pr.Length > 0 Then
                                    If ComboBox2T.Items.Contains(pr(0)) = False And pr(0) <> "" Then
                                        ComboBox2T.Items.Add(pr(0))
                                    End If
                                End If
                            Catch ex As Exception
                            End Try

                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' вызов при изменении фильтра длина трубы
    ''' </summary>
    Private Sub ComboBox2T_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2T.SelectedIndexChanged
        Try
            ComboBox3T.Items.Clear()
            ' There are four cases from the two filters, and each "!Все" drops its test. With both
            ' set to "!Все", every pipe row is listed; with both set to values, a row must match
            ' column 9 and the first column 7 piece.
            If ComboBox2T.Text = "!Все" Then

                If ComboBox1T.Text = "!Все" Then
                    For i = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                        If Первоначальная_База.DataGridView6.Item(3, i).Value = "Труба" Then
                            ComboBox3T.Items.Add(Первоначальная_База.DataGridView6.Item(1, i).Value + " " + Первоначальная_База.DataGridView6.Item(9, i).Value)
                        End If
                    Next
                Else
                    For i = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                        If Первоначальная_База.DataGridView6.Item(3, i).Value = "Труба" Then
                            If Первоначальная_База.DataGridView6.Item(9, i).Value = ComboBox1T.Text Then
                                ComboBox3T.Items.Add(Первоначальная_База.DataGridView6.Item(1, i).Value + " " + Первоначальная_База.DataGridView6.Item(9, i).Value)
                            End If
                        End If
                    Next
                End If

            Else
                If ComboBox1T.Text = "!Все" Then

                    For i = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                        If Первоначальная_База.DataGridView6.Item(3, i).Value = "Труба" Then
                            Dim pr = Первоначальная_База.DataGridView6.Item(7, i).Value.ToString.Split("^")
                            Try
                                If pr.Length > 0 Then
                                    ' This is an exact string match against the first "^" piece;
                                    ' the rest of column 7 plays no part in the filter.
                                    If ComboBox2T.Text = pr(0) Then
                                        ComboBox3T.Items.Add(Первоначальная_База.DataGridView6.Item(1, i).Value + " " + Первоначальная_База.DataGridView6.Item(9, i).Value)
                                    End If
                                End If
                            Catch ex As Exception
                            End Try
                        End If
                    Next

                Else
                    For i = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                        If Первоначальная_База.DataGridView6.Item(3, i).Value = "Труба" Then
                            If Первоначальная_База.DataGridView6.Item(9, i).Value = ComboBox1T.Text Then

                                Dim pr = Первоначальная_База.DataGridView6.Item(7, i).Value.ToString.Split("^")
                                Try
                                    If pr.Length > 0 Then
                                        If ComboBox2T.Text = pr(0) Then
                                            ComboBox3T.Items.Add(Первоначальная_База.DataGridView6.Item(1, i).Value + " " + Первоначальная_База.DataGridView6.Item(9, i).Value)
                                        End If
                                    End If
                                Catch ex As Exception
                                End Try
                            End If
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Выбор трубы из списка
    ''' </summary>
    Private Sub ComboBox3T_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3T.SelectedIndexChanged
        Try
            ' The hover tooltip of ComboBox3T mirrors the chosen entry's full text.
            ToolTip1.SetToolTip(ComboBox3T, ComboBox3T.Text)

        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Добавление трубы
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' kof99 is 1 while the new row is filled. It is set back to 0 before the explicit
        ' PERERISOVKA call and again at mb, so every path out leaves it 0.
        kof99 = 1
        Try
            ' A pipe, a placement variant and both coordinates are required; each failure shows a
            ' message and jumps to mb without adding a row.
            Try
                If ComboBox3T.SelectedIndex < 0 Then
                    MsgBox("Выберите трубу из списка!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    GoTo mb 'Выход
                End If
                If ComboBox4T.SelectedIndex < 0 Then
                    MsgBox("Выберите вариант расположение трубы!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    GoTo mb 'Выход
                End If

                If TextBox1T.Text = "" Or TextBox2T.Text = "" Then
                    MsgBox("Укажите координаты расположение трубы!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")
                    GoTo mb 'Выход
                End If


            Catch ex As Exception
            End Try
            ' The row is added empty first and then filled cell by cell.
            DataGridView1T.Rows.Add()
            ' Numbering uses the new RowCount, so the third row is labelled "3".
            DataGridView1T.Item(0, DataGridView1T.RowCount - 1).Value = CStr(DataGridView1T.RowCount)
            ' Tag 0 marks the row as unmarked for the toggle in DataGridView1t_CellClick.
            DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Tag = 0

            For i = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                ' The catalogue row is found by rebuilding the same label used to fill ComboBox3T;
                ' if several rows share a label, the values of the last match remain.
                If Первоначальная_База.DataGridView6.Item(1, i).Value + " " + Первоначальная_База.DataGridView6.Item(9, i).Value = ComboBox3T.Text Then
                    Dim pr = Первоначальная_База.DataGridView6.Item(7, i).Value.ToString.Split("^")
                    If pr.Length > 0 Then
                        ' Column 6 gets the first "^" piece of column 7 and column 7 gets the
                        ' second, while the name cell reads "Труба d=" plus the first piece, so
                        ' "A^B" gives "Труба d=A".
                        DataGridView1T.Item(6, DataGridView1T.RowCount - 1).Value = pr(0)
                        DataGridView1T.Item(7, DataGridView1T.RowCount - 1).Value = pr(1)
                        DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Value = "Труба d=" + pr(0)
                    End If
                End If
            Next

            DataGridView1T.Item(1, DataGridView1T.RowCount - 1).ToolTipText = ComboBox3T.Text 'd
            DataGridView1T.Item(2, DataGridView1T.RowCount - 1).Value = TextBox1T.Text
            DataGridView1T.Item(3, DataGridView1T.RowCount - 1).Value = TextBox2T.Text
            ' Column 4 stores the placement as "№" plus the one-based ComboBox4T index, so index 0
            ' becomes "№1".
            DataGridView1T.Item(4, DataGridView1T.RowCount - 1).Value = "№" + CStr(ComboBox4T.SelectedIndex + 1)

            DataGridView1T.ClearSelection()
            DataGridView1T.CurrentCell = Nothing
            kof99 = 0
            Call PERERISOVKA()
        Catch ex As Exception
        End Try
' This label is reached both by the validation GoTo and by normal completion.
mb:
        kof99 = 0
    End Sub

    ''' <summary>
    ''' Был сделан выбор в DataGridView
    ''' </summary>
    Private Sub DataGridView1t_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DataGridView1T.CurrentCellDirtyStateChanged
        Try
            ' Column 4 holds the placement combo; dropping the current cell commits the choice at
            ' once so DataGridView1t_CellValueChanged redraws.
            If DataGridView1T.CurrentCell.ColumnIndex = 4 Then
                DataGridView1T.CurrentCell = Nothing
                DataGridView1T.ClearSelection()
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' На DataGridView был сделан клик 
    ''' </summary>
    Private Sub DataGridView1t_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1T.CellClick
        Try
            ' The column 4, 5 and 1 branches are independent checks on the clicked column, and
            ' each uses the same open-on-first-click approach as the layer grid.
            If e.ColumnIndex = 4 Then
                DataGridView1T.CurrentCell = DataGridView1T(e.ColumnIndex, e.RowIndex) 'эта строчка чтобы все равно вошел на начальном нажатии, а не только со второго раза.
                If DataGridView1T.CurrentCell.IsInEditMode = False Then
                    DataGridView1T.BeginEdit(True)  ' вошли на редактирование ячейки и выводим список.
                    SendKeys.Send("{F4}")
                End If
            End If
            ' Column 5 acts as a delete button, and the RowIndex check excludes the header row.
            If e.ColumnIndex = 5 And e.RowIndex >= 0 Then
                Dim Text = "Вы уверены, что хотите УДАЛИТЬ трубу???"
                Dim Caption = "Сообщение"
                Dim Buttons = MsgBoxStyle.YesNoCancel
                Dim Result As MsgBoxResult = MsgBox(Text, Buttons + MsgBoxStyle.Question + TopMostMsg, Caption)
                ' Only Yes goes on to delete; every other result leaves the table unchanged.
                If Result = vbNo Or Result = vbCancel Or Result = vbAbort Or Result = vbIgnore Then
                    Exit Sub
                End If
                DataGridView1T.Rows.RemoveAt(e.RowIndex)
                ' Numbers are rewritten after removal so they stay consecutive, so deleting row 2
                ' of 4 leaves rows numbered 1, 2, 3.
                For i = 0 To DataGridView1T.RowCount - 1
                    DataGridView1T.Item(0, i).Value = CStr(i + 1)
                Next
                Try
                    ' Random.Next with equal bounds returns that bound, so the toast always gets
                    ' 2000 and a height of 100.
                    Dim f As New ToastForm(rng.Next(2000, 2000), "Позиция удалена!!!")
                    f.Height = rng.Next(100, 100)
                    f.Show()
                Catch ex As Exception
                End Try
                Call PERERISOVKA()
            End If
            ' Column 1 toggles a mark kept in the cell Tag (0 or 1) and shown as a gold
            ' background; rows added by Button2 start at Tag 0.
            If e.ColumnIndex = 1 Then
                If DataGridView1T.Item(1, e.RowIndex).Tag = 0 Then
                    DataGridView1T.Item(1, e.RowIndex).Tag = 1
                    DataGridView1T.Item(1, e.RowIndex).Style.BackColor = Color.Gold
                Else
                    DataGridView1T.Item(1, e.RowIndex).Tag = 0
                    DataGridView1T.Item(1, e.RowIndex).Style.BackColor = Color.White
                End If

                ' ЕстьОтметка becomes 1 when any row in any of the four grids is marked; each loop stops
                ' at its first find.
                Dim ЕстьОтметка = 0
                Try
                    ' The mark state is recomputed from all four grids rather than tracked, so
                    ' unmarking one row keeps Panel1 open while another row anywhere is still
                    ' marked. An exception during a scan leaves the flag as found so far.
                    For i = 0 To DataGridView1P.RowCount - 1
                        If DataGridView1P.Item(1, i).Tag = 1 Then
                            ЕстьОтметка = 1
                            Exit For
                        End If
                    Next
                    For i = 0 To DataGridView1K.RowCount - 1
                        If DataGridView1K.Item(1, i).Tag = 1 Then
                            ЕстьОтметка = 1
                            Exit For
                        End If
                    Next
                    For i = 0 To DataGridView1T.RowCount - 1
                        If DataGridView1T.Item(1, i).Tag = 1 Then
                            ЕстьОтметка = 1
                            Exit For
                        End If
                    Next
                    For i = 0 To DataGridView1L.RowCount - 1
                        If DataGridView1L.Item(1, i).Tag = 1 Then
                            ЕстьОтметка = 1
                            Exit For
                        End If
                    Next

                Catch ex As Exception
                End Try


                ' PAR follows Panel1's visibility, and focus moves to TextBox1R when the panel
                ' opens.
                If ЕстьОтметка = 1 Then
                    PAR = 1
                    Panel1.Visible = True
                    TextBox1R.Focus()
                Else
                    PAR = 0
                    Panel1.Visible = False
                End If


                Call PERERISOVKA()
            End If

        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' В таблице изменение значений
    ''' </summary>
    Private Sub DataGridView1t_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1T.CellValueChanged
        Try
            ' This fires for each cell Button2 writes as well as for user edits, so adding a pipe
            ' triggers several PERERISOVKA calls besides the explicit one.
            PERERISOVKA()
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub


    ''' <summary>
    ''' Только цифры
    ''' </summary>
    Private Sub TextBox1t_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox1T.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            ' цифры, минус, клавиши BackSpace
            If e.KeyChar <> "-" Then
                If e.KeyChar <> ControlChars.Back Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Только цифры
    ''' </summary>
    Private Sub TextBox2t_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBox2T.KeyPress
        ' No minus is allowed here, although grid column 3, which receives this value, accepts one
        ' in CellEditing2.
        If Not Char.IsDigit(e.KeyChar) Then
            ' цифры, клавиши BackSpace
            If e.KeyChar <> ControlChars.Back Then
                e.Handled = True
            End If
        End If
    End Sub


    ''' <summary>
    ''' При выборе редактируемой ячейки в datagridview
    ''' </summary>
    Sub EditStart2(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView1T.EditingControlShowing
        Try
            If DataGridView1T.RowCount > 0 Then
                'Координаты Х Y
                If DataGridView1T.CurrentCell.ColumnIndex = 2 Or DataGridView1T.CurrentCell.ColumnIndex = 3 Or DataGridView1T.CurrentCell.ColumnIndex = 8 Then
                    RemoveHandler DataGridView1T.EditingControl.TextChanged, AddressOf CellEditing2
                    AddHandler DataGridView1T.EditingControl.TextChanged, AddressOf CellEditing2
                End If
            End If

        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' При проверке ячейки в DataGridView на ввод символов.
    ''' </summary>
    Sub CellEditing2(ByVal sender As Object, ByVal e As EventArgs)
        Try

            ' Coordinate cells keep digits and '-', so negative values can be typed; the caret and
            ' tooltip handling works as in CellEditing1.
            If DataGridView1T.CurrentCell.ColumnIndex = 2 Or DataGridView1T.CurrentCell.ColumnIndex = 3 Then 'Координаты
                Dim textBox As DataGridViewTextBoxEditingControl = CType(sender, DataGridViewTextBoxEditingControl)
                Dim pattern As String = "[^0-9-]"
                If System.Text.RegularExpressions.Regex.IsMatch(textBox.Text, pattern) Then
                    Dim cursor As Integer = System.Text.RegularExpressions.Regex.Replace(textBox.Text.Substring(0, textBox.SelectionStart), pattern, "").Length
                    textBox.Text = System.Text.RegularExpressions.Regex.Replace(textBox.Text, pattern, "")
                    textBox.SelectionStart = cursor
                    Dim winH As Integer = Me.Height / 2
                    Dim winW As Integer = Me.Width / 2
                    Me.Tt.ForeColor = Color.White
                    Me.Tt.ToolTipIcon = ToolTipIcon.Info
                    Me.Tt.ToolTipTitle = "Ошибка!"
                    Me.Tt.BackColor = Color.DarkRed
                    Me.Tt.Show("Введите целое число!!!", Me, winW, winH, 3000)
                End If
            End If


            ' Column 8 keeps digits only, so no minus sign survives there.
            If DataGridView1T.CurrentCell.ColumnIndex = 8 Then
                Dim textBox As DataGridViewTextBoxEditingControl = CType(sender, DataGridViewTextBoxEditingControl)
                Dim pattern As String = "[^0-9]"
                If System.Text.RegularExpressions.Regex.IsMatch(textBox.Text, pattern) Then
                    Dim cursor As Integer = System.Text.RegularExpressions.Regex.Replace(textBox.Text.Substring(0, textBox.SelectionStart), pattern, "").Length
                    textBox.Text = System.Text.RegularExpressions.Regex.Replace(textBox.Text, pattern, "")
                    textBox.SelectionStart = cursor
                    Dim winH As Integer = Me.Height / 2
                    Dim winW As Integer = Me.Width / 2
                    Me.Tt.ForeColor = Color.White
                    Me.Tt.ToolTipIcon = ToolTipIcon.Info
                    Me.Tt.ToolTipTitle = "Ошибка!"
                    Me.Tt.BackColor = Color.DarkRed
                    Me.Tt.Show("Введите целое число!!!", Me, winW, winH, 3000)
                End If
            End If

        Catch ex As Exception
            Exit Sub
        End Try
    End Sub
#End Region


End Class
