' Saves the support being edited in this dialog into column Механика.stolbec of the Механика
' form's DataGridView1P grid, then closes the dialog. One handler first checks the wire grids
' DataGridView50 and DataGridView51 and the text boxes, and stops with a message before anything
' is written if a check fails. It then copies single values into fixed rows of that column and
' packs the wire rows and the DataGridView51R rows into Tag strings split by "*" and "^". Last, it
' calls Механика.IZM and Механика.PERDLIN so the main form works from the new values.
' Механика.stolbec must already point at the target column, since the handler reads it but never
' sets it.
Partial Public Class Механика_Редактор_опоры
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The order is fixed: validate, write the column rows, write the Tag strings, recalculate,
    ''' close. Any failed check exits before the Механика grid is touched.
    ''' </summary>
    Private Sub ToolStripButton8_Click(sender As Object, e As EventArgs) Handles ToolStripButton8.Click
        'ПРОВЕРКИ
        Try
            ' Any exception during the checks shows its message and exits, so the main form is
            ' left unchanged.
            Try
                ' An empty value is stored as "0" so that row 12 and DataGridView52P always
                ' receive a number.
                If TextBox2.Text = "" Then
                    TextBox2.Text = "0"
                End If
                ' Clearing the current cell ends editing, so text still being typed is in Value
                ' before the checks read it.
                DataGridView50.CurrentCell = Nothing
                DataGridView51.CurrentCell = Nothing
                For I As Integer = 0 To DataGridView50.RowCount - 1
                    ' DataGridView50 needs columns 1, 2 and 3 filled, and DataGridView51 needs
                    ' columns 0, 2 and 3. Column 1 of DataGridView51 is not checked here but is
                    ' still written out later.
                    If DataGridView50.Item(1, I).Value = "" Or DataGridView50.Item(1, I).Value = Nothing Then
                        MsgBox("Заполните высоту до нижнего провода!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                        Exit Sub
                    End If
                Next
                For I As Integer = 0 To DataGridView50.RowCount - 1
                    If DataGridView50.Item(2, I).Value = "" Or DataGridView50.Item(2, I).Value = Nothing Then
                        MsgBox("Заполните расстояние от провода до оси опоры!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                        Exit Sub
                    End If
                Next
                For I As Integer = 0 To DataGridView51.RowCount - 1
                    If DataGridView51.Item(2, I).Value = "" Or DataGridView51.Item(2, I).Value = Nothing Then
                        MsgBox("Заполните высоту до нижнего провода!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                        Exit Sub
                    End If
                Next
                For I As Integer = 0 To DataGridView51.RowCount - 1
                    If DataGridView51.Item(3, I).Value = "" Or DataGridView51.Item(3, I).Value = Nothing Then
                        MsgBox("Заполните высоту до нижнего провода!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                        Exit Sub
                    End If
                Next
                For I As Integer = 0 To DataGridView50.RowCount - 1
                    If DataGridView50.Item(3, I).Value = "" Or DataGridView50.Item(3, I).Value = Nothing Then
                        MsgBox("Выбирите марку провода!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                        Exit Sub
                    End If
                Next
                For I As Integer = 0 To DataGridView51.RowCount - 1
                    If DataGridView51.Item(0, I).Value = "" Or DataGridView51.Item(0, I).Value = Nothing Then
                        MsgBox("Выбирите марку провода!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                        Exit Sub
                    End If
                Next
                ' Every wire listed in Механика.DataGridView81 must be chosen in at least one of
                ' the two grids. A wire's label is its column 1 text plus " - №" and its 1-based
                ' row, so row index 2 named X is matched only by the exact text "X - №3".
                For II As Integer = 0 To Механика.DataGridView81.RowCount - 1
                    Dim prov As Integer = 0
                    For I As Integer = 0 To DataGridView50.RowCount - 1
                        If DataGridView50.Item(3, I).Value = Механика.DataGridView81.Item(1, II).Value + " - №" + CStr(II + 1) Then
                            prov = 1
                            Exit For
                        End If
                    Next
                    For I As Integer = 0 To DataGridView51.RowCount - 1
                        If DataGridView51.Item(0, I).Value = Механика.DataGridView81.Item(1, II).Value + " - №" + CStr(II + 1) Then
                            prov = 1
                            Exit For
                        End If
                    Next
                    If prov = 0 Then
                        MsgBox("На опоре нет провода: " + Механика.DataGridView81.Item(1, II).Value, MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                        Exit Sub
                    End If
                Next
                ' "0" is rejected just like an empty box.
                If TextBox1.Text = "" Or TextBox1.Text = "0" Then
                    MsgBox("Заполните расстояние до нижнего провода!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
                If TextBox1P.Text = "" Then
                    MsgBox("Заполните номер опоры!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                    Exit Sub
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End Try

            Механика.DataGridView1P.Columns(Механика.stolbec).HeaderText = TextBox1P.Text
            Механика.DataGridView1P.Item(Механика.stolbec, 3).Value = ComboBox2.Text
            ' Only the exact text "Анкерная" gives "А" and a pink/dark-red header. Any other text,
            ' including empty, gives "П" and a green/white header.
            If ComboBox3.Text = "Анкерная" Then
                Механика.DataGridView1P.Item(Механика.stolbec, 4).Value = "А"
                Механика.DataGridView1P.Columns(Механика.stolbec).HeaderCell.Style.BackColor = Color.FromArgb(255, 192, 192)
                Механика.DataGridView1P.Columns(Механика.stolbec).HeaderCell.Style.ForeColor = Color.DarkRed
            Else
                Механика.DataGridView1P.Item(Механика.stolbec, 4).Value = "П"
                Механика.DataGridView1P.Columns(Механика.stolbec).HeaderCell.Style.BackColor = Color.Green
                Механика.DataGridView1P.Columns(Механика.stolbec).HeaderCell.Style.ForeColor = Color.White
            End If
            Try
                Dim list50 As String = ""
                Dim list51 As String = ""
                ' Each wire row becomes four "*"-joined fields, and the final Tag is list50 + "^"
                ' + list51. With two rows in DataGridView50 and none in DataGridView51, it reads
                ' "a*b*c*1*d*e*f*2^".
                For I As Integer = 0 To DataGridView50.RowCount - 1
                    Dim n As String = ""
                    For II As Integer = 0 To Механика.DataGridView81.RowCount - 1
                        ' n is the 1-based DataGridView81 row of the chosen wire, found by the
                        ' same label match as above. It stays "" if nothing matches.
                        If DataGridView50.Item(3, I).Value = Механика.DataGridView81.Item(1, II).Value + " - №" + CStr(II + 1) Then
                            n = CStr(II + 1)
                            Exit For
                        End If
                    Next
                    If I = 0 Then
                        ' The first row starts the string and later rows are added after a "*", so
                        ' the fields are col0*col1*col2*n for each row.
                        list50 = DataGridView50(0, I).Value + "*" + DataGridView50(1, I).Value + "*" + DataGridView50(2, I).Value + "*" + n
                    Else
                        list50 = list50 + "*" + DataGridView50(0, I).Value + "*" + DataGridView50(1, I).Value + "*" + DataGridView50(2, I).Value + "*" + n
                    End If
                Next
                For I1 As Integer = 0 To DataGridView51.RowCount - 1
                    Dim n As String = ""
                    For II As Integer = 0 To Механика.DataGridView81.RowCount - 1
                        If DataGridView51.Item(0, I1).Value = Механика.DataGridView81.Item(1, II).Value + " - №" + CStr(II + 1) Then
                            n = CStr(II + 1)
                            Exit For
                        End If
                    Next
                    If I1 = 0 Then
                        ' For DataGridView51 the wire column 0 is replaced by its number n, so the
                        ' fields are col1*col2*col3*n.
                        list51 = DataGridView51(1, I1).Value + "*" + DataGridView51(2, I1).Value + "*" + DataGridView51(3, I1).Value + "*" + n
                    Else
                        list51 = list51 + "*" + DataGridView51(1, I1).Value + "*" + DataGridView51(2, I1).Value + "*" + DataGridView51(3, I1).Value + "*" + n
                    End If
                Next
                Механика.DataGridView1P.Item(Механика.stolbec, 5).Tag = list50 + "^" + list51
                ' Row 5 shows "-//-" when both grids are empty. Otherwise it shows "ДА", which
                ' drops to "ДА/НЕТ" at the first DataGridView81 wire found in neither grid.
                If DataGridView50.RowCount = 0 And DataGridView51.RowCount = 0 Then
                    Механика.DataGridView1P.Item(Механика.stolbec, 5).Value = "-//-"
                Else
                    Механика.DataGridView1P.Item(Механика.stolbec, 5).Value = "ДА"
                    For I00 As Integer = 0 To Механика.DataGridView81.RowCount - 1
                        Dim sto As Integer = 0
                        For I As Integer = 0 To DataGridView50.RowCount - 1
                            If DataGridView50.Item(3, I).Value = Механика.DataGridView81.Item(1, I00).Value + " - №" + CStr(I00 + 1) Then
                                sto = 1
                            End If
                        Next
                        For I As Integer = 0 To DataGridView51.RowCount - 1
                            If DataGridView51.Item(0, I).Value = Механика.DataGridView81.Item(1, I00).Value + " - №" + CStr(I00 + 1) Then
                                sto = 1
                            End If
                        Next
                        If sto = 0 Then
                            Механика.DataGridView1P.Item(Механика.stolbec, 5).Value = "ДА/НЕТ"
                            Exit For
                        End If
                    Next
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End Try

            Механика.DataGridView1P.Item(Механика.stolbec, 6).Value = TextBox1.Text
            Механика.DataGridView1P.Item(Механика.stolbec, 12).Value = TextBox2.Text
            ' Errors in this sync are ignored, and the save goes on.
            Try
                For I As Integer = 1 To Механика.DataGridView52P.ColumnCount - 1
                    ' The first DataGridView52P column (from index 1) whose row 3 equals row 0 of
                    ' the edited column gets TextBox2 in row 1. Later matches are skipped.
                    If Механика.DataGridView1P.Item(Механика.stolbec, 0).Value = Механика.DataGridView52P.Item(I, 3).Value Then
                        Механика.DataGridView52P.Item(I, 1).Value = TextBox2.Text
                        Exit For
                    End If
                Next
            Catch ex As Exception

            End Try
            Try
                ' Ending the edit first makes the last typed value part of the string.
                DataGridView51R.CurrentCell = Nothing
                Dim RSTR As String = ""
                For II = 0 To DataGridView51R.RowCount - 1
                    ' Each record is TextBox45, then columns 0–7, then column 9 before column 8.
                    ' Records are joined by "^" with no trailing separator, e.g.
                    ' "t*…*c9*c8^t*…*c9*c8".
                    RSTR = RSTR + TextBox45.Text + "*" + DataGridView51R.Item(0, II).Value + "*" + DataGridView51R.Item(1, II).Value + "*" + DataGridView51R.Item(2, II).Value + "*" + DataGridView51R.Item(3, II).Value + "*" + DataGridView51R.Item(4, II).Value + "*" + DataGridView51R.Item(5, II).Value + "*" + DataGridView51R.Item(6, II).Value + "*" + DataGridView51R.Item(7, II).Value + "*" + DataGridView51R.Item(9, II).Value + "*" + DataGridView51R.Item(8, II).Value
                    If II <> DataGridView51R.RowCount - 1 Then
                        RSTR = RSTR + "^"
                    End If
                Next
                Механика.DataGridView1P.Item(Механика.stolbec, 13).Tag = RSTR
                ' The flag goes into the next column, stolbec + 1, at row 13. With no
                ' DataGridView51R rows the string is empty and the flag is cleared.
                If RSTR <> "" Then
                    Механика.DataGridView1P.Item(Механика.stolbec + 1, 13).Value = "ДА"
                Else
                    Механика.DataGridView1P.Item(Механика.stolbec + 1, 13).Value = ""
                End If
            Catch ex As Exception

            End Try

            Механика.DataGridView1P.Item(Механика.stolbec, 14).Value = ComboBox4.Text
            Механика.IZM(Механика.stolbec)
            Механика.PERDLIN()
            ' Runs only with more than two columns. Rows 17–30 are hidden and their values cleared
            ' in the odd-index columns 1, 3, 5 and so on. An exception ends the loop silently, but
            ' the two toolbar buttons are still hidden.
            If Механика.DataGridView1P.ColumnCount > 2 Then
                Try
                    For I As Integer = 17 To 30
                        Механика.DataGridView1P.Rows(I).Visible = False
                        For I3 As Integer = 1 To Механика.DataGridView1P.ColumnCount - 1 Step 2
                            Механика.DataGridView1P.Item(I3, I).Value = ""
                        Next
                    Next
                Catch ex As Exception

                End Try
                Механика.ToolStripButton18.Visible = False
                Механика.ToolStripButton6.Visible = False
            End If

            Try
                ' A failure to show the confirmation is ignored and does not stop the dialog from
                ' closing.
                Dim tstForm = New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!") With {
                    .Height = rng.Next(100, 100)
                }
                tstForm.Show()
            Catch ex As Exception

            End Try
            ' Closing is reached only after all writes. An exception in an unguarded write goes to
            ' the outer Catch, which shows nothing and leaves the dialog open with the column only
            ' partly updated.
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

End Class
