' Adds wires from the grid DataGridView20 to the Провода_Ункомтех table of Database1DataSet1, all
' within a single menu handler. Each qualifying grid row becomes a new data row with the next free
' key. Its per-project mark string is rebuilt against the projects listed in DataGridView1 and
' DataGridView10, and the match icons and colours of those two grids are updated along the way.
' Nothing reaches the database until the loop ends; then the table adapter saves once, and
' DataGridView2's status tags, captured before the first insert, are reapplied by matching column
' 1. The toolbar switches to a busy state at the start and is restored at the end on every path.
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports System.Data.SqlServerCe
Imports System.Data.SQLite
Partial Public Class Редактор_БАЗЫ
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies every DataGridView20 row tagged "2" into Провода_Ункомтех, rebuilds its mark list and
    ''' the project tags in DataGridView1 and DataGridView10, then saves once. An error that
    ''' reaches the outer handler is shown in a message box and skips the toast.
    ''' </summary>
    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        Dim row As DataRow
        Dim naideno As Integer
        Dim strs(,) As String
        Dim mss As String
        Dim ww As Integer
        Dim NOV As Integer
        Dim DI As Integer

        ' Everything up to the toast runs inside this Try, so a failure at any step, including the
        ' save, jumps straight to the message box.
        Try
            mss = Convert.ToString("Вы уверены, что хотите добавить ВСЕ новые провода???")
            Dim intResponse As MsgBoxStyle = vbYesNoCancel
            Dim stCaption As String = "Сообщение"
            Dim otvet As MsgBoxResult = MsgBox(mss, intResponse + vbQuestion + TopMostMsg, stCaption)
            ' Only Yes continues. The other answers use Exit Try, which skips both the work and
            ' the toast but still reaches the toolbar restore at the end of the method.
            If otvet = MsgBoxResult.No = True Or otvet = MsgBoxResult.Cancel = True Or otvet = MsgBoxResult.Abort = True Or otvet = MsgBoxResult.Ignore = True Then Exit Try
            ' ComboBox22 is put back on its first item before any grid is read, if it isn't there
            ' already.
            If ComboBox22.SelectedIndex <> 0 Then ComboBox22.SelectedIndex = 0

            ' During the busy state only the text box is visible. Me.Update repaints at once
            ' because the loop below runs on the UI thread and blocks painting until it ends.
            ToolStripTextBox1.Visible = True
            ToolStripLabel1.Visible = False
            ToolStripButton14.Visible = False
            ToolStripSplitButton1.Visible = False
            Me.Update()

            TabControl2.SelectedIndex = 1

            ' There is one snapshot slot per DataGridView2 row, and only indexes 0 and 1 of the
            ' second dimension are used. ww keeps the old last index, so the restore loop later
            ' scans only the snapshotted entries.
            ReDim strs(DataGridView2.RowCount - 1, 2)
            NOV = 0
            DI = 0
            ww = DataGridView2.RowCount - 1
            ' Clearing the current cell and ending the edit commits any pending cell edit before
            ' values are read into the snapshot.
            DataGridView2.CurrentCell = Nothing
            DataGridView2.EndEdit()
            ' Only rows whose status cell in column 29 carries the tag "2" are copied; all other
            ' rows are left untouched.
            For r = 0 To DataGridView20.RowCount - 1
                If DataGridView20.Item(29, r).Tag = "2" Then
                    ' NOV stays 0 until the first copied row. That row triggers the snapshot and
                    ' the key scan, and later rows just take the next key. NOV also decides at the
                    ' end whether anything is saved.
                    If NOV = 0 Then
                        For rw = 0 To DataGridView2.RowCount - 1
                            strs(rw, 0) = DataGridView2.Item(1, rw).Value
                            strs(rw, 1) = DataGridView2.Item(29, rw).Tag
                        Next rw
                        Try
                            ' DI becomes the largest key in column 0, skipping deleted rows
                            ' (reading those would throw) and nulls. Example: keys 3, 7 and 5 give
                            ' 7, so the first new row gets 8 and the next gets 9; an empty table
                            ' gives 1. An exception here is swallowed and leaves the highest key
                            ' found up to that point.
                            For i = 0 To Database1DataSet1.Провода_Ункомтех.Rows.Count - 1
                                If Database1DataSet1.Провода_Ункомтех.Rows(i).RowState <> DataRowState.Deleted AndAlso Not IsDBNull(Database1DataSet1.Провода_Ункомтех.Rows(i).Item(0)) AndAlso Database1DataSet1.Провода_Ункомтех.Rows(i).Item(0) > DI Then
                                    DI = Database1DataSet1.Провода_Ункомтех.Rows(i).Item(0)
                                End If
                            Next i

                        Catch ex As Exception

                        End Try
                        DI = DI + 1
                        NOV = 1
                    Else
                        DI = DI + 1
                    End If

                    ' Columns map with an offset of one: table column k takes grid column k+1 for
                    ' k from 1 to 27. Table columns 6 and 9 are never set here, and column 0 takes
                    ' DI.
                    row = Database1DataSet1.Провода_Ункомтех.NewRow

                    With row
                        .Item(0) = DI
                        .Item(1) = DataGridView20.Item(2, r).Value
                        .Item(2) = DataGridView20.Item(3, r).Value
                        .Item(3) = DataGridView20.Item(4, r).Value
                        .Item(4) = DataGridView20.Item(5, r).Value
                        .Item(5) = DataGridView20.Item(6, r).Value
                        .Item(7) = DataGridView20.Item(8, r).Value
                        .Item(8) = DataGridView20.Item(9, r).Value
                        ' Column 10 first receives the raw mark string. The rebuilt list replaces
                        ' it below, and it stays raw if that rebuild throws.
                        .Item(10) = DataGridView20.Item(11, r).Value
                        Try
                            ' arrmarks is indexed by row position in DataGridView10, so mark i
                            ' belongs to project row i there. If the string has fewer parts than
                            ' the matched row index, the append below throws, the catch drops the
                            ' whole rebuild, and column 10 keeps the raw value.
                            Dim arrmarks() As String = DataGridView20.Item(11, r).Value.ToString.Split(CChar("^"))
                            Dim spisokMetok As String = ""
                            ' Builds one mark per DataGridView1 row, in DataGridView1 order. Each
                            ' mark comes from the first DataGridView10 row with the same column 2
                            ' value, or is "0" when none matches. Example: DataGridView10 keys A,
                            ' B, C with marks "1^0^1", and DataGridView1 keys B, X, C, give
                            ' "0^0^1".
                            For iu = 0 To DataGridView1.RowCount - 1
                                naideno = 0
                                For i = 0 To DataGridView10.RowCount - 1
                                    If DataGridView10.Item(2, i).Value = DataGridView1.Item(2, iu).Value Then
                                        naideno = 1
                                        If spisokMetok = "" Then
                                            spisokMetok = arrmarks(i)
                                        Else
                                            spisokMetok = spisokMetok & "^" & arrmarks(i)
                                        End If

                                        Try
                                            ' The project bookkeeping runs only for mark "1" and
                                            ' never for the last DataGridView1 row. The wire key
                                            ' used below joins columns 2, 3 and 8 of the copied
                                            ' row with "#".
                                            If arrmarks(i) = "1" And iu <> DataGridView1.RowCount - 1 Then
                                                ' The column 0 tags hold "^"-separated wire keys.
                                                ' Removing this wire's key, with either its leading
                                                ' or trailing separator, from the DataGridView10 tag
                                                ' may leave exactly the DataGridView1 tag; then the
                                                ' DataGridView1 project now holds the same wires,
                                                ' and the full tag is copied across. Example:
                                                ' DataGridView1 tag "W1#A#B", new key "W2#C#D" and
                                                ' DataGridView10 tag "W1#A#B^W2#C#D" match.
                                                If DataGridView10.Item(0, i).Tag.ToString.Replace("^" + DataGridView20.Item(2, r).Value + "#" + DataGridView20.Item(3, r).Value + "#" + DataGridView20.Item(8, r).Value, "") = DataGridView1.Item(0, iu).Tag _
                                               Or DataGridView10.Item(0, i).Tag.ToString.Replace(DataGridView20.Item(2, r).Value + "#" + DataGridView20.Item(3, r).Value + "#" + DataGridView20.Item(8, r).Value + "^", "") = DataGridView1.Item(0, iu).Tag Then
                                                    '@код изделия, @количество проектов в спецификации
                                                    DataGridView1.Item(0, iu).Tag = DataGridView10.Item(0, i).Tag
                                                    ' After the copy the column 0 tags are equal, so the
                                                    ' outcome depends on the column 1 tags and the
                                                    ' values in columns 3 to 5.
                                                    Try
                                                        '@код изделия
                                                        'Если код в проектах совпадает с кодом в спецификациях.
                                                        'Если код провода и НП совпадают то проекты равны
                                                        'Сравниваем количество проводов в проекте с количеством провода в спецификации, если совпадают то проекты равны, если нет, то проекты не равны
                                                        If DataGridView10.Item(0, i).Tag = DataGridView1.Item(0, iu).Tag And
                                          DataGridView10.Item(1, i).Tag = DataGridView1.Item(1, iu).Tag And
                                          DataGridView10.Item(3, i).Value = DataGridView1.Item(3, iu).Value And
                                          DataGridView10.Item(4, i).Value = DataGridView1.Item(4, iu).Value And
                                          DataGridView10.Item(5, i).Value = DataGridView1.Item(5, iu).Value Then
                                                            ' Tag "1" and the equal icon mark both project rows
                                                            ' as matching, and the DataGridView10 note in column
                                                            ' 11 is cleared.
                                                            DataGridView1.Item(9, iu).Tag = "1"
                                                            DataGridView1.Item(9, iu).Tag = "1"
                                                            DataGridView1.Item(9, iu).Value = My.Resources.равно
                                                            DataGridView1.Item(9, iu).ToolTipText = "Проекты СООТВЕТСТВУЮТ!!!"
                                                            DataGridView1.Item(2, iu).Style.ForeColor = Color.Black
                                                            DataGridView1.Item(0, iu).Style.ForeColor = Color.Black
                                                            DataGridView1.Item(4, iu).Style.ForeColor = Color.Black

                                                            DataGridView10.Item(9, i).Tag = "1"
                                                            DataGridView10.Item(9, i).Value = My.Resources.равно
                                                            DataGridView10.Item(9, i).ToolTipText = "Проекты СООТВЕТСТВУЮТ!!!"
                                                            DataGridView10.Item(11, i).Value = DBNull.Value
                                                            DataGridView10.Item(11, i).ToolTipText = ""
                                                            DataGridView10.Item(2, i).Style.ForeColor = Color.Black
                                                            DataGridView10.Item(0, i).Style.ForeColor = Color.Black
                                                            DataGridView10.Item(4, i).Style.ForeColor = Color.Black

                                                        Else
                                                            'По дефолту проекты считаем НЕ равными, тут метки Тег = 0
                                                            DataGridView1.Item(9, iu).Tag = "0"
                                                            DataGridView1.Item(9, iu).Value = My.Resources.Неравно
                                                            DataGridView1.Item(9, iu).ToolTipText = "Проекты НЕ соответствуют!!!"
                                                            DataGridView1.Item(2, iu).Style.ForeColor = Color.Red
                                                            DataGridView1.Item(0, iu).Style.ForeColor = Color.Red
                                                            DataGridView1.Item(4, iu).Style.ForeColor = Color.Red

                                                            ' In the mismatch case DataGridView10 keeps its
                                                            ' column 11 note; only the match case clears it.
                                                            DataGridView10.Item(9, i).Tag = "0"
                                                            DataGridView10.Item(9, i).Value = My.Resources.Неравно
                                                            DataGridView10.Item(9, i).ToolTipText = "Проекты НЕ соответствуют!!!"
                                                            DataGridView10.Item(2, i).Style.ForeColor = Color.Red
                                                            DataGridView10.Item(0, i).Style.ForeColor = Color.Red
                                                            DataGridView10.Item(4, i).Style.ForeColor = Color.Red
                                                        End If
                                                    Catch ex As Exception

                                                    End Try

                                                Else
                                                    '@количество проводов в проекте
                                                    If DataGridView1.Item(0, iu).Tag = "" Then
                                                        ' When the tags don't line up, the wire's key is
                                                        ' added to the DataGridView1 project's own tag. It
                                                        ' starts the list when the tag is empty and is
                                                        ' otherwise appended after a "^".
                                                        DataGridView1.Item(0, iu).Tag = DataGridView20.Item(2, r).Value + "#" + DataGridView20.Item(3, r).Value + "#" + DataGridView20.Item(8, r).Value
                                                    Else
                                                        DataGridView1.Item(0, iu).Tag = DataGridView1.Item(0, iu).Tag + "^" + DataGridView20.Item(2, r).Value + "#" + DataGridView20.Item(3, r).Value + "#" + DataGridView20.Item(8, r).Value
                                                    End If


                                                End If


                                            End If


                                        Catch ex As Exception

                                        End Try
                                        ' Only the first DataGridView10 row with a matching column
                                        ' 2 value is used for each DataGridView1 row.
                                        Exit For
                                    End If
                                Next i
                                ' A project absent from DataGridView10 still gets a "0" slot, so
                                ' the list has one entry per DataGridView1 row.
                                If naideno = 0 Then
                                    If spisokMetok = "" Then
                                        spisokMetok = "0"
                                    Else
                                        spisokMetok = spisokMetok & "^" & "0"
                                    End If
                                End If
                            Next iu
                            ' This line is reached only if the whole loop finished without an
                            ' uncaught error.
                            row.Item(10) = spisokMetok
                        Catch ex As Exception

                        End Try

                        ' The rest of the row continues the one-column offset up to grid column
                        ' 28.
                        .Item(11) = DataGridView20.Item(12, r).Value
                        .Item(12) = DataGridView20.Item(13, r).Value
                        .Item(13) = DataGridView20.Item(14, r).Value
                        .Item(14) = DataGridView20.Item(15, r).Value
                        .Item(15) = DataGridView20.Item(16, r).Value
                        .Item(16) = DataGridView20.Item(17, r).Value
                        .Item(17) = DataGridView20.Item(18, r).Value
                        .Item(18) = DataGridView20.Item(19, r).Value
                        .Item(19) = DataGridView20.Item(20, r).Value
                        .Item(20) = DataGridView20.Item(21, r).Value
                        .Item(21) = DataGridView20.Item(22, r).Value
                        .Item(22) = DataGridView20.Item(23, r).Value
                        .Item(23) = DataGridView20.Item(24, r).Value
                        .Item(24) = DataGridView20.Item(25, r).Value
                        .Item(25) = DataGridView20.Item(26, r).Value
                        .Item(26) = DataGridView20.Item(27, r).Value
                        .Item(27) = DataGridView20.Item(28, r).Value
                    End With


                    ' The row is only added to the DataSet here; the database is written once,
                    ' after the loop.
                    Database1DataSet1.Провода_Ункомтех.Rows.Add(row)
                    ' With its status tag switched to "1", a later run of this handler skips this
                    ' row. The icon, tooltip, cleared column 31 and black text show it as
                    ' matching.
                    DataGridView20.Item(29, r).Tag = "1"
                    DataGridView20.Item(29, r).Value = My.Resources.равно
                    DataGridView20.Item(29, r).ToolTipText = "Провода СООТВЕТСТВУЮТ!!!"
                    DataGridView20.Item(31, r).Value = DBNull.Value
                    DataGridView20.Item(2, r).Style.ForeColor = Color.Black
                    DataGridView20.Item(0, r).Style.ForeColor = Color.Black
                    DataGridView20.Item(3, r).Style.ForeColor = Color.Black
                    DataGridView20.Item(8, r).Style.ForeColor = Color.Black
                End If

            Next r

            ' This block is skipped entirely when no row carried the tag "2"; the toast is still
            ' shown in that case.
            If NOV = 1 Then
                DataGridView2.Update()
                ' Update writes the new rows through the table adapter, and AcceptChanges then
                ' marks them unchanged so a later save does not send them again.
                Me.Провода_УнкомтехTableAdapter.Update(Me.Database1DataSet1.Провода_Ункомтех)
                Me.Database1DataSet1.Провода_Ункомтех.AcceptChanges()
                ' Column 0 is renumbered as the 1-based position. Each row's status tag is then
                ' restored from the snapshot by matching its column 1 value, and the first match
                ' wins.
                For r = 0 To DataGridView2.RowCount - 1
                    DataGridView2.Item(0, r).Value = CStr(r + 1)
                    For rt = 0 To ww
                        If DataGridView2.Item(1, r).Value = strs(rt, 0) Then
                            DataGridView2.Item(29, r).Tag = strs(rt, 1)
                            ' Tag "0" shows the unequal icon in red, "1" the equal icon in black
                            ' and "2" the plus icon in red. Any other value is copied back as the
                            ' tag but leaves the cell's icon and colours unchanged.
                            If strs(rt, 1) = "0" Then
                                DataGridView2.Item(29, r).Value = My.Resources.Неравно
                                DataGridView2.Item(29, r).ToolTipText = "Провода НЕ соответствуют!!!"
                                DataGridView2.Item(2, r).Style.ForeColor = Color.Red
                                DataGridView2.Item(0, r).Style.ForeColor = Color.Red
                                DataGridView2.Item(3, r).Style.ForeColor = Color.Red
                                DataGridView2.Item(8, r).Style.ForeColor = Color.Red
                            End If
                            If strs(rt, 1) = "1" Then
                                DataGridView2.Item(29, r).Value = My.Resources.равно
                                DataGridView2.Item(29, r).ToolTipText = "Провода СООТВЕТСТВУЮТ!!!"
                                DataGridView2.Item(2, r).Style.ForeColor = Color.Black
                                DataGridView2.Item(0, r).Style.ForeColor = Color.Black
                                DataGridView2.Item(3, r).Style.ForeColor = Color.Black
                                DataGridView2.Item(8, r).Style.ForeColor = Color.Black
                            End If
                            If strs(rt, 1) = "2" Then
                                DataGridView2.Item(29, r).Value = My.Resources.Плюс
                                DataGridView2.Item(29, r).ToolTipText = "Новый провод!!!"
                                DataGridView2.Item(2, r).Style.ForeColor = Color.Red
                                DataGridView2.Item(0, r).Style.ForeColor = Color.Red
                                DataGridView2.Item(3, r).Style.ForeColor = Color.Red
                                DataGridView2.Item(8, r).Style.ForeColor = Color.Red
                            End If
                            Exit For
                        End If

                    Next rt
                Next r
                ' Rows left with no restored tag, such as those with no column 1 match in the
                ' snapshot, default to matching.
                Dim RC As Integer = DataGridView2.RowCount - 1
                For p = 0 To RC
                    If DataGridView2.Item(29, p).Tag = "" Or DataGridView2.Item(29, p).Tag = Nothing Then
                        DataGridView2.Item(29, p).Tag = "1"
                        DataGridView2.Item(29, p).Value = My.Resources.равно
                        DataGridView2.Item(29, p).ToolTipText = "Провода СООТВЕТСТВУЮТ!!!"
                        DataGridView2.Item(2, p).Style.ForeColor = Color.Black
                        DataGridView2.Item(0, p).Style.ForeColor = Color.Black
                        DataGridView2.Item(3, p).Style.ForeColor = Color.Black
                        DataGridView2.Item(8, p).Style.ForeColor = Color.Black
                    End If
                Next p

            End If
            Try
                ' Random.Next with equal bounds returns that bound, so the toast always gets 2000
                ' and a height of 100. A failure to show it is ignored.
                Dim f = New ToastForm(rng.Next(2000, 2000), "Провода добавлены!!!")
                f.Height = rng.Next(100, 100)
                f.Show()
            Catch ex As Exception

            End Try

        Catch ex As Exception
            ' Any error that escaped the inner handlers ends up here, after which the method falls
            ' through to restore the toolbar.
            MsgBox(ex.Message, MsgBoxStyle.Critical + TopMostMsg, "Сообщение")
        End Try
        ' This sits after the outer Try, so the toolbar leaves its busy state after a cancel, an
        ' error or a normal finish.
        ToolStripTextBox1.Visible = False
        ToolStripLabel1.Visible = True
        ToolStripButton14.Visible = True
        ToolStripSplitButton1.Visible = True


    End Sub
End Class
