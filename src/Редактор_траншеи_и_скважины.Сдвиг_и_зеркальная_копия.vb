' Shifts and mirrors the rows marked as selected (column 1 Tag of 1) in the grids DataGridView1P,
' DataGridView1K, DataGridView1T and DataGridView1L, then redraws through PERERISOVKA. The two
' step buttons subtract or add the step in TextBox1R to column 2, skipping K rows whose column 7
' and T rows whose column 8 hold a row reference. The form's arrow keys and Escape press Button1R
' to Button5R whenever PAR is not 0, while the step handlers act only when PAR is 1. Mirroring
' appends negated copies of the selected P, K and T rows and rewires K column 7 and T column 8,
' which hold 1-based T row numbers, so that copies point at copies rather than at originals. The
' shared kof99 is 1 only while the mirror runs.
Partial Public Class Редактор_траншеи_и_скважины
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Moves column 2 of every selected row down by the step; the Left arrow key reaches here
    ''' through Form1_KeyDown. L rows are shifted without any link test, unlike K and T.
    ''' </summary>
    Private Sub Button3R_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3R.Click
        Try
            If PAR = 1 Then

                ' A step of "0" or blank is replaced by 100 and written back into the box, so the
                ' user sees the step that was used and a click never does nothing. Example: blank
                ' step, column 2 "250" becomes "150".
                If TextBox1R.Text = "0" Or TextBox1R.Text = "" Then
                    TextBox1R.Text = "100"
                End If

                For i = 0 To DataGridView1P.RowCount - 1
                    If DataGridView1P.Item(1, i).Tag = 1 Then
                        ' The step text is converted to Double under the current culture for every
                        ' row. A non-numeric step throws on the first selected row, leaving
                        ' earlier grids shifted, and the Catch reports the error and redraws.
                        DataGridView1P.Item(2, i).Value = CStr(CDbl(DataGridView1P.Item(2, i).Value) - TextBox1R.Text)

                    End If
                Next
                ' Only selected K rows with an empty column 7 move; a row whose column 7 names a T
                ' row keeps its value.
                For i = 0 To DataGridView1K.RowCount - 1
                    If DataGridView1K.Item(1, i).Tag = 1 And DataGridView1K.Item(7, i).Value = "" Then
                        DataGridView1K.Item(2, i).Value = CStr(CDbl(DataGridView1K.Item(2, i).Value) - TextBox1R.Text)

                    End If
                Next

                ' T rows follow the same rule with column 8: a row whose column 8 names another T
                ' row stays where it is.
                For i = 0 To DataGridView1T.RowCount - 1
                    If DataGridView1T.Item(1, i).Tag = 1 And DataGridView1T.Item(8, i).Value = "" Then
                        DataGridView1T.Item(2, i).Value = CStr(CDbl(DataGridView1T.Item(2, i).Value) - TextBox1R.Text)

                    End If
                Next
                For i = 0 To DataGridView1L.RowCount - 1
                    If DataGridView1L.Item(1, i).Tag = 1 Then
                        DataGridView1L.Item(2, i).Value = CStr(CDbl(DataGridView1L.Item(2, i).Value) - TextBox1R.Text)

                    End If
                Next

                ' Redraws once, after all four grids are updated, and puts focus back on the step
                ' box.
                PERERISOVKA()
                If TextBox1R.Focused = False Then TextBox1R.Focus()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            PERERISOVKA()
        End Try

    End Sub

    ''' <summary>
    ''' Same as Button3R_Click but adds the step, for the Right arrow key: same PAR test, same
    ''' default of 100, same link filters on K column 7 and T column 8, and the same redraw.
    ''' </summary>
    Private Sub Button4R_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4R.Click
        Try
            If PAR = 1 Then


                If TextBox1R.Text = "0" Or TextBox1R.Text = "" Then
                    TextBox1R.Text = "100"
                End If

                For i = 0 To DataGridView1P.RowCount - 1
                    If DataGridView1P.Item(1, i).Tag = 1 Then

                        ' A Double operand makes + convert the step text to a number, so this adds
                        ' rather than concatenates: "250" and step "100" give "350", not "250100".
                        DataGridView1P.Item(2, i).Value = CStr(CDbl(DataGridView1P.Item(2, i).Value) + TextBox1R.Text)

                    End If
                Next

                For i = 0 To DataGridView1K.RowCount - 1
                    If DataGridView1K.Item(1, i).Tag = 1 And DataGridView1K.Item(7, i).Value = "" Then

                        DataGridView1K.Item(2, i).Value = CStr(CDbl(DataGridView1K.Item(2, i).Value) + TextBox1R.Text)

                    End If
                Next
                For i = 0 To DataGridView1T.RowCount - 1
                    If DataGridView1T.Item(1, i).Tag = 1 And DataGridView1T.Item(8, i).Value = "" Then

                        DataGridView1T.Item(2, i).Value = CStr(CDbl(DataGridView1T.Item(2, i).Value) + TextBox1R.Text)

                    End If
                Next
                For i = 0 To DataGridView1L.RowCount - 1
                    If DataGridView1L.Item(1, i).Tag = 1 Then

                        DataGridView1L.Item(2, i).Value = CStr(CDbl(DataGridView1L.Item(2, i).Value) + TextBox1R.Text)

                    End If
                Next

                PERERISOVKA()
                If TextBox1R.Focused = False Then TextBox1R.Focus()
            End If
        Catch ex As Exception
            ' Still redraws on failure, so rows moved before the exception show in their new
            ' place.
            MsgBox(ex.Message)
            PERERISOVKA()
        End Try
    End Sub


    '===============================================================================================
    '=================== СДВИГ ВЫДЕЛЕНИЯ ========================================================

    Private Sub Form1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Maps keys to button clicks only while PAR is non-zero: Up and Down to Button1R and
        ' Button2R, Left and Right to the subtract and add steps, Escape to Button5R. PerformClick
        ' runs those handlers, which make their own PAR checks; any exception here is discarded.
        Try
            If PAR = 0 Then
            Else
               If e.KeyCode = Keys.Up Then
                    Button1R.PerformClick()
                End If
                If e.KeyCode = Keys.Down Then
                    Button2R.PerformClick()
                End If
                If e.KeyCode = Keys.Left Then
                    Button3R.PerformClick()
                End If
                If e.KeyCode = Keys.Right Then
                    Button4R.PerformClick()
                End If
                If e.KeyCode = Keys.Escape Then
                    Button5R.PerformClick()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Appends mirrored copies of the selected rows to the P, K and T grids after the user
    ''' confirms. Originals stay, and the copies are marked selected with a Gold background.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click

        ' kof99 stays 1 for the whole mirror and is set back to 0 on success, in the Catch and
        ' once more at the end, so it returns to 0 however the method exits.
        kof99 = 1

        Try
            Dim s As String = "Вы уверены, что хотите ОТЗЕРКАЛИТЬ выбранные объекты относительно оси Y???"
            Dim buttons As MsgBoxStyle = MsgBoxStyle.YesNoCancel
            Dim results As MsgBoxResult
            Dim title As String = "Сообщение"
            ' Only a Yes answer reaches the Else branch that does the work; No and Cancel fall
            ' into empty branches.
            results = MsgBox(s, buttons + MsgBoxStyle.Question + TopMostMsg, title)
            ' Выполняем проверки.
            If results = MsgBoxResult.No Then
            ElseIf results = MsgBoxResult.Cancel Then
            ElseIf results = MsgBoxResult.Abort Then
            ElseIf results = MsgBoxResult.Ignore Then
            Else
                Try
                Catch ex As Exception

                End Try


                ' The last original T index is taken before any rows are appended, so the final
                ' pass visits only original rows and never the copies added by the K pass or by
                ' itself.
                Dim kolkk As Integer = DataGridView1T.RowCount - 1
                ' def_uz_u records the zero-based indices of original T rows already copied, so
                ' later steps skip them. It holds 101 entries; one more copy throws, and the Catch
                ' reports the error and ends the mirror with the rows added so far. def_uz_c holds
                ' the zero-based index of each recorded row's copy.
                Dim def_uz_u(100) As Integer
                Dim def_uz_c(100) As Integer
                Dim ЧислоСкопированных As Integer
                ЧислоСкопированных = 0

                ' For bounds are evaluated once and copies land past them, so only original rows
                ' are visited; walking from the end puts the copies in reverse order of their
                ' originals. Column 0 gets the new row count, the 1-based number that K column 7
                ' and T column 8 refer to.
                For kk = (DataGridView1P.RowCount - 1) To 0 Step -1
                    If DataGridView1P.Item(1, kk).Tag = 1 Then

                        DataGridView1P.Rows.Add()
                        DataGridView1P.Item(0, DataGridView1P.RowCount - 1).Value = CStr(DataGridView1P.RowCount)
                        DataGridView1P.Item(1, DataGridView1P.RowCount - 1).ToolTipText = DataGridView1P.Item(1, kk).ToolTipText
                        DataGridView1P.Item(1, DataGridView1P.RowCount - 1).Tag = 1
                        DataGridView1P.Item(1, DataGridView1P.RowCount - 1).Value = DataGridView1P.Item(1, kk).Value
                        DataGridView1P.Item(1, DataGridView1P.RowCount - 1).Style.BackColor = Color.Gold

                        ' CInt rounds to the nearest even integer and throws on non-numeric text:
                        ' "12.5" gives "-12", "-40" gives "40". Column 5 is not copied, so the
                        ' copy keeps the grid's default there.
                        DataGridView1P.Item(2, DataGridView1P.RowCount - 1).Value = CStr(CInt(DataGridView1P.Item(2, kk).Value) * (-1))
                        DataGridView1P.Item(3, DataGridView1P.RowCount - 1).Value = DataGridView1P.Item(3, kk).Value
                        DataGridView1P.Item(4, DataGridView1P.RowCount - 1).Value = DataGridView1P.Item(4, kk).Value

                        DataGridView1P.Item(6, DataGridView1P.RowCount - 1).Value = DataGridView1P.Item(6, kk).Value
                        DataGridView1P.Item(7, DataGridView1P.RowCount - 1).Value = DataGridView1P.Item(7, kk).Value
                    End If
                Next


                ' Works like the P pass, but a selected row whose column 7 names a T row also
                ' brings a copy of that T row, selected or not, and of the row that T row's column
                ' 8 names, one level deep.
                For kk = (DataGridView1K.RowCount - 1) To 0 Step -1


                    If DataGridView1K.Item(1, kk).Tag = 1 Then
                        DataGridView1K.Rows.Add()
                        DataGridView1K.Item(0, DataGridView1K.RowCount - 1).Value = CStr(DataGridView1K.RowCount)
                        DataGridView1K.Item(1, DataGridView1K.RowCount - 1).Tag = 1
                        DataGridView1K.Item(1, DataGridView1K.RowCount - 1).Style.BackColor = Color.Gold
                        DataGridView1K.Item(1, DataGridView1K.RowCount - 1).ToolTipText = DataGridView1K.Item(1, kk).ToolTipText
                        DataGridView1K.Item(1, DataGridView1K.RowCount - 1).Value = DataGridView1K.Item(1, kk).Value

                        ' A linked K row keeps column 2 unnegated, the same rows the step handlers
                        ' leave in place.
                        If DataGridView1K.Item(7, kk).Value = "" Then
                            DataGridView1K.Item(2, DataGridView1K.RowCount - 1).Value = CStr(CInt(DataGridView1K.Item(2, kk).Value) * (-1))
                        Else
                            DataGridView1K.Item(2, DataGridView1K.RowCount - 1).Value = DataGridView1K.Item(2, kk).Value
                        End If

                        DataGridView1K.Item(3, DataGridView1K.RowCount - 1).Value = DataGridView1K.Item(3, kk).Value
                        DataGridView1K.Item(4, DataGridView1K.RowCount - 1).Value = DataGridView1K.Item(4, kk).Value

                        DataGridView1K.Item(6, DataGridView1K.RowCount - 1).Value = DataGridView1K.Item(6, kk).Value
                        If DataGridView1K.Item(7, kk).Value = "" Then
                            DataGridView1K.Item(7, DataGridView1K.RowCount - 1).Value = ""
                        Else
                            ' Column 7 holds a 1-based T row number, so subtracting 1 gives the
                            ' index. Example: T has 5 rows and column 7 is "3", so uzel_u is 2;
                            ' the copy becomes T row 6, the K copy's column 7 becomes "6",
                            ' def_uz_u(0) is 2 and def_uz_c(0) is 5.
                            Dim uzel_u As Integer = CInt(DataGridView1K.Item(7, kk).Value) - 1
                            DataGridView1T.Rows.Add()
                            DataGridView1T.Item(0, DataGridView1T.RowCount - 1).Value = CStr(DataGridView1T.RowCount)
                            DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Tag = 1
                            DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Style.BackColor = Color.Gold
                            DataGridView1T.Item(1, DataGridView1T.RowCount - 1).ToolTipText = DataGridView1T.Item(1, uzel_u).ToolTipText
                            DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Value = DataGridView1T.Item(1, uzel_u).Value

                            ' The T copy is negated only when its source's column 8 is empty, the
                            ' same rule as for K rows.
                            If DataGridView1T.Item(8, uzel_u).Value = "" Then
                                DataGridView1T.Item(2, DataGridView1T.RowCount - 1).Value = CStr(CInt(DataGridView1T.Item(2, uzel_u).Value) * (-1))
                            Else
                                DataGridView1T.Item(2, DataGridView1T.RowCount - 1).Value = DataGridView1T.Item(2, uzel_u).Value
                            End If

                            DataGridView1T.Item(3, DataGridView1T.RowCount - 1).Value = DataGridView1T.Item(3, uzel_u).Value
                            DataGridView1T.Item(4, DataGridView1T.RowCount - 1).Value = DataGridView1T.Item(4, uzel_u).Value

                            DataGridView1T.Item(6, DataGridView1T.RowCount - 1).Value = DataGridView1T.Item(6, uzel_u).Value
                            DataGridView1T.Item(7, DataGridView1T.RowCount - 1).Value = DataGridView1T.Item(7, uzel_u).Value

                            ' Right after Rows.Add, RowCount equals the copy's 1-based number,
                            ' which is how the K copy is pointed at the new T row.
                            DataGridView1K.Item(7, DataGridView1K.RowCount - 1).Value = CStr(DataGridView1T.RowCount)

                            ' def_uz_u is not searched here, so a T row named by two selected K
                            ' rows gets one copy for each, and both are recorded.
                            def_uz_u(ЧислоСкопированных) = uzel_u
                            def_uz_c(ЧислоСкопированных) = DataGridView1T.RowCount - 1
                            ЧислоСкопированных = ЧислоСкопированных + 1

                            ' inner_u keeps the first T copy's index so its column 8 can be
                            ' pointed at the second copy appended below.
                            Dim inner_u As Integer = DataGridView1T.RowCount - 1


                            If DataGridView1T.Item(8, uzel_u).Value = "" Then
                                DataGridView1T.Item(8, DataGridView1T.RowCount - 1).Value = ""
                            Else

                                ' Continuing the example: if T row 3's column 8 is "5", uzel_ev is
                                ' 4, its copy becomes row 7, row 6's column 8 becomes "7",
                                ' def_uz_u(1) is 4 and def_uz_c(1) is 6. The second copy's own
                                ' column 8 is not written.
                                Dim uzel_ev As Integer = CInt(DataGridView1T.Item(8, uzel_u).Value) - 1

                                DataGridView1T.Rows.Add()
                                DataGridView1T.Item(0, DataGridView1T.RowCount - 1).Value = CStr(DataGridView1T.RowCount)
                                DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Tag = 1
                                DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Style.BackColor = Color.Gold
                                DataGridView1T.Item(1, DataGridView1T.RowCount - 1).ToolTipText = DataGridView1T.Item(1, uzel_ev).ToolTipText
                                DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Value = DataGridView1T.Item(1, uzel_ev).Value

                                If DataGridView1T.Item(8, uzel_ev).Value = "" Then
                                    DataGridView1T.Item(2, DataGridView1T.RowCount - 1).Value = CStr(CInt(DataGridView1T.Item(2, uzel_ev).Value) * (-1))
                                Else
                                    DataGridView1T.Item(2, DataGridView1T.RowCount - 1).Value = DataGridView1T.Item(2, uzel_ev).Value
                                End If

                                DataGridView1T.Item(3, DataGridView1T.RowCount - 1).Value = DataGridView1T.Item(3, uzel_ev).Value
                                DataGridView1T.Item(4, DataGridView1T.RowCount - 1).Value = DataGridView1T.Item(4, uzel_ev).Value

                                DataGridView1T.Item(6, DataGridView1T.RowCount - 1).Value = DataGridView1T.Item(6, uzel_ev).Value
                                DataGridView1T.Item(7, DataGridView1T.RowCount - 1).Value = DataGridView1T.Item(7, uzel_ev).Value

                                DataGridView1T.Item(8, inner_u).Value = CStr(DataGridView1T.RowCount)

                                def_uz_u(ЧислоСкопированных) = uzel_ev
                                def_uz_c(ЧислоСкопированных) = DataGridView1T.RowCount - 1
                                ЧислоСкопированных = ЧислоСкопированных + 1

                            End If

                        End If
                    End If

                Next




                ' Copies the selected original T rows not yet copied. def_uz_u grows during this
                ' pass, so a row already copied as a link target of a higher row is skipped when
                ' the descending loop reaches it.
                For kk = kolkk To 0 Step -1
                    Dim Найдена As Integer = 0
                    ' Linear search of the recorded originals; the GoTo leaves it at the first
                    ' match.
                    For kk9 = 0 To ЧислоСкопированных - 1
                        If def_uz_u(kk9) = kk Then
                            Найдена = 1
                            GoTo r665
                        End If
                    Next
r665:
                    If Найдена = 0 Then
                        ' Only selected rows are copied here; a link target is copied further down
                        ' even when it is not selected.
                        If DataGridView1T.Item(1, kk).Tag = 1 Then
                            DataGridView1T.Rows.Add()
                            DataGridView1T.Item(0, DataGridView1T.RowCount - 1).Value = CStr(DataGridView1T.RowCount)
                            DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Tag = 1
                            DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Style.BackColor = Color.Gold
                            DataGridView1T.Item(1, DataGridView1T.RowCount - 1).ToolTipText = DataGridView1T.Item(1, kk).ToolTipText
                            DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Value = DataGridView1T.Item(1, kk).Value

                            If DataGridView1T.Item(8, kk).Value = "" Then
                                DataGridView1T.Item(2, DataGridView1T.RowCount - 1).Value = CStr(CInt(DataGridView1T.Item(2, kk).Value) * (-1))
                            Else
                                DataGridView1T.Item(2, DataGridView1T.RowCount - 1).Value = DataGridView1T.Item(2, kk).Value
                            End If

                            DataGridView1T.Item(3, DataGridView1T.RowCount - 1).Value = DataGridView1T.Item(3, kk).Value
                            DataGridView1T.Item(4, DataGridView1T.RowCount - 1).Value = DataGridView1T.Item(4, kk).Value
                            DataGridView1T.Item(6, DataGridView1T.RowCount - 1).Value = DataGridView1T.Item(6, kk).Value
                            DataGridView1T.Item(7, DataGridView1T.RowCount - 1).Value = DataGridView1T.Item(7, kk).Value

                            ' The row is recorded before its link is looked up, so a row whose
                            ' column 8 names itself finds its own copy.
                            def_uz_u(ЧислоСкопированных) = kk
                            def_uz_c(ЧислоСкопированных) = DataGridView1T.RowCount - 1
                            ЧислоСкопированных = ЧислоСкопированных + 1

                            Dim inner_u As Integer = DataGridView1T.RowCount - 1


                            If DataGridView1T.Item(8, kk).Value = "" Then
                                DataGridView1T.Item(8, DataGridView1T.RowCount - 1).Value = ""
                            Else

                                ' Continuing the example: an original row at index 1 with column 8
                                ' "5" finds def_uz_u(1) = 4, so its copy's column 8 becomes CStr(6
                                ' + 1) = "7" and the existing copy is shared instead of
                                ' duplicated.
                                Dim uzel_ev As Integer = CInt(DataGridView1T.Item(8, kk).Value) - 1
                                Найдена = 0
                                For kk9 = 0 To ЧислоСкопированных - 1
                                    If def_uz_u(kk9) = uzel_ev Then
                                        DataGridView1T.Item(8, inner_u).Value = CStr(def_uz_c(kk9) + 1)
                                        Найдена = 1
                                        GoTo r875
                                    End If
                                Next
                                ' The target has not been copied yet, so it is appended and linked
                                ' as in the K pass, and recorded so later rows that name it share
                                ' this copy.
                                If Найдена = 0 Then

                                    DataGridView1T.Rows.Add()
                                    DataGridView1T.Item(0, DataGridView1T.RowCount - 1).Value = CStr(DataGridView1T.RowCount)
                                    DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Tag = 1
                                    DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Style.BackColor = Color.Gold
                                    DataGridView1T.Item(1, DataGridView1T.RowCount - 1).ToolTipText = DataGridView1T.Item(1, uzel_ev).ToolTipText
                                    DataGridView1T.Item(1, DataGridView1T.RowCount - 1).Value = DataGridView1T.Item(1, uzel_ev).Value

                                    If DataGridView1T.Item(8, uzel_ev).Value = "" Then
                                        DataGridView1T.Item(2, DataGridView1T.RowCount - 1).Value = CStr(CInt(DataGridView1T.Item(2, uzel_ev).Value) * (-1))
                                    Else
                                        DataGridView1T.Item(2, DataGridView1T.RowCount - 1).Value = DataGridView1T.Item(2, uzel_ev).Value
                                    End If

                                    DataGridView1T.Item(3, DataGridView1T.RowCount - 1).Value = DataGridView1T.Item(3, uzel_ev).Value
                                    DataGridView1T.Item(4, DataGridView1T.RowCount - 1).Value = DataGridView1T.Item(4, uzel_ev).Value

                                    DataGridView1T.Item(6, DataGridView1T.RowCount - 1).Value = DataGridView1T.Item(6, uzel_ev).Value
                                    DataGridView1T.Item(7, DataGridView1T.RowCount - 1).Value = DataGridView1T.Item(7, uzel_ev).Value

                                    def_uz_u(ЧислоСкопированных) = uzel_ev
                                    def_uz_c(ЧислоСкопированных) = DataGridView1T.RowCount - 1
                                    ЧислоСкопированных = ЧислоСкопированных + 1

                                    DataGridView1T.Item(8, inner_u).Value = CStr(DataGridView1T.RowCount)
r875:

                                End If

                            End If


                        End If
                    End If
                Next

                ' Selection and current cell are cleared in T, P and K, the grids the mirror
                ' changed; L is not touched by the mirror.
                DataGridView1T.ClearSelection()
                DataGridView1T.CurrentCell = Nothing
                DataGridView1P.ClearSelection()
                DataGridView1P.CurrentCell = Nothing
                DataGridView1K.ClearSelection()
                DataGridView1K.CurrentCell = Nothing

                kof99 = 0

                PERERISOVKA()
                If TextBox1R.Focused = False Then TextBox1R.Focus()

            End If
        Catch ex As Exception
            ' Rows appended before the failure remain; kof99 is reset before the message box so
            ' the redraw that follows runs with it at 0.
            kof99 = 0
            MsgBox(ex.Message)
            PERERISOVKA()
        End Try

        kof99 = 0
    End Sub
   

End Class
