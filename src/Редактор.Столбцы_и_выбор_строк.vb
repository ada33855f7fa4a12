' Handles column visibility, row filtering and row marking in the editor's grid DataGridView1.
' Toolbar buttons show or hide fixed groups of column indices, and each button's own BackColor is
' its on/off state: light green (192,255,192) means the group is shown, light red (255,192,192)
' means it is hidden. The ComboBox5 handler rebuilds row visibility from four combo filters. The
' menu handlers then act only on visible rows: they set the flag in column 1, recolour cells, and
' lock or unlock them. The marking handlers hold koff at 1 while they run and set it back to 0 at
' the end, and two of them read the row index kept in stroka.
Partial Public Class Редактор
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Row index read by ToolStripMenuItem12 and ToolStripMenuItem15, so it must point at an
    ''' existing row before they run. If it does not, ToolStripMenuItem15's lookup of column 10
    ''' fails on the first visible row, and its outer Catch ends the handler before any row changes.
    ''' </summary>
    Public stroka As Integer 'строка на которой вызвано контекстное меню

    ''' <summary>
    ''' Declared WithEvents so handlers can attach to it with Handles; its visibility is switched by
    ''' the ToolStripButton20 handler together with the other toolbar items.
    ''' </summary>
    Friend WithEvents ToolStripSplitButton4 As System.Windows.Forms.ToolStripSplitButton

    ''' <summary>
    ''' Resets every row to visible, then hides a row as soon as any active filter fails, so the
    ''' filters combine as a logical AND, and a combo showing "!Все" switches its filter off. For
    ''' example, with ComboBox1 at "X" and ComboBox2 at "!Все", a row whose column 4 holds "Y" is
    ''' hidden whatever columns 5, 7 and 8 contain. Although only ComboBox5 is wired here, the
    ''' handler reads ComboBox1, ComboBox2, ComboBox4 and ComboBox5 together.
    ''' </summary>
    Private Sub ComboBox5_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox5.SelectedIndexChanged
        Try
            ' The reset pass is needed because the second pass only ever hides rows; without it,
            ' rows hidden by an earlier filter choice would stay hidden after that filter is
            ' widened.
            For i As Integer = 0 To DataGridView1.Rows.Count - 1
                DataGridView1.Rows(i).Visible = True
            Next
            For i As Integer = 0 To DataGridView1.Rows.Count - 1
                ' VB "And" does not short-circuit, so both comparisons always run; a row is hidden
                ' only when the cell differs and the combo is not "!Все".
                If DataGridView1.Item(4, i).Value <> ComboBox1.Text And ComboBox1.Text <> "!Все" Then DataGridView1.Rows(i).Visible = False 'направление
                If DataGridView1.Item(5, i).Value <> ComboBox2.Text And ComboBox2.Text <> "!Все" Then DataGridView1.Rows(i).Visible = False 'тип ЦО
                If DataGridView1.Item(7, i).Value <> ComboBox4.Text And ComboBox4.Text <> "!Все" Then DataGridView1.Rows(i).Visible = False 'ЦБ
                If DataGridView1.Item(8, i).Value <> ComboBox5.Text And ComboBox5.Text <> "!Все" Then DataGridView1.Rows(i).Visible = False 'Текст

                ' SORTNOM is called with each row index right after that row's visibility is
                ' settled, so it runs once per row while later rows still hold their reset
                ' visibility. A failure there is swallowed so the remaining rows are still
                ' filtered.
                Try
                    Call SORTNOM(i) 'пронумеровать видимые строки
                Catch ex As Exception

                End Try
            Next i
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Toggles columns 4, 5 and 7 as one group. ToolStripButton6 and ToolStripButton20 also set
    ''' this button's colour alongside those columns, so the next click here follows whichever state
    ''' they left.
    ''' </summary>
    Private Sub ToolStripButton3_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton3.Click
        Try
            ' Only this exact light green counts as the shown state; any other colour, including
            ' the control's default, sends the click to the Else branch, which shows the group.
            If ToolStripButton3.BackColor = Color.FromArgb(192, 255, 192) Then
                ToolStripButton3.BackColor = Color.FromArgb(255, 192, 192)
                DataGridView1.Columns(4).Visible = False
                DataGridView1.Columns(5).Visible = False
                DataGridView1.Columns(7).Visible = False
            Else
                ToolStripButton3.BackColor = Color.FromArgb(192, 255, 192)
                DataGridView1.Columns(4).Visible = True
                DataGridView1.Columns(5).Visible = True
                DataGridView1.Columns(7).Visible = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Show-all reset: columns 1 through 16 are shown except column 6, and the three group buttons
    ''' turn green so their next click hides their group. Columns 30 to 39 and ToolStripButton20 are
    ''' left as they are.
    ''' </summary>
    Private Sub ToolStripButton6_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton6.Click
        Try
            ToolStripButton3.BackColor = Color.FromArgb(192, 255, 192)
            ToolStripButton4.BackColor = Color.FromArgb(192, 255, 192)
            ToolStripButton5.BackColor = Color.FromArgb(192, 255, 192)

            ' Column 0 lies outside this loop and is never changed here, and column 6 keeps
            ' whatever visibility it already had.
            For i As Integer = 1 To 16
                If i <> 6 Then DataGridView1.Columns(i).Visible = True
            Next i
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same toggle pattern as ToolStripButton3, applied to columns 8, 9 and 10.
    ''' </summary>
    Private Sub ToolStripButton4_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton4.Click
        Try
            If ToolStripButton4.BackColor = Color.FromArgb(192, 255, 192) Then
                ToolStripButton4.BackColor = Color.FromArgb(255, 192, 192)
                DataGridView1.Columns(8).Visible = False
                DataGridView1.Columns(9).Visible = False
                DataGridView1.Columns(10).Visible = False
            Else
                ToolStripButton4.BackColor = Color.FromArgb(192, 255, 192)
                DataGridView1.Columns(8).Visible = True
                DataGridView1.Columns(9).Visible = True
                DataGridView1.Columns(10).Visible = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same toggle pattern, applied to the six columns 11 through 16; nothing else on the form is
    ''' changed.
    ''' </summary>
    Private Sub ToolStripButton5_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton5.Click
        Try
            If ToolStripButton5.BackColor = Color.FromArgb(192, 255, 192) Then
                ToolStripButton5.BackColor = Color.FromArgb(255, 192, 192)
                DataGridView1.Columns(11).Visible = False
                DataGridView1.Columns(12).Visible = False
                DataGridView1.Columns(13).Visible = False
                DataGridView1.Columns(14).Visible = False
                DataGridView1.Columns(15).Visible = False
                DataGridView1.Columns(16).Visible = False
            Else
                ToolStripButton5.BackColor = Color.FromArgb(192, 255, 192)
                DataGridView1.Columns(11).Visible = True
                DataGridView1.Columns(12).Visible = True
                DataGridView1.Columns(13).Visible = True
                DataGridView1.Columns(14).Visible = True
                DataGridView1.Columns(15).Visible = True
                DataGridView1.Columns(16).Visible = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Switches between two layouts. In the green state the click hides columns 30 to 39 and the
    ''' related toolbar and menu items, and turns the button red. Otherwise it shows them, turns
    ''' green, sets ToolStripButton3, 4 and 5 red, and hides columns 2 to 16 except column 10. The
    ''' second Try block then rebuilds ToolStripComboBox1 from the new state.
    ''' </summary>
    Private Sub ToolStripButton20_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton20.Click
        Try
            If ToolStripButton20.BackColor = Color.FromArgb(192, 255, 192) Then
                ToolStripButton20.BackColor = Color.FromArgb(255, 192, 192)

                DataGridView1.Columns(30).Visible = False 'Подбор
                DataGridView1.Columns(31).Visible = False 'см. №
                DataGridView1.Columns(32).Visible = False 'скорость 
                DataGridView1.Columns(33).Visible = False 'Самон.
                DataGridView1.Columns(34).Visible = False 'S
                DataGridView1.Columns(35).Visible = False 'R
                DataGridView1.Columns(36).Visible = False 'Ен б/п 
                DataGridView1.Columns(37).Visible = False 'Ен 
                DataGridView1.Columns(38).Visible = False 'Тип фид.
                DataGridView1.Columns(39).Visible = False 'Адрес


                ToolStripButton21.Visible = False 'авто перестановка
                ToolStripButton22.Visible = False 'Сортировать
                ToolStripButton23.Visible = False 'Поиск
                ToolStripSplitButton2.Visible = False ' отбор 
                ToolStripSplitButton5.Visible = False 'Операции
                ToolStripSplitButton4.Visible = False 'Фильтры
                ToolStripMenuItem43.Visible = False
                ToolStripMenuItem44.Visible = False
                ToolStripMenuItem47.Visible = False
                ToolStripMenuItem48.Visible = False
                ToolStripMenuItem49.Visible = False
                ToolStripMenuItem50.Visible = False
                ToolStripMenuItem51.Visible = False
                ToolStripMenuItem52.Visible = False

            Else
                ToolStripButton20.BackColor = Color.FromArgb(192, 255, 192)
                DataGridView1.Columns(30).Visible = True 'Подбор
                DataGridView1.Columns(31).Visible = True 'см. №
                DataGridView1.Columns(32).Visible = True 'скорость 
                DataGridView1.Columns(33).Visible = True 'Самон.
                DataGridView1.Columns(34).Visible = True 'S
                DataGridView1.Columns(35).Visible = True 'R
                DataGridView1.Columns(36).Visible = True 'Ен б/п 
                DataGridView1.Columns(37).Visible = True 'Ен 
                DataGridView1.Columns(38).Visible = True 'Тип фид.
                DataGridView1.Columns(39).Visible = True 'Адрес

                ToolStripMenuItem43.Visible = True
                ToolStripMenuItem44.Visible = True
                ToolStripMenuItem47.Visible = True
                ToolStripMenuItem48.Visible = True
                ToolStripMenuItem49.Visible = True
                ToolStripMenuItem50.Visible = True
                ToolStripMenuItem51.Visible = True
                ToolStripMenuItem52.Visible = True

                ToolStripButton21.Visible = True 'авто перестановка
                ToolStripButton22.Visible = True 'Сортировать
                ToolStripButton23.Visible = True 'Поиск
                ToolStripSplitButton2.Visible = True ' отбор 
                ToolStripSplitButton5.Visible = True 'Операции
                ToolStripSplitButton4.Visible = True 'Фильтры

                ' Turning the three group buttons red keeps them in step with the columns hidden
                ' just below, so their next click shows their group again. Column 10 stays visible
                ' although it is in ToolStripButton4's group, so the first click there shows 8 and
                ' 9 and leaves 10 as it is.
                ToolStripButton3.BackColor = Color.FromArgb(255, 192, 192)
                ToolStripButton4.BackColor = Color.FromArgb(255, 192, 192)
                ToolStripButton5.BackColor = Color.FromArgb(255, 192, 192)

                DataGridView1.Columns(2).Visible = False 'Направление
                DataGridView1.Columns(4).Visible = False 'производитель
                DataGridView1.Columns(5).Visible = False ' тип ЦО
                DataGridView1.Columns(6).Visible = False 'Набор
                DataGridView1.Columns(7).Visible = False 'ЦБ
                DataGridView1.Columns(8).Visible = False 'контр. листы 
                DataGridView1.Columns(9).Visible = False 'Параметры ЦБ
                DataGridView1.Columns(10).Visible = True 'Текст ЦБ
                DataGridView1.Columns(11).Visible = False 'Индекс подгруппы
                DataGridView1.Columns(12).Visible = False 'Вид работ
                DataGridView1.Columns(13).Visible = False 'Объем СМР
                DataGridView1.Columns(14).Visible = False 'Позиция
                DataGridView1.Columns(15).Visible = False 'Буква позиции
                DataGridView1.Columns(16).Visible = False 'Позиция проекта
            End If
        Catch ex As Exception

        End Try
        ' Runs in its own Try so that a failure in the column changes above does not stop the line
        ' selector from being rebuilt.
        Try
            ' The selector is hidden when ComboBox1 shows "!Все" and its item count is not 2; in
            ' every other case it is shown only in the green state of ToolStripButton20.
            If ComboBox1.Text = "!Все" And ComboBox1.Items.Count <> 2 Then
                ToolStripComboBox1.Visible = False
            Else
                If ToolStripButton20.BackColor = Color.FromArgb(192, 255, 192) Then
                    ToolStripComboBox1.Visible = True
                    ToolStripComboBox1.Items.Clear()

                    ' max becomes the largest number of ';'-separated parts in column 9 among
                    ' visible rows flagged True in column 1. For example, the values "a;b" and
                    ' "a;b;c" give max = 3, so the list becomes "Все", "Линия №1", "Линия №2",
                    ' "Линия №3". Convert.ToString turns an empty cell into an empty string, which
                    ' still splits into one part, so any qualifying row makes max at least 1.
                    Dim max As Integer = 0
                    For i As Integer = 0 To DataGridView1.Rows.Count - 1
                        ' Column 1 holds the mark flag set by the menu handlers, so only rows
                        ' currently marked True are counted.
                        If DataGridView1.Rows(i).Visible And DataGridView1.Item(1, i).Value = True Then
                            Dim m() As String = Convert.ToString(DataGridView1.Item(9, i).Value).Split(";")
                            If m.Length > max Then max = m.Length
                        End If
                    Next i
                    ' With no qualifying row, max stays 0 and the list stays empty. The
                    ' SelectedIndex = 0 assignment below then raises an exception that ends this
                    ' block in its Catch, leaving the selector visible and empty.
                    If max > 0 Then
                        ToolStripComboBox1.Items.Add("Все")
                        For i As Integer = 1 To max
                            ToolStripComboBox1.Items.Add("Линия №" & i)
                        Next i
                    End If
                    ToolStripComboBox1.SelectedIndex = 0
                Else
                    ToolStripComboBox1.Visible = False
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Marks every visible row: column 1 becomes True, cells that are not DarkRed or Yellow turn
    ''' white, and editing is reopened on columns outside the excluded list. Hidden rows are
    ''' untouched, so the result depends on the current filter.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem1.Click
        ' koff is held at 1 for the whole update and reset after the outer Try, so it returns to 0
        ' even when an exception was swallowed.
        koff = 1
        Try
            For i As Integer = 0 To DataGridView1.Rows.Count - 1
                If DataGridView1.Rows(i).Visible Then
                    DataGridView1.Item(1, i).Value = True
                    ' The per-row Try means an error stops only that row's remaining columns; the
                    ' outer loop moves on to the next row.
                    Try
                        For j As Integer = 0 To DataGridView1.Columns.Count - 1
                            ' DarkRed and Yellow cells keep their colour; the Yellow in column 3
                            ' is what ToolStripMenuItem13 selects by, so overwriting it would lose
                            ' that selection.
                            If DataGridView1.Item(j, i).Style.BackColor <> Color.DarkRed And DataGridView1.Item(j, i).Style.BackColor <> Color.Yellow Then DataGridView1.Item(j, i).Style.BackColor = Color.White
                            ' The excluded indices are 0, 1, 7, 8, 9, 10, 11, 12, 14, 15, 16, 17,
                            ' 18 and 19, so only columns 2 to 6, 13 and 20 onward are unlocked.
                            ' The excluded columns keep whatever ReadOnly state they had, since
                            ' nothing here sets them.
                            If j <> 8 And j <> 9 And j <> 10 And j <> 14 And j <> 15 And j <> 0 And j <> 1 And j <> 7 And j <> 11 And j <> 12 And j <> 16 And j <> 17 And j <> 18 And j <> 19 Then
                                ' The empty Then branch leaves columns 2 and 13 as they are when
                                ' column 2 holds "Отв. №"; every other column that passed the
                                ' previous test becomes editable.
                                If DataGridView1.Item(2, i).Value = "Отв. №" And (j = 2 Or j = 13) Then Else DataGridView1.Item(j, i).ReadOnly = False
                            End If
                        Next j
                    Catch ex As Exception

                    End Try
                End If
            Next i
            ' Clearing the current cell and the selection leaves no cell focused on the rows just
            ' changed.
            DataGridView1.CurrentCell = Nothing
            DataGridView1.ClearSelection()
        Catch ex As Exception

        End Try
        koff = 0
    End Sub

    ''' <summary>
    ''' Inverse of ToolStripMenuItem1 for every visible row: the flag becomes False, cells that are
    ''' not DarkRed or Yellow turn green, and every column except 0, 1, 17, 18 and 19 is locked.
    ''' Running ToolStripMenuItem1 afterwards restores editing only on columns 2 to 6, 13 and 20
    ''' onward; 7 to 12 and 14 to 16 stay locked.
    ''' </summary>
    Private Sub ToolStripMenuItem2_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem2.Click
        koff = 1
        Try
            For i As Integer = 0 To DataGridView1.Rows.Count - 1
                If DataGridView1.Rows(i).Visible Then
                    DataGridView1.Item(1, i).Value = False
                    Try
                        For j As Integer = 0 To DataGridView1.Columns.Count - 1
                            If DataGridView1.Item(j, i).Style.BackColor <> Color.DarkRed And DataGridView1.Item(j, i).Style.BackColor <> Color.Yellow Then DataGridView1.Item(j, i).Style.BackColor = Color.Green
                            If j <> 0 And j <> 1 And j <> 17 And j <> 18 And j <> 19 Then
                                DataGridView1.Item(j, i).ReadOnly = True 'запретить редактирование
                            End If
                        Next j
                    Catch ex As Exception

                    End Try
                End If
            Next i
            DataGridView1.CurrentCell = Nothing
            DataGridView1.ClearSelection()
        Catch ex As Exception

        End Try
        koff = 0
    End Sub

    ''' <summary>
    ''' Marks rows that contain a selected cell, with the same recolouring and unlocking as
    ''' ToolStripMenuItem1. Rows hidden by the filter are skipped even if selected. A row with
    ''' several selected cells is processed once per selected cell, with the same result each time.
    ''' Unlike the all-rows handlers, this one does not call ClearSelection.
    ''' </summary>
    Private Sub ToolStripMenuItem22_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem22.Click
        koff = 1
        Try
            For ii As Integer = 0 To DataGridView1.SelectedCells.Count - 1
                Dim roww As DataGridViewRow = Me.DataGridView1.Rows(Me.DataGridView1.SelectedCells(ii).RowIndex)
                For i As Integer = 0 To DataGridView1.Rows.Count - 1
                    If DataGridView1.Rows(roww.Index).Visible = True Then
                        DataGridView1.Item(1, roww.Index).Value = True
                        Try
                            For j As Integer = 0 To DataGridView1.Columns.Count - 1
                                If DataGridView1.Item(j, roww.Index).Style.BackColor <> Color.DarkRed And DataGridView1.Item(j, roww.Index).Style.BackColor <> Color.Yellow Then DataGridView1.Item(j, roww.Index).Style.BackColor = Color.White
                                If j <> 8 And j <> 9 And j <> 10 And j <> 14 And j <> 15 And j <> 0 And j <> 1 And j <> 7 And j <> 11 And j <> 12 And j <> 16 And j <> 17 And j <> 18 And j <> 19 Then
                                    If DataGridView1.Item(2, roww.Index).Value = "Отв. №" And (j = 2 Or j = 13) Then Else DataGridView1.Item(j, roww.Index).ReadOnly = False
                                End If
                            Next j
                        Catch ex As Exception

                        End Try
                    End If
                Next i
            Next ii
            DataGridView1.CurrentCell = Nothing
        Catch ex As Exception

        End Try
        koff = 0
    End Sub

    ''' <summary>
    ''' Unmarks rows that contain a selected cell, mirroring ToolStripMenuItem2: the flag becomes
    ''' False, cells turn green unless DarkRed or Yellow, and columns other than 0, 1, 17, 18 and 19
    ''' are locked. Hidden rows are skipped, and the selection is left in place.
    ''' </summary>
    Private Sub ToolStripMenuItem40_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem40.Click
        koff = 1
        Try
            For ii As Integer = 0 To DataGridView1.SelectedCells.Count - 1
                Dim roww As DataGridViewRow = Me.DataGridView1.Rows(Me.DataGridView1.SelectedCells(ii).RowIndex)
                For i As Integer = 0 To DataGridView1.Rows.Count - 1
                    If DataGridView1.Rows(roww.Index).Visible Then
                        DataGridView1.Item(1, roww.Index).Value = False
                        Try
                            For j As Integer = 0 To DataGridView1.Columns.Count - 1
                                If DataGridView1.Item(j, roww.Index).Style.BackColor <> Color.DarkRed And DataGridView1.Item(j, roww.Index).Style.BackColor <> Color.Yellow Then DataGridView1.Item(j, roww.Index).Style.BackColor = Color.Green
                                If j <> 0 And j <> 1 And j <> 17 And j <> 18 And j <> 19 Then
                                    DataGridView1.Item(j, roww.Index).ReadOnly = True 'запретить редактирование
                                End If
                            Next j
                        Catch ex As Exception

                        End Try
                    End If
                Next i
            Next ii
            DataGridView1.CurrentCell = Nothing
        Catch ex As Exception

        End Try
        koff = 0
    End Sub

    ''' <summary>
    ''' Leaves only the row at index stroka marked among the visible rows. That row gets the
    ''' ToolStripMenuItem1 treatment and every other visible row the ToolStripMenuItem2 treatment.
    ''' If stroka points at a hidden row or outside the grid, no row matches and every visible row
    ''' ends up unmarked.
    ''' </summary>
    Private Sub ToolStripMenuItem12_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem12.Click
        koff = 1
        Try
            For i As Integer = 0 To DataGridView1.Rows.Count - 1
                If DataGridView1.Rows(i).Visible Then
                    If i = stroka Then
                        DataGridView1.Item(1, i).Value = True
                        Try
                            For j As Integer = 0 To DataGridView1.Columns.Count - 1
                                If DataGridView1.Item(j, i).Style.BackColor <> Color.DarkRed And DataGridView1.Item(j, i).Style.BackColor <> Color.Yellow Then DataGridView1.Item(j, i).Style.BackColor = Color.White
                                If j <> 8 And j <> 9 And j <> 10 And j <> 14 And j <> 15 And j <> 0 And j <> 1 And j <> 7 And j <> 11 And j <> 12 And j <> 16 And j <> 17 And j <> 18 And j <> 19 Then
                                    If DataGridView1.Item(2, i).Value = "Отв. №" And (j = 2 Or j = 13) Then Else DataGridView1.Item(j, i).ReadOnly = False
                                End If
                            Next j
                        Catch ex As Exception

                        End Try
                    Else
                        DataGridView1.Item(1, i).Value = False
                        Try
                            For j As Integer = 0 To DataGridView1.Columns.Count - 1
                                If DataGridView1.Item(j, i).Style.BackColor <> Color.DarkRed And DataGridView1.Item(j, i).Style.BackColor <> Color.Yellow Then DataGridView1.Item(j, i).Style.BackColor = Color.Green
                                If j <> 0 And j <> 1 And j <> 17 And j <> 18 And j <> 19 Then
                                    DataGridView1.Item(j, i).ReadOnly = True 'запретить редактирование
                                End If
                            Next j
                        Catch ex As Exception

                        End Try
                    End If
                End If
            Next i
            DataGridView1.CurrentCell = Nothing
            DataGridView1.ClearSelection()
        Catch ex As Exception

        End Try
        koff = 0
    End Sub

    ''' <summary>
    ''' Marks visible rows whose column 3 cell has a Yellow background and unmarks the rest. The
    ''' recolouring skips Yellow, so the column 3 colour survives and running this again gives the
    ''' same split.
    ''' </summary>
    Private Sub ToolStripMenuItem13_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem13.Click
        koff = 1
        Try
            For i As Integer = 0 To DataGridView1.Rows.Count - 1
                If DataGridView1.Rows(i).Visible Then
                    If DataGridView1.Item(3, i).Style.BackColor = Color.Yellow Then
                        DataGridView1.Item(1, i).Value = True
                        Try
                            For j As Integer = 0 To DataGridView1.Columns.Count - 1
                                If DataGridView1.Item(j, i).Style.BackColor <> Color.DarkRed And DataGridView1.Item(j, i).Style.BackColor <> Color.Yellow Then DataGridView1.Item(j, i).Style.BackColor = Color.White
                                If j <> 8 And j <> 9 And j <> 10 And j <> 14 And j <> 15 And j <> 0 And j <> 1 And j <> 7 And j <> 11 And j <> 12 And j <> 16 And j <> 17 And j <> 18 And j <> 19 Then
                                    If DataGridView1.Item(2, i).Value = "Отв. №" And (j = 2 Or j = 13) Then Else DataGridView1.Item(j, i).ReadOnly = False
                                End If
                            Next j
                        Catch ex As Exception

                        End Try
                    Else
                        DataGridView1.Item(1, i).Value = False
                        Try
                            For j As Integer = 0 To DataGridView1.Columns.Count - 1
                                If DataGridView1.Item(j, i).Style.BackColor <> Color.DarkRed And DataGridView1.Item(j, i).Style.BackColor <> Color.Yellow Then DataGridView1.Item(j, i).Style.BackColor = Color.Green
                                If j <> 0 And j <> 1 And j <> 17 And j <> 18 And j <> 19 Then
                                    DataGridView1.Item(j, i).ReadOnly = True 'запретить редактирование
                                End If
                            Next j
                        Catch ex As Exception

                        End Try
                    End If
                End If
            Next i
            DataGridView1.CurrentCell = Nothing
            DataGridView1.ClearSelection()
        Catch ex As Exception

        End Try
        koff = 0
    End Sub

    ''' <summary>
    ''' Marks visible rows whose column 10 value equals that of row stroka, and unmarks the other
    ''' visible rows. For example, if row stroka holds "A" in column 10, visible rows holding "A"
    ''' get True in column 1 and white cells, while rows holding "B" get False and green cells.
    ''' </summary>
    Private Sub ToolStripMenuItem15_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem15.Click
        koff = 1
        Try
            For i As Integer = 0 To DataGridView1.Rows.Count - 1
                If DataGridView1.Rows(i).Visible Then
                    If DataGridView1.Item(10, i).Value = DataGridView1.Item(10, stroka).Value Then 'текст ЦБ
                        DataGridView1.Item(1, i).Value = True
                        Try
                            For j As Integer = 0 To DataGridView1.Columns.Count - 1
                                If DataGridView1.Item(j, i).Style.BackColor <> Color.DarkRed And DataGridView1.Item(j, i).Style.BackColor <> Color.Yellow Then DataGridView1.Item(j, i).Style.BackColor = Color.White
                                If j <> 8 And j <> 9 And j <> 10 And j <> 14 And j <> 15 And j <> 0 And j <> 1 And j <> 7 And j <> 11 And j <> 12 And j <> 16 And j <> 17 And j <> 18 And j <> 19 Then
                                    If DataGridView1.Item(2, i).Value = "Отв. №" And (j = 2 Or j = 13) Then Else DataGridView1.Item(j, i).ReadOnly = False
                                End If
                            Next j
                        Catch ex As Exception

                        End Try
                    Else
                        DataGridView1.Item(1, i).Value = False
                        Try
                            For j As Integer = 0 To DataGridView1.Columns.Count - 1
                                If DataGridView1.Item(j, i).Style.BackColor <> Color.DarkRed And DataGridView1.Item(j, i).Style.BackColor <> Color.Yellow Then DataGridView1.Item(j, i).Style.BackColor = Color.Green
                                If j <> 0 And j <> 1 And j <> 17 And j <> 18 And j <> 19 Then
                                    DataGridView1.Item(j, i).ReadOnly = True 'запретить редактирование
                                End If
                            Next j
                        Catch ex As Exception

                        End Try
                    End If
                End If
            Next i
            DataGridView1.CurrentCell = Nothing
            DataGridView1.ClearSelection()
        Catch ex As Exception

        End Try
        koff = 0
    End Sub

    ''' <summary>
    ''' Keeps only digits and backspace (Chr(8)) in TextBox1; setting Handled to True stops the
    ''' control from inserting the typed character. Char.IsDigit accepts any Unicode decimal digit,
    ''' not only 0 to 9.
    ''' </summary>
    Private Sub TextBox1_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If Not e.KeyChar = Chr(8) Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same digit-and-backspace filter as TextBox1, applied to TextBox2.
    ''' </summary>
    Private Sub TextBox2_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress
        If Not Char.IsDigit(e.KeyChar) Then
            If Not e.KeyChar = Chr(8) Then
                e.Handled = True
            End If
        End If
    End Sub

End Class
