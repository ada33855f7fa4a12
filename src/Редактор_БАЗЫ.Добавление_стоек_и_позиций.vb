' Two menu handlers copy each row whose status tag reads "2" (new) from a comparison grid,
' DataGridView40 or DataGridView50, into the matching Database1DataSet1 table, giving it an id
' above that table's current maximum. Each table is then written back through its TableAdapter.
' Both handlers run the same sequence: confirm, switch tab and swap the toolbar into a busy state,
' reset a combo box to index 0, and snapshot the main grid's status tags. They then add the rows,
' save, accept changes, renumber the main grid and reapply the snapshot by matching column 1
' values. Status tags are "0" for mismatch, "1" for match and "2" for new, each paired with an
' icon, a tooltip and a text colour. The toolbar is restored after the outer Try whatever happens
' inside it.
Partial Public Class Редактор_БАЗЫ
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds every row of DataGridView40 whose column 14 tag is "2" to the _Стойка_ж_б table and
    ''' saves it, then restores the status markers of DataGridView4.
    ''' </summary>
    Private Sub ToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click
        Try
            Dim message As String = "Вы уверены, что хотите добавить ВСЕ новые стойки???"
            Dim caption As String
            Dim buttons As MsgBoxStyle = MsgBoxStyle.YesNoCancel
            caption = "Сообщение"
            Dim result As MsgBoxResult
            result = MsgBox(message, buttons + MsgBoxStyle.Question + TopMostMsg, caption)
            ' With YesNoCancel only Yes continues; Exit Try jumps past all work straight to the
            ' toolbar restore at the end.
            If result = vbNo Or result = vbCancel Or result = vbAbort Or result = vbIgnore Then
                Exit Try
            End If

            ' Shows tab 3 and hides the normal toolbar items behind ToolStripTextBox1 until the
            ' end of the method; Me.Update repaints at once because the loops below block the UI
            ' thread.
            TabControl2.SelectedIndex = 3
            ToolStripTextBox1.Visible = True
            ToolStripLabel1.Visible = False
            ToolStripButton14.Visible = False
            ToolStripSplitButton1.Visible = False
            Me.Update()
            ' Index 0 is forced before the snapshot so that the snapshot covers the rows the grid
            ' shows at that setting.
            If ComboBox24.SelectedIndex <> 0 Then ComboBox24.SelectedIndex = 0
            ' The snapshot has one row per grid row: slot 0 holds the column 1 value used as the
            ' match key, slot 1 holds the column 14 status tag. With zero rows the array is empty
            ' and Rows_str is -1, so the restore loop never runs.
            Dim строки(DataGridView4.RowCount - 1, 2) As String
            Dim Rows_str As Integer
            Rows_str = DataGridView4.RowCount - 1
            Dim dobavleno As Integer = 0
            Dim iddr As Integer = 0
            DataGridView4.CurrentCell = Nothing
            For i = 0 To DataGridView40.RowCount - 1
                ' Only tag "2" (new) rows are copied; rows already marked "0" or "1" are left
                ' alone.
                If DataGridView40.Item(14, i).Tag = "2" Then
                    ' The first new row triggers the one-time setup, so the snapshot is taken
                    ' before any row is added and the id scan runs only once.
                    If dobavleno = 0 Then
                        For ggg = 0 To DataGridView4.RowCount - 1
                            строки(ggg, 0) = DataGridView4.Item(1, ggg).Value
                            строки(ggg, 1) = DataGridView4.Item(14, ggg).Tag
                        Next
                        Try
                            ' Any exception while scanning column 0 (for example a DBNull compared
                            ' with a number) is swallowed, leaving iddr at the highest value found
                            ' before it.
                            For r = 0 To Database1DataSet1._Стойка_ж_б.Rows.Count - 1
                                If Database1DataSet1._Стойка_ж_б.Rows(r).Item(0) > iddr Then iddr = Database1DataSet1._Стойка_ж_б.Rows(r).Item(0)
                            Next
                        Catch ex As Exception
                        End Try
                        ' Ids run on from the maximum: if the largest existing id is 57, the first
                        ' new row gets 58, the second 59, and so on.
                        iddr = iddr + 1
                        dobavleno = 1
                    Else
                        iddr = iddr + 1
                    End If
                    ' Grid columns 2–9 fill items 1–8 and columns 11–13 fill items 10–12; grid
                    ' column 10 is not copied, so item 9 keeps whatever NewRow gives it.
                    Dim row2_str As DataRow = Database1DataSet1._Стойка_ж_б.NewRow()
                    With row2_str
                        .Item(0) = iddr
                        .Item(1) = DataGridView40.Item(2, i).Value
                        .Item(2) = DataGridView40.Item(3, i).Value
                        .Item(3) = DataGridView40.Item(4, i).Value
                        .Item(4) = DataGridView40.Item(5, i).Value
                        .Item(5) = DataGridView40.Item(6, i).Value
                        .Item(6) = DataGridView40.Item(7, i).Value
                        .Item(7) = DataGridView40.Item(8, i).Value
                        .Item(8) = DataGridView40.Item(9, i).Value
                        .Item(10) = DataGridView40.Item(11, i).Value
                        .Item(11) = DataGridView40.Item(12, i).Value
                        .Item(12) = DataGridView40.Item(13, i).Value

                    End With
                    Database1DataSet1._Стойка_ж_б.Rows.Add(row2_str)
                    ' The source row is marked as matching at once, so running the command again
                    ' will not add it a second time.
                    DataGridView40.Item(14, i).Tag = "1"
                    DataGridView40.Item(14, i).Value = My.Resources.равно
                    DataGridView40.Item(14, i).ToolTipText = "Стойки СООТВЕТСТВУЮТ!!!"
                    ' Column 16 is cleared to DBNull once the row has been added.
                    DataGridView40.Item(16, i).Value = DBNull.Value
                    DataGridView40.Item(2, i).Style.ForeColor = Color.Black
                    DataGridView40.Item(0, i).Style.ForeColor = Color.Black
                    DataGridView40.Item(12, i).Style.ForeColor = Color.Black
                End If
            Next
            ' When no row was tagged "2", nothing is saved and only the toast is shown.
            If dobavleno = 1 Then
                DataGridView4.Update()
                ' On a save failure the user sees the message and the exception is rethrown. The
                ' empty outer Catch then swallows it, which skips AcceptChanges and the toast,
                ' while the toolbar is still restored.
                Try
                    Стойка_ж_бTableAdapter.Update(Database1DataSet1._Стойка_ж_б)
                Catch ex As Exception
                    MsgBox("Ошибка сохранения стоек: " & ex.Message, MsgBoxStyle.Critical + TopMostMsg, "Сообщение")
                    Throw
                End Try
                ' AcceptChanges runs only after a successful Update, so the added rows count as
                ' unchanged from then on.
                Database1DataSet1._Стойка_ж_б.AcceptChanges()
                Try
                    ' Column 0 is renumbered 1, 2, 3… in display order, and each row's status is
                    ' restored from the snapshot entry with the same column 1 value.
                    For g = 0 To DataGridView4.RowCount - 1
                        DataGridView4.Item(0, g).Value = CStr(g + 1)
                        For h = 0 To Rows_str
                            ' Matching is by value, not by position, so rows that moved or were
                            ' inserted by the add still find their old status; with duplicate keys
                            ' the first snapshot entry wins because of the Exit For.
                            If DataGridView4.Item(1, g).Value = строки(h, 0) Then
                                DataGridView4.Item(14, g).Tag = строки(h, 1)
                                If строки(h, 1) = "0" Then
                                    DataGridView4.Item(14, g).Value = My.Resources.Неравно
                                    DataGridView4.Item(14, g).ToolTipText = "Стойки НЕ соответствуют!!!"
                                    DataGridView4.Item(2, g).Style.ForeColor = Color.Red
                                    DataGridView4.Item(0, g).Style.ForeColor = Color.Red
                                    DataGridView4.Item(12, g).Style.ForeColor = Color.Red
                                End If
                                If строки(h, 1) = "1" Then
                                    DataGridView4.Item(14, g).Value = My.Resources.равно
                                    DataGridView4.Item(14, g).ToolTipText = "Стойки СООТВЕТСТВУЮТ!!!"
                                    DataGridView4.Item(2, g).Style.ForeColor = Color.Black
                                    DataGridView4.Item(0, g).Style.ForeColor = Color.Black
                                    DataGridView4.Item(12, g).Style.ForeColor = Color.Black
                                End If
                                If строки(h, 1) = "2" Then
                                    DataGridView4.Item(14, g).ToolTipText = "Новая стойка!!!"
                                    DataGridView4.Item(2, g).Style.ForeColor = Color.Red
                                    DataGridView4.Item(0, g).Style.ForeColor = Color.Red
                                    DataGridView4.Item(12, g).Style.ForeColor = Color.Red
                                    DataGridView4.Item(14, g).Value = My.Resources.Плюс
                                End If

                                Exit For
                            End If
                        Next
                    Next
                    ' Rows with no snapshot entry, such as the ones just added, still have an
                    ' empty tag and are set to "1" (matching).
                    For g = 0 To DataGridView4.RowCount - 1
                        If DataGridView4.Item(14, g).Tag = "" Or DataGridView4.Item(14, g).Tag = Nothing Then
                            DataGridView4.Item(14, g).Tag = "1"
                            DataGridView4.Item(14, g).Value = My.Resources.равно
                            DataGridView4.Item(14, g).ToolTipText = "Стойки СООТВЕТСТВУЮТ!!!"
                            DataGridView4.Item(2, g).Style.ForeColor = Color.Black
                            DataGridView4.Item(0, g).Style.ForeColor = Color.Black
                            DataGridView4.Item(12, g).Style.ForeColor = Color.Black
                        End If
                    Next
                Catch ex As Exception
                End Try
            End If
            Try
                ' Random.Next with equal bounds returns that bound, so the toast always gets 2000
                ' and a height of 100; any error while showing it is ignored.
                Dim Toast As New ToastForm(rng.Next(2000, 2000), "Стойки добавлена!!!")
                Toast.Height = rng.Next(100, 100)
                Toast.Show()
            Catch ex As Exception
            End Try
        Catch ex As Exception

        End Try
        ' Runs after both normal completion and any swallowed exception, so the toolbar never
        ' stays in the busy state.
        ToolStripTextBox1.Visible = False
        ToolStripLabel1.Visible = True
        ToolStripButton14.Visible = True
        ToolStripSplitButton1.Visible = True
    End Sub

    ''' <summary>
    ''' The catalogue counterpart of the posts handler: it copies tag "2" rows of DataGridView50
    ''' (status column 24) into the Каталог table, then restores the markers of DataGridView5.
    ''' </summary>
    Private Sub ToolStripMenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem5.Click
        Try
            Dim message As String = "Вы уверены, что хотите добавить ВСЕ новые позиции каталога???"
            Dim caption As String
            Dim buttons As MsgBoxStyle = MsgBoxStyle.YesNoCancel
            caption = "Сообщение"
            Dim result As MsgBoxResult
            ' When Без_вопроса is True the dialog is skipped and the answer is taken as Yes.
            result = If(Без_вопроса, MsgBoxResult.Yes, MsgBox(message, buttons + MsgBoxStyle.Question + TopMostMsg, caption))
            If result = vbNo Or result = vbCancel Or result = vbAbort Or result = vbIgnore Then
                Exit Try
            End If
            TabControl2.SelectedIndex = 4
            ToolStripTextBox1.Visible = True
            ToolStripLabel1.Visible = False
            ToolStripButton14.Visible = False
            ToolStripSplitButton1.Visible = False
            Me.Update()
            If ComboBox21.SelectedIndex <> 0 Then ComboBox21.SelectedIndex = 0
            DataGridView5.CurrentCell = Nothing
            Dim строки(DataGridView5.RowCount - 1, 2) As String
            Dim Rows_str As Integer
            Rows_str = DataGridView5.RowCount - 1
            Dim dobavleno As Integer = 0
            Dim iddr As Integer = 0
            For i = 0 To DataGridView50.RowCount - 1
                ' A negative Одна_строка selects every new row; a value of zero or more restricts
                ' the copy to that single row index, and only if that row's tag is "2".
                If DataGridView50.Item(24, i).Tag = "2" And (Одна_строка < 0 Or Одна_строка = i) Then
                    If dobavleno = 0 Then
                        ' As with the posts, the snapshot and the max-id scan on Каталог run once,
                        ' before the first added row.
                        For ggg = 0 To DataGridView5.RowCount - 1
                            строки(ggg, 0) = DataGridView5.Item(1, ggg).Value
                            строки(ggg, 1) = DataGridView5.Item(24, ggg).Tag
                        Next
                        Try
                            For r = 0 To Database1DataSet1.Каталог.Rows.Count - 1
                                If Database1DataSet1.Каталог.Rows(r).Item(0) > iddr Then iddr = Database1DataSet1.Каталог.Rows(r).Item(0)
                            Next
                        Catch ex As Exception
                        End Try
                        iddr = iddr + 1
                        dobavleno = 1
                    Else
                        iddr = iddr + 1
                    End If
                    ' Grid columns 2–7 fill items 1–6 and columns 9–23 fill items 8–22; grid
                    ' column 8 is not copied, so item 7 is left as NewRow creates it.
                    Dim row2_str As DataRow = Database1DataSet1.Каталог.NewRow()
                    With row2_str
                        .Item(0) = iddr
                        .Item(1) = DataGridView50.Item(2, i).Value
                        .Item(2) = DataGridView50.Item(3, i).Value
                        .Item(3) = DataGridView50.Item(4, i).Value
                        .Item(4) = DataGridView50.Item(5, i).Value
                        .Item(5) = DataGridView50.Item(6, i).Value
                        .Item(6) = DataGridView50.Item(7, i).Value
                        .Item(8) = DataGridView50.Item(9, i).Value
                        .Item(9) = DataGridView50.Item(10, i).Value
                        .Item(10) = DataGridView50.Item(11, i).Value
                        .Item(11) = DataGridView50.Item(12, i).Value
                        .Item(12) = DataGridView50.Item(13, i).Value
                        .Item(13) = DataGridView50.Item(14, i).Value
                        .Item(14) = DataGridView50.Item(15, i).Value
                        .Item(15) = DataGridView50.Item(16, i).Value
                        .Item(16) = DataGridView50.Item(17, i).Value
                        .Item(17) = DataGridView50.Item(18, i).Value
                        .Item(18) = DataGridView50.Item(19, i).Value
                        .Item(19) = DataGridView50.Item(20, i).Value
                        .Item(20) = DataGridView50.Item(21, i).Value
                        .Item(21) = DataGridView50.Item(22, i).Value
                        .Item(22) = DataGridView50.Item(23, i).Value

                    End With
                    Database1DataSet1.Каталог.Rows.Add(row2_str)
                    ' Marking the row "1" here keeps a repeat run, or a later single-row run, from
                    ' adding it twice.
                    DataGridView50.Item(24, i).Tag = "1"
                    DataGridView50.Item(24, i).Value = My.Resources.равно
                    DataGridView50.Item(24, i).ToolTipText = "Позиции СООТВЕТСТВУЮТ!!!"
                    DataGridView50.Item(2, i).Style.ForeColor = Color.Black
                    DataGridView50.Item(3, i).Style.ForeColor = Color.Black
                    DataGridView50.Item(0, i).Style.ForeColor = Color.Black
                    DataGridView50.Item(11, i).Style.ForeColor = Color.Black
                    ' Column 26 is cleared to DBNull once the row has been added.
                    DataGridView50.Item(26, i).Value = DBNull.Value
                End If
            Next
            If dobavleno = 1 Then
                DataGridView5.Update()
                Try
                    КаталогTableAdapter.Update(Database1DataSet1.Каталог)
                Catch ex As Exception
                    MsgBox("Ошибка сохранения каталога: " & ex.Message, MsgBoxStyle.Critical + TopMostMsg, "Сообщение")
                    ' The rethrow skips the AcceptChanges, the restore loops and the toast; the
                    ' outer Catch swallows it.
                    Throw
                End Try
                Database1DataSet1.Каталог.AcceptChanges()
                Try
                    For g = 0 To DataGridView5.RowCount - 1
                        DataGridView5.Item(0, g).Value = CStr(g + 1)
                        ' The restore uses the same value match on column 1 with first-match-wins
                        ' as the posts handler, for the catalogue status icons and colours.
                        For h = 0 To Rows_str
                            If DataGridView5.Item(1, g).Value = строки(h, 0) Then
                                DataGridView5.Item(24, g).Tag = строки(h, 1)
                                If строки(h, 1) = "0" Then
                                    DataGridView5.Item(24, g).Value = My.Resources.Неравно
                                    DataGridView5.Item(24, g).ToolTipText = "Позиции НЕ соответствуют!!!"
                                    DataGridView5.Item(2, g).Style.ForeColor = Color.Red
                                    DataGridView5.Item(3, g).Style.ForeColor = Color.Red
                                    DataGridView5.Item(0, g).Style.ForeColor = Color.Red
                                    DataGridView5.Item(11, g).Style.ForeColor = Color.Red
                                End If
                                If строки(h, 1) = "1" Then
                                    DataGridView5.Item(24, g).Value = My.Resources.равно
                                    DataGridView5.Item(24, g).ToolTipText = "Позиции СООТВЕТСТВУЮТ!!!"
                                    DataGridView5.Item(2, g).Style.ForeColor = Color.Black
                                    DataGridView5.Item(3, g).Style.ForeColor = Color.Black
                                    DataGridView5.Item(0, g).Style.ForeColor = Color.Black
                                    DataGridView5.Item(11, g).Style.ForeColor = Color.Black
                                End If
                                If строки(h, 1) = "2" Then
                                    DataGridView5.Item(24, g).ToolTipText = "Новая позиция арматуры!!!"
                                    DataGridView5.Item(2, g).Style.ForeColor = Color.Red
                                    DataGridView5.Item(3, g).Style.ForeColor = Color.Red
                                    DataGridView5.Item(0, g).Style.ForeColor = Color.Red
                                    DataGridView5.Item(11, g).Style.ForeColor = Color.Red
                                    DataGridView5.Item(24, g).Value = My.Resources.Плюс
                                End If
                                Exit For
                            End If
                        Next
                    Next
                    ' Catalogue rows missing from the snapshot, including the new ones, get the
                    ' "1" matching state.
                    For g = 0 To DataGridView5.RowCount - 1
                        If DataGridView5.Item(24, g).Tag = "" Or DataGridView5.Item(24, g).Tag = Nothing Then
                            DataGridView5.Item(24, g).Tag = "1"
                            DataGridView5.Item(24, g).Value = My.Resources.равно
                            DataGridView5.Item(24, g).ToolTipText = "Позиции СООТВЕТСТВУЮТ!!!"
                            DataGridView5.Item(2, g).Style.ForeColor = Color.Black
                            DataGridView5.Item(3, g).Style.ForeColor = Color.Black
                            DataGridView5.Item(0, g).Style.ForeColor = Color.Black
                            DataGridView5.Item(11, g).Style.ForeColor = Color.Black
                        End If

                    Next
                Catch ex As Exception
                End Try
            End If
            Try
                Dim Toast As New ToastForm(rng.Next(2000, 2000), "Каталог обновлен!!!")
                Toast.Height = rng.Next(100, 100)
                Toast.Show()
            Catch ex As Exception
            End Try
            ' The last row becomes current so it is scrolled into view; when the grid is empty,
            ' index -1 throws and the outer Catch swallows it.
            DataGridView5.ClearSelection()
            DataGridView5.CurrentCell = DataGridView5.Item(0, DataGridView5.RowCount - 1)
        Catch ex As Exception

        End Try
        ' Toolbar items hidden at the start are restored here on every path.
        ToolStripTextBox1.Visible = False
        ToolStripLabel1.Visible = True
        ToolStripButton14.Visible = True
        ToolStripSplitButton1.Visible = True
    End Sub
End Class
