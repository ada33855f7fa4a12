Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 0 until the add dialog's category list has been filled.
    ''' </summary>
    Dim MOZHNOK As Integer

#Region "Редактирование расц"

    Private Sub ToolStripButton52_Click(sender As Object, e As EventArgs) Handles ToolStripButton52.Click
        Try
            If DataGridView10K.Item(1, Nomerspec).Value = "Закрытый переход" Then
                Try
                    ' Dropping the current cell ends any edit in progress, so the value being
                    ' typed is committed before the rows are read.
                    DataGridView30.CurrentCell = Nothing
                    DataGridView30.ClearSelection()
                    Dim name As String = ""
                    ' Closed-crossing layout: rows are joined by "^" and fields by "*". Each row
                    ' has 8 fields: col1, col2 flag, col4, col5, col7, col8 flag, col9, col13.
                    ' Flags are stored as "1"/"0". A value containing "*" or "^" would split into
                    ' extra fields when restored.
                    For i As Integer = 0 To DataGridView30.RowCount - 1
                        If i = 0 Then
                            name = DataGridView30.Item(1, i).Value
                            If DataGridView30.Item(2, i).Value = True Then
                                name = name & "*" & "1"
                            Else
                                name = name & "*" & "0"
                            End If
                            name = name + "*" + DataGridView30.Item(4, i).Value + "*" + DataGridView30.Item(5, i).Value + "*" + DataGridView30.Item(7, i).Value
                            If DataGridView30.Item(8, i).Value = True Then
                                name = name & "*" & "1"
                            Else
                                name = name & "*" & "0"
                            End If
                            name = name + "*" + DataGridView30.Item(9, i).Value + "*" + DataGridView30.Item(13, i).Value
                        Else
                            name = name + "^" + DataGridView30.Item(1, i).Value
                            If DataGridView30.Item(2, i).Value = True Then
                                name = name & "*" & "1"
                            Else
                                name = name & "*" & "0"
                            End If
                            name = name + "*" + DataGridView30.Item(4, i).Value + "*" + DataGridView30.Item(5, i).Value + "*" + DataGridView30.Item(7, i).Value
                            If DataGridView30.Item(8, i).Value = True Then
                                name = name & "*" & "1"
                            Else
                                name = name & "*" & "0"
                            End If
                            name = name + "*" + DataGridView30.Item(9, i).Value + "*" + DataGridView30.Item(13, i).Value
                        End If
                    Next
                    ' With no rows the loop never runs, so an empty string is stored as the item
                    ' list.
                    DataGridView10K.Item(5, Nomerspec).Value = name

                    ' The editor panel is collapsed and emptied only after the list has been
                    ' written back.
                    SplitContainer14.Panel2Collapsed = True
                    DataGridView30.RowCount = 0
                    If DataGridView5.RowCount <> 0 Then
                        DataGridView5.Rows.Clear()
                        DataGridView5.Visible = False
                    End If
                    Try
                        ' Next with equal bounds returns that bound, so the duration is always
                        ' 2000 and the height always 100.
                        Dim frm As ToastForm = New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                        frm.Height = rng.Next(100, 100)
                        frm.Show()
                    Catch ex As Exception

                    End Try
                Catch ex As Exception

                End Try

            Else
                Try
                    DataGridView30.CurrentCell = Nothing
                    DataGridView30.ClearSelection()
                    Dim name As String = ""
                    ' Standard layout has 10 fields: col1, col2 flag, col3, col4, col5, col6,
                    ' col7, col8 flag, col13, col9. Here col13 comes before col9, the reverse of
                    ' the closed-crossing layout. The restore code reads them in these positions.
                    For i As Integer = 0 To DataGridView30.RowCount - 1
                        If i = 0 Then
                            name = DataGridView30.Item(1, i).Value
                            If DataGridView30.Item(2, i).Value = True Then
                                name = name & "*" & "1"
                            Else
                                name = name & "*" & "0"
                            End If
                            name = name + "*" + DataGridView30.Item(3, i).Value + "*" + DataGridView30.Item(4, i).Value + "*" + DataGridView30.Item(5, i).Value + "*" + DataGridView30.Item(6, i).Value + "*" + DataGridView30.Item(7, i).Value
                            If DataGridView30.Item(8, i).Value = True Then
                                name = name & "*" & "1"
                            Else
                                name = name & "*" & "0"
                            End If

                            name = name + "*" + DataGridView30.Item(13, i).Value + "*" + DataGridView30.Item(9, i).Value
                        Else
                            name = name + "^" + DataGridView30.Item(1, i).Value
                            If DataGridView30.Item(2, i).Value = True Then
                                name = name & "*" & "1"
                            Else
                                name = name & "*" & "0"
                            End If

                            name = name + "*" + DataGridView30.Item(3, i).Value + "*" + DataGridView30.Item(4, i).Value + "*" + DataGridView30.Item(5, i).Value + "*" + DataGridView30.Item(6, i).Value + "*" + DataGridView30.Item(7, i).Value
                            If DataGridView30.Item(8, i).Value = True Then
                                name = name & "*" & "1"
                            Else
                                name = name & "*" & "0"
                            End If

                            name = name + "*" + DataGridView30.Item(13, i).Value + "*" + DataGridView30.Item(9, i).Value
                        End If
                    Next
                    DataGridView10K.Item(5, Nomerspec).Value = name
                    SplitContainer14.Panel2Collapsed = True
                    DataGridView30.RowCount = 0
                    Try
                        Dim frm As ToastForm = New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                        frm.Height = rng.Next(100, 100)
                        frm.Show()
                    Catch ex As Exception

                    End Try
                Catch ex As Exception

                End Try


            End If

            ' This runs after either branch, even when serialization failed and the grid was left
            ' as it was.
            Try
                PRAZDEL = ""
                PRAZDELV = ""
                PRAZDELgot = ""
                PRAZDELVgot = ""
                PSORT2 = "0"
                PSORTV2 = "0"
                If DataGridView5.RowCount <> 0 Then
                    DataGridView5.Rows.Clear()
                    DataGridView5.Visible = False
                End If
                If DataGridView330.RowCount <> 0 Then
                    DataGridView330.Rows.Clear()
                    DataGridView330.Visible = False
                End If
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripButton63_Click(sender As Object, e As EventArgs) Handles ToolStripButton63.Click
        Try

            ' The category list is built only on the first open. Later opens reuse it, so catalog
            ' rows added afterwards do not appear. Varint is set on every open.
            If MOZHNOK = 0 Then
                Добавить_КЛ.Varint = 80

                Добавить_КЛ.ComboBox1.Items.Clear()
                Добавить_КЛ.ComboBox1.Items.Add("!Все")
                Добавить_КЛ.ComboBox1.Items.Add("!Кабельная продукция")
                For i As Integer = 0 To Form1.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                    ' Categories come from catalog column 3. Contains keeps each one listed once,
                    ' after the two fixed entries.
                    If Not Добавить_КЛ.ComboBox1.Items.Contains(Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(3)) Then
                        Добавить_КЛ.ComboBox1.Items.Add(Form1.Database1DataSet1.Каталог_для_КЛ.Rows(i).Item(3))
                    End If
                Next
                Добавить_КЛ.ComboBox1.SelectedItem = "!Все"
                MOZHNOK = 1
                Добавить_КЛ.ShowDialog()
            Else
                Добавить_КЛ.Varint = 80

                Добавить_КЛ.ShowDialog()
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub ToolStripButton61_Click(sender As Object, e As EventArgs) Handles ToolStripButton61.Click
        Try
            Dim message, title As String
            Dim style As MsgBoxStyle
            ' Set prompt.
            message = "Вы уверены, что хотите ОТМЕНИТЬ все изменения???"
            style = MsgBoxStyle.YesNoCancel
            ' Set title.
            title = "Сообщение"
            ' Display dialog box.
            Dim response As MsgBoxResult = MsgBox(message, style + MsgBoxStyle.Question + TopMostMsg, title)

            ' Only Yes continues. Closing the box also returns Cancel.
            If response = MsgBoxResult.No Or response = MsgBoxResult.Cancel Or response = MsgBoxResult.Abort Or response = MsgBoxResult.Ignore Then
                Exit Sub
            End If
            Try
                ' Restores from the cell's ToolTipText, not its Value. Saving writes only Value,
                ' so a cancel after a save still goes back to whatever the tooltip holds.
                Dim ps As String = DataGridView10K.Item(5, Nomerspec).ToolTipText
                If DataGridView10K.Item(1, Nomerspec).Value = "Закрытый переход" Then
                    ' This catch sits outside the loop. The first malformed record ends the
                    ' rebuild, and the rows added before it stay in the grid.
                    Try
                        DataGridView30.Visible = True
                        DataGridView100K.Visible = False
                        ' Closed-crossing records carry no values for columns 3 and 6, so those
                        ' columns are hidden. The other branch shows them again.
                        DataGridView30.Columns(3).Visible = False
                        DataGridView30.Columns(6).Visible = False

                        DataGridView30.RowCount = 0

                        ' An empty tooltip still splits into one element. One row is added, then
                        ' ps3(1) throws and the catch keeps that partial row.
                        Dim ps2() As String = ps.Split("^")

                        For i As Integer = 0 To ps2.Length - 1
                            DataGridView30.Rows.Add()

                            Dim ps3() As String = ps2(i).Split("*")
                            ' RowCount already includes the new row, so numbering is 1-based.
                            DataGridView30.Item(0, DataGridView30.RowCount - 1).Value = CStr(DataGridView30.RowCount)
                            DataGridView30.Item(1, DataGridView30.RowCount - 1).Value = ps3(0)
                            DataGridView30.Item(1, DataGridView30.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            If ps3(1) = "1" Then
                                DataGridView30.Item(2, DataGridView30.RowCount - 1).Value = True
                            Else
                                DataGridView30.Item(2, DataGridView30.RowCount - 1).Value = False
                            End If
                            DataGridView30.Item(4, DataGridView30.RowCount - 1).Value = ps3(2)
                            ' Only "м2" and "м3" are turned into superscript units. Any other unit
                            ' text is copied unchanged.
                            If ps3(3) = "м2" Then DataGridView30.Item(5, DataGridView30.RowCount - 1).Value = "м²"
                            If ps3(3) = "м3" Then DataGridView30.Item(5, DataGridView30.RowCount - 1).Value = "м³"
                            If (ps3(3) <> "м2") And (ps3(3) <> "м3") Then DataGridView30.Item(5, DataGridView30.RowCount - 1).Value = ps3(3)
                            DataGridView30.Item(7, DataGridView30.RowCount - 1).Value = ps3(4)
                            DataGridView30.Item(7, DataGridView30.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            If ps3(5) = "1" Then
                                DataGridView30.Item(8, DataGridView30.RowCount - 1).Value = True
                            Else
                                DataGridView30.Item(8, DataGridView30.RowCount - 1).Value = False
                            End If
                            DataGridView30.Item(13, DataGridView30.RowCount - 1).Value = ps3(7)
                            ' ps3(7) is read above, so a record shorter than 8 fields has already
                            ' thrown. Column 9 is filled only when there are exactly 8 fields. Any
                            ' extra field leaves it blank.
                            If ps3.Length = 8 Then
                                DataGridView30.Item(9, DataGridView30.RowCount - 1).Value = ps3(6)
                            Else
                                DataGridView30.Item(9, DataGridView30.RowCount - 1).Value = ""
                            End If

                            Try

                                ' Column 13 holds the item type. Cable rows are matched against
                                ' Кабель on col1 + " " + col4; all others against Каталог_для_КЛ
                                ' on col1 + " " + col9. The first match wins. With no match, the
                                ' tooltip and columns 12 and 14 stay empty, and a lookup failure
                                ' is swallowed so the row still shows.
                                If ps3(7) = "Кабель" Then
                                    For ii As Integer = 0 To Form1.Database1DataSet1.Кабель.Rows.Count - 1
                                        If ps3(0) = Form1.Database1DataSet1.Кабель.Rows(ii).Item(1) + " " + Form1.Database1DataSet1.Кабель.Rows(ii).Item(4) Then

                                            DataGridView30.Item(1, DataGridView30.RowCount - 1).ToolTipText = Form1.Database1DataSet1.Кабель.Rows(ii).Item(2)
                                            DataGridView30.Item(12, DataGridView30.RowCount - 1).Value = Form1.Database1DataSet1.Кабель.Rows(ii).Item(3).ToString
                                            DataGridView30.Item(14, DataGridView30.RowCount - 1).Value = Form1.Database1DataSet1.Кабель.Rows(ii).Item(5).ToString

                                            Exit For
                                        End If
                                    Next
                                Else
                                    For ig As Integer = 0 To Form1.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                                        If ps3(0) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(ig).Item(1) + " " + Form1.Database1DataSet1.Каталог_для_КЛ.Rows(ig).Item(9) Then

                                            DataGridView30.Item(1, DataGridView30.RowCount - 1).ToolTipText = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(ig).Item(2)
                                            DataGridView30.Item(12, DataGridView30.RowCount - 1).Value = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(ig).Item(12).ToString
                                            DataGridView30.Item(14, DataGridView30.RowCount - 1).Value = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(ig).Item(16).ToString

                                            Exit For
                                        End If
                                    Next
                                End If
                            Catch ex As Exception

                            End Try

                        Next
                    Catch ex As Exception

                    End Try
                Else
                    DataGridView30.Visible = True
                    DataGridView100K.Visible = False
                    DataGridView30.Columns(3).Visible = True
                    DataGridView30.Columns(6).Visible = True
                    DataGridView30.RowCount = 0
                    Dim ps2() As String = ps.Split("^")

                    ' This branch has no per-row catch. A malformed record jumps to the outer
                    ' handler, which skips the toast and the selection reset.
                    For i As Integer = 0 To ps2.Length - 1
                        DataGridView30.Rows.Add()

                        Dim ps3() As String = ps2(i).Split("*")
                        DataGridView30.Item(0, DataGridView30.RowCount - 1).Value = CStr(DataGridView30.RowCount)
                        DataGridView30.Item(1, DataGridView30.RowCount - 1).Value = ps3(0)
                        DataGridView30.Item(1, DataGridView30.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                        If ps3(1) = "1" Then
                            DataGridView30.Item(2, DataGridView30.RowCount - 1).Value = True
                        Else
                            DataGridView30.Item(2, DataGridView30.RowCount - 1).Value = False
                        End If
                        DataGridView30.Item(3, DataGridView30.RowCount - 1).Value = ps3(2)
                        DataGridView30.Item(4, DataGridView30.RowCount - 1).Value = ps3(3)
                        If ps3(4) = "м2" Then DataGridView30.Item(5, DataGridView30.RowCount - 1).Value = "м²"
                        If ps3(4) = "м3" Then DataGridView30.Item(5, DataGridView30.RowCount - 1).Value = "м³"
                        If (ps3(4) <> "м2") And (ps3(4) <> "м3") Then DataGridView30.Item(5, DataGridView30.RowCount - 1).Value = ps3(4)
                        DataGridView30.Item(6, DataGridView30.RowCount - 1).Value = ps3(5)
                        DataGridView30.Item(7, DataGridView30.RowCount - 1).Value = ps3(6)


                        DataGridView30.Item(7, DataGridView30.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft


                        If ps3(7) = "1" Then
                            DataGridView30.Item(8, DataGridView30.RowCount - 1).Value = True
                        Else
                            DataGridView30.Item(8, DataGridView30.RowCount - 1).Value = False
                        End If

                        DataGridView30.Item(13, DataGridView30.RowCount - 1).Value = ps3(8)

                        ' Same rule for the 10-field layout: column 9 is set only when there are
                        ' exactly 10 fields.
                        If ps3.Length = 10 Then
                            DataGridView30.Item(9, DataGridView30.RowCount - 1).Value = ps3(9)
                        Else
                            DataGridView30.Item(9, DataGridView30.RowCount - 1).Value = ""
                        End If

                        Try

                            If ps3(8) = "Кабель" Then
                                For ii As Integer = 0 To Form1.Database1DataSet1.Кабель.Rows.Count - 1
                                    If ps3(0) = Form1.Database1DataSet1.Кабель.Rows(ii).Item(1) + " " + Form1.Database1DataSet1.Кабель.Rows(ii).Item(4) Then

                                        DataGridView30.Item(1, DataGridView30.RowCount - 1).ToolTipText = Form1.Database1DataSet1.Кабель.Rows(ii).Item(2)
                                        DataGridView30.Item(12, DataGridView30.RowCount - 1).Value = Form1.Database1DataSet1.Кабель.Rows(ii).Item(3).ToString
                                        DataGridView30.Item(14, DataGridView30.RowCount - 1).Value = Form1.Database1DataSet1.Кабель.Rows(ii).Item(5).ToString

                                        Exit For
                                    End If
                                Next
                            Else
                                For ig As Integer = 0 To Form1.Database1DataSet1.Каталог_для_КЛ.Rows.Count - 1
                                    If ps3(0) = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(ig).Item(1) + " " + Form1.Database1DataSet1.Каталог_для_КЛ.Rows(ig).Item(9) Then

                                        DataGridView30.Item(1, DataGridView30.RowCount - 1).ToolTipText = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(ig).Item(2)
                                        DataGridView30.Item(12, DataGridView30.RowCount - 1).Value = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(ig).Item(12).ToString
                                        DataGridView30.Item(14, DataGridView30.RowCount - 1).Value = Form1.Database1DataSet1.Каталог_для_КЛ.Rows(ig).Item(16).ToString

                                        Exit For
                                    End If
                                Next
                            End If
                        Catch ex As Exception

                        End Try
                    Next
                End If
                Try
                    Dim frm As ToastForm = New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                    frm.Height = rng.Next(100, 100)
                    frm.Show()
                Catch ex As Exception

                End Try
                DataGridView30.CurrentCell = Nothing
                DataGridView30.ClearSelection()
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
    End Sub
#End Region


#Region "Редактирвоание фин"


    Private Sub DataGridView7_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView7.CellContentClick
        Try
            ' Only column 3 opens catalog details. The key passed is column 0 of the current row,
            ' taken from CurrentCell rather than the event arguments.
            If DataGridView7.CurrentCell.ColumnIndex = 3 Then
                Form1.INFOKATALOG(DataGridView7.Item(0, DataGridView7.CurrentCell.RowIndex).Value)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DataGridView6_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView6.CellValueChanged
        Try
            ' Any edit here clears and hides DataGridView5.
            If DataGridView5.RowCount <> 0 Then
                DataGridView5.Rows.Clear()
                DataGridView5.Visible = False
            End If
            ' Edits are recorded into masdop0 only while ll is 0.
            If ll = 0 Then

                If DataGridView6.CurrentCell.ColumnIndex = 1 Then

                    ' Example: with the second combo item selected (index 1) and row 4 edited,
                    ' slot (2, 4, 0) gets "col0^col1". With nothing selected, index -1 maps to
                    ' slot 0. An out-of-range index throws and is swallowed, so the edit is not
                    ' recorded.
                    masdop0(ToolStripComboBox2.SelectedIndex + 1, DataGridView6.CurrentCell.RowIndex, 0) = DataGridView6.Item(0, DataGridView6.CurrentCell.RowIndex).Value + "^" + DataGridView6.Item(1, DataGridView6.CurrentCell.RowIndex).Value

                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DataGridView7_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DataGridView7.CurrentCellDirtyStateChanged
        Try
            If DataGridView5.RowCount <> 0 Then
                DataGridView5.Rows.Clear()
                DataGridView5.Visible = False
            End If
            ' Dropping the current cell when column 0 turns dirty ends the edit at once, so the
            ' change commits without leaving the cell.
            If DataGridView7.CurrentCell.ColumnIndex = 0 Then
                DataGridView7.ClearSelection()
                DataGridView7.CurrentCell = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region


End Class
