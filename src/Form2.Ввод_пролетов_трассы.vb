' Builds and edits the span table of a line route in DataGridView1, where row 0 is a yellow header
' row for the chain and the rows after it are spans. Adding a span opens the Пролет form, and on
' an empty grid the header row is built first. Deleting a span renumbers the rows and copies them
' into layer 0 of the shared Tablica array, while clearing wipes both the grid and Tablica.
' Deleting a span or toggling CheckBox5 blanks the result columns 11–14 and sets Button1 back to
' the yellow "РАСЧЕТ" state; RasEl, kol, koff and ComboBox8 carry state between the handlers, and
' typed text in numeric columns is filtered as it changes.
Imports System.Text

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The value matches MsgBoxStyle.SystemModal and is added to the style flags of each MsgBox
    ''' call in this file.
    ''' </summary>
    Const TopMostMsg = &H1000 'The msg w/ this option will be TopMost

#Region "Кнопки редактирования таблицы данных"

    ''' <summary>
    ''' Opens the Нагрузка form at the mouse cursor, owned by this form, and then disables this
    ''' form; nothing in this handler enables it again.
    ''' </summary>
    Private Sub ToolStripButton27_Click_1(sender As Object, e As EventArgs) Handles ToolStripButton27.Click  'ввод параметров новой трассы
        Try
            Нагрузка.Show(Me)
            Нагрузка.Location = New Point(Cursor.Position.X, Cursor.Position.Y)
            ' If Show or the relocation throws, the Catch skips this line, so the form stays
            ' enabled.
            Me.Enabled = False
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' On an empty grid this builds header row 0 of chain 1 and starts a new route (RasEl = 1)
    ''' before opening the Пролет form with nomer 0. Otherwise Пролет gets the index of the selected
    ''' row as nomer. The form is then shown with this form as owner, and this form is disabled.
    ''' </summary>
    Private Sub ToolStripButton34_Click(sender As Object, e As EventArgs) Handles ToolStripButton34.Click           'ввод параметров пролета
        Try
            ' This branch runs only for the very first span, so ComboBox8 receives its items "1"
            ' and "Все" just once here, with "Все" placed last.
            If DataGridView1.RowCount = 0 Then      'если таблица пустая то заполняется первая строка цепи 1
                ' Column 3 is opened for editing only when a route is created, so later rows
                ' inherit it.
                DataGridView1.Columns(3).ReadOnly = False
                ComboBox8.Items.Add("1")
                ComboBox8.Text = "1"
                ComboBox8.Items.Add("Все")
                chep = ComboBox8.Text
                RasEl = 1
                DataGridView1.Rows.Add()
                DataGridView1.Rows(0).Cells(0).Value = "Цепь №" + ComboBox8.Text
                DataGridView1.Rows(0).Cells(0).Style.BackColor = Color.Yellow
                DataGridView1.Rows(0).Cells(1).Style.BackColor = Color.Yellow
                DataGridView1.Rows(0).Cells(2).Style.BackColor = Color.Yellow
                DataGridView1.Rows(0).Cells(3).Style.BackColor = Color.Yellow
                DataGridView1.Rows(0).Cells(4).Style.BackColor = Color.Yellow
                DataGridView1.Rows(0).Cells(5).Style.BackColor = Color.Yellow
                DataGridView1.Rows(0).Cells(6).Style.BackColor = Color.Yellow
                DataGridView1.Rows(0).Cells(7).Style.BackColor = Color.Yellow
                DataGridView1.Rows(0).Cells(8).Style.BackColor = Color.Yellow
                DataGridView1.Rows(0).Cells(9).Style.BackColor = Color.Yellow
                DataGridView1.Rows(0).Cells(10).Style.BackColor = Color.Yellow
                DataGridView1.Rows(0).Cells(11).Style.BackColor = Color.Yellow
                ' The whole column 12 is made read-only, and then only the row 0 cell is marked
                ' editable and seeded with the "Iн=" prefix. Column 14 gets the same treatment
                ' with "ΔUн=".
                DataGridView1.Columns(12).ReadOnly = True
                DataGridView1.Rows(0).Cells(12).Style.BackColor = Color.White
                DataGridView1.Rows(0).Cells(12).ReadOnly = False
                DataGridView1.Rows(0).Cells(12).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                DataGridView1.Rows(0).Cells(12).Value = "Iн="
                DataGridView1.Rows(0).Cells(12).ToolTipText = "Начальное значение тока КЗ, кА"
                DataGridView1.Columns(14).ReadOnly = True
                DataGridView1.Rows(0).Cells(14).Style.BackColor = Color.White
                DataGridView1.Rows(0).Cells(14).ReadOnly = False
                DataGridView1.Rows(0).Cells(14).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                DataGridView1.Rows(0).Cells(14).Value = "ΔUн="
                DataGridView1.Rows(0).Cells(14).ToolTipText = "Начальное значение потери напряжения, %"
                DataGridView1.Rows(0).Cells(13).Style.BackColor = Color.Yellow

                GroupBox5.Visible = True
                Button3.BackColor = Color.Green
                Button1.Text = "РАСЧЕТ"
                Button1.BackColor = Color.Yellow
                ' Blanks the result columns 11–14 in every row from index 1. Row 0 is the header
                ' row and keeps its prefixes.
                For i = 1 To DataGridView1.Rows.Count - 1
                    DataGridView1.Rows(i).Cells(11).Value = ""
                    DataGridView1.Rows(i).Cells(12).Value = ""
                    DataGridView1.Rows(i).Cells(13).Value = ""
                    DataGridView1.Rows(i).Cells(14).Value = ""
                Next
                Пролет.nomer = 0
            Else
                ' RasEl 2 marks a route that already exists. Adding spans to it is refused, and
                ' the Пролет form is not opened.
                If RasEl = 2 Then
                    MsgBox("Для существующей трассы добавить нельзя!!!", MsgBoxStyle.Critical + TopMostMsg, "Ошибка")
                    Exit Sub
                End If
                Пролет.nomer = DataGridView1.CurrentCell.RowIndex 'строка по выбиралась в Datagrid   'определяем номер выделенной строки
            End If
            Пролет.Show(Me)
            Me.Enabled = False

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Wipes the whole table after confirmation: ComboBox8 items, every Tablica entry and all grid
    ''' rows. RasEl goes back to 0, so the next add builds a fresh header row.
    ''' </summary>
    Private Sub ToolStripButton35_Click(sender As Object, e As EventArgs) Handles ToolStripButton35.Click          'очистить таблицу

        Try
            Dim msg As String = "Вы уверены, что хотите очистить ТАБЛИЦУ???"
            Dim style As MsgBoxStyle
            Dim title As String
            style = MsgBoxStyle.YesNoCancel
            title = "Сообщение"
            Dim response As MsgBoxResult
            response = MsgBox(msg, style + MsgBoxStyle.Question + TopMostMsg, title)
            ' Only Yes continues. No and Cancel leave everything as it was.
            If response = MsgBoxResult.No Or response = MsgBoxResult.Cancel Or response = MsgBoxResult.Abort Or response = MsgBoxResult.Ignore Then
                Exit Sub
            End If
            ComboBox8.Items.Clear()
            ' Fills Tablica indices 0–1000, 0–10 and 0–17 with "". The inner Try lets an
            ' out-of-range index end the wipe while the grid is still cleared below.
            Try
                For i As Integer = 0 To 1000
                    For j As Integer = 0 To 10
                        For m As Integer = 0 To 17
                            Tablica(i, j, m) = ""
                        Next
                    Next
                Next
            Catch ex As Exception

            End Try
            DataGridView1.Rows.Clear()
            RasEl = 0
            Button1.Text = "РАСЧЕТ"
            Button1.BackColor = Color.Yellow

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Deletes the selected span. If it is the only span (2 rows, row 1 selected), the whole table
    ''' is reset as in the clear handler, without a confirmation. Otherwise the row is removed, the
    ''' numbering is rebuilt, layer 0 of Tablica is refilled from the grid, and any shown results
    ''' are invalidated.
    ''' </summary>
    Private Sub ToolStripButton36_Click(sender As Object, e As EventArgs) Handles ToolStripButton36.Click          'удаление строк таблицы            ОТВЕТВИТ

        Try
            ' RowCount 2 means the header row plus one span, so removing that span would leave
            ' only a header.
            If DataGridView1.RowCount = 2 And DataGridView1.CurrentCell.RowIndex = 1 Then
                ComboBox8.Items.Clear()
                Try
                    For i As Integer = 0 To 1000
                        For j As Integer = 0 To 10
                            For m As Integer = 0 To 17
                                Tablica(i, j, m) = ""
                            Next
                        Next
                    Next
                Catch ex As Exception

                End Try
                DataGridView1.Rows.Clear()
                RasEl = 0
                Button1.Text = "РАСЧЕТ"
                Button1.BackColor = Color.Yellow
                Try
                    For i As Integer = 0 To 1000
                        For j As Integer = 0 To 10
                            For m As Integer = 0 To 15
                                Tablica(i, j, m) = ""
                            Next
                        Next
                    Next
                Catch ex As Exception

                End Try
            Else
                ' Row 0 is the header and cannot be deleted. Selecting it shows an error and exits
                ' before the toast.
                If DataGridView1.CurrentCell.RowIndex > 0 Then
                    DataGridView1.Rows.Remove(DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex))

                    ' Renumbers column 0 for a route built here (RasEl = 1). Trunk rows get 1, 2,
                    ' 3, … in order. A branch row with text "X-Y" keeps Y and takes as its prefix
                    ' the number the next trunk row will get. For example, after deleting "1" from
                    ' "1","2","3-1"(branch),"3", the result is "1","2-1","2".
                    If RasEl = 1 Then
                        Dim num As Integer = 1
                        For i = 1 To DataGridView1.RowCount - 1
                            If DataGridView1(18, i).Value = "Ответвительная линия" Then
                                Try
                                    ' Split on "-" gives two parts only for "X-Y". Any other form
                                    ' keeps its text, and a Nothing value throws inside the Try
                                    ' and is skipped.
                                    Dim a() As String = DataGridView1(0, i).Value.ToString.Split("-")
                                    If a.Length = 2 Then
                                        DataGridView1(0, i).Value = num & "-" & a(1)
                                    End If

                                Catch ex As Exception

                                End Try
                            Else
                                DataGridView1(0, i).Value = CStr(num)
                                num = num + 1
                            End If
                        Next
                    End If

                    ' Tablica is cleared for indices 0–15 of the last dimension, and then grid row
                    ' i is copied into Tablica(i, 0, …). Columns 0–7 map to the same indices,
                    ' column 15 to 13, column 9 to 16 and column 10 to 17; indices 8 and 15 are
                    ' blanked, and index 14 is set to "Магистральная линия".
                    Try
                        Try
                            For i As Integer = 0 To 1000
                                For j As Integer = 0 To 10
                                    For m As Integer = 0 To 15
                                        Tablica(i, j, m) = ""
                                    Next
                                Next
                            Next
                        Catch ex As Exception

                        End Try
                        For i = 1 To DataGridView1.RowCount - 1
                            Tablica(i, 0, 15) = ""
                            Tablica(i, 0, 14) = "Магистральная линия"
                            Tablica(i, 0, 0) = DataGridView1(0, i).Value
                            Tablica(i, 0, 3) = DataGridView1(3, i).Value
                            Tablica(i, 0, 8) = ""
                            Tablica(i, 0, 4) = DataGridView1(4, i).Value
                            Tablica(i, 0, 1) = DataGridView1(1, i).Value
                            Tablica(i, 0, 2) = DataGridView1(2, i).Value
                            Tablica(i, 0, 5) = DataGridView1(5, i).Value
                            Tablica(i, 0, 6) = DataGridView1(6, i).Value
                            Tablica(i, 0, 13) = DataGridView1(15, i).Value
                            Tablica(i, 0, 7) = DataGridView1(7, i).Value
                            Tablica(i, 0, 16) = DataGridView1(9, i).Value
                            Tablica(i, 0, 17) = DataGridView1(10, i).Value
                        Next
                        ' kol counts the header row as well, so a chain occupies kol rows in the
                        ' grid. The reset below uses kol as the block size.
                        kol = DataGridView1.RowCount
                    Catch ex As Exception

                    End Try
                Else
                    MsgBox("Выделите ячейку строки!!!", MsgBoxStyle.Critical + TopMostMsg, "Ошибка")
                    Exit Sub

                End If
                Try
                    ' koff is 1 only while old results are being reset. If the reset throws, the
                    ' Catch sets it back to 0.
                    koff = 1

                    ' A non-yellow Button1 means results are on screen, so they are blanked and
                    ' red cells are returned to light green (192,255,192).
                    If Button1.BackColor <> Color.Yellow Then

                        Button1.Text = "РАСЧЕТ"
                        Button1.BackColor = Color.Yellow
                        ' With "Все" chosen, the chains are laid out as consecutive blocks of kol
                        ' rows. Chain ch starts at row kol*(ch-1), and rrr = 0 skips each block's
                        ' header. For example, kol = 4 and ch = 2 clears rows 5, 6 and 7.
                        ' ComboBox8.Items.Count - 1 leaves out the last item, "Все".
                        If ComboBox8.Text = "Все" Then
                            For ch = 1 To ComboBox8.Items.Count - 1
                                For rrr = 0 To kol - 1
                                    If rrr <> 0 Then
                                        DataGridView1.Rows(rrr + kol * (ch - 1)).Cells(11).Value = ""
                                        DataGridView1.Rows(rrr + kol * (ch - 1)).Cells(12).Value = ""
                                        DataGridView1.Rows(rrr + kol * (ch - 1)).Cells(13).Value = ""
                                        DataGridView1.Rows(rrr + kol * (ch - 1)).Cells(14).Value = ""
                                        If DataGridView1.Rows(rrr + kol * (ch - 1)).Cells(11).Style.BackColor = Color.Red Then
                                            DataGridView1.Rows(rrr + kol * (ch - 1)).Cells(11).Style.BackColor = Color.FromArgb(192, 255, 192)
                                        End If
                                        If DataGridView1.Rows(rrr + kol * (ch - 1)).Cells(12).Style.BackColor = Color.Red Then
                                            DataGridView1.Rows(rrr + kol * (ch - 1)).Cells(12).Style.BackColor = Color.FromArgb(192, 255, 192)
                                        End If
                                        If DataGridView1.Rows(rrr + kol * (ch - 1)).Cells(13).Style.BackColor = Color.Red Then
                                            DataGridView1.Rows(rrr + kol * (ch - 1)).Cells(13).Style.BackColor = Color.FromArgb(192, 255, 192)
                                        End If
                                        If DataGridView1.Rows(rrr + kol * (ch - 1)).Cells(14).Style.BackColor = Color.Red Then
                                            DataGridView1.Rows(rrr + kol * (ch - 1)).Cells(14).Style.BackColor = Color.FromArgb(192, 255, 192)
                                        End If
                                        DataGridView1.Rows(rrr + kol * (ch - 1)).Cells(16).Value = ""
                                        DataGridView1.Rows(rrr + kol * (ch - 1)).Cells(17).Value = ""
                                    End If
                                Next
                            Next

                        Else
                            ' With a single chain shown, every row after header row 0 is cleared
                            ' in the same way.
                            For i = 1 To DataGridView1.Rows.Count - 1
                                DataGridView1.Rows(i).Cells(11).Value = ""
                                DataGridView1.Rows(i).Cells(12).Value = ""
                                DataGridView1.Rows(i).Cells(13).Value = ""
                                DataGridView1.Rows(i).Cells(14).Value = ""
                                If DataGridView1.Rows(i).Cells(11).Style.BackColor = Color.Red Then
                                    DataGridView1.Rows(i).Cells(11).Style.BackColor = Color.FromArgb(192, 255, 192)
                                End If
                                If DataGridView1.Rows(i).Cells(12).Style.BackColor = Color.Red Then
                                    DataGridView1.Rows(i).Cells(12).Style.BackColor = Color.FromArgb(192, 255, 192)
                                End If
                                If DataGridView1.Rows(i).Cells(13).Style.BackColor = Color.Red Then
                                    DataGridView1.Rows(i).Cells(13).Style.BackColor = Color.FromArgb(192, 255, 192)
                                End If
                                If DataGridView1.Rows(i).Cells(14).Style.BackColor = Color.Red Then
                                    DataGridView1.Rows(i).Cells(14).Style.BackColor = Color.FromArgb(192, 255, 192)
                                End If
                                DataGridView1.Rows(i).Cells(16).Value = ""
                                DataGridView1.Rows(i).Cells(17).Value = ""
                            Next
                        End If

                    End If
                    koff = 0
                Catch
                    koff = 0
                End Try

            End If
            Try
                ' Random.Next with equal bounds returns that bound, so the toast always gets 2000
                ' and a height of 100. It is shown after a normal delete and after the full reset.
                Dim toast As ToastForm = New ToastForm(rng.Next(2000, 2000), "Пролёт удалён!!!")
                toast.Height = rng.Next(100, 100)
                toast.Show()
            Catch

            End Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Attaches the text filter when editing starts in columns 1, 2, 3, 5, 6, 9 or 10. Removing the
    ''' handler before adding it keeps a reused editing control from collecting several copies of
    ''' the same handler.
    ''' </summary>
    Sub editStart10(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView1.EditingControlShowing
        Try
            If DataGridView1.RowCount > 0 Then
                If DataGridView1.CurrentCell.ColumnIndex = 1 Or DataGridView1.CurrentCell.ColumnIndex = 2 Or DataGridView1.CurrentCell.ColumnIndex = 3 Or DataGridView1.CurrentCell.ColumnIndex = 5 Or DataGridView1.CurrentCell.ColumnIndex = 6 Or DataGridView1.CurrentCell.ColumnIndex = 9 Or DataGridView1.CurrentCell.ColumnIndex = 10 Then
                    ' The handler is never detached for other columns, so it can still fire there.
                    ' CellEditing10 therefore checks the column again on each change.
                    RemoveHandler DataGridView1.EditingControl.TextChanged, AddressOf CellEditing10
                    AddHandler DataGridView1.EditingControl.TextChanged, AddressOf CellEditing10
                End If

            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Runs on each text change of the cell editor and removes any character other than digits and
    ''' commas.
    ''' </summary>
    Sub CellEditing10(sender As Object, e As EventArgs)
        Try

            ' Anything but digits and commas is stripped, with the comma as the decimal separator.
            ' For example, "12.5a" becomes "125" and the caret moves back by the number of
            ' rejected characters that stood before it.
            If DataGridView1.CurrentCell.ColumnIndex = 2 Or DataGridView1.CurrentCell.ColumnIndex = 3 Or DataGridView1.CurrentCell.ColumnIndex = 5 Or DataGridView1.CurrentCell.ColumnIndex = 6 Or DataGridView1.CurrentCell.ColumnIndex = 9 Or DataGridView1.CurrentCell.ColumnIndex = 10 Then
                ' The sender is the grid's text box editor. Another editor type fails this cast,
                ' and the Catch ends the handler.
                Dim TextboxEditing As DataGridViewTextBoxEditingControl = CType(sender, DataGridViewTextBoxEditingControl)
                Dim CellText As String = "[^0-9,]"
                If System.Text.RegularExpressions.Regex.IsMatch(TextboxEditing.Text, CellText) Then
                    Dim curpos As Integer = System.Text.RegularExpressions.Regex.Replace(TextboxEditing.Text.Substring(0, TextboxEditing.SelectionStart), CellText, "").Length
                    ' Setting Text here raises TextChanged again. That second pass finds nothing
                    ' left to strip, so the recursion stops after one round.
                    TextboxEditing.Text = System.Text.RegularExpressions.Regex.Replace(TextboxEditing.Text, CellText, "")
                    TextboxEditing.SelectionStart = curpos

                    ' The warning tooltip is placed at the center of the form and disappears after
                    ' 3000 ms.
                    Dim toolTipLoacation As Integer = CInt(Me.Height / 2)
                    Dim toolTipLoacation2 As Integer = CInt(Me.Width / 2)
                    Tt.ForeColor = System.Drawing.Color.White
                    Tt.ToolTipIcon = ToolTipIcon.Info
                    Tt.ToolTipTitle = "Ошибка!"
                    Tt.BackColor = Color.DarkRed
                    Tt.Show("Введите целое число (с запятой)!!!", Me, toolTipLoacation2, toolTipLoacation, 3000)

                End If
            End If

            ' Column 1 is filtered only when the committed cell value carries none of the phase
            ' markers "(3ф.)", "(1ф.№1)", "(1ф.№2)" or "(1ф.№3)". When the value is Nothing,
            ' ToString throws, the Catch ends the handler, and the text stays as typed.
            If DataGridView1.CurrentCell.ColumnIndex = 1 Then
                If DataGridView1.CurrentCell.Value.ToString.Contains("(3ф.)") = False And DataGridView1.CurrentCell.Value.ToString.Contains("(1ф.№1)") = False And DataGridView1.CurrentCell.Value.ToString.Contains("(1ф.№2)") = False And DataGridView1.CurrentCell.Value.ToString.Contains("(1ф.№3)") = False Then
                    Dim TextboxEditing As DataGridViewTextBoxEditingControl = CType(sender, DataGridViewTextBoxEditingControl)
                    Dim CellText As String = "[^0-9,]"
                    If System.Text.RegularExpressions.Regex.IsMatch(TextboxEditing.Text, CellText) Then
                        Dim curpos As Integer = System.Text.RegularExpressions.Regex.Replace(TextboxEditing.Text.Substring(0, TextboxEditing.SelectionStart), CellText, "").Length
                        TextboxEditing.Text = System.Text.RegularExpressions.Regex.Replace(TextboxEditing.Text, CellText, "")
                        TextboxEditing.SelectionStart = curpos

                        Dim toolTipLoacation As Integer = CInt(Me.Height / 2)
                        Dim toolTipLoacation2 As Integer = CInt(Me.Width / 2)
                        Tt.ForeColor = System.Drawing.Color.White
                        Tt.ToolTipIcon = ToolTipIcon.Info
                        Tt.ToolTipTitle = "Ошибка!"
                        Tt.BackColor = Color.DarkRed
                        Tt.Show("Введите целое число (с запятой)!!!", Me, toolTipLoacation2, toolTipLoacation, 3000)

                    End If
                End If
            End If

        Catch

        End Try

    End Sub

    ''' <summary>
    ''' Any change to this option makes earlier results stale, so Button1 returns to the yellow
    ''' "РАСЧЕТ" state and columns 11–14 are blanked. The blanking follows the same chain-block
    ''' layout as the delete handler, but it leaves cell colours and columns 16–17 unchanged.
    ''' </summary>
    Private Sub CheckBox5_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox5.CheckedChanged
        Try
            Try
                Button1.Text = "РАСЧЕТ"
                Button1.BackColor = Color.Yellow
                If ComboBox8.Text = "Все" Then
                    For ch = 1 To ComboBox8.Items.Count - 1
                        For rrr = 0 To kol - 1
                            If rrr <> 0 Then
                                DataGridView1.Rows(rrr + kol * (ch - 1)).Cells(11).Value = ""
                                DataGridView1.Rows(rrr + kol * (ch - 1)).Cells(12).Value = ""
                                DataGridView1.Rows(rrr + kol * (ch - 1)).Cells(13).Value = ""
                                DataGridView1.Rows(rrr + kol * (ch - 1)).Cells(14).Value = ""
                            End If
                        Next
                    Next

                Else
                    For i = 1 To DataGridView1.Rows.Count - 1
                        DataGridView1.Rows(i).Cells(11).Value = ""
                        DataGridView1.Rows(i).Cells(12).Value = ""
                        DataGridView1.Rows(i).Cells(13).Value = ""
                        DataGridView1.Rows(i).Cells(14).Value = ""
                    Next
                End If
            Catch

            End Try

            ' Button30 is visible only while CheckBox5 is checked.
            If CheckBox5.Checked = True Then
                Button30.Visible = True
            Else
                Button30.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Copies pairs from MASKO into the grid of Электрика_Ко, then shows that form modally. Copying
    ''' starts from an empty grid and stops at the first row whose column 0 is "", or after 101
    ''' rows.
    ''' </summary>
    Private Sub Button30_Click(sender As Object, e As EventArgs) Handles Button30.Click
        Try
            Электрика_Ко.DataGridView1.RowCount = 0
            For i = 0 To 100
                If MASKO(i, 0) = "" Then
                    Exit For
                Else
                    Электрика_Ко.DataGridView1.Rows.Add()
                    Электрика_Ко.DataGridView1(0, Электрика_Ко.DataGridView1.RowCount - 1).Value = MASKO(i, 0)
                    Электрика_Ко.DataGridView1(1, Электрика_Ко.DataGridView1.RowCount - 1).Value = MASKO(i, 1)
                End If
            Next
            Электрика_Ко.DataGridView1.ClearSelection()
            Электрика_Ко.ShowDialog()
        Catch

        End Try
    End Sub
#End Region

End Class
