Imports System.Text
Imports System.Data.SqlServerCe
Imports System.Drawing.Printing


Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    Private Sub DataGridView400_CellValueChanged(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView400.CellValueChanged
        If pred = 0 Then
            Try
                ' Only the four serialized columns trigger a rebuild, so clicks on the delete
                ' column (5) are ignored here.
                If e.ColumnIndex = 0 Or e.ColumnIndex = 1 Or e.ColumnIndex = 2 Or e.ColumnIndex = 3 Then
                    Dim s = ""
                    For i = 0 To DataGridView400.Rows.Count - 1
                        If i = DataGridView400.Rows.Count - 1 Then
                            ' The rows are flattened into one string with "*" between every field
                            ' and no trailing separator. For example, rows (Кабель,2,м,A) and
                            ' (Болт,4,шт.,B) give "Кабель*2*м*A*Болт*4*шт.*B". Rows can only be
                            ' recovered by reading fields in groups of four, so column count and
                            ' order must stay fixed.
                            s = s + DataGridView400.Rows(i).Cells(0).Value + "*" + DataGridView400.Rows(i).Cells(1).Value + "*" + DataGridView400.Rows(i).Cells(2).Value + "*" + DataGridView400.Rows(i).Cells(3).Value
                        Else
                            s = s + DataGridView400.Rows(i).Cells(0).Value + "*" + DataGridView400.Rows(i).Cells(1).Value + "*" + DataGridView400.Rows(i).Cells(2).Value + "*" + DataGridView400.Rows(i).Cells(3).Value + "*"
                        End If
                    Next
                    ' The flattened list is stored in column 8 of row stroka of DataGridView2.
                    ' stroka must point at an existing row, or the assignment throws and the empty
                    ' Catch drops the update.
                    DataGridView2.Rows(stroka).Cells(8).Value = s
                    Try
                        ' Any change to the material list resets the selection state and clears
                        ' and hides DataGridView330.
                        PRAZDELV = ""
                        PRAZDELVgot = ""
                        PSORTV2 = "0"
                        If DataGridView330.RowCount <> 0 Then
                            DataGridView330.Rows.Clear()
                            DataGridView330.Visible = False
                        End If
                    Catch ex As Exception

                    End Try
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub DataGridView400_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles DataGridView400.KeyDown
        Try
            If e.KeyCode = Keys.Delete Then
                For i = 0 To DataGridView400.SelectedCells.Count - 1
                    ' Delete clears only unit-independent column 3; other selected cells keep
                    ' their values.
                    If DataGridView400.SelectedCells(i).ColumnIndex = 3 Then
                        DataGridView400.SelectedCells(i).Value = ""
                        Try
                            PRAZDELV = ""
                            PRAZDELVgot = ""
                            PSORTV2 = "0"
                            If DataGridView330.RowCount <> 0 Then
                                DataGridView330.Rows.Clear()
                                DataGridView330.Visible = False
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                Next
            End If
            If e.KeyCode = Keys.V And e.Control = True Then
                For i = 0 To DataGridView400.SelectedCells.Count - 1
                    If DataGridView400.SelectedCells(i).ColumnIndex = 3 Then
                        ' The same clipboard text goes into every selected cell of column 3,
                        ' without the numeric filter that applies when typing.
                        DataGridView400.SelectedCells(i).Value = Clipboard.GetText
                        Try
                            PRAZDELV = ""
                            PRAZDELVgot = ""
                            PSORTV2 = "0"
                            ' Unlike the Delete path, pasting also clears and hides DataGridView5
                            ' and DataGridView500.
                            If DataGridView5.RowCount <> 0 Then
                                DataGridView5.Rows.Clear()
                                DataGridView5.Visible = False
                            End If
                            If DataGridView500.RowCount <> 0 Then
                                DataGridView500.Rows.Clear()
                                DataGridView500.Visible = False
                            End If
                            If DataGridView330.RowCount <> 0 Then
                                DataGridView330.Rows.Clear()
                                DataGridView330.Visible = False
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub
    Sub editStart12(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView400.EditingControlShowing
        Try
            If (DataGridView400.CurrentCell.ColumnIndex = 1) Then
                AddHandler DataGridView400.EditingControl.TextChanged, AddressOf CellEditing12
            End If
        Catch ex As Exception

        End Try
    End Sub
    Sub CellEditing12(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' The editing control can be reused for other columns, so the column is checked again
            ' on every keystroke.
            If (DataGridView400.CurrentCell.ColumnIndex = 1) Then
                Dim tb As DataGridViewTextBoxEditingControl = DirectCast(sender, DataGridViewTextBoxEditingControl)
                Dim regex As String
                ' Units "шт." and "компл." accept only whole digits, while other units also allow
                ' the decimal comma. For example, typing "12,5" is kept for "м" but becomes "125"
                ' for "шт.".
                If DataGridView400(2, DataGridView400.CurrentCell.RowIndex).Value = "шт." Or DataGridView400(2, DataGridView400.CurrentCell.RowIndex).Value = "компл." Then
                    regex = "[^0-9]"
                Else
                    regex = "[^0-9,]"
                End If
                If System.Text.RegularExpressions.Regex.IsMatch(tb.Text, regex) Then
                    Dim pos As Integer = tb.SelectionStart
                    tb.Text = System.Text.RegularExpressions.Regex.Replace(tb.Text, regex, "")
                    ' This puts the caret back where the rejected character was typed, assuming
                    ' exactly one character was removed.
                    tb.SelectionStart = pos - 1
                    Dim x As Integer = 1 * Me.Height / 2
                    Dim y As Integer = 1 * Me.Width / 2
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    ' Show takes the horizontal offset first, so y (half the width) is passed
                    ' before x (half the height). This places the tooltip at the form's centre for
                    ' 3000 ms.
                    Tt.Show("Введите число!!!", Me, y, x, 3000)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub DataGridView400_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView400.CellClick
        Try
            ' Column 5 acts as the remove-row button. The list is rebuilt from the remaining rows
            ' after RemoveAt.
            If e.ColumnIndex = 5 Then
                pred = 1
                DataGridView400.Rows.RemoveAt(e.RowIndex)
                Dim s = ""
                For i = 0 To DataGridView400.Rows.Count - 1
                    If i = DataGridView400.Rows.Count - 1 Then
                        s = s + DataGridView400.Rows(i).Cells(0).Value + "*" + DataGridView400.Rows(i).Cells(1).Value + "*" + DataGridView400.Rows(i).Cells(2).Value + "*" + DataGridView400.Rows(i).Cells(3).Value
                    Else
                        s = s + DataGridView400.Rows(i).Cells(0).Value + "*" + DataGridView400.Rows(i).Cells(1).Value + "*" + DataGridView400.Rows(i).Cells(2).Value + "*" + DataGridView400.Rows(i).Cells(3).Value + "*"
                    End If
                Next
                DataGridView2.Rows(stroka).Cells(8).Value = s
                Try
                    PRAZDELV = ""
                    PRAZDELVgot = ""
                    PSORTV2 = "0"
                    If DataGridView330.RowCount <> 0 Then
                        DataGridView330.Rows.Clear()
                        DataGridView330.Visible = False
                    End If
                Catch ex As Exception

                End Try
                Try
                    ' Random.Next with equal bounds always returns that bound, so the toast always
                    ' gets 2000 and a height of 100.
                    Dim nt As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                    nt.Height = rng.Next(100, 100)
                    nt.Show()
                Catch
                End Try
            End If
        Catch ex As Exception

        End Try
        Try
            If e.ColumnIndex = 2 Then
                DataGridView400.CurrentCell = DataGridView400(e.ColumnIndex, e.RowIndex)
                If DataGridView400.CurrentCell.IsInEditMode = False Then
                    ' Clicking the unit column enters edit mode, and F4 opens the combo drop-down
                    ' so the unit can be picked in a single click.
                    DataGridView400.BeginEdit(True)
                    SendKeys.Send("{F4}")
                End If
            End If
        Catch ex As Exception

        End Try
        pred = 0
    End Sub

    Private Sub Button29_Click(sender As System.Object, e As System.EventArgs) Handles Button29.Click
        Try
            ' A material row can only be added while DataGridView4 has rows.
            If DataGridView4.RowCount <> 0 Then
                If DataGridView400.RowCount = 0 Then
                    DataGridView400.Rows.Add()
                    ' Only row 0 gets the unit list filled in. Every later row is created by
                    ' AddCopy(0), so row 0 must exist before any copy is made.
                    Dim comboCell As DataGridViewComboBoxCell = DirectCast(DataGridView400.Item(2, 0), DataGridViewComboBoxCell)
                    comboCell.Items.Add("шт.")
                    comboCell.Items.Add("кг")
                    comboCell.Items.Add("м")
                    comboCell.Items.Add("м²")
                    comboCell.Items.Add("м³")
                    comboCell.Items.Add("компл.")
                Else
                    DataGridView400.Rows.AddCopy(0)
                End If

                ' Clearing CurrentCell first ends any pending edit before moving to the new row.
                DataGridView400.CurrentCell = Nothing
                DataGridView400.CurrentCell = DataGridView400(0, DataGridView400.RowCount - 1)
                DataGridView400(0, DataGridView400.RowCount - 1).Selected = True
                ' New rows default to "шт.", so their quantity accepts only whole numbers until
                ' the unit is changed.
                DataGridView400(2, DataGridView400.RowCount - 1).Value = "шт."

                Try
                    Dim nt As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!")
                    nt.Height = rng.Next(100, 100)
                    nt.Show()
                Catch
                End Try
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripButton53_Click(sender As Object, e As System.EventArgs) Handles ToolStripButton53.Click
        Try
            DataGridView10K.Rows.Add()
            ' Each line takes exactly six rows: a header plus sections а) to д). The header's
            ' index (RowCount - 1) is therefore a multiple of 6. For the third line it is 12, so
            ' 12 / 6 + 1 = 3 and the label is "Линия №3". Adding or removing rows per line breaks
            ' this numbering.
            DataGridView10K(1, DataGridView10K.RowCount - 1).Value = "Линия №" + CStr(((DataGridView10K.RowCount - 1) / 6) + 1)
            DataGridView10K(1, DataGridView10K.RowCount - 1).Style.Font = New Font("Times New Roman", 12, FontStyle.Bold)
            ' The header row's type and length cells are read-only. Yellow is also set as the
            ' selection colour so the header looks the same when selected.
            DataGridView10K(2, DataGridView10K.RowCount - 1).ReadOnly = True
            DataGridView10K(4, DataGridView10K.RowCount - 1).ReadOnly = True
            DataGridView10K(3, DataGridView10K.RowCount - 1).Value = System.DBNull.Value
            For I = 0 To DataGridView10K.ColumnCount - 1
                DataGridView10K(I, DataGridView10K.RowCount - 1).Style.BackColor = Color.Yellow
                DataGridView10K(I, DataGridView10K.RowCount - 1).Style.SelectionBackColor = Color.Yellow
            Next

            Dim combocell0 As DataGridViewComboBoxCell = Nothing
            Dim combocell1 As DataGridViewComboBoxCell = Nothing
            Dim combocell2 As DataGridViewComboBoxCell = Nothing
            Dim combocell3 As DataGridViewComboBoxCell = Nothing
            Dim combocell4 As DataGridViewComboBoxCell = Nothing

            DataGridView10K.Rows.Add()
            Try
                combocell0 = DirectCast(DataGridView10K.Item(2, DataGridView10K.RowCount - 1), DataGridViewComboBoxCell)
                ' Each section's type list holds column 1 of every Траншея row whose column 2
                ' matches the section's category. If the cast or the lookup fails, the row still
                ' gets its labels.
                For i = 0 To Form1.Database1DataSet1.Траншея.Rows.Count - 1
                    If Form1.Database1DataSet1.Траншея.Rows(i).Item(2) = "Открытая траншея" Then
                        combocell0.Items.Add(Form1.Database1DataSet1.Траншея.Rows(i).Item(1))
                    End If
                Next
            Catch

            End Try
            DataGridView10K(0, DataGridView10K.RowCount - 1).Value = "а)."
            DataGridView10K(1, DataGridView10K.RowCount - 1).Value = "Прокладка в траншее"
            DataGridView10K(7, DataGridView10K.RowCount - 1).Value = ""
            ' A section's length starts at "0", and columns 6 and 7 start empty rather than null.
            DataGridView10K(4, DataGridView10K.RowCount - 1).Value = "0"
            DataGridView10K(6, DataGridView10K.RowCount - 1).Value = ""

            DataGridView10K.Rows.Add()
            Try
                combocell0 = DirectCast(DataGridView10K.Item(2, DataGridView10K.RowCount - 1), DataGridViewComboBoxCell)
                For i = 0 To Form1.Database1DataSet1.Траншея.Rows.Count - 1
                    If Form1.Database1DataSet1.Траншея.Rows(i).Item(2) = "Коммуникация" Then
                        combocell0.Items.Add(Form1.Database1DataSet1.Траншея.Rows(i).Item(1))
                    End If
                Next
            Catch

            End Try
            DataGridView10K(0, DataGridView10K.RowCount - 1).Value = "б)."
            DataGridView10K(1, DataGridView10K.RowCount - 1).Value = "Пересечение коммуникаций"
            DataGridView10K(7, DataGridView10K.RowCount - 1).Value = ""
            DataGridView10K(4, DataGridView10K.RowCount - 1).Value = "0"
            DataGridView10K(6, DataGridView10K.RowCount - 1).Value = ""

            DataGridView10K.Rows.Add()
            Try
                combocell0 = DirectCast(DataGridView10K.Item(2, DataGridView10K.RowCount - 1), DataGridViewComboBoxCell)
                For i = 0 To Form1.Database1DataSet1.Траншея.Rows.Count - 1
                    If Form1.Database1DataSet1.Траншея.Rows(i).Item(2) = "Дорога" Then
                        combocell0.Items.Add(Form1.Database1DataSet1.Траншея.Rows(i).Item(1))
                    End If
                Next
            Catch

            End Try
            DataGridView10K(0, DataGridView10K.RowCount - 1).Value = "в)."
            DataGridView10K(1, DataGridView10K.RowCount - 1).Value = "Пересечение дороги"
            DataGridView10K(7, DataGridView10K.RowCount - 1).Value = ""
            DataGridView10K(4, DataGridView10K.RowCount - 1).Value = "0"
            DataGridView10K(6, DataGridView10K.RowCount - 1).Value = ""

            DataGridView10K.Rows.Add()
            Try
                ' Section г) uses the same "Коммуникация" filter as section б).
                combocell0 = DirectCast(DataGridView10K.Item(2, DataGridView10K.RowCount - 1), DataGridViewComboBoxCell)
                For i = 0 To Form1.Database1DataSet1.Траншея.Rows.Count - 1
                    If Form1.Database1DataSet1.Траншея.Rows(i).Item(2) = "Коммуникация" Then
                        combocell0.Items.Add(Form1.Database1DataSet1.Траншея.Rows(i).Item(1))
                    End If
                Next
            Catch

            End Try
            DataGridView10K(0, DataGridView10K.RowCount - 1).Value = "г)."
            DataGridView10K(1, DataGridView10K.RowCount - 1).Value = "Пересечение в футляре"
            DataGridView10K(7, DataGridView10K.RowCount - 1).Value = ""
            DataGridView10K(4, DataGridView10K.RowCount - 1).Value = "0"
            DataGridView10K(6, DataGridView10K.RowCount - 1).Value = ""

            DataGridView10K.Rows.Add()
            Try
                combocell0 = DirectCast(DataGridView10K.Item(2, DataGridView10K.RowCount - 1), DataGridViewComboBoxCell)
                For i = 0 To Form1.Database1DataSet1.Траншея.Rows.Count - 1
                    If Form1.Database1DataSet1.Траншея.Rows(i).Item(2) = "Закрытый переход" Then
                        combocell0.Items.Add(Form1.Database1DataSet1.Траншея.Rows(i).Item(1))
                    End If
                Next
            Catch

            End Try
            DataGridView10K(0, DataGridView10K.RowCount - 1).Value = "д)."
            DataGridView10K(1, DataGridView10K.RowCount - 1).Value = "Закрытый переход"
            DataGridView10K(7, DataGridView10K.RowCount - 1).Value = ""
            DataGridView10K(4, DataGridView10K.RowCount - 1).Value = "0"
            DataGridView10K(6, DataGridView10K.RowCount - 1).Value = ""
            ' Adding a line collapses the lower panel, empties DataGridView30, and resets both
            ' sets of selection state.
            SplitContainer14.Panel2Collapsed = True
            DataGridView30.RowCount = 0
            Try
                PRAZDEL = ""
                PRAZDELV = ""
                PRAZDELgot = ""
                PRAZDELVgot = ""
                PSORT2 = "0"
                PSORTV2 = "0"
                If DataGridView330.RowCount <> 0 Then
                    DataGridView330.Rows.Clear()
                    DataGridView330.Visible = False
                End If
            Catch ex As Exception

            End Try
            Try
                Dim nt As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                nt.Height = rng.Next(100, 100)
                nt.Show()
            Catch
            End Try
            DataGridView10K.CurrentCell = Nothing
            DataGridView10K.ClearSelection()
        Catch
        End Try
    End Sub
    Sub editStart120(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView10K.EditingControlShowing
        Try
            ' Without any rows there is no current cell to test.
            If DataGridView10K.RowCount > 0 Then
                ' Only the length column (4) gets the numeric filter, and it always allows the
                ' decimal comma.
                If (DataGridView10K.CurrentCell.ColumnIndex = 4) Then
                    AddHandler DataGridView10K.EditingControl.TextChanged, AddressOf CellEditing120
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    Sub CellEditing120(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If (DataGridView10K.CurrentCell.ColumnIndex = 4) Then
                Dim tb As DataGridViewTextBoxEditingControl = DirectCast(sender, DataGridViewTextBoxEditingControl)
                Dim regex As String = "[^0-9,]"
                If System.Text.RegularExpressions.Regex.IsMatch(tb.Text, regex) Then
                    Dim pos As Integer = tb.SelectionStart
                    tb.Text = System.Text.RegularExpressions.Regex.Replace(tb.Text, regex, "")
                    tb.SelectionStart = pos - 1
                    Dim x As Integer = 1 * Me.Height / 2
                    Dim y As Integer = 1 * Me.Width / 2
                    Tt.ForeColor = Color.White
                    Tt.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите число (с запятой)!!!", Me, y, x, 3000)
                End If
            End If
        Catch
        End Try
    End Sub
    Private Sub DataGridView10k_CurrentCellDirtyStateChanged(sender As Object, e As System.EventArgs) Handles DataGridView10K.CurrentCellDirtyStateChanged
        Try
            ' Clearing the current cell as soon as a type is picked in column 2 ends the edit, so
            ' the combo choice is committed immediately instead of when the cell is left.
            If Me.DataGridView10K.CurrentCell.ColumnIndex = 2 Then
                Me.DataGridView10K.ClearSelection()
                Me.DataGridView10K.CurrentCell = Nothing
            End If
        Catch
        End Try
    End Sub

End Class
