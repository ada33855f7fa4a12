' Saves the typical project open in the form into Form1's dataset and database, then takes the
' form from edit mode back to view mode. It either updates an existing project (redproekt = 1) or
' adds a new one (redproekt = 2). Each project has a row in the Проект table. Each wire row in
' Провода_Ункомтех holds in column 10 a "^"-separated list of 0/1 flags, one per project, found by
' the project's row position in Проект, so the two tables must stay aligned. Renaming a project
' also rewrites its name in Опора column 11 and in DataGridView10. STARPROECT holds the name from
' before editing and is the key used to find every old reference.
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.Marshal
Imports iTextSharp.text.xml.simpleparser
Imports AxAcroPDFLib

Partial Public Class База_данных
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles the save button. The guard branches and the failures inside the save return with
    ''' Exit Sub before the mode-restoring block near the end, so the form stays in edit mode and
    ''' the user can correct the input and save again. Answering No skips the save but still leaves
    ''' edit mode.
    ''' </summary>
    Private Sub ToolStripButton19_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton19.Click
        Try
            ' Three tab pages means the form is not in edit mode. The restoring block below puts
            ' TabPage5 and TabPage6 back when edit mode ends.
            If TabControl1.TabPages.Count = 3 Then
                MsgBox("Сохранить типовой проект можно только в режиме редактирования!!!", vbInformation + MsgBoxStyle.SystemModal, "Сообщение")
                Me.Visible = True
                Exit Sub
            End If
            ' An empty project name stops the save before anything is written.
            If TextBox9.Text = "" Then
                MsgBox("Введи номер/название типового проекта!!!", vbInformation + MsgBoxStyle.SystemModal, "Сообщение")
                Me.Visible = True
                Exit Sub
            End If
            ' Cancel, and the Abort and Ignore results that this dialog cannot return, all leave
            ' everything unchanged and keep edit mode on.
            Dim otvet As MsgBoxResult = MsgBox("Сохранить изменения в БАЗУ ДАННЫХ???", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, "Сообщение")
            ' Remembers the selected project so the list can be put back on it afterwards. The
            ' value is -1 when nothing is selected.
            Dim cx As Integer = ListBox1.SelectedIndex
            If otvet = MsgBoxResult.Cancel Or otvet = MsgBoxResult.Abort Or otvet = MsgBoxResult.Ignore Then
                Me.Visible = True
                Exit Sub
            End If
            ' On No the selection is cleared and set again, which reselects the same project. Then
            ' the code falls through to the mode-restoring block without saving.
            If otvet = MsgBoxResult.No Then
                If ListBox1.Items.Count > 0 Then
                    ListBox1.ClearSelected()
                    ListBox1.SelectedIndex = cx
                End If
            End If

            If otvet = MsgBoxResult.Yes Then
                Try
                    ' Strips @, ^, $ and # from the name, and the cleaned text stays in TextBox9,
                    ' so every later comparison and write uses it. For example, "ТП#1^a" becomes
                    ' "ТП1a".
                    TextBox9.Text = TextBox9.Text.Replace("@", "").Replace("^", "").Replace("$", "").Replace("#", "")
                    If redproekt = 1 Then
                        ' ID is the key of the project being edited. chislo is its row position in
                        ' Проект, which is also the index of its flag in every wire's column 10
                        ' list. Both stay 0 if no row matches or the search throws.
                        Dim ID As Integer = 0
                        Dim chislo As Integer = 0
                        Try
                            For i = 0 To Form1.Database1DataSet1.Проект.Rows.Count - 1
                                If Form1.Database1DataSet1.Проект.Rows(i).Item(1) = STARPROECT Then ID = Form1.Database1DataSet1.Проект.Rows(i).Item(0) : chislo = i : Exit For
                            Next
                        Catch ex As Exception
                        End Try
                        Try
                            For i = 0 To Form1.Database1DataSet1.Проект.Rows.Count - 1
                                ' Rejects the new name only when a different project (different
                                ' ID) already has it. Saving project 5 under its own name passes,
                                ' but renaming it to the name of project 7 shows the error and
                                ' exits.
                                If Form1.Database1DataSet1.Проект.Rows(i).Item(1) = TextBox9.Text And ID <> Form1.Database1DataSet1.Проект.Rows(i).Item(0) Then MsgBox("Типовой проект с таким номером уже существует!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Me.Visible = True : Exit Sub
                            Next
                        Catch ex As Exception
                        End Try
                        Try
                            ' Row i of Провода_Ункомтех and item i of CheckedListBox1 must be the
                            ' same wire, and both must have the same count. Otherwise
                            ' GetItemChecked throws and the save stops with an error.
                            For i = 0 To Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1   'меняем/добавляем коэф.нагрузки в гриде
                                Dim metkiProektov As String = ""
                                If CheckedListBox1.GetItemChecked(i) = True Then
                                    ' Rebuilds the flag list, changing only the element at chislo.
                                    ' For example, "1^0^1" with chislo = 1 becomes "1^1^1" when
                                    ' the wire is checked; the Else branch writes 0 there instead.
                                    ' Every element is followed by "^", so the trailing one is
                                    ' removed afterwards.
                                    Dim mas As String() = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i)(10).ToString.Split("^")
                                    For ii = 0 To mas.Length - 1
                                        If ii <> chislo Then
                                            metkiProektov = metkiProektov & mas(ii) & "^"
                                        Else
                                            metkiProektov = metkiProektov & "1" & "^"
                                        End If
                                    Next
                                    metkiProektov = metkiProektov.Remove(metkiProektov.Length - 1, 1)
                                    Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(10) = metkiProektov
                                Else
                                    Dim mas As String() = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i)(10).ToString.Split("^")
                                    For ii = 0 To mas.Length - 1
                                        If ii <> chislo Then
                                            metkiProektov = metkiProektov & mas(ii) & "^"
                                        Else
                                            metkiProektov = metkiProektov & "0" & "^"
                                        End If
                                    Next
                                    metkiProektov = metkiProektov.Remove(metkiProektov.Length - 1, 1)
                                    Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(10) = metkiProektov
                                End If
                            Next
                            ' Writes the changed wire rows to the database. AcceptChanges then
                            ' marks them unchanged so a later Update does not send them again.
                            Form1.Провода_УнкомтехTableAdapter.Update(Form1.Database1DataSet1.Провода_Ункомтех)
                            Form1.Database1DataSet1.Провода_Ункомтех.AcceptChanges()
                        Catch ex As Exception
                            MsgBox("Не удалось сохранить, обратитесь к автору!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            Me.Visible = True
                            Exit Sub
                        End Try
                        ' Reads the selection again before the name-dependent steps below.
                        cx = ListBox1.SelectedIndex
                        ' Project names in other tables are rewritten only when the name field was
                        ' editable and the name actually changed.
                        If TextBox9.ReadOnly = False And TextBox9.Text <> STARPROECT Then
                            Try
                                For i = 0 To Form1.Database1DataSet1.Опора.Rows.Count - 1
                                    ' Column 11 of Опора holds the name of the project a support
                                    ' belongs to. Every support under the old name moves to the
                                    ' new one.
                                    If Form1.Database1DataSet1.Опора.Rows(i)(11).ToString = STARPROECT Then
                                        Form1.Database1DataSet1.Опора.Rows(i)(11) = TextBox9.Text
                                    End If
                                Next
                                Form1.ОпораTableAdapter1.Update(Form1.Database1DataSet1.Опора)
                                Form1.Database1DataSet1.Опора.AcceptChanges()
                            Catch ex As Exception
                                MsgBox("Не удалось сохранить, обратитесь к автору!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                Me.Visible = True
                                Exit Sub
                            End Try
                            Try
                                ' Columns 1 and 4 of DataGridView10 can hold the project name.
                                ' Failures here are ignored because the database is already
                                ' updated.
                                For i = 0 To DataGridView10.RowCount - 1
                                    If DataGridView10.Item(1, i).Value = STARPROECT Then DataGridView10.Item(1, i).Value = TextBox9.Text
                                    If DataGridView10.Item(4, i).Value = STARPROECT Then DataGridView10.Item(4, i).Value = TextBox9.Text
                                Next
                            Catch ex As Exception
                            End Try
                        End If
                        Try
                            For i = 0 To Form1.Database1DataSet1.Проект.Rows.Count - 1   'меняем/добавляем собственно ветки 
                                ' Проект still holds the old name at this point, so STARPROECT
                                ' finds the row. Only the first match is written, because of Exit
                                ' For. If no row matches, nothing is written and no error is
                                ' shown.
                                If Form1.Database1DataSet1.Проект.Rows(i)(1) = STARPROECT Then
                                    Form1.Database1DataSet1.Проект.Rows(i).Item(1) = TextBox9.Text
                                    Form1.Database1DataSet1.Проект.Rows(i).Item(2) = RichTextBox2.Text
                                    ' In VB, comparing a string with Nothing treats Nothing as "",
                                    ' so both tests reject only an empty combo text.
                                    If ComboBox8.Text <> Nothing And ComboBox8.Text <> "" Then
                                        Form1.Database1DataSet1.Проект.Rows(i).Item(3) = ComboBox8.Text
                                    Else
                                        Form1.Database1DataSet1.Проект.Rows(i).Item(3) = ""
                                    End If
                                    ' Column 4 is cleared first. It keeps "" if the parameter grid
                                    ' has no rows or reading it throws.
                                    Form1.Database1DataSet1.Проект.Rows(i).Item(4) = ""
                                    Try
                                        Dim spisokParametrov As String = ""
                                        ' Clearing the current cell ends any cell edit in
                                        ' progress, so a value still being typed is in the grid
                                        ' before it is read.
                                        DataGridView5.CurrentCell = Nothing
                                        If DataGridView5.Rows.Count > 0 Then
                                            For k = 0 To DataGridView5.Rows.Count - 1
                                                ' Builds "name*value" pairs joined by "^", skipping
                                                ' rows where either cell is empty and writing
                                                ' decimal points as commas. For example, rows (L,
                                                ' 2.5) and (H, 10) give "L*2,5^H*10".
                                                If DataGridView5(0, k).Value <> "" And DataGridView5(1, k).Value <> "" Then
                                                    If spisokParametrov = "" Then
                                                        spisokParametrov = DataGridView5(0, k).Value + "*" + DataGridView5(1, k).Value.Replace(".", ",")
                                                    Else
                                                        spisokParametrov = spisokParametrov + "^" + DataGridView5(0, k).Value + "*" + DataGridView5(1, k).Value.Replace(".", ",")
                                                    End If
                                                End If
                                            Next
                                            Form1.Database1DataSet1.Проект.Rows(i).Item(4) = spisokParametrov
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    ' Columns 5 to 7 are always written as empty for the saved
                                    ' project.
                                    Form1.Database1DataSet1.Проект.Rows(i).Item(5) = ""
                                    Form1.Database1DataSet1.Проект.Rows(i).Item(6) = ""   'зачищаем ненужные данные из базы
                                    Form1.Database1DataSet1.Проект.Rows(i).Item(7) = ""   'зачищаем ненужные данные из базы
                                    ' Writes only this project's change, then stops the loop.
                                    Form1.ПроектTableAdapter1.Update(Form1.Database1DataSet1.Проект)
                                    Form1.Database1DataSet1.Проект.AcceptChanges()
                                    Exit For
                                End If
                            Next
                        Catch ex As Exception
                            MsgBox("Не удалось сохранить, обратитесь к автору!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            Me.Visible = True
                            Exit Sub
                        End Try
                        Try
                            ' Any failure of this Form1 call is ignored, so the save still counts
                            ' as done.
                            Form1.BAZAPROECT100()
                        Catch ex As Exception
                        End Try
                        ' Updates the list entry directly. A project gets "!" after its name
                        ' unless its supports in Опора (column 14) include all three types "ОП",
                        ' "ОА" and "ОУА".
                        Try   'Помечаем ! в списке проектов , не ожидая обновления всего ресурса. Для ускорения работы.
                            ' yu(0), yu(2) and yu(3) record whether "ОП", "ОА" and "ОУА" were
                            ' found among the project's supports.
                            Dim yu(3) As Integer
                            yu(0) = 0
                            yu(1) = 0
                            yu(2) = 0
                            yu(3) = 0
                            For i = 0 To Form1.Database1DataSet1.Опора.Rows.Count - 1
                                ' Supports are matched by the new name, which was already written
                                ' to Опора above.
                                If Form1.Database1DataSet1.Опора.Rows(i)(11).ToString = TextBox9.Text Then
                                    If Form1.Database1DataSet1.Опора.Rows(i)(14) = "ОП" Then
                                        yu(0) = 1
                                    End If
                                    If Form1.Database1DataSet1.Опора.Rows(i)(14) = "ОА" Then
                                        yu(2) = 1
                                    End If
                                    If Form1.Database1DataSet1.Опора.Rows(i)(14) = "ОУА" Then
                                        yu(3) = 1
                                    End If
                                    ' Once all three types are found, the entry is renamed without
                                    ' "!" and the scan stops.
                                    If yu(0) = 1 And yu(2) = 1 And yu(3) = 1 Then
                                        For ii = 0 To ListBox1.Items.Count - 1
                                            ' "!" is stripped before the comparison, so the entry
                                            ' matches the old name whether or not it was marked.
                                            If ListBox1.Items(ii).ToString.Replace("!", "") = STARPROECT Then
                                                ListBox1.Items(ii) = TextBox9.Text
                                            End If
                                        Next
                                        Exit For
                                    End If
                                End If
                            Next
                            ' If any type is still missing after the scan, the entry gets the new
                            ' name with "!" appended.
                            If yu(0) = 0 Or yu(2) = 0 Or yu(3) = 0 Then
                                For ii = 0 To ListBox1.Items.Count - 1
                                    If ListBox1.Items(ii).ToString.Replace("!", "") = STARPROECT Then
                                        ListBox1.Items(ii) = TextBox9.Text & "!"
                                    End If
                                Next
                            End If
                        Catch ex As Exception
                        End Try
                        ' Selecting index 0 first and then cx makes the list register a change of
                        ' selection back to the edited project, even though its entry text was
                        ' replaced.
                        ListBox1.SelectedIndex = 0
                        ListBox1.SelectedIndex = cx
                    End If


                    ' Adds a new project. Its Проект row is appended, so its position, and
                    ' therefore its flag index, is the last one.
                    If redproekt = 2 Then
                        Dim ID As Integer = 0
                        Try
                            For i = 0 To Form1.Database1DataSet1.Проект.Rows.Count - 1
                                ' The new ID is the largest existing ID plus one. For example, IDs
                                ' 3, 7 and 5 give 8, and an empty table gives 1. Any existing row
                                ' with the same name stops the save.
                                If Form1.Database1DataSet1.Проект.Rows(i).Item(0) > ID Then ID = Form1.Database1DataSet1.Проект.Rows(i).Item(0)
                                If Form1.Database1DataSet1.Проект.Rows(i).Item(1) = TextBox9.Text Then MsgBox("Типовой проект с таким номером уже существует!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Me.Visible = True : Exit Sub
                            Next
                        Catch ex As Exception
                        End Try
                        ID = ID + 1
                        Try
                            ' Rows.Add appends the row, so Rows.Count - 1 below always refers to
                            ' this new row.
                            Dim newrow As DataRow = Form1.Database1DataSet1.Tables("Проект").NewRow()
                            newrow(0) = ID
                            Form1.Database1DataSet1.Проект.Rows.Add(newrow)
                            Form1.Database1DataSet1.Проект.Rows(Form1.Database1DataSet1.Проект.Rows.Count - 1).Item(1) = TextBox9.Text
                            Form1.Database1DataSet1.Проект.Rows(Form1.Database1DataSet1.Проект.Rows.Count - 1).Item(2) = RichTextBox2.Text
                            If ComboBox8.Text <> Nothing And ComboBox8.Text <> "" Then
                                Form1.Database1DataSet1.Проект.Rows(Form1.Database1DataSet1.Проект.Rows.Count - 1).Item(3) = ComboBox8.Text
                            Else
                                Form1.Database1DataSet1.Проект.Rows(Form1.Database1DataSet1.Проект.Rows.Count - 1).Item(3) = ""
                            End If
                            ' The parameter string is built the same way as in the update branch.
                            ' Column 4 stays "" when the grid has no rows.
                            Form1.Database1DataSet1.Проект.Rows(Form1.Database1DataSet1.Проект.Rows.Count - 1).Item(4) = ""
                            Try
                                Dim spisokParametrov As String = ""
                                DataGridView5.CurrentCell = Nothing
                                If DataGridView5.Rows.Count > 0 Then
                                    For k = 0 To DataGridView5.Rows.Count - 1
                                        If DataGridView5(0, k).Value <> "" And DataGridView5(1, k).Value <> "" Then
                                            If spisokParametrov = "" Then
                                                spisokParametrov = DataGridView5(0, k).Value + "*" + DataGridView5(1, k).Value.Replace(".", ",")
                                            Else
                                                spisokParametrov = spisokParametrov + "^" + DataGridView5(0, k).Value + "*" + DataGridView5(1, k).Value.Replace(".", ",")
                                            End If
                                        End If
                                    Next
                                    Form1.Database1DataSet1.Проект.Rows(Form1.Database1DataSet1.Проект.Rows.Count - 1).Item(4) = spisokParametrov
                                End If
                            Catch ex As Exception
                            End Try
                            Form1.Database1DataSet1.Проект.Rows(Form1.Database1DataSet1.Проект.Rows.Count - 1).Item(5) = ""
                            Form1.Database1DataSet1.Проект.Rows(Form1.Database1DataSet1.Проект.Rows.Count - 1).Item(6) = ""
                            Form1.Database1DataSet1.Проект.Rows(Form1.Database1DataSet1.Проект.Rows.Count - 1).Item(7) = ""
                            ' The project row is written before the wire flags, so a failure here
                            ' leaves the wire lists unchanged.
                            Form1.ПроектTableAdapter1.Update(Form1.Database1DataSet1.Проект)
                            Form1.Database1DataSet1.Проект.AcceptChanges()
                        Catch ex As Exception
                            MsgBox("Не удалось сохранить, обратитесь к автору!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            Me.Visible = True
                            Exit Sub
                        End Try
                        Try
                            For i = 0 To Form1.Database1DataSet1.Провода_Ункомтех.Rows.Count - 1    ' добавляем коэф нагрузки в колонку к ветке проекта
                                Dim metkiProektov As String
                                ' Appends this project's flag at the end of each wire's list,
                                ' matching the new row's last position in Проект. For example,
                                ' "1^0" with the wire checked becomes "1^0^1".
                                metkiProektov = Form1.Database1DataSet1.Провода_Ункомтех.Rows(i)(10)
                                If CheckedListBox1.GetItemChecked(i) = True Then
                                    metkiProektov = metkiProektov & "^1"
                                Else
                                    metkiProektov = metkiProektov & "^0"
                                End If
                                Form1.Database1DataSet1.Провода_Ункомтех.Rows(i).Item(10) = metkiProektov
                            Next
                            Form1.Провода_УнкомтехTableAdapter.Update(Form1.Database1DataSet1.Провода_Ункомтех)
                            Form1.Database1DataSet1.Провода_Ункомтех.AcceptChanges()
                        Catch ex As Exception
                            MsgBox("Не удалось сохранить, обратитесь к автору!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                            Me.Visible = True
                            Exit Sub
                        End Try
                        Try
                            ' A new project has no supports yet, so its entry always gets the "!"
                            ' mark.
                            ListBox1.Items.Add(TextBox9.Text & "!")
                            ListBox1.Refresh()
                            ' Adds a row for the new project to DataGridView10 and colors it green
                            ' with white text. The row's number is set below.
                            DataGridView10.Rows.Add()
                            DataGridView10.Item(7, DataGridView10.RowCount - 1).Value = DBNull.Value
                            DataGridView10.Item(0, DataGridView10.RowCount - 1).Style.BackColor = Color.Green
                            DataGridView10.Item(1, DataGridView10.RowCount - 1).Style.BackColor = Color.Green
                            DataGridView10.Item(2, DataGridView10.RowCount - 1).Style.BackColor = Color.Green
                            DataGridView10.Item(3, DataGridView10.RowCount - 1).Style.BackColor = Color.Green
                            DataGridView10.Item(5, DataGridView10.RowCount - 1).Style.BackColor = Color.Green
                            DataGridView10.Item(6, DataGridView10.RowCount - 1).Style.BackColor = Color.Green
                            DataGridView10.Item(7, DataGridView10.RowCount - 1).Style.BackColor = Color.Green
                            DataGridView10.Item(8, DataGridView10.RowCount - 1).Style.BackColor = Color.Green
                            DataGridView10.Item(0, DataGridView10.RowCount - 1).Style.ForeColor = Color.White
                            DataGridView10.Item(1, DataGridView10.RowCount - 1).Style.ForeColor = Color.White
                            DataGridView10.Item(2, DataGridView10.RowCount - 1).Style.ForeColor = Color.White
                            DataGridView10.Item(3, DataGridView10.RowCount - 1).Style.ForeColor = Color.White
                            DataGridView10.Item(5, DataGridView10.RowCount - 1).Style.ForeColor = Color.White
                            DataGridView10.Item(6, DataGridView10.RowCount - 1).Style.ForeColor = Color.White
                            DataGridView10.Item(1, DataGridView10.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                            DataGridView10.Item(0, DataGridView10.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                            DataGridView10.Item(5, DataGridView10.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                            DataGridView10.Item(6, DataGridView10.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                            DataGridView10.Item(6, DataGridView10.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                            ' The number is the integer part of the previous row's number plus
                            ' one. For example, "12.3" and "12" both give "13". With no row
                            ' before the new one, the number is "1".
                            If DataGridView10.RowCount < 2 Then
                                DataGridView10.Item(0, DataGridView10.RowCount - 1).Value = "1"
                            ElseIf DataGridView10.Item(0, DataGridView10.RowCount - 2).Value.ToString.Contains(".") Then
                                DataGridView10.Item(0, DataGridView10.RowCount - 1).Value = CStr(CInt( _
                                    DataGridView10.Item(0, DataGridView10.RowCount - 2).Value.ToString.Substring(0, _
                                    DataGridView10.Item(0, DataGridView10.RowCount - 2).Value.ToString.IndexOf("."))) + 1)
                            Else
                                DataGridView10.Item(0, DataGridView10.RowCount - 1).Value = CStr(CInt(DataGridView10.Item(0, DataGridView10.RowCount - 2).Value) + 1)
                            End If
                            DataGridView10.Item(1, DataGridView10.RowCount - 1).Value = TextBox9.Text
                            DataGridView10.Item(2, DataGridView10.RowCount - 1).Value = ""
                            ' Column 3 shows that the project is not yet formed. Columns 8 and 7
                            ' hold DBNull rather than "".
                            DataGridView10.Item(3, DataGridView10.RowCount - 1).Value = "НЕ СФОРМИРОВАН!!!"
                            DataGridView10.Item(4, DataGridView10.RowCount - 1).Value = ""
                            DataGridView10.Item(5, DataGridView10.RowCount - 1).Value = ""
                            DataGridView10.Item(6, DataGridView10.RowCount - 1).Value = ""
                            DataGridView10.Item(8, DataGridView10.RowCount - 1).Value = DBNull.Value
                            DataGridView10.Item(9, DataGridView10.RowCount - 1).Value = ""
                            DataGridView10.Item(9, DataGridView10.RowCount - 1).ToolTipText = ""
                            ' Selects the new project, which is the last entry in the list.
                            ListBox1.SelectedIndex = ListBox1.Items.Count - 1
                        Catch ex As Exception
                        End Try
                    End If

                    ' Runs after either branch, before the confirmation.
                    OBNOVLENIE()
                    Try
                        ' Random.Next with equal bounds returns that bound, so the toast always
                        ' gets 2000 as its first argument and a height of 100.
                        Dim toastForm As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!") With {
                            .Height = rng.Next(100, 100)
                        }
                        toastForm.Show()
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                    ' Reached when an exception escapes the inner handlers. The form still falls
                    ' through to view mode after the message.
                    MsgBox("Изменения не сохранились, обратись к разработчику!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                End Try
            End If
            ' The form is hidden while its controls switch back to view mode, and shown again at
            ' the very end.
            Me.Visible = False
            Try
                SplitContainer7.Panel1Collapsed = False
                SplitContainer11.Panel1Collapsed = False
                ' Puts TabPage5 and TabPage6 back into the tab control, which brings the page
                ' count back to the three that the guard above checks for.
                TabShow(TabControl1, TabPage5, True, 1)
                TabShow(TabControl1, TabPage6, True, 2)
                TabControl1.TabPages(0).Focus()
                TabControl1.TabPages(0).Text = "Параметры типового проекта"
                TabControl1.TabPages(0).BackColor = Color.FromArgb(192, 255, 192)
                ToolStrip2.Visible = True
                RichTextBox2.ReadOnly = True
                TextBox9.ReadOnly = True

                ' Only new-project mode hid DataGridView10 and CheckBox1 and showed PictureBox5,
                ' so only that mode reverses them here.
                If redproekt = 2 Then
                    DataGridView10.Visible = True
                    CheckBox1.Visible = True
                    PictureBox5.Visible = False
                End If
                ' Resetting redproekt to 0 makes a later save run neither branch until edit mode
                ' or new mode is entered again.
                redproekt = 0
                DataGridView5.ContextMenuStrip = Nothing
                DataGridView5.ReadOnly = True
                ComboBox8.Enabled = False
            Catch ex As Exception
            End Try
            Try
                ' Restores the edit button's icon and caption, and hides this save button and its
                ' separator until edit mode is entered again.
                ToolStripButton18.Image = My.Resources.Редактировать.ToBitmap
                ToolStripButton18.Text = "Редактировать проект в БАЗЕ"
                ToolStripSeparator14.Visible = False
                ToolStripButton19.Visible = False
            Catch ex As Exception
            End Try
            ' Selects the list entry whose text equals the saved name.
            ListBox1.SelectedItem = TextBox9.Text
        Catch ex As Exception
        End Try
        ' Runs on every path that reaches the end, including after an exception in the outer
        ' block, so the form is always shown again.
        Me.Visible = True
    End Sub

End Class
