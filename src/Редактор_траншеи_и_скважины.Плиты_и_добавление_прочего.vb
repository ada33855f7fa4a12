' Edits the slab grid DataGridView1P and fills DataGridView1L from the catalogue in
' Первоначальная_База.DataGridView6. A click on a DataGridView1P cell either opens that cell's
' editor, deletes the row after a confirmation, or toggles a row mark. When any row in the four
' grids P, K, T and L is marked, Panel1 is shown and PAR is set. While numeric cells are being
' edited, a TextChanged handler strips characters that are not allowed. Three cascading combo
' boxes narrow the catalogue, and Button7 checks the inputs and appends a row. Every handler here
' swallows its own exceptions.
Partial Public Class Редактор_траншеи_и_скважины
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Branches on the clicked column: 4 opens the editor, 5 deletes the row and 1 toggles the
    ''' mark. For header clicks RowIndex is -1, so the item lookups in the column 4 and column 1
    ''' branches throw, and the outer Try absorbs that.
    ''' </summary>
    Private Sub DataGridView1P_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1P.CellClick

        Try

            ' The cell is made current and editing starts with its text selected. If the editor is
            ' a combo box, F4 is the standard key that drops its list open, so one click both
            ' starts editing and shows the choices.
            If e.ColumnIndex = 4 Then
                DataGridView1P.CurrentCell = DataGridView1P(e.ColumnIndex, e.RowIndex)
                If DataGridView1P.CurrentCell.IsInEditMode = False Then
                    DataGridView1P.BeginEdit(True)
                    SendKeys.Send("{F4}")
                End If
            End If

            ' Only Yes goes on to delete. Any other answer leaves the row in place, including
            ' closing the box, which returns Cancel.
            If e.ColumnIndex = 5 And e.RowIndex >= 0 Then
                Dim msg As String = "Вы уверены, что хотите УДАЛИТЬ плиту???"
                Dim style As MsgBoxStyle = MsgBoxStyle.YesNoCancel
                Dim title As String = "Сообщение"
                Dim response As MsgBoxResult = MsgBox(msg, style + vbQuestion + TopMostMsg, title)
                If response = vbNo Or response = vbCancel Or response = vbAbort Or response = vbIgnore Then
                    Exit Sub
                End If

                DataGridView1P.Rows.RemoveAt(e.RowIndex)
                ' Column 0 holds each row's 1-based position as text. After deleting row 2 of 4,
                ' the former rows 3 and 4 become "2" and "3".
                For k As Integer = 0 To DataGridView1P.RowCount - 1
                    DataGridView1P(0, k).Value = CStr(k + 1)
                Next

                Try
                    ' Random.Next with equal bounds returns that bound, so the toast always gets
                    ' 2000 and a height of 100. If the toast fails to show, the failure is ignored
                    ' and the deletion still ends with PERERISOVKA.
                    Dim toast = New ToastForm(rng.Next(2000, 2000), "Позиция удалена!!!")
                    toast.Height = rng.Next(100, 100)
                    toast.Show()
                Catch ex As Exception
                End Try

                PERERISOVKA()

            End If

            ' The mark lives in the column 1 cell's Tag: 1 means marked (Gold) and 0 means
            ' unmarked (White). Since Tag changes raise no value event, PERERISOVKA is called
            ' explicitly below.
            If e.ColumnIndex = 1 Then

                If DataGridView1P.Item(1, e.RowIndex).Tag = 0 Then
                    DataGridView1P.Item(1, e.RowIndex).Tag = 1
                    DataGridView1P.Item(1, e.RowIndex).Style.BackColor = Color.Gold
                Else
                    DataGridView1P.Item(1, e.RowIndex).Tag = 0
                    DataGridView1P.Item(1, e.RowIndex).Style.BackColor = Color.White
                End If
                ' P becomes 1 if any row in DataGridView1P, 1K, 1T or 1L has Tag 1 in column 1,
                ' and each loop stops at its first hit. All four loops share one Try, so an
                ' exception in one grid ends the scan with P as found so far.
                Dim P As Integer = 0
                Try
                    For fg As Integer = 0 To DataGridView1P.RowCount - 1
                        If DataGridView1P.Item(1, fg).Tag = 1 Then
                            P = 1
                            Exit For
                        End If
                    Next
                    For ujk As Integer = 0 To DataGridView1K.RowCount - 1
                        If DataGridView1K.Item(1, ujk).Tag = 1 Then
                            P = 1
                            Exit For
                        End If
                    Next
                    For mkj As Integer = 0 To DataGridView1T.RowCount - 1
                        If DataGridView1T.Item(1, mkj).Tag = 1 Then
                            P = 1
                            Exit For
                        End If
                    Next


                    For uyi As Integer = 0 To DataGridView1L.RowCount - 1
                        If DataGridView1L.Item(1, uyi).Tag = 1 Then
                            P = 1
                            Exit For
                        End If
                    Next
                Catch ex As Exception

                End Try

                ' Panel1 stays visible, with PAR 1, exactly while at least one mark exists after
                ' this toggle. Focus moves to TextBox1R so the user can type straight away.
                If P = 1 Then
                    PAR = 1
                    Panel1.Visible = True
                    TextBox1R.Focus()
                Else
                    PAR = 0
                    Panel1.Visible = False
                End If
                PERERISOVKA()
            End If


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Fires on committed edits and can also fire on programmatic value assignments, such as the
    ''' renumbering after a delete. Each such change triggers a redraw.
    ''' </summary>
    Private Sub DataGridView1P_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1P.CellValueChanged
        Try
            PERERISOVKA()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' This handler is attached anew on every edit start and stays on after the edit, so
    ''' CellEditing4 checks the current column again itself.
    ''' </summary>
    Public Sub EditStart4(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView1P.EditingControlShowing
        ' Removing a handler that is not attached does nothing, so the Remove/Add pair leaves
        ' exactly one subscription even when the grid reuses the same editing control. Without the
        ' removal, each edit would add another call, and the filter and tooltip would run several
        ' times per keystroke.
        Try
            If DataGridView1P.RowCount > 0 Then
                ' Columns 2 and 3 take integers, and columns 6 and 7 take numbers with a comma.
                ' Other columns get no new subscription here.
                If DataGridView1P.CurrentCell.ColumnIndex = 2 Or DataGridView1P.CurrentCell.ColumnIndex = 3 Or DataGridView1P.CurrentCell.ColumnIndex = 6 Or DataGridView1P.CurrentCell.ColumnIndex = 7 Then
                    RemoveHandler DataGridView1P.EditingControl.TextChanged, New EventHandler(AddressOf CellEditing4)
                    AddHandler DataGridView1P.EditingControl.TextChanged, New EventHandler(AddressOf CellEditing4)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Runs on every text change of the editing control and decides the rule from CurrentCell, not
    ''' from sender. Assigning GetText.Text below raises TextChanged again, but that nested call
    ''' finds nothing disallowed and returns, so there is no loop. The cast throws, and the
    ''' exception is swallowed, if the editor is not a text box.
    ''' </summary>
    Public Sub CellEditing4(ByVal sender As Object, ByVal e As EventArgs)
        Try

            If DataGridView1P.CurrentCell.ColumnIndex = 2 Or DataGridView1P.CurrentCell.ColumnIndex = 3 Then
                Dim GetText As DataGridViewTextBoxEditingControl = CType(sender, DataGridViewTextBoxEditingControl)
                ' The filter works one character at a time: a digit or '-' survives anywhere, so
                ' the position and count of '-' are not checked, and "1-2" passes.
                Dim regex As String = "[^0-9-]"
                If System.Text.RegularExpressions.Regex.IsMatch(GetText.Text, regex) Then
                    ' The caret position is measured on the text before it is replaced, by
                    ' counting the allowed characters left of the caret.
                    Dim CursorPosition As Integer = System.Text.RegularExpressions.Regex.Replace(GetText.Text.Substring(0, GetText.SelectionStart), regex, "").Length
                    GetText.Text = System.Text.RegularExpressions.Regex.Replace(GetText.Text, regex, "")
                    ' Assigning Text moves the caret to the start, so it is restored less the
                    ' rejected characters that stood before it. For example, typing "a" at the end of
                    ' "12" gives caret 3, then text "12" and caret 2.
                    GetText.SelectionStart = CursorPosition
                    ' The tooltip is placed at the centre of the form, in form coordinates, for
                    ' 3000 ms. CInt rounds halves to even, so a width of 801 gives 400.5 and then
                    ' 400.
                    Dim A1 As Integer = CInt((Me.Height) / 2)
                    Dim B1 As Integer = CInt((Me.Width) / 2)
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите целое число!!!", Me, B1, A1, 3000)
                End If
            End If

            If DataGridView1P.CurrentCell.ColumnIndex = 6 Or DataGridView1P.CurrentCell.ColumnIndex = 7 Then
                Dim GetText As DataGridViewTextBoxEditingControl = CType(sender, DataGridViewTextBoxEditingControl)
                ' Only digits and ',' are kept. A typed '.' is removed rather than converted:
                ' "1.5" with the caret at 3 gives prefix "15" of length 2, so the text becomes
                ' "15" and the caret 2.
                Dim regex As String = "[^0-9,]"
                If System.Text.RegularExpressions.Regex.IsMatch(GetText.Text, regex) Then
                    Dim CursorPosition As Integer = System.Text.RegularExpressions.Regex.Replace(GetText.Text.Substring(0, GetText.SelectionStart), regex, "").Length
                    GetText.Text = System.Text.RegularExpressions.Regex.Replace(GetText.Text, regex, "")
                    GetText.SelectionStart = CursorPosition
                    Dim A1 As Integer = CInt((Me.Height) / 2)
                    Dim B1 As Integer = CInt((Me.Width) / 2)
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите число (c запятой)!!!", Me, B1, A1, 3000)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds both ComboBox2L and ComboBox3L. Catalogue rows whose column 3 is "Труба" or "Плита"
    ''' are always skipped. "!Все" means no filter on column 9; any other text keeps only rows whose
    ''' column 9 equals it. Any exception stops the rebuild partway and leaves the lists partly
    ''' filled.
    ''' </summary>
    Private Sub ComboBox1L_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1L.SelectedIndexChanged
        Try
            ComboBox2L.Items.Clear()
            ComboBox3L.Items.Clear()
            ComboBox3L.AutoCompleteCustomSource.Clear()
            ComboBox2L.Items.Add("!Все")

            If ComboBox1L.Text = "!Все" Then
                For k As Integer = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                    If Первоначальная_База.DataGridView6.Item(3, k).Value <> "Труба" And Первоначальная_База.DataGridView6.Item(3, k).Value <> "Плита" Then
                        ' Each entry is column 1, a space, then column 9.
                        ' ComboBox3L_SelectedIndexChanged rebuilds this same text to find the row
                        ' again.
                        ComboBox3L.Items.Add(Первоначальная_База.DataGridView6.Item(1, k).Value + " " + Первоначальная_База.DataGridView6.Item(9, k).Value)
                        ComboBox3L.AutoCompleteCustomSource.Add(Первоначальная_База.DataGridView6.Item(1, k).Value + " " + Первоначальная_База.DataGridView6.Item(9, k).Value)
                        ' ComboBox2L gets "!Все" first, then each distinct column 3 value in the
                        ' order first seen. Contains keeps out duplicates.
                        If Not ComboBox2L.Items.Contains(Первоначальная_База.DataGridView6.Item(3, k).Value) Then
                            ComboBox2L.Items.Add(Первоначальная_База.DataGridView6.Item(3, k).Value)
                        End If
                    End If
                Next
            Else
                For k As Integer = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                    If Первоначальная_База.DataGridView6.Item(3, k).Value <> "Труба" And Первоначальная_База.DataGridView6.Item(3, k).Value <> "Плита" Then
                        If Первоначальная_База.DataGridView6.Item(9, k).Value = ComboBox1L.Text Then
                            ComboBox3L.Items.Add(Первоначальная_База.DataGridView6.Item(1, k).Value + " " + Первоначальная_База.DataGridView6.Item(9, k).Value)
                            ComboBox3L.AutoCompleteCustomSource.Add(Первоначальная_База.DataGridView6.Item(1, k).Value + " " + Первоначальная_База.DataGridView6.Item(9, k).Value)
                            If Not ComboBox2L.Items.Contains(Первоначальная_База.DataGridView6.Item(3, k).Value) Then
                                ComboBox2L.Items.Add(Первоначальная_База.DataGridView6.Item(3, k).Value)
                            End If
                        End If
                    End If
                Next
            End If
            ' After Items.Clear, SelectedIndex is -1, so Button7 refuses to add until a new entry
            ' is picked. Clearing both text boxes keeps the view in line with that.
            ComboBox3L.Text = ""
            TextBox3L.Text = ""
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds only ComboBox3L, so the chosen category keeps its place. A row must pass the column
    ''' 9 filter from ComboBox1L and the column 3 filter from ComboBox2L, and "!Все" in either box
    ''' turns that filter off.
    ''' </summary>
    Private Sub ComboBox2L_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2L.SelectedIndexChanged
        Try
            ComboBox3L.Items.Clear()
            ComboBox3L.AutoCompleteCustomSource.Clear()
            If ComboBox1L.Text = "!Все" Then
                For k As Integer = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                    If Первоначальная_База.DataGridView6.Item(3, k).Value <> "Труба" And Первоначальная_База.DataGridView6.Item(3, k).Value <> "Плита" Then
                        If ComboBox2L.Text = "!Все" Then
                            ComboBox3L.Items.Add(Первоначальная_База.DataGridView6.Item(1, k).Value + " " + Первоначальная_База.DataGridView6.Item(9, k).Value)
                            ComboBox3L.AutoCompleteCustomSource.Add(Первоначальная_База.DataGridView6.Item(1, k).Value + " " + Первоначальная_База.DataGridView6.Item(9, k).Value)
                        Else
                            If Первоначальная_База.DataGridView6.Item(3, k).Value = ComboBox2L.Text Then
                                ComboBox3L.Items.Add(Первоначальная_База.DataGridView6.Item(1, k).Value + " " + Первоначальная_База.DataGridView6.Item(9, k).Value)
                                ComboBox3L.AutoCompleteCustomSource.Add(Первоначальная_База.DataGridView6.Item(1, k).Value + " " + Первоначальная_База.DataGridView6.Item(9, k).Value)
                            End If
                        End If
                    End If
                Next
            Else
                For k As Integer = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                    If Первоначальная_База.DataGridView6.Item(3, k).Value <> "Труба" And Первоначальная_База.DataGridView6.Item(3, k).Value <> "Плита" Then
                        If Первоначальная_База.DataGridView6.Item(9, k).Value = ComboBox1L.Text Then
                            If ComboBox2L.Text = "!Все" Then
                                ComboBox3L.Items.Add(Первоначальная_База.DataGridView6.Item(1, k).Value + " " + Первоначальная_База.DataGridView6.Item(9, k).Value)
                                ComboBox3L.AutoCompleteCustomSource.Add(Первоначальная_База.DataGridView6.Item(1, k).Value + " " + Первоначальная_База.DataGridView6.Item(9, k).Value)
                            Else
                                If Первоначальная_База.DataGridView6.Item(3, k).Value = ComboBox2L.Text Then
                                    ComboBox3L.Items.Add(Первоначальная_База.DataGridView6.Item(1, k).Value + " " + Первоначальная_База.DataGridView6.Item(9, k).Value)
                                    ComboBox3L.AutoCompleteCustomSource.Add(Первоначальная_База.DataGridView6.Item(1, k).Value + " " + Первоначальная_База.DataGridView6.Item(9, k).Value)
                                End If
                            End If
                        End If
                    End If
                Next
            End If
            ComboBox3L.Text = ""
            TextBox3L.Text = ""
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ComboBox3L_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3L.SelectedIndexChanged
        Try
            ' The loop does not stop at a hit, so the last matching row wins, and with no match
            ' TextBox3L keeps its text. Only the column 1 part goes into TextBox3L, and Button7
            ' reads that text box, so the user may edit it before adding.
            For k As Integer = 0 To Первоначальная_База.DataGridView6.Rows.Count - 1
                If Первоначальная_База.DataGridView6.Item(1, k).Value + " " + Первоначальная_База.DataGridView6.Item(9, k).Value = ComboBox3L.Text Then
                    TextBox3L.Text = Первоначальная_База.DataGridView6.Item(1, k).Value
                End If
            Next

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        ' kof99 is 1 only while a row is being added. It goes back to 0 on every validation exit,
        ' after the row is filled, and at the end for the exception path.
        kof99 = 1
        Try
            Try
                ' The checks run in order and the first failure shows its message and stops:
                ' selection, coordinates, text, then shape parameters. Tab 0 needs three sizes
                ' plus a ComboBox4L choice; the other tab needs only a diameter.
                If (ComboBox3L.SelectedIndex < 0) Then
                    MsgBox("Выберите наименование из списка!!!", vbOKOnly + vbInformation + vbSystemModal, "Сообщение")
                    kof99 = 0
                    Exit Sub
                End If
                If (TextBox1L.Text = "" Or TextBox2L.Text = "") Then
                    MsgBox("Укажите координаты расположение трубы!!!", vbOKOnly + vbInformation + vbSystemModal, "Сообщение")
                    kof99 = 0
                    Exit Sub
                End If
                If (TextBox3L.Text = "") Then
                    MsgBox("Заполните текст!!!", vbOKOnly + vbInformation + vbSystemModal, "Сообщение")
                    kof99 = 0
                    Exit Sub
                End If
                If TabControl3.SelectedIndex = 0 Then
                    If (TextBox4L.Text = "" Or TextBox5L.Text = "" Or TextBox6L.Text = "") Then
                        MsgBox("Заполните параметры прямоугольника!!!", vbOKOnly + vbInformation + vbSystemModal, "Сообщение")
                        kof99 = 0
                        Exit Sub
                    End If
                    If (ComboBox4L.SelectedIndex < 0) Then
                        MsgBox("Заполните вариант расположеня прямоугольника!!!", vbOKOnly + vbInformation + vbSystemModal, "Сообщение")
                        kof99 = 0
                        Exit Sub
                    End If
                Else
                    If (TextBox7L.Text = "") Then
                        MsgBox("Заполните диаметр круга!!!", vbOKOnly + vbInformation + vbSystemModal, "Сообщение")
                        kof99 = 0
                        Exit Sub
                    End If
                End If

            Catch ex As Exception
            End Try
            DataGridView1L.Rows.Add()
            ' After Add, RowCount is the 1-based number of a row appended last: with two rows
            ' before, column 0 gets "3".
            DataGridView1L(0, DataGridView1L.RowCount - 1).Value = CStr(DataGridView1L.RowCount)
            ' Tag 0 makes the new row unmarked for the Tag scan in DataGridView1P_CellClick.
            DataGridView1L(1, DataGridView1L.RowCount - 1).Tag = 0
            DataGridView1L(1, DataGridView1L.RowCount - 1).Value = TextBox3L.Text
            ' The tooltip keeps the full catalogue entry, while the value holds the text from
            ' TextBox3L, which may have been edited.
            DataGridView1L(1, DataGridView1L.RowCount - 1).ToolTipText = ComboBox3L.Text
            DataGridView1L(2, DataGridView1L.RowCount - 1).Value = TextBox1L.Text
            DataGridView1L(3, DataGridView1L.RowCount - 1).Value = TextBox2L.Text
            ' Column 4 is the shape flag. "0" comes with sizes in columns 6–8 and the ComboBox4L
            ' index in column 9. "1" comes with the diameter in column 6 only, leaving columns 7–9
            ' empty. Column 5 is not filled here.
            If TabControl3.SelectedIndex = 0 Then
                DataGridView1L(4, DataGridView1L.RowCount - 1).Value = "0"
                DataGridView1L(6, DataGridView1L.RowCount - 1).Value = TextBox4L.Text
                DataGridView1L(7, DataGridView1L.RowCount - 1).Value = TextBox5L.Text
                DataGridView1L(8, DataGridView1L.RowCount - 1).Value = TextBox6L.Text
                DataGridView1L(9, DataGridView1L.RowCount - 1).Value = CStr(ComboBox4L.SelectedIndex)
            Else
                DataGridView1L(4, DataGridView1L.RowCount - 1).Value = "1"
                DataGridView1L(6, DataGridView1L.RowCount - 1).Value = TextBox7L.Text
            End If

            ' Leaves no cell of the grid selected or current after the append.
            DataGridView1L.ClearSelection()
            DataGridView1L.CurrentCell = Nothing
            kof99 = 0
            PERERISOVKA()

        Catch ex As Exception

        End Try
        ' Repeats the reset so that an exception while filling the row still leaves kof99 at 0.
        kof99 = 0
    End Sub


End Class
