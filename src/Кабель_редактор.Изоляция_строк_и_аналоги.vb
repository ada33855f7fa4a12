' Restyles the rows of DataGridView1 from three menu commands, each of which splits the visible
' rows into chosen and unchosen ones. A chosen row gets column 1 set to True, a fill color keyed
' on the object type text in column 6, and a type-specific set of columns made editable. An
' unchosen row gets column 1 set to False, a dark green or gray fill picked by
' Первоначальная.STILLEPRPO, white text, and every column but 1 locked. The commands differ only
' in how rows are chosen: the row at index stroka, the rows holding selected cells, or every row
' sharing stroka's type.
Partial Public Class Кабель_редактор
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Index of the reference row for the ToolStripMenuItem9 and ToolStripMenuItem15 commands. It
    ''' is not assigned in this file and starts at 0, the first row.
    ''' </summary>
    Public stroka As Integer

    ''' <summary>
    ''' Chooses the one visible row whose index equals stroka. If that row is hidden or stroka is
    ''' out of range, no row is chosen and every visible row gets the unchosen look. Hidden rows are
    ''' skipped entirely, so their colors, checkbox and ReadOnly flags stay as they were.
    ''' </summary>
    Private Sub ToolStripMenuItem9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem9.Click
        ' Any exception ends the handler silently. Rows already processed keep their new state,
        ' later rows keep the old one, and neither CurrentCell nor DLINA is touched.
        Try
            For i As Integer = 0 To DataGridView1.RowCount - 1 Step +1
                If DataGridView1.Rows(i).Visible = True Then
                    If i = stroka Then
                        Dim rowindex As DataGridViewRow
                        rowindex = DataGridView1.Rows(i)

                        ' koff brackets the write to column 1: it is 1 while the checkbox value
                        ' changes and back to 0 right after.
                        koff = 1
                        DataGridView1.Item(1, rowindex.Index).Value = True
                        koff = 0

                        For x As Integer = 0 To DataGridView1.Columns.Count() - 1 Step +1
                            ' Cells with a yellow fill keep their colors; every other cell is
                            ' recolored from the type in column 6. A type outside the four groups
                            ' below changes no colors, although column 1 has still been set to
                            ' True.
                            If DataGridView1.Item(x, rowindex.Index).Style.BackColor <> Color.Yellow Then

                                If DataGridView1.Item(6, rowindex.Index).Value = "Закрытый переход" Then
                                    DataGridView1.Item(x, rowindex.Index).Style.BackColor = Color.Blue
                                    DataGridView1.Item(x, rowindex.Index).Style.ForeColor = Color.White
                                End If

                                If DataGridView1.Item(6, rowindex.Index).Value = "Муфта" Then
                                    DataGridView1.Item(x, rowindex.Index).Style.BackColor = Color.Red
                                    DataGridView1.Item(x, rowindex.Index).Style.ForeColor = Color.White
                                End If

                                ' The four cable line types share one light pink fill
                                ' (255,192,192) with black text.
                                If DataGridView1.Item(6, rowindex.Index).Value = "Кабельная линия" Or DataGridView1.Item(6, rowindex.Index).Value = "Кабельная полилиния" Or DataGridView1.Item(6, rowindex.Index).Value = "Кабельная мультилиния" Or DataGridView1.Item(6, rowindex.Index).Value = "Универсальная линия" Then
                                    DataGridView1.Item(x, rowindex.Index).Style.BackColor = Color.FromArgb(255, 192, 192)
                                    DataGridView1.Item(x, rowindex.Index).Style.ForeColor = Color.Black
                                End If
                                ' The three pipe types get a light cyan fill (192,255,255). Column
                                ' 3 alone gets white text and every other column gets black.
                                If DataGridView1.Item(6, rowindex.Index).Value = "Трубный блок" Or DataGridView1.Item(6, rowindex.Index).Value = "Труба под дорогой" Or DataGridView1.Item(6, rowindex.Index).Value = "Труба с футляром" Then
                                    DataGridView1.Item(x, rowindex.Index).Style.BackColor = Color.FromArgb(192, 255, 255)
                                    If x = 3 Then
                                        DataGridView1.Item(x, rowindex.Index).Style.ForeColor = Color.White
                                    Else
                                        DataGridView1.Item(x, rowindex.Index).Style.ForeColor = Color.Black
                                    End If
                                End If
                            End If

                            ' Unlocking runs for every cell, yellow or not. Only ReadOnly = False
                            ' is ever set here, so columns outside a type's list keep whatever
                            ' ReadOnly state they already had; locking happens only in the
                            ' unchosen branch. For example, a "Муфта" row gets columns 2–5, 7,
                            ' 9–11, 14, 15, 16 and 19 editable, while "Закрытый переход" gets the
                            ' same list without 15.
                            If DataGridView1.Item(6, rowindex.Index).Value = "Закрытый переход" Then
                                If x = 2 Or x = 3 Or x = 4 Or x = 5 Or x = 7 Or x = 9 Or x = 10 Or x = 11 Or x = 14 Or x = 16 Or x = 19 Then DataGridView1.Item(x, rowindex.Index).ReadOnly = False
                            End If
                            If DataGridView1.Item(6, rowindex.Index).Value = "Муфта" Then
                                If x = 2 Or x = 3 Or x = 4 Or x = 5 Or x = 7 Or x = 9 Or x = 10 Or x = 11 Or x = 14 Or x = 15 Or x = 16 Or x = 19 Then DataGridView1.Item(x, rowindex.Index).ReadOnly = False
                            End If
                            ' Cable line types get the "Закрытый переход" list minus column 14:
                            ' columns 2–5, 7, 9–11, 16 and 19.
                            If DataGridView1.Item(6, rowindex.Index).Value = "Кабельная линия" Or DataGridView1.Item(6, rowindex.Index).Value = "Кабельная полилиния" Or DataGridView1.Item(6, rowindex.Index).Value = "Кабельная мультилиния" Or DataGridView1.Item(6, rowindex.Index).Value = "Универсальная линия" Then
                                If x = 2 Or x = 3 Or x = 4 Or x = 5 Or x = 7 Or x = 9 Or x = 10 Or x = 11 Or x = 16 Or x = 19 Then DataGridView1.Item(x, rowindex.Index).ReadOnly = False
                            End If
                            ' Pipe types unlock a shorter list of 4, 5, 7, 9, 14, 16 and 19, so
                            ' columns 2, 3, 10 and 11 keep their prior state.
                            If DataGridView1.Item(6, rowindex.Index).Value = "Трубный блок" Or DataGridView1.Item(6, rowindex.Index).Value = "Труба под дорогой" Or DataGridView1.Item(6, rowindex.Index).Value = "Труба с футляром" Then
                                If x = 4 Or x = 5 Or x = 7 Or x = 9 Or x = 14 Or x = 16 Or x = 19 Then DataGridView1.Item(x, rowindex.Index).ReadOnly = False
                            End If
                        Next
                    Else

                        Dim rowindex As DataGridViewRow
                        rowindex = DataGridView1.Rows(i)

                        koff = 1
                        DataGridView1.Item(1, rowindex.Index).Value = False
                        koff = 0
                        For x As Integer = 0 To DataGridView1.Columns.Count() - 1 Step +1

                            If DataGridView1.Item(x, rowindex.Index).Style.BackColor <> Color.Yellow Then
                                ' STILLEPRPO picks the unchosen fill: 0 gives dark green and 1
                                ' gives gray. Any other value leaves the fill as it was, while the
                                ' text still turns white.
                                If Первоначальная.STILLEPRPO = 0 Then
                                    DataGridView1.Item(x, rowindex.Index).Style.BackColor = Color.DarkGreen
                                End If

                                If Первоначальная.STILLEPRPO = 1 Then
                                    DataGridView1.Item(x, rowindex.Index).Style.BackColor = Color.Gray
                                End If

                                DataGridView1.Item(x, rowindex.Index).Style.ForeColor = Color.White
                            End If
                            ' Column 1 is left editable so the checkbox can still be toggled on a
                            ' locked row.
                            If x <> 1 Then DataGridView1.Item(x, rowindex.Index).ReadOnly = True
                        Next

                    End If
                End If
            Next
            ' No cell is left current after the restyle. DLINA runs last, once every visible row's
            ' checkbox in column 1 has been set.
            DataGridView1.CurrentCell = Nothing
            DLINA()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Chooses the rows that contain at least one selected cell, using the Tag of column 1 as a
    ''' per-row mark. All marks are cleared, chosen rows are marked "1", and then each visible
    ''' unmarked row is reset. A row with several selected cells is styled once per cell, with the
    ''' same result each time. koff is 1 before any chosen row's checkbox is written.
    ''' </summary>
    Private Sub ToolStripMenuItem10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem10.Click
        koff = 1
        Try
            ' Clearing runs in its own Try, so a failure here does not stop the selection pass.
            Try
                For a = 0 To DataGridView1.Rows.Count - 1
                    DataGridView1.Item(1, a).Tag = ""
                Next
            Catch ex As Exception
            End Try
            ' A row is chosen only through its cells being in SelectedCells. With nothing
            ' selected, no row is chosen and every visible row is reset below.
            For i As Integer = 0 To DataGridView1.SelectedCells.Count - 1 Step +1
                Dim rowindex As DataGridViewRow
                rowindex = DataGridView1.Rows(DataGridView1.SelectedCells(i).RowIndex)

                DataGridView1.Item(1, rowindex.Index).Value = True
                ' The "1" mark is what the reset pass below checks to skip chosen rows.
                DataGridView1.Item(1, rowindex.Index).Tag = "1"
                For x As Integer = 0 To DataGridView1.Columns.Count() - 1 Step +1
                    If DataGridView1.Item(x, rowindex.Index).Style.BackColor <> Color.Yellow Then

                        If DataGridView1.Item(6, rowindex.Index).Value = "Закрытый переход" Then
                            DataGridView1.Item(x, rowindex.Index).Style.BackColor = Color.Blue
                            DataGridView1.Item(x, rowindex.Index).Style.ForeColor = Color.White
                        End If

                        If DataGridView1.Item(6, rowindex.Index).Value = "Муфта" Then
                            DataGridView1.Item(x, rowindex.Index).Style.BackColor = Color.Red
                            DataGridView1.Item(x, rowindex.Index).Style.ForeColor = Color.White
                        End If

                        If DataGridView1.Item(6, rowindex.Index).Value = "Кабельная линия" Or DataGridView1.Item(6, rowindex.Index).Value = "Кабельная полилиния" Or DataGridView1.Item(6, rowindex.Index).Value = "Кабельная мультилиния" Or DataGridView1.Item(6, rowindex.Index).Value = "Универсальная линия" Then
                            DataGridView1.Item(x, rowindex.Index).Style.BackColor = Color.FromArgb(255, 192, 192)
                            DataGridView1.Item(x, rowindex.Index).Style.ForeColor = Color.Black
                        End If

                        If DataGridView1.Item(6, rowindex.Index).Value = "Трубный блок" Or DataGridView1.Item(6, rowindex.Index).Value = "Труба под дорогой" Or DataGridView1.Item(6, rowindex.Index).Value = "Труба с футляром" Then
                            DataGridView1.Item(x, rowindex.Index).Style.BackColor = Color.FromArgb(192, 255, 255)
                            If x = 3 Then
                                DataGridView1.Item(x, rowindex.Index).Style.ForeColor = Color.White
                            Else
                                DataGridView1.Item(x, rowindex.Index).Style.ForeColor = Color.Black
                            End If

                        End If
                    End If
                    If DataGridView1.Item(6, rowindex.Index).Value = "Закрытый переход" Then
                        If x = 2 Or x = 3 Or x = 4 Or x = 5 Or x = 7 Or x = 9 Or x = 10 Or x = 11 Or x = 14 Or x = 16 Or x = 19 Then DataGridView1.Item(x, rowindex.Index).ReadOnly = False
                    End If
                    If DataGridView1.Item(6, rowindex.Index).Value = "Муфта" Then
                        If x = 2 Or x = 3 Or x = 4 Or x = 5 Or x = 7 Or x = 9 Or x = 10 Or x = 11 Or x = 14 Or x = 15 Or x = 16 Or x = 19 Then DataGridView1.Item(x, rowindex.Index).ReadOnly = False
                    End If
                    If DataGridView1.Item(6, rowindex.Index).Value = "Кабельная линия" Or DataGridView1.Item(6, rowindex.Index).Value = "Кабельная полилиния" Or DataGridView1.Item(6, rowindex.Index).Value = "Кабельная мультилиния" Or DataGridView1.Item(6, rowindex.Index).Value = "Универсальная линия" Then
                        If x = 2 Or x = 3 Or x = 4 Or x = 5 Or x = 7 Or x = 9 Or x = 10 Or x = 11 Or x = 16 Or x = 19 Then DataGridView1.Item(x, rowindex.Index).ReadOnly = False
                    End If
                    If DataGridView1.Item(6, rowindex.Index).Value = "Трубный блок" Or DataGridView1.Item(6, rowindex.Index).Value = "Труба под дорогой" Or DataGridView1.Item(6, rowindex.Index).Value = "Труба с футляром" Then
                        If x = 4 Or x = 5 Or x = 7 Or x = 9 Or x = 14 Or x = 16 Or x = 19 Then DataGridView1.Item(x, rowindex.Index).ReadOnly = False
                    End If

                Next
            Next
            ' The reset pass has its own Try, so a failure here still reaches CurrentCell and
            ' DLINA. Only visible rows whose mark is not "1" are reset, and their mark is cleared
            ' again.
            Try
                For i As Integer = 0 To DataGridView1.RowCount - 1 Step +1
                    If DataGridView1.Rows(i).Visible = True And DataGridView1.Item(1, i).Tag <> "1" Then
                        Dim rowindex As DataGridViewRow
                        rowindex = DataGridView1.Rows(i)

                        ' Inside this pass koff drops to 0 after each row's checkbox write and is
                        ' raised to 1 again before the next row.
                        koff = 1
                        DataGridView1.Item(1, rowindex.Index).Value = False
                        DataGridView1.Item(1, i).Tag = ""
                        koff = 0
                        For x As Integer = 0 To DataGridView1.Columns.Count() - 1 Step +1

                            If DataGridView1.Item(x, rowindex.Index).Style.BackColor <> Color.Yellow Then
                                If Первоначальная.STILLEPRPO = 0 Then
                                    DataGridView1.Item(x, rowindex.Index).Style.BackColor = Color.DarkGreen
                                End If

                                If Первоначальная.STILLEPRPO = 1 Then
                                    DataGridView1.Item(x, rowindex.Index).Style.BackColor = Color.Gray
                                End If

                                DataGridView1.Item(x, rowindex.Index).Style.ForeColor = Color.White
                            End If

                            If x <> 1 Then DataGridView1.Item(x, rowindex.Index).ReadOnly = True
                        Next

                    End If
                Next
            Catch ex As Exception
            End Try

            DataGridView1.CurrentCell = Nothing
            DLINA()
        Catch ex As Exception
        End Try
        ' This line lies outside the outer Try, so koff returns to 0 even after an exception.
        koff = 0

    End Sub

    ''' <summary>
    ''' Chooses every visible row whose column 6 type text equals that of row stroka, so one command
    ''' highlights all objects of the same kind. The reference type is read even when row stroka is
    ''' hidden. If stroka is out of range, reading it throws, the outer Catch swallows the exception
    ''' and nothing changes. For example, if row stroka holds "Муфта", every visible "Муфта" row
    ''' turns red with white text and gains its editable columns, and every other visible row goes
    ''' dark green or gray.
    ''' </summary>
    Private Sub ToolStripMenuItem15_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem15.Click
        Try
            Dim dat As String
            dat = DataGridView1.Item(6, stroka).Value
            For i As Integer = 0 To DataGridView1.RowCount - 1 Step +1
                If DataGridView1.Rows(i).Visible = True Then
                    ' Rows of a type outside the four styled groups can still match. They get
                    ' column 1 checked but keep their colors and locks.
                    If DataGridView1.Item(6, i).Value = dat Then
                        Dim rowindex As DataGridViewRow
                        rowindex = DataGridView1.Rows(i)

                        koff = 1
                        DataGridView1.Item(1, rowindex.Index).Value = True
                        koff = 0
                        For x As Integer = 0 To DataGridView1.Columns.Count() - 1 Step +1
                            If DataGridView1.Item(x, rowindex.Index).Style.BackColor <> Color.Yellow Then

                                If DataGridView1.Item(6, rowindex.Index).Value = "Закрытый переход" Then
                                    DataGridView1.Item(x, rowindex.Index).Style.BackColor = Color.Blue
                                    DataGridView1.Item(x, rowindex.Index).Style.ForeColor = Color.White
                                End If

                                If DataGridView1.Item(6, rowindex.Index).Value = "Муфта" Then
                                    DataGridView1.Item(x, rowindex.Index).Style.BackColor = Color.Red
                                    DataGridView1.Item(x, rowindex.Index).Style.ForeColor = Color.White
                                End If

                                If DataGridView1.Item(6, rowindex.Index).Value = "Кабельная линия" Or DataGridView1.Item(6, rowindex.Index).Value = "Кабельная полилиния" Or DataGridView1.Item(6, rowindex.Index).Value = "Кабельная мультилиния" Or DataGridView1.Item(6, rowindex.Index).Value = "Универсальная линия" Then
                                    DataGridView1.Item(x, rowindex.Index).Style.BackColor = Color.FromArgb(255, 192, 192)
                                    DataGridView1.Item(x, rowindex.Index).Style.ForeColor = Color.Black
                                End If

                                If DataGridView1.Item(6, rowindex.Index).Value = "Трубный блок" Or DataGridView1.Item(6, rowindex.Index).Value = "Труба под дорогой" Or DataGridView1.Item(6, rowindex.Index).Value = "Труба с футляром" Then
                                    DataGridView1.Item(x, rowindex.Index).Style.BackColor = Color.FromArgb(192, 255, 255)
                                    If x = 3 Then
                                        DataGridView1.Item(x, rowindex.Index).Style.ForeColor = Color.White
                                    Else
                                        DataGridView1.Item(x, rowindex.Index).Style.ForeColor = Color.Black
                                    End If

                                End If
                            End If
                            If DataGridView1.Item(6, rowindex.Index).Value = "Закрытый переход" Then
                                If x = 2 Or x = 3 Or x = 4 Or x = 5 Or x = 7 Or x = 9 Or x = 10 Or x = 11 Or x = 14 Or x = 16 Or x = 19 Then DataGridView1.Item(x, rowindex.Index).ReadOnly = False
                            End If
                            If DataGridView1.Item(6, rowindex.Index).Value = "Муфта" Then
                                If x = 2 Or x = 3 Or x = 4 Or x = 5 Or x = 7 Or x = 9 Or x = 10 Or x = 11 Or x = 14 Or x = 15 Or x = 16 Or x = 19 Then DataGridView1.Item(x, rowindex.Index).ReadOnly = False
                            End If
                            If DataGridView1.Item(6, rowindex.Index).Value = "Кабельная линия" Or DataGridView1.Item(6, rowindex.Index).Value = "Кабельная полилиния" Or DataGridView1.Item(6, rowindex.Index).Value = "Кабельная мультилиния" Or DataGridView1.Item(6, rowindex.Index).Value = "Универсальная линия" Then
                                If x = 2 Or x = 3 Or x = 4 Or x = 5 Or x = 7 Or x = 9 Or x = 10 Or x = 11 Or x = 16 Or x = 19 Then DataGridView1.Item(x, rowindex.Index).ReadOnly = False
                            End If
                            If DataGridView1.Item(6, rowindex.Index).Value = "Трубный блок" Or DataGridView1.Item(6, rowindex.Index).Value = "Труба под дорогой" Or DataGridView1.Item(6, rowindex.Index).Value = "Труба с футляром" Then
                                If x = 4 Or x = 5 Or x = 7 Or x = 9 Or x = 14 Or x = 16 Or x = 19 Then DataGridView1.Item(x, rowindex.Index).ReadOnly = False
                            End If
                        Next
                    Else
                        ' Non-matching visible rows get the same reset as in the other two
                        ' commands.
                        Dim rowindex As DataGridViewRow
                        rowindex = DataGridView1.Rows(i)

                        koff = 1
                        DataGridView1.Item(1, rowindex.Index).Value = False
                        koff = 0
                        For x As Integer = 0 To DataGridView1.Columns.Count() - 1 Step +1

                            If DataGridView1.Item(x, rowindex.Index).Style.BackColor <> Color.Yellow Then
                                If Первоначальная.STILLEPRPO = 0 Then
                                    DataGridView1.Item(x, rowindex.Index).Style.BackColor = Color.DarkGreen
                                End If

                                If Первоначальная.STILLEPRPO = 1 Then
                                    DataGridView1.Item(x, rowindex.Index).Style.BackColor = Color.Gray
                                End If

                                DataGridView1.Item(x, rowindex.Index).Style.ForeColor = Color.White
                            End If
                            If x <> 1 Then DataGridView1.Item(x, rowindex.Index).ReadOnly = True
                        Next
                    End If
                End If
            Next
            DataGridView1.CurrentCell = Nothing
            DLINA()
        Catch ex As Exception
        End Try
    End Sub

End Class
