' Handles one menu command that works in one of two modes chosen by SPE, using the column index
' stroka1 (30 to 39) to pick one of ten equipment kinds. In specification mode it collects the
' checked, visible rows of DataGridView1 and lists their column 9 entries in the specification
' dialog. It then builds a ten-row block for each distinct column 10 value, fills the stroka1 row
' of each block from the Опора table and shows the dialog. In the other mode it re-marks column
' stroka1 so that marks fall on the first and last eligible rows and about every 200 units of
' column 16 between them. When ZNA is 1 and ZNA1 is 0 it then connects to the CAD program named by
' progIDstr and calls ZNACKI1 for each eligible row; every path ends by calling IZMENENIE on
' eligible rows.
Imports System.Runtime.InteropServices

Partial Public Class Редактор
    Inherits System.Windows.Forms.Form

#Region "Объявление переменных"

#End Region

    ''' <summary>
    ''' koff stays 1 for the whole run and goes back to 0 only after the Обновить label, which is
    ''' where every GoTo in this method jumps.
    ''' </summary>
    Private Sub ToolStripMenuItem36_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem36.Click
        koff = 1
        ' SPE = 1 selects specification mode; any other value runs the 200-unit spacing pass in
        ' the Else branch.
        If SPE = 1 Then
            Try
                Редактор_спецификация.Close()
                REDSPEC = 3
                ' newarray holds the distinct column 10 values in the order first seen, and nk is
                ' their count; indices 0 to 500 give room for 501 values, and one more makes the
                ' assignment throw into the outer Catch, which clears ZNA1 and jumps to Обновить.
                Dim newarray(500) As String
                Dim nk As Integer = 0
                ' The list starts with an empty string, so an empty column 9 value counts as
                ' already listed and adds nothing to the checked list.
                Dim dobavlennyeSpiski As New List(Of String) From {""}

                Редактор_спецификация.CheckedListBox1.Items.Clear()

                For i As Integer = 0 To DataGridView1.Rows.Count - 1
                    ' A row is eligible only when it is visible and its column 1 cell is checked;
                    ' every later loop over DataGridView1 rows uses the same test, and the spacing
                    ' pass adds one more check on column 2.
                    If DataGridView1.Rows(i).Visible = True And DataGridView1.Item(1, i).Value = True Then
                        Редактор_спецификация.kol += 1
                        ' An error while reading or splitting column 9 is swallowed so that the
                        ' row's column 10 value is still collected below.
                        Try
                            Dim wireMark As Object = DataGridView1.Item(9, i).Value

                            ' A row's column 9 text is listed only when it is not empty and no
                            ' earlier row had the same text.
                            If Not dobavlennyeSpiski.Contains(wireMark) Then
                                ' Column 9 holds a semicolon-separated list, and each part becomes
                                ' one checked-list item with a single leading space dropped, so
                                ' "A; B" gives "A" and "B".
                                Dim p() As String = wireMark.Split(";")
                                For ik As Integer = 0 To p.Length - 1
                                    Dim znak As String = ""
                                    znak = (p(ik))
                                    If znak.StartsWith(" ") Then
                                        znak = znak.Remove(0, 1)
                                    End If
                                    Dim newIdx As Integer = Редактор_спецификация.CheckedListBox1.Items.Add(znak)
                                    ' An empty combo text checks nothing; index 0 checks every
                                    ' part, and index n checks only part n - 1, so index 2 checks
                                    ' the second part of each row's list.
                                    If ToolStripComboBox1.Text <> "" Then
                                        If ToolStripComboBox1.SelectedIndex = 0 Then
                                            Редактор_спецификация.CheckedListBox1.SetItemChecked(newIdx, True)
                                        Else
                                            If ik = ToolStripComboBox1.SelectedIndex - 1 Then
                                                Редактор_спецификация.CheckedListBox1.SetItemChecked(newIdx, True)
                                            End If

                                        End If


                                    End If
                                Next
                                ' The whole column 9 text is remembered, not each part, so two
                                ' rows with identical text add their parts once, while rows that
                                ' share only some parts add those parts again.
                                dobavlennyeSpiski.Add(wireMark)
                            End If

                        Catch ex As Exception
                        End Try

                        ' The first value is stored directly; each later value is compared with
                        ' all stored ones and appended only when the loop reaches the last stored
                        ' entry without finding a match.
                        If nk = 0 Then
                            newarray(nk) = DataGridView1.Item(10, i).Value
                            nk += 1
                        Else


                            For ik As Integer = 0 To nk - 1

                                If newarray(ik) = DataGridView1.Item(10, i).Value Then
                                    Exit For
                                End If
                                If ik = nk - 1 Then
                                    newarray(nk) = DataGridView1.Item(10, i).Value
                                    nk += 1
                                    Exit For
                                End If
                            Next

                        End If
                    End If

                Next
                Редактор_спецификация.DataGridView1.RowCount = nk * 10

                Dim kolminoff As Integer = 0
                ' Each distinct value owns rows kl*10 to kl*10+9 of the dialog grid, one row per
                ' equipment kind in the order labelled below; with three values the grid has 30
                ' rows.
                For kl As Integer = 0 To nk - 1
                    For i As Integer = 0 To 9

                        Редактор_спецификация.DataGridView1.Item(0, (kl * 10) + i).Value = newarray(kl)

                    Next

                    Try
                        ' Only the first Опора row whose column 1 equals the value is used,
                        ' because of the Exit For after it; if no row matches, the block keeps
                        ' empty combo cells.
                        For kl2 As Integer = 0 To Form1.Database1DataSet1.Опора.Rows.Count - 1
                            If Form1.Database1DataSet1.Опора.Rows(kl2).Item(1) = newarray(kl) Then
                                Dim opora As String = Form1.Database1DataSet1.Опора.Rows(kl2).Item(16).ToString()

                                ' Column 16 holds entries separated by ^; each entry is split on *
                                ' and only its first piece is used, which carries a tag n] that
                                ' matches row offset n - 1, that is stroka1 = 29 + n.
                                Dim p() As String = opora.Split("^")
                                For bk As Integer = 0 To p.Length - 1
                                    Dim pp As String = p(bk)
                                    Dim z() As String = pp.Split("*")
                                    ' Of the ten branches only the one whose offset equals stroka1
                                    ' - 30 can run, so only one row of each block gets options.
                                    ' Example: stroka1 = 32 and piece "3]Box" take the ik = 2
                                    ' branch, which strips two characters and adds "Box" to the
                                    ' column 2 combo of row kl*10 + 2.
                                    For ik As Integer = 0 To 9
                                        Dim cmbBox As DataGridViewComboBoxCell
                                        ' Contains finds the tag anywhere in the piece, but Remove
                                        ' always drops the first two characters, so the stripped
                                        ' text is right only when the tag starts the piece.
                                        If ik = 0 And z(0).Contains("1]") And stroka1 = 30 Then
                                            cmbBox = Редактор_спецификация.DataGridView1.Item(2, (kl * 10) + ik)
                                            z(0) = z(0).Remove(0, 2)
                                            cmbBox.Items.Add(z(0))
                                            ' The first option added to a cell also becomes its
                                            ' value; later options only appear in the dropdown.
                                            If cmbBox.Items.Count = 1 Then
                                                Редактор_спецификация.DataGridView1.Item(2, (kl * 10) + ik).Value = z(0)
                                            End If
                                            kolminoff = 1
                                        End If
                                        If ik = 1 And z(0).Contains("2]") And stroka1 = 31 Then
                                            cmbBox = Редактор_спецификация.DataGridView1.Item(2, (kl * 10) + ik)
                                            z(0) = z(0).Remove(0, 2)
                                            cmbBox.Items.Add(z(0))
                                            If cmbBox.Items.Count = 1 Then
                                                Редактор_спецификация.DataGridView1.Item(2, (kl * 10) + ik).Value = z(0)
                                            End If
                                            kolminoff = 1

                                        End If
                                        If ik = 2 And z(0).Contains("3]") And stroka1 = 32 Then
                                            cmbBox = Редактор_спецификация.DataGridView1.Item(2, (kl * 10) + ik)
                                            z(0) = z(0).Remove(0, 2)
                                            cmbBox.Items.Add(z(0))
                                            If cmbBox.Items.Count = 1 Then
                                                Редактор_спецификация.DataGridView1.Item(2, (kl * 10) + ik).Value = z(0)
                                            End If
                                            kolminoff = 1
                                        End If
                                        If ik = 3 And z(0).Contains("4]") And stroka1 = 33 Then
                                            cmbBox = Редактор_спецификация.DataGridView1.Item(2, (kl * 10) + ik)
                                            z(0) = z(0).Remove(0, 2)
                                            cmbBox.Items.Add(z(0))
                                            If cmbBox.Items.Count = 1 Then
                                                Редактор_спецификация.DataGridView1.Item(2, (kl * 10) + ik).Value = z(0)
                                            End If
                                            kolminoff = 1
                                        End If
                                        If ik = 4 And z(0).Contains("5]") And stroka1 = 34 Then
                                            cmbBox = Редактор_спецификация.DataGridView1.Item(2, (kl * 10) + ik)
                                            z(0) = z(0).Remove(0, 2)
                                            cmbBox.Items.Add(z(0))
                                            If cmbBox.Items.Count = 1 Then
                                                Редактор_спецификация.DataGridView1.Item(2, (kl * 10) + ik).Value = z(0)
                                            End If
                                            kolminoff = 1
                                        End If
                                        If ik = 5 And z(0).Contains("6]") And stroka1 = 35 Then
                                            cmbBox = Редактор_спецификация.DataGridView1.Item(2, (kl * 10) + ik)
                                            z(0) = z(0).Remove(0, 2)
                                            cmbBox.Items.Add(z(0))
                                            If cmbBox.Items.Count = 1 Then
                                                Редактор_спецификация.DataGridView1.Item(2, (kl * 10) + ik).Value = z(0)
                                            End If
                                            kolminoff = 1
                                        End If
                                        If ik = 6 And z(0).Contains("7]") And stroka1 = 36 Then
                                            cmbBox = Редактор_спецификация.DataGridView1.Item(2, (kl * 10) + ik)
                                            z(0) = z(0).Remove(0, 2)
                                            cmbBox.Items.Add(z(0))

                                            If cmbBox.Items.Count = 1 Then
                                                Редактор_спецификация.DataGridView1.Item(2, (kl * 10) + ik).Value = z(0)
                                            End If
                                            kolminoff = 1
                                        End If
                                        If ik = 7 And z(0).Contains("8]") And stroka1 = 37 Then
                                            cmbBox = Редактор_спецификация.DataGridView1.Item(2, (kl * 10) + ik)
                                            z(0) = z(0).Remove(0, 2)
                                            cmbBox.Items.Add(z(0))
                                            If cmbBox.Items.Count = 1 Then
                                                Редактор_спецификация.DataGridView1.Item(2, (kl * 10) + ik).Value = z(0)
                                            End If
                                            kolminoff = 1
                                        End If
                                        If ik = 8 And z(0).Contains("9]") And stroka1 = 38 Then
                                            cmbBox = Редактор_спецификация.DataGridView1.Item(2, (kl * 10) + ik)
                                            z(0) = z(0).Remove(0, 2)
                                            cmbBox.Items.Add(z(0))
                                            If cmbBox.Items.Count = 1 Then
                                                Редактор_спецификация.DataGridView1.Item(2, (kl * 10) + ik).Value = z(0)
                                            End If
                                            kolminoff = 1
                                        End If
                                        ' The 10] tag is three characters long, so it is stripped
                                        ' up to and including the first ] instead of by a fixed
                                        ' two.
                                        If ik = 9 And z(0).Contains("10]") And stroka1 = 39 Then
                                            cmbBox = Редактор_спецификация.DataGridView1.Item(2, (kl * 10) + ik)
                                            z(0) = z(0).Remove(0, z(0).IndexOf("]") + 1)
                                            cmbBox.Items.Add(z(0))
                                            If cmbBox.Items.Count = 1 Then
                                                Редактор_спецификация.DataGridView1.Item(2, (kl * 10) + ik).Value = z(0)
                                            End If
                                            kolminoff = 1
                                        End If
                                    Next
                                Next

                                Exit For

                            End If

                        Next
                    Catch ex As Exception
                    End Try

                    Редактор_спецификация.DataGridView1.Item(1, (kl * 10)).Value = "Заземление"
                    Редактор_спецификация.DataGridView1.Item(1, (kl * 10) + 1).Value = "Разрядник"
                    Редактор_спецификация.DataGridView1.Item(1, (kl * 10) + 2).Value = "ОПН"
                    Редактор_спецификация.DataGridView1.Item(1, (kl * 10) + 3).Value = "Светильник"
                    Редактор_спецификация.DataGridView1.Item(1, (kl * 10) + 4).Value = "Светильник LED"
                    Редактор_спецификация.DataGridView1.Item(1, (kl * 10) + 5).Value = "Разъединитель"
                    Редактор_спецификация.DataGridView1.Item(1, (kl * 10) + 6).Value = "Переносное заземление"
                    Редактор_спецификация.DataGridView1.Item(1, (kl * 10) + 7).Value = "Кабельная муфта"
                    Редактор_спецификация.DataGridView1.Item(1, (kl * 10) + 8).Value = "Дополнительно №1"
                    Редактор_спецификация.DataGridView1.Item(1, (kl * 10) + 9).Value = "Дополнительно №2"

                    ' Every row of the block except offset stroka1 - 30 is hidden; with stroka1
                    ' outside 30 to 39 the whole block is hidden.
                    If stroka1 <> 30 Then Редактор_спецификация.DataGridView1.Rows(kl * 10).Visible = False
                    If stroka1 <> 31 Then Редактор_спецификация.DataGridView1.Rows((kl * 10) + 1).Visible = False
                    If stroka1 <> 32 Then Редактор_спецификация.DataGridView1.Rows((kl * 10) + 2).Visible = False
                    If stroka1 <> 33 Then Редактор_спецификация.DataGridView1.Rows((kl * 10) + 3).Visible = False
                    If stroka1 <> 34 Then Редактор_спецификация.DataGridView1.Rows((kl * 10) + 4).Visible = False
                    If stroka1 <> 35 Then Редактор_спецификация.DataGridView1.Rows((kl * 10) + 5).Visible = False
                    If stroka1 <> 36 Then Редактор_спецификация.DataGridView1.Rows((kl * 10) + 6).Visible = False
                    If stroka1 <> 37 Then Редактор_спецификация.DataGridView1.Rows((kl * 10) + 7).Visible = False
                    If stroka1 <> 38 Then Редактор_спецификация.DataGridView1.Rows((kl * 10) + 8).Visible = False
                    If stroka1 <> 39 Then Редактор_спецификация.DataGridView1.Rows((kl * 10) + 9).Visible = False

                Next
                ' When at least one option was found, ZNA1 becomes 1 and the dialog opens modally,
                ' after which control falls through to the CAD check. When none was found, a toast
                ' is shown and both the CAD step and the ZNA1 reset are skipped.
                If kolminoff = 1 Then
                    ZNA1 = 1
                    Редактор_спецификация.ShowDialog(Me)
                Else
                    Try
                        ' rng.Next with equal bounds returns that bound, so the toast always gets
                        ' 2000 and a height of 100.
                        Dim re As New ToastForm(rng.Next(2000, 2000), "Такой спецификации в базе нет!!!") With {
           .Height = rng.Next(100, 100)}
                        re.Show()

                    Catch ex As Exception
                    End Try

                    GoTo Обновить


                End If
            Catch ex As Exception
                ' Any error in specification mode clears ZNA1 and skips the dialog and the CAD
                ' step.
                ZNA1 = 0
                GoTo Обновить
            End Try

        Else
            ' pervayaOtmechena records whether the first eligible row was marked; poslednyayaStroka keeps the index of the last
            ' eligible row.
            Dim pervayaOtmechena As Integer = 0
            Dim poslednyayaStroka As Integer = 0
            Try


                ' The first pass clears the stroka1 mark on every eligible row whose cell Tag is
                ' not 1, so a mark with Tag 1 survives here and is also skipped by the spacing
                ' pass.
                For j As Integer = 0 To DataGridView1.Rows.Count - 1
                    If DataGridView1.Rows(j).Visible = True And DataGridView1.Item(1, j).Value = True Then
                        If DataGridView1.Item(stroka1, j).Tag <> 1 Then
                            DataGridView1.Item(stroka1, j).Value = False
                        End If
                    End If
                Next
            Catch ex As Exception
            End Try
            Try
                Dim indikator As Double = 0
                For i As Integer = 0 To DataGridView1.Rows.Count - 1
                    ' Rows whose column 2 reads Отв. № are left out of the spacing, although the
                    ' clearing pass above still unmarks them.
                    If DataGridView1.Rows(i).Visible = True And DataGridView1.Item(1, i).Value = True And DataGridView1.Item(2, i).Value <> "Отв. №" Then
                        If DataGridView1.Item(stroka1, i).Tag <> 1 Then
                            ' Column 16 values are summed; when the sum passes 200 the current row
                            ' is marked and the sum restarts from that row's value. Example with
                            ' 80, 90, 50, 70: the sums are 80 (first row marked), 170, then 220,
                            ' so the third row is marked and the sum becomes 50, then 120, and the
                            ' fourth row is marked as the last.
                            indikator = indikator + DataGridView1.Item(16, i).Value

                            If indikator > 200 Then

                                DataGridView1.Item(stroka1, i).Value = True
                                indikator = DataGridView1.Item(16, i).Value
                            End If

                            If pervayaOtmechena = 0 Then
                                DataGridView1.Item(stroka1, i).Value = True
                                pervayaOtmechena = 1
                            End If
                            poslednyayaStroka = i
                        End If
                    End If

                Next
                ' The last eligible row is always marked; if no row qualified, nothing is marked
                ' here.
                If pervayaOtmechena = 1 Then
                    DataGridView1.Item(stroka1, poslednyayaStroka).Value = True
                End If
                DataGridView1.ClearSelection()
                DataGridView1.CurrentCell = Nothing
            Catch ex As Exception
            End Try
            Try
                Dim re As New ToastForm(rng.Next(2000, 2000), "Откорректируйте спецификацию!!!") With {
                                       .Height = rng.Next(100, 100)}
                re.Show()
            Catch ex As Exception
            End Try
        End If
        ' The CAD step needs ZNA = 1 and ZNA1 = 0. Specification mode set ZNA1 to 1 before its
        ' dialog, so that path reaches this step only if ZNA1 changed while the dialog was open;
        ' the spacing path uses whatever value ZNA1 already held.
        If ZNA = 1 And ZNA1 = 0 Then
            Try
                ' progIDstr picks one of three COM program IDs; any other value skips all three
                ' blocks and leaves AcadApp unchanged before Activdoc is used.
                If progIDstr = "AutoCAD.Application" Then
                    Try
                        ' Возвращает ссылки на запущенную программу.
                        AcadApp = CreateObject(progIDstr)
                        ' Only the AutoCAD branch makes the program window visible.
                        AcadApp.Visible = True
                    Catch
                        MsgBox("Не запущен AutoCAD!!!", vbCritical + vbSystemModal, "Ошибка")
                        GoTo Обновить
                    End Try
                    Try
                        ' A program that is not quiescent is reported as busy and drawing is
                        ' skipped; an error from the state query itself is ignored and drawing
                        ' goes ahead.
                        If AcadApp.GetAcadState().IsQuiescent = False Then
                            MsgBox("AutoCAD занят!!!", vbCritical + vbSystemModal, "Ошибка")
                            GoTo Обновить
                        End If
                    Catch ex As Exception
                    End Try
                End If
                If progIDstr = "NanoCAD.Application" Then
                    Try
                        ' Возвращает ссылки на запущенную программу.
                        AcadApp = CreateObject(progIDstr)
                    Catch
                        MsgBox("Не запущен NanoCAD!!!", vbCritical + vbSystemModal, "Ошибка")
                        GoTo Обновить
                    End Try
                    Try
                        ' NanoCAD's state comes from GetState, while the other two programs use
                        ' GetAcadState.
                        If AcadApp.GetState().IsQuiescent = False Then
                            MsgBox("NanoCAD занят!!!", vbCritical + vbSystemModal, "Ошибка")
                            GoTo Обновить
                        End If
                    Catch ex As Exception
                    End Try
                End If
                If progIDstr = "BricscadApp.AcadApplication" Then        ' Для BricsCAD
                    Try
                        ' Возвращает ссылки на запущенную программу.
                        AcadApp = CreateObject(progIDstr)
                    Catch
                        MsgBox("Не запущен BricsCAD!!!", vbCritical + vbSystemModal, "Ошибка")
                        GoTo Обновить
                    End Try
                    Try
                        If AcadApp.GetAcadState().IsQuiescent = False Then
                            MsgBox("BricsCAD занят!!!", vbCritical + vbSystemModal, "Ошибка")
                            GoTo Обновить
                        End If
                    Catch ex As Exception
                    End Try
                End If

                Try
                    ' If the active document cannot be activated, nothing is drawn and control
                    ' goes to the refresh loop.
                    Activdoc.Activate()
                Catch ex As Exception
                    GoTo Обновить
                End Try
                For i As Integer = 0 To DataGridView1.Rows.Count - 1
                    If DataGridView1.Rows(i).Visible = True And DataGridView1.Item(1, i).Value = True Then
                        ' Only stroka1 values below 38 are passed to ZNACKI1; with 38 or 39 no row
                        ' is drawn, yet the toast below still reports success.
                        If stroka1 < 38 Then
                            ZNACKI1(stroka1, i)
                        End If
                    End If

                Next

                Try
                    Dim re As New ToastForm(rng.Next(2000, 2000), "Условные обозначения расставлены!!!") With {
                    .Height = rng.Next(100, 100)}
                    re.Show()
                Catch ex As Exception
                End Try
            Catch ex As Exception
            End Try

        End If
        ' This line runs only when no jump to Обновить happened, so a jump leaves ZNA1 as it was,
        ' except on the error path that already cleared it.
        ZNA1 = 0
Обновить:
        Try
            ' IZMENENIE runs on every eligible row on every exit path, after marks or drawings may
            ' have changed; an error stops the loop without notice.
            For i As Integer = 0 To DataGridView1.Rows.Count - 1
                If DataGridView1.Rows(i).Visible = True And DataGridView1.Item(1, i).Value = True Then

                    IZMENENIE(i)
                End If
            Next
        Catch ex As Exception
        End Try
        koff = 0
    End Sub

End Class
