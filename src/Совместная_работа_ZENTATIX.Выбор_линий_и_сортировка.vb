' Manages the line-selection controls and reorders the rows of DataGridView2. The two checked-list
' handlers count checked items and show RadioButton2 or RadioButton20 only when exactly one item
' is checked; otherwise they force RadioButton1 or RadioButton10 on. Forcing RadioButton10 on in
' turn hides TableLayoutPanel1 through its own CheckedChanged handler. SORTIROVCA reads columns
' 11, 12 and 13 of each row as Double arrays, using the first two elements as a pair. It lifts one
' starting row to the top, then chains the rows so that each row is followed by the row whose
' column 12 pair matches its column 13 pair. Every exception is swallowed without notice.
Partial Public Class Совместная_работа_ZENTATIX
    Inherits System.Windows.Forms.Form

    Private Sub CheckedListBox1_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckedListBox1.SelectedValueChanged
        Try
            OKOF = 0
            ' This drops the highlight, so the count below depends only on check marks and not on
            ' which item is selected.
            CheckedListBox1.ClearSelected()
            Dim cc = 0
            For cikl = 0 To CheckedListBox1.Items.Count - 1
                If CheckedListBox1.GetItemChecked(cikl) Then
                    cc = cc + 1
                End If
            Next
            ' For example, with two items checked cc is 2, and with none checked cc is 0. In both
            ' cases RadioButton1 is forced on and RadioButton2 is hidden.
            If cc = 1 Then
                RadioButton2.Visible = True
            Else
                RadioButton1.Checked = True
                RadioButton2.Visible = False

            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub RadioButton10_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton10.CheckedChanged
        Try
            ' The panel is shown exactly when RadioButton10 is off. This handler also runs when
            ' CheckedListBox2's handler forces RadioButton10 on.
            If RadioButton10.Checked Then
                TableLayoutPanel1.Visible = False
            Else
                TableLayoutPanel1.Visible = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CheckedListBox2_SelectedValueChanged(sender As Object, e As EventArgs) Handles CheckedListBox2.SelectedValueChanged
        Try
            OKOF0 = 0
            CheckedListBox2.ClearSelected()
            Dim cc = 0
            For cikl = 0 To CheckedListBox2.Items.Count - 1
                If CheckedListBox2.GetItemChecked(cikl) Then
                    cc = cc + 1
                End If
            Next
            If cc = 1 Then
                RadioButton20.Visible = True
            Else
                ' If RadioButton10 was not already checked, this raises
                ' RadioButton10_CheckedChanged, which hides TableLayoutPanel1.
                RadioButton10.Checked = True
                RadioButton20.Visible = False

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The method works in three passes over DataGridView2, each wrapped in its own Try. A failure
    ''' in one pass abandons only the rest of that pass.
    ''' </summary>
    Sub SORTIROVCA()
        Try
            Dim kk As Integer = 0
            'сначала вверх добавленные кинематические пары, наверняка объединенные с первой парой
            Try
                ' This finds the first visible row whose column 11 pair matches no other visible
                ' row's column 13 pair. No other row leads into it, so it can start the chain.
                For i = 0 To DataGridView2.RowCount - 1
                    If DataGridView2.Rows(i).Visible Then
                        Dim kk1 As Integer = 0
                        Dim nz As Double() = DataGridView2.Item(11, i).Value
                        Dim kp1 As Double = nz(0)
                        Dim ks1 As Double = nz(1)
                        For j = 0 To DataGridView2.RowCount - 1
                            If Not i = j And DataGridView2.Rows(j).Visible Then
                                Dim nz2 As Double() = DataGridView2.Item(13, j).Value
                                Dim kp2 As Double = nz2(0)
                                Dim ks2 As Double = nz2(1)
                                ' The comparison here uses exact Double equality, unlike the
                                ' rounded comparison in the third pass.
                                If kp1 = kp2 And ks1 = ks2 Then
                                    kk1 = 1
                                    Exit For
                                End If
                            End If
                        Next
                        If kk1 = 0 Then
                            ' If no such row exists, or the cells cannot be read, kk stays 0 and
                            ' row 0 remains the start.
                            kk = i
                            Exit For
                        End If

                    End If
                Next
            Catch
            End Try
            'подняли соответствующую строку 
            Try
                ' Each step moves the row at index i up by one. The same row is therefore bubbled
                ' to the top. For example, with kk = 3, the row goes from 3 to 2, then to 1, then
                ' to 0, while the rows that were at 0 through 2 shift down by one.
                For i = kk To 0 Step -1
                    DataGridView2.ClearSelection()
                    ' The move below finds its row through SelectedCells(0), so column 3 of row i
                    ' must be the only selected cell at this point.
                    DataGridView2.CurrentCell = DataGridView2.Item(3, i)
                    DataGridView2.Item(3, i).Selected = True
                    Try
                        With DataGridView2
                            Dim row As Integer = .Rows.Count
                            Dim selRow As Integer = .SelectedCells(0).OwningRow.Index
                            Dim num As Integer = 1
                            ' Row 0 cannot move higher, so it is skipped.
                            If selRow = 0 Then
                                Continue For
                            End If
                            Dim col As Integer = .SelectedCells(0).OwningColumn.Index
                            Dim sel As DataGridViewRow = .Rows(selRow)
                            ' The row is removed and reinserted one index higher. The selection is
                            ' then restored on the same column.
                            .Rows.Remove(sel)
                            .Rows.Insert(selRow - num, sel)
                            .ClearSelection()
                            .Rows(selRow - num).Cells(col).Selected = True
                        End With
                    Catch
                    End Try
                Next            'Потом проверяем, чтобы не было дублирования в кинематических парах, если успеем ставим порядок кинематических пар
            Catch
            End Try
            Try
                Dim nz As Double()
                Dim kp As Double = 0
                Dim ks As Double = 0
                ' This pass walks rows in their current order. For each row, it looks ahead for
                ' the first visible row whose column 12 pair equals this row's column 13 pair.
                For i = 0 To DataGridView2.RowCount - 1
                    nz = DataGridView2.Item(13, i).Value
                    kp = nz(0)
                    ks = nz(1)
                    For j = i To DataGridView2.RowCount - 1
                        If Not i = j And DataGridView2.Rows(j).Visible Then
                            Dim nz1 As Double() = DataGridView2.Item(12, j).Value
                            Dim kp1 As Double = nz1(0)
                            Dim ks1 As Double = nz1(1)
                            ' Both pairs are compared as two-decimal strings. For example, 1.004
                            ' and 1.0 both format as "1.00" and count as a match.
                            If Format(kp1, "0.00") = Format(kp, "0.00") And Format(ks1, "0.00") = Format(ks, "0.00") Then
                                Dim kk1 As Integer = j
                                Try
                                    ' The matched row is bubbled up one step per iteration until
                                    ' it sits at i + 1, directly after row i. For example, with i
                                    ' = 0 and j = 3, it moves from 3 to 2 and then to 1.
                                    For p = kk1 To i + 1 Step -1
                                        If DataGridView2.Rows(p).Visible And Not p = i + 1 Then
                                            DataGridView2.ClearSelection()
                                            DataGridView2.CurrentCell = DataGridView2.Item(3, p)
                                            DataGridView2.Item(3, p).Selected = True
                                            Try
                                                With DataGridView2
                                                    Dim row As Integer = .Rows.Count
                                                    Dim selRow As Integer = .SelectedCells(0).OwningRow.Index
                                                    Dim num As Integer = 1
                                                    If selRow = 0 Then
                                                        Continue For
                                                    End If
                                                    Dim col As Integer = .SelectedCells(0).OwningColumn.Index
                                                    Dim sel As DataGridViewRow = .Rows(selRow)
                                                    .Rows.Remove(sel)
                                                    .Rows.Insert(selRow - num, sel)
                                                    .ClearSelection()
                                                    .Rows(selRow - num).Cells(col).Selected = True
                                                End With
                                            Catch
                                            End Try
                                        End If
                                    Next
                                Catch
                                End Try
                                ' Only the first match is pulled up. The outer loop then continues
                                ' from the row just placed, extending the chain.
                                Exit For
                            End If
                        End If
                    Next
                Next
            Catch
            End Try
        Catch
        End Try
    End Sub
End Class
