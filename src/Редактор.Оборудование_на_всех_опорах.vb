' Handles one menu command of the editor form in one of two modes, chosen by SPE. With SPE at 1 it
' gathers the visible, ticked rows of DataGridView1 and fills the specification editor's checklist
' from their column-9 values. It then builds ten rows for each distinct column-10 value, fills
' their drop-down cells with variants read from the Опора table of Form1's dataset, and opens that
' editor modally. With any other SPE it ticks the stroka1 column on those rows instead. When ZNA
' is 1 and ZNA1 is 0 it then attaches to the CAD program named by progIDstr and calls ZNACKI1 for
' each such row. Every path ends at Obnovlenie, which calls IZMENENIE for each visible ticked row,
' and koff stays 1 for the whole run.
Partial Public Class Редактор
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripMenuItem33_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem33.Click
        ' koff is raised here and lowered only on the last line. Every GoTo lands on Obnovlenie
        ' above that line and every risky step sits inside a Try, so the flag is cleared on each
        ' exit path.
        koff = 1
        ' SPE = 1 rebuilds and opens the specification editor. Any other value ticks the stroka1
        ' column directly and asks the user to correct the specification.
        If SPE = 1 Then
            Try
                Редактор_спецификация.Close()

                ' partrasst collects the distinct column-10 values in first-seen order and can
                ' hold 501 of them. A 502nd distinct value throws, which lands in the outer Catch,
                ' sets ZNA1 to 0 and jumps to Obnovlenie.
                REDSPEC = 1
                Dim partrasst(500) As String
                Dim kolrasst As Integer = 0
                Dim parlist As New List(Of String) From {""}
                Редактор_спецификация.CheckedListBox1.Items.Clear()
                Dim estVarianty As Integer
                ' Only rows that are visible and have column 1 ticked take part. The spec editor's
                ' kol is incremented once per such row, duplicates included.
                For etap = 0 To DataGridView1.Rows.Count - 1
                    If DataGridView1.Rows(etap).Visible = True And DataGridView1.Item(1, etap).Value = True Then
                        Редактор_спецификация.kol += 1

                        Try
                            Dim parznach As Object = DataGridView1.Item(9, etap).Value
                            ' parlist holds every column-9 value already listed, so a row whose
                            ' value equals one of them, or is empty, adds nothing. A failing
                            ' row is skipped by the empty Catch.
                            If parlist.Contains(parznach) = False Then
                                Dim masspar() As String
                                ' Each piece after splitting on ";" loses one leading space. For
                                ' example "a; b" yields "a" and "b".
                                masspar = parznach.Split(";")
                                For m = 0 To masspar.Length - 1
                                    Dim pt As String = ""
                                    pt = masspar(m)
                                    If pt.StartsWith(" ") Then pt = pt.Remove(0, 1)

                                    Dim idx As Integer = Редактор_спецификация.CheckedListBox1.Items.Add(pt)
                                    ' An empty combo text checks nothing. SelectedIndex 0 checks
                                    ' every piece. SelectedIndex n checks only the piece at
                                    ' position n-1, so SelectedIndex 2 checks the second piece of
                                    ' each value.
                                    If ToolStripComboBox1.Text <> "" Then
                                        If ToolStripComboBox1.SelectedIndex = 0 Then
                                            Редактор_спецификация.CheckedListBox1.SetItemChecked(idx, True)
                                        Else
                                            If m = ToolStripComboBox1.SelectedIndex - 1 Then
                                                Редактор_спецификация.CheckedListBox1.SetItemChecked(idx, True)
                                            End If
                                        End If
                                    End If

                                Next
                                ' The whole unsplit value is recorded, so a later row with exactly
                                ' the same column-9 text adds no items.
                                parlist.Add(parznach)
                            End If
                        Catch ex As Exception

                        End Try

                        ' The first value is stored without comparison. Each later value is
                        ' compared with every stored one and appended only when the last stored
                        ' entry is passed without a match. For example, with {"A","B"} stored, "C"
                        ' fails at 0, fails at 1 (= kolrasst-1), and is stored at index 2.
                        If kolrasst = 0 Then
                            partrasst(kolrasst) = DataGridView1.Item(10, etap).Value
                            kolrasst += 1
                        Else
                            For etap1 = 0 To kolrasst - 1
                                If partrasst(etap1) = DataGridView1.Item(10, etap).Value Then
                                    Exit For
                                Else
                                    If etap1 = kolrasst - 1 Then
                                        partrasst(kolrasst) = DataGridView1.Item(10, etap).Value
                                        kolrasst += 1
                                        Exit For
                                    End If
                                End If
                            Next
                        End If
                    End If
                Next
                Редактор_спецификация.DataGridView1.RowCount = kolrasst * 10
                estVarianty = 0
                For k = 0 To kolrasst - 1
                    For j = 0 To 9 Step 1
                        Редактор_спецификация.DataGridView1.Item(0, k * 10 + j).Value = partrasst(k)
                    Next

                    Try
                        ' Only the first Опора row whose column 1 equals the value is used; Exit
                        ' For stops the search after it. Its column 16 is split on "^" into
                        ' entries, and only the text before the first "*" of each entry is
                        ' examined.
                        For i = 0 To Form1.Database1DataSet1.Опора.Rows.Count - 1
                            If Form1.Database1DataSet1.Опора.Rows(i).Item(1) = partrasst(k) Then
                                Dim massred() As String
                                massred = Form1.Database1DataSet1.Опора.Rows(i).Item(16).ToString.Split("^")
                                For red = 0 To massred.Length - 1
                                    Dim massred1() As String
                                    massred1 = massred(red).Split("*")
                                    Dim yacheikaCombo As DataGridViewComboBoxCell
                                    For jj = 0 To 9
                                        ' Slot jj is filled only when stroka1 equals 30+jj and the
                                        ' text contains the marker jj+1 followed by "]". The first
                                        ' two characters are dropped before the text is added to
                                        ' the column-2 drop-down. For example, with stroka1 = 33
                                        ' the text "4]abc" becomes "abc" in row k*10+3. The first
                                        ' item added also becomes the cell's value.
                                        If jj = 0 And massred1(0).Contains("1]") And stroka1 = 30 Then
                                            yacheikaCombo = Редактор_спецификация.DataGridView1.Item(2, k * 10 + jj)
                                            massred1(0) = massred1(0).Remove(0, 2)
                                            yacheikaCombo.Items.Add(massred1(0))
                                            If yacheikaCombo.Items.Count = 1 Then Редактор_спецификация.DataGridView1.Item(2, k * 10 + jj).Value = massred1(0)
                                            ' estVarianty records that at least one variant was
                                            ' found for any block, which decides below whether the
                                            ' editor opens.
                                            estVarianty = 1
                                        End If
                                        If jj = 1 And massred1(0).Contains("2]") And stroka1 = 31 Then
                                            yacheikaCombo = Редактор_спецификация.DataGridView1.Item(2, k * 10 + jj)
                                            massred1(0) = massred1(0).Remove(0, 2)
                                            yacheikaCombo.Items.Add(massred1(0))
                                            If yacheikaCombo.Items.Count = 1 Then Редактор_спецификация.DataGridView1.Item(2, k * 10 + jj).Value = massred1(0)
                                            estVarianty = 1
                                        End If
                                        If jj = 2 And massred1(0).Contains("3]") And stroka1 = 32 Then
                                            yacheikaCombo = Редактор_спецификация.DataGridView1.Item(2, k * 10 + jj)
                                            massred1(0) = massred1(0).Remove(0, 2)
                                            yacheikaCombo.Items.Add(massred1(0))
                                            If yacheikaCombo.Items.Count = 1 Then Редактор_спецификация.DataGridView1.Item(2, k * 10 + jj).Value = massred1(0)
                                            estVarianty = 1
                                        End If
                                        If jj = 3 And massred1(0).Contains("4]") And stroka1 = 33 Then
                                            yacheikaCombo = Редактор_спецификация.DataGridView1.Item(2, k * 10 + jj)
                                            massred1(0) = massred1(0).Remove(0, 2)
                                            yacheikaCombo.Items.Add(massred1(0))
                                            If yacheikaCombo.Items.Count = 1 Then Редактор_спецификация.DataGridView1.Item(2, k * 10 + jj).Value = massred1(0)
                                            estVarianty = 1
                                        End If
                                        If jj = 4 And massred1(0).Contains("5]") And stroka1 = 34 Then
                                            yacheikaCombo = Редактор_спецификация.DataGridView1.Item(2, k * 10 + jj)
                                            massred1(0) = massred1(0).Remove(0, 2)
                                            yacheikaCombo.Items.Add(massred1(0))
                                            If yacheikaCombo.Items.Count = 1 Then Редактор_спецификация.DataGridView1.Item(2, k * 10 + jj).Value = massred1(0)
                                            estVarianty = 1
                                        End If
                                        If jj = 5 And massred1(0).Contains("6]") And stroka1 = 35 Then
                                            yacheikaCombo = Редактор_спецификация.DataGridView1.Item(2, k * 10 + jj)
                                            massred1(0) = massred1(0).Remove(0, 2)
                                            yacheikaCombo.Items.Add(massred1(0))
                                            If yacheikaCombo.Items.Count = 1 Then Редактор_спецификация.DataGridView1.Item(2, k * 10 + jj).Value = massred1(0)
                                            estVarianty = 1
                                        End If
                                        If jj = 6 And massred1(0).Contains("7]") And stroka1 = 36 Then
                                            yacheikaCombo = Редактор_спецификация.DataGridView1.Item(2, k * 10 + jj)
                                            massred1(0) = massred1(0).Remove(0, 2)
                                            yacheikaCombo.Items.Add(massred1(0))
                                            If yacheikaCombo.Items.Count = 1 Then Редактор_спецификация.DataGridView1.Item(2, k * 10 + jj).Value = massred1(0)
                                            estVarianty = 1
                                        End If
                                        If jj = 7 And massred1(0).Contains("8]") And stroka1 = 37 Then
                                            yacheikaCombo = Редактор_спецификация.DataGridView1.Item(2, k * 10 + jj)
                                            massred1(0) = massred1(0).Remove(0, 2)
                                            yacheikaCombo.Items.Add(massred1(0))
                                            If yacheikaCombo.Items.Count = 1 Then Редактор_спецификация.DataGridView1.Item(2, k * 10 + jj).Value = massred1(0)
                                            estVarianty = 1
                                        End If
                                        If jj = 8 And massred1(0).Contains("9]") And stroka1 = 38 Then
                                            yacheikaCombo = Редактор_спецификация.DataGridView1.Item(2, k * 10 + jj)
                                            massred1(0) = massred1(0).Remove(0, 2)
                                            yacheikaCombo.Items.Add(massred1(0))
                                            If yacheikaCombo.Items.Count = 1 Then Редактор_спецификация.DataGridView1.Item(2, k * 10 + jj).Value = massred1(0)
                                            estVarianty = 1
                                        End If
                                        ' The tenth slot's marker is three characters long, so the
                                        ' cut runs through the first "]" instead of a fixed two
                                        ' characters. For example "10]abc" gives ind = 2 and
                                        ' Remove(0, 3) leaves "abc".
                                        If jj = 9 And massred1(0).Contains("10]") And stroka1 = 39 Then
                                            yacheikaCombo = Редактор_спецификация.DataGridView1.Item(2, k * 10 + jj)
                                            Dim ind As Integer = massred1(0).IndexOf("]")
                                            massred1(0) = massred1(0).Remove(0, ind + 1)
                                            yacheikaCombo.Items.Add(massred1(0))
                                            If yacheikaCombo.Items.Count = 1 Then Редактор_спецификация.DataGridView1.Item(2, k * 10 + jj).Value = massred1(0)
                                            estVarianty = 1
                                        End If
                                    Next
                                Next
                                ' Parsing errors in this lookup, such as a value that cannot be
                                ' compared, are swallowed, so the block keeps its labels with no
                                ' variants.
                                Exit For
                            End If
                        Next
                    Catch ex As Exception

                    End Try

                    Редактор_спецификация.DataGridView1.Item(1, k * 10).Value = "Заземление"
                    Редактор_спецификация.DataGridView1.Item(1, k * 10 + 1).Value = "Разрядник"
                    Редактор_спецификация.DataGridView1.Item(1, k * 10 + 2).Value = "ОПН"
                    Редактор_спецификация.DataGridView1.Item(1, k * 10 + 3).Value = "Светильник"
                    Редактор_спецификация.DataGridView1.Item(1, k * 10 + 4).Value = "Светильник LED"
                    Редактор_спецификация.DataGridView1.Item(1, k * 10 + 5).Value = "Разъединитель"
                    Редактор_спецификация.DataGridView1.Item(1, k * 10 + 6).Value = "Переносное заземление"
                    Редактор_спецификация.DataGridView1.Item(1, k * 10 + 7).Value = "Кабельная муфта"
                    Редактор_спецификация.DataGridView1.Item(1, k * 10 + 8).Value = "Дополнительно №1"
                    Редактор_спецификация.DataGridView1.Item(1, k * 10 + 9).Value = "Дополнительно №2"


                    ' Within each block only row k*10 + (stroka1 - 30) stays visible. A stroka1
                    ' outside 30 to 39 hides all ten rows.
                    If stroka1 <> 30 Then Редактор_спецификация.DataGridView1.Rows(k * 10).Visible = False
                    If stroka1 <> 31 Then Редактор_спецификация.DataGridView1.Rows(k * 10 + 1).Visible = False
                    If stroka1 <> 32 Then Редактор_спецификация.DataGridView1.Rows(k * 10 + 2).Visible = False
                    If stroka1 <> 33 Then Редактор_спецификация.DataGridView1.Rows(k * 10 + 3).Visible = False
                    If stroka1 <> 34 Then Редактор_спецификация.DataGridView1.Rows(k * 10 + 4).Visible = False
                    If stroka1 <> 35 Then Редактор_спецификация.DataGridView1.Rows(k * 10 + 5).Visible = False
                    If stroka1 <> 36 Then Редактор_спецификация.DataGridView1.Rows(k * 10 + 6).Visible = False
                    If stroka1 <> 37 Then Редактор_спецификация.DataGridView1.Rows(k * 10 + 7).Visible = False
                    If stroka1 <> 38 Then Редактор_спецификация.DataGridView1.Rows(k * 10 + 8).Visible = False
                    If stroka1 <> 39 Then Редактор_спецификация.DataGridView1.Rows(k * 10 + 9).Visible = False

                Next
                ' ZNA1 is set to 1 before the modal dialog. If it is still 1 when this method
                ' resumes, the CAD block below is skipped, and the flag is then reset to 0.
                If estVarianty = 1 Then
                    ZNA1 = 1
                    Редактор_спецификация.ShowDialog(Me)
                Else
                    Try
                        ' Random.Next with equal bounds returns that bound, so the toast always
                        ' gets 2000 and a height of 100.
                        Dim toast = New ToastForm(rng.Next(2000, 2000), "Такой спецификации в базе нет!!!") With {
                            .Height = rng.Next(100, 100)}
                        toast.Show()
                    Catch ex As Exception

                    End Try
                    ' This jump and the Catch below bypass both the CAD block and the ZNA1 reset.
                    ' The Catch clears ZNA1 itself; the jump leaves it as it was.
                    GoTo Obnovlenie
                End If
            Catch ex As Exception
                ZNA1 = 0
                GoTo Obnovlenie
            End Try
        Else
            Try
                Try
                    For i = 0 To DataGridView1.Rows.Count - 1
                        ' Rows whose column 2 reads "Отв. №" are excluded in this mode.
                        If DataGridView1.Rows(i).Visible = True And DataGridView1.Item(1, i).Value = True And DataGridView1.Item(2, i).Value <> "Отв. №" Then
                            ' A cell tagged 1 keeps its current value; every other qualifying cell
                            ' in column stroka1 is set to True.
                            If DataGridView1.Item(stroka1, i).Tag = 1 Then
                            Else
                                DataGridView1.Item(stroka1, i).Value = True
                            End If

                        End If
                    Next
                    ' Selection and the current cell are cleared both inside and after the inner
                    ' Try, so they are also cleared when the loop throws partway.
                    DataGridView1.ClearSelection()
                    DataGridView1.CurrentCell = Nothing
                Catch ex As Exception

                End Try
                DataGridView1.ClearSelection()
                DataGridView1.CurrentCell = Nothing
            Catch ex As Exception

            End Try
            Try
                Dim toast = New ToastForm(rng.Next(2000, 2000), "Откорректируйте спецификацию!!!") With {
                    .Height = rng.Next(100, 100)}
                toast.Show()
            Catch ex As Exception

            End Try
        End If


        If ZNA = 1 And ZNA1 = 0 Then

            Try
                ' Each supported program is attached through its COM ProgID via late binding. A
                ' failed CreateObject reports that the program is not running and jumps to the
                ' refresh. Only the AutoCAD object is also made visible.
                If progIDstr = "AutoCAD.Application" Then
                    Try
                        AcadApp = CreateObject(progIDstr)
                        AcadApp.Visible = True
                    Catch ex As Exception
                        MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        GoTo Obnovlenie
                    End Try

                    Try
                        ' A busy program stops the placement. If the state query itself throws,
                        ' the error is ignored and placement continues.
                        If AcadApp.GetAcadState.IsQuiescent = False Then
                            MsgBox("AutoCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                            GoTo Obnovlenie
                        End If
                    Catch ex As Exception

                    End Try
                End If

                If progIDstr = "NanoCAD.Application" Then
                    Try
                        AcadApp = CreateObject(progIDstr)
                    Catch ex As Exception
                        MsgBox("Не запущен NanoCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        GoTo Obnovlenie
                    End Try

                    Try
                        ' The state query differs here: GetState instead of GetAcadState.
                        If AcadApp.GetState.IsQuiescent = False Then
                            MsgBox("NanoCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                            GoTo Obnovlenie
                        End If
                    Catch ex As Exception

                    End Try

                End If

                If progIDstr = "BricscadApp.AcadApplication" Then
                    Try
                        AcadApp = CreateObject(progIDstr)

                    Catch ex As Exception
                        MsgBox("Не запущен BricsCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        GoTo Obnovlenie
                    End Try

                    Try
                        If AcadApp.GetAcadState.IsQuiescent = False Then
                            MsgBox("BricsCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                            GoTo Obnovlenie
                        End If
                    Catch ex As Exception

                    End Try

                End If
                Try
                    ' Activdoc must be activated before any symbols are placed. If activation
                    ' fails, nothing is drawn.
                    Activdoc.Activate
                Catch ex As Exception
                    GoTo Obnovlenie
                End Try

                For i = 0 To DataGridView1.Rows.Count - 1
                    If DataGridView1.Rows(i).Visible = True And DataGridView1.Item(1, i).Value = True Then

                        ' ZNACKI1 is called only for stroka1 values below 38. For example stroka1
                        ' = 33 calls ZNACKI1(33, i) for every visible ticked row, while 38 and 39
                        ' place nothing.
                        If stroka1 < 38 Then
                            ZNACKI1(stroka1, i)
                        End If
                    End If
                Next

                Try
                    Dim toast = New ToastForm(rng.Next(2000, 2000), "Условные обозначения расставлены!!!") With {
                        .Height = rng.Next(100, 100)}
                    toast.Show()
                Catch ex As Exception

                End Try

            Catch ex As Exception

            End Try

        End If
        ' This line is reached only by falling through. Paths that jump to Obnovlenie skip it.
        ZNA1 = 0
Obnovlenie:
        Try
            ' Refreshes each visible ticked row on every exit path. Because the Try wraps the
            ' whole loop, an exception in one IZMENENIE call leaves the remaining rows
            ' unrefreshed.
            For i = 0 To DataGridView1.Rows.Count - 1
                If DataGridView1.Rows(i).Visible = True And DataGridView1.Item(1, i).Value = True Then
                    IZMENENIE(i)
                End If
            Next
        Catch ex As Exception

        End Try

        koff = 0
    End Sub

End Class
