' Handles a menu command that applies one kind of equipment, chosen by stroka1, to the visible
' rows of DataGridView1 whose column 1 is ticked. When SPE is 1, it builds a specification grid on
' Редактор_спецификация with ten rows for each distinct column 10 value and fills the choices from
' the Опора table of Form1's data set. Otherwise it marks the first and last suitable rows in
' column stroka1. After either branch, if ZNA is 1 and ZNA1 is 0, it connects to the CAD program
' named by progIDstr and calls ZNACKI1 for each row. Every path then ends at UpdateRows, which
' calls IZMENENIE for each row.
Imports System.Runtime.InteropServices


Partial Public Class Редактор
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' stroka1 has two roles here. It is a column index into DataGridView1, and it selects one of
    ''' the ten equipment rows, from 30 for the first row to 39 for the tenth.
    ''' </summary>
    Private Sub ToolStripMenuItem37_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem37.Click
        ' koff stays 1 for the whole run, including while the specification dialog is open. It is
        ' set back to 0 only as the last step.
        koff = 1
        If SPE = 1 Then
            Try
                Редактор_спецификация.Close()
                REDSPEC = 4
                ' retI collects the distinct column 10 values in first-seen order, and r is their
                ' count. The array holds 501 entries, so a 502nd distinct value throws, and the
                ' outer Catch sends control to UpdateRows.
                Dim retI(500) As String
                Dim w, r, r1 As Integer
                Dim m As Integer
                Dim bufZ As Object
                Dim pos1() As String, pos2 As New List(Of String) From {""}
                r = 0
                Редактор_спецификация.CheckedListBox1.Items.Clear()
                ' One pass over the grid does two jobs. It fills CheckedListBox1 from column 9,
                ' and it gathers the distinct column 10 values. VB's And evaluates both conditions
                ' on every row.
                For w = 0 To DataGridView1.Rows.Count - 1
                    If DataGridView1.Rows(w).Visible = True And DataGridView1.Item(1, w).Value = True Then
                        Редактор_спецификация.kol += 1
                        Try
                            bufZ = DataGridView1.Item(9, w).Value
                            ' pos2 holds every column 9 text handled so far. A row whose text is
                            ' one of them, or empty, adds no new list items.
                            If Not pos2.Contains(bufZ) Then
                                ' An exception here, for example a column 9 value of Nothing, is
                                ' swallowed by the inner Catch. The row still takes part in the
                                ' column 10 collection below.
                                pos1 = bufZ.Split(";")

                                For r1 = 0 To pos1.Length - 1
                                    Dim strsrav1 = ""
                                    strsrav1 = pos1(r1)
                                    ' Only one leading space is removed, so "a; b" yields the
                                    ' items "a" and "b". The text "  c" keeps one space.
                                    If strsrav1.StartsWith(" ") Then strsrav1 = strsrav1.Remove(0, 1)
                                    Редактор_спецификация.CheckedListBox1.Items.Add(strsrav1)
                                    If ToolStripComboBox1.Text <> "" Then
                                        ' Index 0 of the combo ticks every item. Index n ticks
                                        ' only the item at position n - 1 of this row's list.
                                        If ToolStripComboBox1.SelectedIndex = 0 Then
                                            Редактор_спецификация.CheckedListBox1.SetItemChecked(Редактор_спецификация.CheckedListBox1.Items.Count - 1, True)
                                        Else
                                            If r1 = ToolStripComboBox1.SelectedIndex - 1 Then Редактор_спецификация.CheckedListBox1.SetItemChecked(Редактор_спецификация.CheckedListBox1.Items.Count - 1, True)
                                        End If
                                    End If
                                Next
                                ' The text is recorded only after all its pieces are added, so an
                                ' identical column 9 text on a later row is skipped as a whole.
                                pos2.Add(bufZ)
                            End If
                        Catch ex As Exception
                        End Try

                        ' Worked example: column 10 values A, B, A. The first row stores A and
                        ' makes r = 1. For B, l = 0 does not match and equals r - 1, so B goes to
                        ' retI(1) and r becomes 2. For the second A, the first comparison matches
                        ' and nothing is added.
                        If r = 0 Then
                            retI(r) = DataGridView1.Item(10, w).Value
                            r = r + 1

                        Else
                            ' A value is appended only when the scan reaches the last stored entry
                            ' without a match.
                            For l = 0 To r - 1
                                If retI(l) = DataGridView1.Item(10, w).Value Then
                                    Exit For
                                Else
                                    If l = r - 1 Then
                                        retI(r) = DataGridView1.Item(10, w).Value
                                        r = r + 1
                                        Exit For
                                    End If
                                End If
                            Next
                        End If

                    End If
                Next
                Редактор_спецификация.DataGridView1.RowCount = r * 10

                m = 0
                ' m turns 1 as soon as any combo cell gets an item. It decides below whether the
                ' dialog opens or the "no such specification" toast is shown.
                For j = 0 To r - 1
                    For k = 0 To 9
                        Редактор_спецификация.DataGridView1.Item(0, j * 10 + k).Value = retI(j)
                    Next
                    Try
                        Dim cc As DataGridViewComboBoxCell
                        ' Only the first Опора row whose column 1 equals retI(j) is used, because
                        ' of the Exit For after its pieces are processed.
                        For i = 0 To Form1.Database1DataSet1.Опора.Rows.Count - 1
                            If Form1.Database1DataSet1.Опора.Rows(i).Item(1) = retI(j) Then
                                ' Worked example: column 16 text "1]X*p^2]Y*q" splits into "1]X*p"
                                ' and "2]Y*q". Each piece is then split on "*", and only its first
                                ' part is examined.
                                Dim vxSpamArr As String() = Form1.Database1DataSet1.Опора.Rows(i).Item(16).ToString().Split("^")
                                Dim vxSpamArr_length As Integer = vxSpamArr.Length() - 1
                                For n = 0 To vxSpamArr_length
                                    Dim pos() As String = vxSpamArr(n).ToString().Split("*")
                                    For k = 0 To 9
                                        ' Each of the ten tests fires only when k equals stroka1 -
                                        ' 30 and the piece carries the matching marker. So with
                                        ' stroka1 = 30, the piece "1]X" adds "X" to the combo in
                                        ' column 2 of row j*10. The marker is removed by dropping
                                        ' its first two characters.
                                        If k = 0 And pos(0).Contains("1]") And stroka1 = 30 Then
                                            cc = Редактор_спецификация.DataGridView1.Item(2, j * 10 + k)
                                            pos(0) = pos(0).Remove(0, 2)
                                            cc.Items.Add(pos(0))
                                            ' The first item added to a cell also becomes its
                                            ' value, and later items are only extra choices. For
                                            ' example, pieces "1]X" and "1]Z" leave the value at
                                            ' X, with the choices X and Z.
                                            If cc.Items.Count = 1 Then Редактор_спецификация.DataGridView1.Item(2, j * 10 + k).Value = pos(0)
                                            m = 1
                                        End If
                                        If k = 1 And pos(0).Contains("2]") And stroka1 = 31 Then
                                            cc = Редактор_спецификация.DataGridView1.Item(2, j * 10 + k)
                                            pos(0) = pos(0).Remove(0, 2)
                                            cc.Items.Add(pos(0))
                                            If cc.Items.Count = 1 Then Редактор_спецификация.DataGridView1.Item(2, j * 10 + k).Value = pos(0)
                                            m = 1
                                        End If
                                        If k = 2 And pos(0).Contains("3]") And stroka1 = 32 Then
                                            cc = Редактор_спецификация.DataGridView1.Item(2, j * 10 + k)
                                            pos(0) = pos(0).Remove(0, 2)
                                            cc.Items.Add(pos(0))
                                            If cc.Items.Count = 1 Then Редактор_спецификация.DataGridView1.Item(2, j * 10 + k).Value = pos(0)
                                            m = 1
                                        End If
                                        If k = 3 And pos(0).Contains("4]") And stroka1 = 33 Then
                                            cc = Редактор_спецификация.DataGridView1.Item(2, j * 10 + k)
                                            pos(0) = pos(0).Remove(0, 2)
                                            cc.Items.Add(pos(0))
                                            If cc.Items.Count = 1 Then Редактор_спецификация.DataGridView1.Item(2, j * 10 + k).Value = pos(0)
                                            m = 1
                                        End If
                                        If k = 4 And pos(0).Contains("5]") And stroka1 = 34 Then
                                            cc = Редактор_спецификация.DataGridView1.Item(2, j * 10 + k)
                                            pos(0) = pos(0).Remove(0, 2)
                                            cc.Items.Add(pos(0))
                                            If cc.Items.Count = 1 Then Редактор_спецификация.DataGridView1.Item(2, j * 10 + k).Value = pos(0)
                                            m = 1
                                        End If
                                        If k = 5 And pos(0).Contains("6]") And stroka1 = 35 Then
                                            cc = Редактор_спецификация.DataGridView1.Item(2, j * 10 + k)
                                            pos(0) = pos(0).Remove(0, 2)
                                            cc.Items.Add(pos(0))
                                            If cc.Items.Count = 1 Then Редактор_спецификация.DataGridView1.Item(2, j * 10 + k).Value = pos(0)
                                            m = 1
                                        End If
                                        If k = 6 And pos(0).Contains("7]") And stroka1 = 36 Then
                                            cc = Редактор_спецификация.DataGridView1.Item(2, j * 10 + k)
                                            pos(0) = pos(0).Remove(0, 2)
                                            cc.Items.Add(pos(0))
                                            If cc.Items.Count = 1 Then Редактор_спецификация.DataGridView1.Item(2, j * 10 + k).Value = pos(0)
                                            m = 1
                                        End If
                                        If k = 7 And pos(0).Contains("8]") And stroka1 = 37 Then
                                            cc = Редактор_спецификация.DataGridView1.Item(2, j * 10 + k)
                                            pos(0) = pos(0).Remove(0, 2)
                                            cc.Items.Add(pos(0))
                                            If cc.Items.Count = 1 Then Редактор_спецификация.DataGridView1.Item(2, j * 10 + k).Value = pos(0)
                                            m = 1
                                        End If
                                        If k = 8 And pos(0).Contains("9]") And stroka1 = 38 Then
                                            cc = Редактор_спецификация.DataGridView1.Item(2, j * 10 + k)
                                            pos(0) = pos(0).Remove(0, 2)
                                            cc.Items.Add(pos(0))
                                            If cc.Items.Count = 1 Then Редактор_спецификация.DataGridView1.Item(2, j * 10 + k).Value = pos(0)
                                            m = 1
                                        End If
                                        If k = 9 And pos(0).Contains("10]") And stroka1 = 39 Then
                                            cc = Редактор_спецификация.DataGridView1.Item(2, j * 10 + k)
                                            ' The marker "10]" is three characters long. This case
                                            ' cuts through the first "]", so "10]W" becomes "W".
                                            pos(0) = pos(0).Remove(0, pos(0).IndexOf("]") + 1)
                                            cc.Items.Add(pos(0))
                                            If cc.Items.Count = 1 Then Редактор_спецификация.DataGridView1.Item(2, j * 10 + k).Value = pos(0)
                                            m = 1
                                        End If
                                    Next

                                Next
                                ' Leaves the Опора search after the first matching row has been
                                ' fully processed.
                                Exit For
                            End If
                        Next
                    Catch ex As Exception
                    End Try

                    Редактор_спецификация.DataGridView1.Item(1, j * 10).Value = "Заземление"
                    Редактор_спецификация.DataGridView1.Item(1, j * 10 + 1).Value = "Разрядник"
                    Редактор_спецификация.DataGridView1.Item(1, j * 10 + 2).Value = "ОПН"
                    Редактор_спецификация.DataGridView1.Item(1, j * 10 + 3).Value = "Светильник"
                    Редактор_спецификация.DataGridView1.Item(1, j * 10 + 4).Value = "Светильник LED"
                    Редактор_спецификация.DataGridView1.Item(1, j * 10 + 5).Value = "Разъединитель"
                    Редактор_спецификация.DataGridView1.Item(1, j * 10 + 6).Value = "Переносное заземление"
                    Редактор_спецификация.DataGridView1.Item(1, j * 10 + 7).Value = "Кабельная муфта"
                    Редактор_спецификация.DataGridView1.Item(1, j * 10 + 8).Value = "Дополнительно №1"
                    Редактор_спецификация.DataGridView1.Item(1, j * 10 + 9).Value = "Дополнительно №2"
                    ' Only the row for stroka1 stays visible in each block. If stroka1 is outside
                    ' 30 to 39, all ten rows are hidden and m stays 0.
                    If stroka1 <> 30 Then Редактор_спецификация.DataGridView1.Rows(j * 10).Visible = False
                    If stroka1 <> 31 Then Редактор_спецификация.DataGridView1.Rows(j * 10 + 1).Visible = False
                    If stroka1 <> 32 Then Редактор_спецификация.DataGridView1.Rows(j * 10 + 2).Visible = False
                    If stroka1 <> 33 Then Редактор_спецификация.DataGridView1.Rows(j * 10 + 3).Visible = False
                    If stroka1 <> 34 Then Редактор_спецификация.DataGridView1.Rows(j * 10 + 4).Visible = False
                    If stroka1 <> 35 Then Редактор_спецификация.DataGridView1.Rows(j * 10 + 5).Visible = False
                    If stroka1 <> 36 Then Редактор_спецификация.DataGridView1.Rows(j * 10 + 6).Visible = False
                    If stroka1 <> 37 Then Редактор_спецификация.DataGridView1.Rows(j * 10 + 7).Visible = False
                    If stroka1 <> 38 Then Редактор_спецификация.DataGridView1.Rows(j * 10 + 8).Visible = False
                    If stroka1 <> 39 Then Редактор_спецификация.DataGridView1.Rows(j * 10 + 9).Visible = False
                Next
                ' The dialog is modal, so the CAD step below runs only after it closes. It runs
                ' then only if ZNA1 is 0 when the dialog returns.
                If m = 1 Then
                    ZNA1 = 1
                    Редактор_спецификация.ShowDialog(Me)
                Else
                    Try
                        ' Random.Next returns the lower bound when both bounds are equal. So the
                        ' toast always gets 2000 here and a height of 100.
                        Dim toast As ToastForm = New ToastForm(rng.Next(2000, 2000), "Такой спецификации в базе нет!!!")
                        toast.Height = rng.Next(100, 100)
                        toast.Show()
                    Catch ex As Exception
                    End Try
                    ' No match was found. The jump skips the CAD step and the final ZNA1 reset,
                    ' and refreshes the rows.
                    GoTo UpdateRows
                End If

            Catch ex As Exception
                ' Any failure while building the specification clears ZNA1 and skips the CAD step.
                ZNA1 = 0
                GoTo UpdateRows
            End Try
        Else
            Dim i, i1 As Integer
            i = 0
            i1 = 0
            Try
                For i2 = 0 To DataGridView1.Rows.Count - 1
                    ' First pass: clears column stroka1 on every ticked visible row. Cells whose
                    ' Tag is 1 keep their value, and the next pass skips them as well.
                    If DataGridView1.Rows(i2).Visible = True And DataGridView1.Item(1, i2).Value = True And DataGridView1.Item(stroka1, i2).Tag <> 1 Then DataGridView1.Item(stroka1, i2).Value = False
                Next
            Catch ex As Exception
            End Try
            Try
                For i2 = 0 To DataGridView1.Rows.Count - 1
                    ' Only the first and the last qualifying rows get True, and rows with "Отв. №"
                    ' in column 2 are excluded. If no row qualifies, no row is marked.
                    If DataGridView1.Rows(i2).Visible = True And DataGridView1.Item(1, i2).Value = True And DataGridView1.Item(2, i2).Value <> "Отв. №" And DataGridView1.Item(stroka1, i2).Tag <> 1 Then
                        ' Worked example: rows 3, 5 and 8 qualify. Row 3 is set during the loop,
                        ' i1 ends at 8, and row 8 is set afterwards. If only row 4 qualifies, it
                        ' is set twice.
                        If i = 0 Then
                            DataGridView1.Item(stroka1, i2).Value = True
                            i = 1
                        End If
                        i1 = i2
                    End If
                Next
                If i = 1 Then DataGridView1.Item(stroka1, i1).Value = True
                ' Leaves the grid with no selected cell and no current cell after the values
                ' change.
                DataGridView1.ClearSelection()
                DataGridView1.CurrentCell = Nothing
            Catch ex As Exception
            End Try
            Try
                Dim toast As ToastForm = New ToastForm(rng.Next(2000, 2000), "Откорректируйте спецификацию!!!")
                toast.Height = rng.Next(100, 100)
                toast.Show()
            Catch ex As Exception
            End Try
        End If

        ' With SPE other than 1, ZNA1 is untouched by this handler, so the drawing step depends
        ' only on ZNA and on ZNA1 being 0 on entry.
        If ZNA = 1 And ZNA1 = 0 Then
            Try
                ' Each CAD branch obtains AcadApp through CreateObject with the stored ProgID. If
                ' creation fails, an error box is shown and the drawing is skipped. Only the
                ' AutoCAD branch also makes the application visible.
                If progIDstr = "AutoCAD.Application" Then
                    Try
                        AcadApp = CreateObject(progIDstr)
                        AcadApp.Visible = True
                    Catch
                        MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        GoTo UpdateRows
                    End Try
                    Try
                        ' A busy CAD program stops the step. An exception thrown by the check
                        ' itself is ignored, and drawing proceeds.
                        If AcadApp.GetAcadState.IsQuiescent = False Then
                            MsgBox("AutoCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                            GoTo UpdateRows
                        End If
                    Catch ex As Exception
                    End Try
                End If
                If progIDstr = "NanoCAD.Application" Then
                    Try
                        AcadApp = CreateObject(progIDstr)
                    Catch
                        MsgBox("Не запущен NanoCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        GoTo UpdateRows
                    End Try
                    Try
                        ' This branch queries GetState, while the other two query GetAcadState.
                        If AcadApp.GetState.IsQuiescent = False Then
                            MsgBox("NanoCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                            GoTo UpdateRows
                        End If
                    Catch ex As Exception
                    End Try
                End If
                If progIDstr = "BricscadApp.AcadApplication" Then
                    Try
                        AcadApp = CreateObject(progIDstr)
                    Catch
                        MsgBox("Не запущен BricsCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        GoTo UpdateRows
                    End Try
                    Try
                        If AcadApp.GetAcadState.IsQuiescent = False Then
                            MsgBox("BricsCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                            GoTo UpdateRows
                        End If
                    Catch ex As Exception
                    End Try
                End If
                ' If the stored document cannot be activated, nothing is drawn and control goes
                ' straight to UpdateRows.
                Try
                    Activdoc.Activate()
                Catch ex As Exception
                    GoTo UpdateRows
                End Try
                For i2 = 0 To DataGridView1.Rows.Count - 1
                    If DataGridView1.Rows(i2).Visible = True And DataGridView1.Item(1, i2).Value = True Then

                        ' stroka1 values 38 and 39, which select the two "Дополнительно" rows in
                        ' the specification grid, never reach ZNACKI1.
                        If stroka1 < 38 Then ZNACKI1(stroka1, i2)
                    End If
                Next
                Try
                    Dim toast As ToastForm = New ToastForm(rng.Next(2000, 2000), "Условные обозначения расставлены!!!")
                    toast.Height = rng.Next(100, 100)
                    toast.Show()
                Catch ex As Exception
                End Try
            Catch ex As Exception
            End Try
        End If
        ' Every path that set ZNA1 to 1 reaches this line, so the next click starts with ZNA1 = 0.
        ' The GoTo jumps bypass it, but those paths leave ZNA1 at 0.
        ZNA1 = 0
' Every path lands here, including the failure jumps, so IZMENENIE runs for each ticked visible
' row. An exception inside the loop stops the remaining rows without a message.
UpdateRows:
        Try
            For i2 = 0 To DataGridView1.Rows.Count - 1
                If DataGridView1.Rows(i2).Visible = True And DataGridView1.Item(1, i2).Value = True Then
                    IZMENENIE(i2)
                End If
            Next
        Catch ex As Exception
        End Try
        ' Placed after the refresh, so koff returns to 0 on every path that leaves the handler
        ' normally.
        koff = 0
    End Sub

End Class
