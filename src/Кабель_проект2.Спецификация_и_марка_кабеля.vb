' Lets the user pick a specification or a cable brand from this form's grids and pass it on. The
' DataGridView4 menu handler reads the specification name in the current row. It checks that the
' name exists in Первоначальная_База.DataGridView8 under the category tied to that row index. It
' then opens Редактор_траншеи maximized on the matching tab with the name preselected, and shows a
' toast. FILTR rebuilds ToolStripComboBox4 from the rows of Первоначальная_База.DataGridView7 that
' pass three filter combo boxes, and it reruns whenever any of them changes selection; two menu
' items then write the chosen brand into column 2 of DataGridView3 at row Nomsolbec, or clear it.
Partial Public Class Кабель_проект2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Target grid for the cable brand: ToolStripMenuItem12 and ToolStripMenuItem13 write into its
    ''' column 2 at the row held in Nomsolbec.
    ''' </summary>
    Friend WithEvents DataGridView3 As DataGridView
    Friend WithEvents ComboBox1 As ComboBox
    ''' <summary>
    ''' Its current row index chooses the specification category and editor tab in
    ''' ToolStripMenuItem7_Click, and its column 1 holds the specification name.
    ''' </summary>
    Friend WithEvents DataGridView4 As DataGridView

    ''' <summary>
    ''' Row index maps to category, editor tab and combo box: 0 is Открытая траншея, tab 0,
    ''' ComboBox1; 1 and 2 are Коммуникация, tab 1, ComboBox1T; 3 is Дорога, tab 2, ComboBox1D; 4 is
    ''' Закрытый переход, tab 3, ComboBox1G; 5 is Металлоконструкции, tab 4, ComboBox1M. All six
    ''' blocks are tested in turn, but one index can match only one of them. An index above 5
    ''' matches none, so nothing opens and no message or toast appears.
    ''' </summary>
    Private Sub ToolStripMenuItem7_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem7.Click
        Try
            ' Column 1 of the current row holds the specification name. If no cell is current,
            ' this throws and the outer Catch ends the whole handler with an error message and
            ' no toast.
            Dim imyaSpec As String = DataGridView4.Item(1, DataGridView4.CurrentCell.RowIndex).Value
            ' Becomes True only when an editor branch runs to its end without an exception, and it
            ' alone decides whether the toast is shown.
            Dim opened As Boolean = False
            If DataGridView4.CurrentCell.RowIndex = 0 Then
                ' VB string comparison treats Nothing as equal to "", so an unset cell and an
                ' empty cell both produce the "not selected" message.
                If imyaSpec = "" Then
                    MsgBox("Для данного варианта не выбрана спецификация!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                Else
                    Dim a1 As Integer = 0
                    ' Scans the whole specification table without stopping early, so duplicate
                    ' rows just set the flag again. A match needs the name in column 1 and this
                    ' category in column 2, so a name stored only under another category still
                    ' reports "not in database".
                    For lk = 0 To Первоначальная_База.DataGridView8.Rows.Count - 1
                        If Первоначальная_База.DataGridView8.Item(1, lk).Value = imyaSpec And Первоначальная_База.DataGridView8.Item(2, lk).Value = "Открытая траншея" Then
                            a1 = 1
                        End If
                    Next

                    If a1 = 1 Then
                        ' The editor is shown first and then set up. Any exception here is
                        ' swallowed, which leaves opened False, so the user gets neither a toast
                        ' nor an error message.
                        Try
                            Редактор_траншеи.Show()
                            Редактор_траншеи.WindowState = FormWindowState.Maximized
                            Редактор_траншеи.TabControl100.SelectedIndex = 0
                            Редактор_траншеи.TabControl101.SelectedIndex = 0
                            Редактор_траншеи.ComboBox1.Text = imyaSpec
                            opened = True
                        Catch ex As Exception

                        End Try
                    Else
                        MsgBox("Такой спецификации нет в базе данных!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                    End If
                End If
            End If

            ' Row 1 looks up the name under Коммуникация and puts it in ComboBox1T before
            ' switching tabs, the reverse of the row 0 order.
            If DataGridView4.CurrentCell.RowIndex = 1 Then
                If imyaSpec = "" Then
                    MsgBox("Для данного варианта не выбрана спецификация!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                Else
                    Dim a1 As Integer = 0
                    For lk = 0 To Первоначальная_База.DataGridView8.Rows.Count - 1
                        If Первоначальная_База.DataGridView8.Item(1, lk).Value = imyaSpec And Первоначальная_База.DataGridView8.Item(2, lk).Value = "Коммуникация" Then
                            a1 = 1
                        End If
                    Next

                    If a1 = 1 Then
                        Try
                            Редактор_траншеи.Show()
                            Редактор_траншеи.WindowState = FormWindowState.Maximized
                            Редактор_траншеи.ComboBox1T.Text = imyaSpec
                            Редактор_траншеи.TabControl100.SelectedIndex = 0
                            Редактор_траншеи.TabControl101.SelectedIndex = 1
                            opened = True
                        Catch ex As Exception

                        End Try
                    Else
                        MsgBox("Такой спецификации нет в базе данных!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                    End If
                End If
            End If
            ' Row 2 repeats row 1 exactly: same category, same combo box and same tab 1.
            If DataGridView4.CurrentCell.RowIndex = 2 Then
                If imyaSpec = "" Then
                    MsgBox("Для данного варианта не выбрана спецификация!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                Else
                    Dim a1 As Integer = 0
                    For lk = 0 To Первоначальная_База.DataGridView8.Rows.Count - 1
                        If Первоначальная_База.DataGridView8.Item(1, lk).Value = imyaSpec And Первоначальная_База.DataGridView8.Item(2, lk).Value = "Коммуникация" Then
                            a1 = 1
                        End If
                    Next

                    If a1 = 1 Then
                        Try
                            Редактор_траншеи.Show()
                            Редактор_траншеи.WindowState = FormWindowState.Maximized
                            Редактор_траншеи.ComboBox1T.Text = imyaSpec
                            Редактор_траншеи.TabControl100.SelectedIndex = 0
                            Редактор_траншеи.TabControl101.SelectedIndex = 1
                            opened = True
                        Catch ex As Exception

                        End Try
                    Else
                        MsgBox("Такой спецификации нет в базе данных!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                    End If
                End If
            End If
            ' Row 3 requires the Дорога category and opens tab 2.
            If DataGridView4.CurrentCell.RowIndex = 3 Then
                If imyaSpec = "" Then
                    MsgBox("Для данного варианта не выбрана спецификация!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                Else
                    Dim a1 As Integer = 0
                    For lk = 0 To Первоначальная_База.DataGridView8.Rows.Count - 1
                        If Первоначальная_База.DataGridView8.Item(1, lk).Value = imyaSpec And Первоначальная_База.DataGridView8.Item(2, lk).Value = "Дорога" Then
                            a1 = 1
                        End If
                    Next

                    If a1 = 1 Then
                        Try
                            Редактор_траншеи.Show()
                            Редактор_траншеи.WindowState = FormWindowState.Maximized
                            Редактор_траншеи.ComboBox1D.Text = imyaSpec
                            Редактор_траншеи.TabControl100.SelectedIndex = 0
                            Редактор_траншеи.TabControl101.SelectedIndex = 2
                            opened = True
                        Catch ex As Exception

                        End Try
                    Else
                        MsgBox("Такой спецификации нет в базе данных!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                    End If
                End If
            End If
            ' Row 4 requires Закрытый переход and opens tab 3, using its own flag a2 with the same
            ' meaning as a1.
            If DataGridView4.CurrentCell.RowIndex = 4 Then
                If imyaSpec = "" Then
                    MsgBox("Для данного варианта не выбрана спецификация!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                Else
                    Dim a2 As Integer = 0
                    For lk = 0 To Первоначальная_База.DataGridView8.Rows.Count - 1
                        If Первоначальная_База.DataGridView8.Item(1, lk).Value = imyaSpec And Первоначальная_База.DataGridView8.Item(2, lk).Value = "Закрытый переход" Then
                            a2 = 1
                        End If
                    Next

                    If a2 = 1 Then
                        Try
                            Редактор_траншеи.Show()
                            Редактор_траншеи.WindowState = FormWindowState.Maximized
                            Редактор_траншеи.ComboBox1G.Text = imyaSpec
                            Редактор_траншеи.TabControl100.SelectedIndex = 0
                            Редактор_траншеи.TabControl101.SelectedIndex = 3
                            opened = True
                        Catch ex As Exception

                        End Try
                    Else
                        MsgBox("Такой спецификации нет в базе данных!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                    End If
                End If
            End If
            ' Row 5 requires Металлоконструкции and opens tab 4.
            If DataGridView4.CurrentCell.RowIndex = 5 Then
                If imyaSpec = "" Then
                    MsgBox("Для данного варианта не выбрана спецификация!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                Else
                    Dim a3 As Integer = 0
                    For lk = 0 To Первоначальная_База.DataGridView8.Rows.Count - 1
                        If Первоначальная_База.DataGridView8.Item(1, lk).Value = imyaSpec And Первоначальная_База.DataGridView8.Item(2, lk).Value = "Металлоконструкции" Then
                            a3 = 1
                        End If
                    Next

                    If a3 = 1 Then
                        Try
                            Редактор_траншеи.Show()
                            Редактор_траншеи.WindowState = FormWindowState.Maximized
                            Редактор_траншеи.ComboBox1M.Text = imyaSpec
                            Редактор_траншеи.TabControl100.SelectedIndex = 0
                            Редактор_траншеи.TabControl101.SelectedIndex = 4
                            opened = True
                        Catch ex As Exception

                        End Try
                    Else
                        MsgBox("Такой спецификации нет в базе данных!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Сообщение")
                    End If
                End If
            End If
            ' This runs only after one of the editor branches above has finished opening the
            ' editor.
            If opened Then
                Try
                    ' Random.Next with equal bounds returns that bound, so the toast always gets
                    ' 2000 and a height of 100. A toast failure is ignored because the editor is
                    ' already open by then.
                    Dim toast As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                    toast.Height = rng.Next(100, 100)
                    toast.Show()
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception
            ' Reports exceptions raised outside the inner editor Try blocks, such as reading the
            ' current cell or scanning DataGridView8.
            MsgBox(ex.Message, MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Сообщение")
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the brand list. A row of DataGridView7 is kept only if every active filter matches,
    ''' because any single mismatch sets dd1 to 1 and the flag never resets within that row.
    ''' </summary>
    Private Sub FILTR()
        Try
            ' If any of the three filters is empty, the list is left exactly as it was rather than
            ' cleared.
            If ToolStripComboBox1.Text <> "" And ToolStripComboBox2.Text <> "" And ToolStripComboBox3.Text <> "" Then
                ToolStripComboBox4.Items.Clear()
                For gin = 0 To Первоначальная_База.DataGridView7.Rows.Count - 1
                    Dim dd1 As Integer = 0
                    ' "!Все" turns off the filter on column 5; otherwise the column must equal the
                    ' combo text exactly. The "" & prefix turns a Nothing cell into "" so both
                    ' sides compare as text.
                    If ToolStripComboBox1.Text <> "!Все" Then 'И ВСЕХ ТИПОВ
                        If "" & Первоначальная_База.DataGridView7.Item(5, gin).Value <> ToolStripComboBox1.Text Then
                            dd1 = 1
                        End If
                    End If

                    If ToolStripComboBox2.Text <> "!Все" Then
                        ' "!Производитель отсутствует" keeps only rows whose column 4 is empty.
                        ' For example, with combo 1 set to "!Все" and combo 3 set to a brand, a
                        ' row passes only if column 4 is blank and column 7 equals that brand.
                        If ToolStripComboBox2.Text = "!Производитель отсутствует" Then
                            If "" & Первоначальная_База.DataGridView7.Item(4, gin).Value <> "" Then
                                dd1 = 1
                            End If
                        Else
                            If "" & Первоначальная_База.DataGridView7.Item(4, gin).Value <> ToolStripComboBox2.Text Then
                                dd1 = 1
                            End If
                        End If

                    End If

                    ' "!Все" turns off the filter on column 7; otherwise the match must be exact.
                    If ToolStripComboBox3.Text <> "!Все" Then 'И ВСЕХ МАРОК
                        If "" & Первоначальная_База.DataGridView7.Item(7, gin).Value <> ToolStripComboBox3.Text Then
                            dd1 = 1
                        End If
                    End If

                    ' An exception on any row stops the loop; the list is then emptied and a
                    ' message is shown.
                    If dd1 = 0 Then
                        ' The item text is column 1, a space, then column 4. A row without a
                        ' manufacturer gives "name " with a trailing space, and
                        ' ToolStripMenuItem12 copies that exact text into DataGridView3.
                        ToolStripComboBox4.Items.Add(Первоначальная_База.DataGridView7.Item(1, gin).Value & " " & Первоначальная_База.DataGridView7.Item(4, gin).Value)
                    End If
                Next
            End If
        Catch ex As Exception
            ToolStripComboBox4.Items.Clear()
            MsgBox(ex.Message, MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Сообщение")
        End Try
    End Sub

    ''' <summary>
    ''' Each of the three filter combos reruns FILTR on a selection change. Since FILTR needs all
    ''' three filled, the list is rebuilt only once the last empty one is chosen.
    ''' </summary>
    Private Sub ToolStripComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        Try
            FILTR()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same rerun for the manufacturer filter; FILTR catches and reports its own errors, so this
    ''' Catch rarely sees one.
    ''' </summary>
    Private Sub ToolStripComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBox2.SelectedIndexChanged
        Try
            FILTR()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same rerun for the column 7 filter.
    ''' </summary>
    Private Sub ToolStripComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBox3.SelectedIndexChanged
        Try
            FILTR()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem12_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem12.Click
        Try
            If ToolStripComboBox4.Text <> "" Then
                ' Writes whatever text ToolStripComboBox4 currently holds into column 2 of row
                ' Nomsolbec. An out-of-range row index or any other failure is silently ignored.
                DataGridView3.Item(2, Nomsolbec).Value = ToolStripComboBox4.Text
            Else
                MsgBox("Выберите марку кабеля!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Сообщение")
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem13_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem13.Click
        Try
            ' Clears the cell that ToolStripMenuItem12 fills by writing an empty string rather
            ' than Nothing; any error is ignored.
            DataGridView3.Item(2, Nomsolbec).Value = ""
        Catch ex As Exception

        End Try
    End Sub
End Class
