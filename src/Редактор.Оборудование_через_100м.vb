' Handles a menu command of the editor form in one of two modes. It either fills and shows the
' specification dialog, or marks equipment rows by accumulated span length, and then may place
' symbols in a CAD drawing. When SPE is 1 it collects the distinct types and symbol lists of the
' visible checked rows, builds ten rows per type in Редактор_спецификация from column 16 of the
' Опора table, and opens that dialog modally. Otherwise it marks column stroka1 on the first and
' last eligible row and wherever the running span total passes 100. If ZNA is 1 and ZNA1 is 0, it
' connects to the CAD application named by progIDstr, activates Activdoc and calls ZNACKI1 for
' each row; both modes end at Obnovlenie, which calls IZMENENIE per row and clears koff.
Imports System.Runtime.InteropServices

Partial Public Class Редактор
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Late-bound COM references: AcadApp receives the CAD application created from progIDstr, and
    ''' Activdoc is the drawing that must activate before ZNACKI1 places symbols.
    ''' </summary>
    Public AcadApp, Activdoc As Object
    ''' <summary>
    ''' Column index in DataGridView1 of the equipment being processed; in the specification mode,
    ''' stroka1 minus 30 also picks one slot out of ten, so 30 to 39 is the range that has an effect
    ''' there.
    ''' </summary>
    Public stroka1 As Integer

    ''' <summary>
    ''' Both modes either fall through or jump to Obnovlenie, so koff stays 1 for the whole run and
    ''' is reset only at the end.
    ''' </summary>
    Private Sub ToolStripMenuItem35_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem35.Click
        'Спецификация

        koff = 1
        ' SPE = 1 builds and shows the specification dialog; any other value marks rows in column
        ' stroka1 by accumulated span instead.
        If SPE = 1 Then
            Try

                Редактор_спецификация.Close()
                REDSPEC = 2
                ' Holds the distinct type names from column 10 of the qualifying rows, at most 501
                ' of them, with ss counting how many are filled. A 502nd distinct type raises an
                ' index error that the outer Catch turns into ZNA1 = 0 and a jump to Obnovlenie.
                Dim sp(0 To 500) As String          'Массив спецификаций
                Dim ss As Integer = 0
                Dim dobavlennyeSpiski As New List(Of String) From {""}
                Редактор_спецификация.CheckedListBox1.Items.Clear()
                For i = 0 To DataGridView1.Rows.Count - 1
                    ' A row qualifies only when it is visible and its column 1 check box is True;
                    ' every loop in this handler uses the same filter.
                    If DataGridView1.Rows(i).Visible = True And DataGridView1.Item(1, i).Value = True Then
                        Редактор_спецификация.kol = Редактор_спецификация.kol + 1
                        Try                 'добавление всех знаков в список
                            ' An empty cell makes the Split call throw; the Catch skips only
                            ' this row's symbols, and its type is still collected below.
                            Dim spisokZnakov As Object = DataGridView1.Item(9, i).Value
                            ' dobavlennyeSpiski holds every symbol list already added, so the same list, or
                            ' an empty one, is not added again.
                            If dobavlennyeSpiski.Contains(spisokZnakov) = False Then
                                ' Column 9 holds symbols separated by ";", and each one becomes an
                                ' item of the dialog's CheckedListBox1.
                                Dim splt() As String = spisokZnakov.Split(";")
                                For s = 0 To splt.Length - 1
                                    Dim znak As String = ""
                                    znak = splt(s)
                                    ' Only one leading space is dropped, so "A; B" yields "A" and
                                    ' "B", but "A;  B" keeps one space before B.
                                    If znak.StartsWith(" ") Then
                                        znak = znak.Remove(0, 1)
                                    End If
                                    Dim idx As Integer = Редактор_спецификация.CheckedListBox1.Items.Add(znak)
                                    ' Combo index 0 checks every added item; index n checks only
                                    ' the item at position n - 1 of this row's list.
                                    If ToolStripComboBox1.Text <> "" Then
                                        If ToolStripComboBox1.SelectedIndex = 0 Then
                                            Редактор_спецификация.CheckedListBox1.SetItemChecked(idx, True)
                                        Else
                                            If s = ToolStripComboBox1.SelectedIndex - 1 Then
                                                Редактор_спецификация.CheckedListBox1.SetItemChecked(idx, True)

                                            End If
                                        End If

                                    End If
                                Next
                                dobavlennyeSpiski.Add(spisokZnakov)

                            End If
                        Catch ex As Exception
                        End Try
                        ' Linear de-duplication: the first type goes straight into sp(0), and
                        ' later ones are compared with each stored entry and appended only when
                        ' the scan reaches the last entry without a match. With sp = {A, B} and
                        ' value C, s = 0 and s = 1 both miss, so sp(2) = C and ss becomes 3.
                        If ss = 0 Then
                            sp(ss) = DataGridView1.Item(10, i).Value
                            ss = ss + 1
                        Else
                            For s = 0 To ss - 1
                                If sp(s) = DataGridView1.Item(10, i).Value Then Exit For
                                If s = ss - 1 Then
                                    sp(ss) = DataGridView1.Item(10, i).Value
                                    ss = ss + 1
                                    Exit For
                                End If
                            Next
                        End If

                    End If
                Next
                Редактор_спецификация.DataGridView1.RowCount = ss * 10
                ' The dialog grid now has a block of ten rows per type, where row i * 10 + k is
                ' slot k of type i, so three types give 30 rows. pr becomes 1 once any slot
                ' receives an option from the database.
                Dim pr As Integer = 0

                For i = 0 To ss - 1

                    ' Column 0 of all ten rows in the block repeats the type name.
                    For k = 0 To 9
                        Редактор_спецификация.DataGridView1.Item(0, i * 10 + k).Value = sp(i)
                    Next

                    ' An exception while reading the Опора table is swallowed and leaves this
                    ' type's slots without options; the labels and visibility below are still set.
                    Try
                        ' The first Опора row whose column 1 equals the type supplies the data,
                        ' and Exit For ends the search after it.
                        For k = 0 To Form1.Database1DataSet1.Опора.Rows.Count - 1
                            If Form1.Database1DataSet1.Опора.Rows(k)(1) = sp(i) Then
                                ' Column 16 holds entries separated by "^". Within each entry only
                                ' the text before the first "*" is used, and that text carries a
                                ' slot prefix such as "3]".
                                Dim splt() = Form1.Database1DataSet1.Опора.Rows(k)(16).ToString.Split("^")
                                For s = 0 To splt.Length - 1
                                    Dim splt2() = splt(s).Split("*")
                                    For j = 0 To 9
                                        ' Each test pairs slot j with stroka1 = 30 + j, so only
                                        ' the slot for the current column can receive options.
                                        ' With stroka1 = 32, an entry "3]Name" goes to row i * 10
                                        ' + 2 as "Name", after Remove(0, 2) drops the
                                        ' two-character prefix.
                                        If j = 0 And splt2(0).Contains("1]") And stroka1 = 30 Then
                                            Dim Cell = DirectCast(Редактор_спецификация.DataGridView1(2, i * 10 + j), DataGridViewComboBoxCell)
                                            splt2(0) = splt2(0).Remove(0, 2)
                                            Cell.Items.Add(splt2(0))
                                            ' The first option added to a combo cell also becomes
                                            ' its displayed value, and later matches only extend
                                            ' its drop-down list.
                                            If Cell.Items.Count = 1 Then Редактор_спецификация.DataGridView1.Item(2, i * 10 + j).Value = splt2(0)
                                            pr = 1
                                        End If
                                        If j = 1 And splt2(0).Contains("2]") And stroka1 = 31 Then
                                            Dim Cell = DirectCast(Редактор_спецификация.DataGridView1(2, i * 10 + j), DataGridViewComboBoxCell)
                                            splt2(0) = splt2(0).Remove(0, 2)
                                            Cell.Items.Add(splt2(0))
                                            If Cell.Items.Count = 1 Then Редактор_спецификация.DataGridView1.Item(2, i * 10 + j).Value = splt2(0)
                                            pr = 1
                                        End If
                                        If j = 2 And splt2(0).Contains("3]") And stroka1 = 32 Then
                                            Dim Cell = DirectCast(Редактор_спецификация.DataGridView1(2, i * 10 + j), DataGridViewComboBoxCell)
                                            splt2(0) = splt2(0).Remove(0, 2)
                                            Cell.Items.Add(splt2(0))
                                            If Cell.Items.Count = 1 Then Редактор_спецификация.DataGridView1.Item(2, i * 10 + j).Value = splt2(0)
                                            pr = 1
                                        End If
                                        If j = 3 And splt2(0).Contains("4]") And stroka1 = 33 Then
                                            Dim Cell = DirectCast(Редактор_спецификация.DataGridView1(2, i * 10 + j), DataGridViewComboBoxCell)
                                            splt2(0) = splt2(0).Remove(0, 2)
                                            Cell.Items.Add(splt2(0))
                                            If Cell.Items.Count = 1 Then Редактор_спецификация.DataGridView1.Item(2, i * 10 + j).Value = splt2(0)
                                            pr = 1
                                        End If
                                        If j = 4 And splt2(0).Contains("5]") And stroka1 = 34 Then
                                            Dim Cell = DirectCast(Редактор_спецификация.DataGridView1(2, i * 10 + j), DataGridViewComboBoxCell)
                                            splt2(0) = splt2(0).Remove(0, 2)
                                            Cell.Items.Add(splt2(0))
                                            If Cell.Items.Count = 1 Then Редактор_спецификация.DataGridView1.Item(2, i * 10 + j).Value = splt2(0)
                                            pr = 1
                                        End If
                                        If j = 5 And splt2(0).Contains("6]") And stroka1 = 35 Then
                                            Dim Cell = DirectCast(Редактор_спецификация.DataGridView1(2, i * 10 + j), DataGridViewComboBoxCell)
                                            splt2(0) = splt2(0).Remove(0, 2)
                                            Cell.Items.Add(splt2(0))
                                            If Cell.Items.Count = 1 Then Редактор_спецификация.DataGridView1.Item(2, i * 10 + j).Value = splt2(0)
                                            pr = 1
                                        End If
                                        If j = 6 And splt2(0).Contains("7]") And stroka1 = 36 Then
                                            Dim Cell = DirectCast(Редактор_спецификация.DataGridView1(2, i * 10 + j), DataGridViewComboBoxCell)
                                            splt2(0) = splt2(0).Remove(0, 2)
                                            Cell.Items.Add(splt2(0))
                                            If Cell.Items.Count = 1 Then Редактор_спецификация.DataGridView1.Item(2, i * 10 + j).Value = splt2(0)
                                            pr = 1
                                        End If
                                        If j = 7 And splt2(0).Contains("8]") And stroka1 = 37 Then
                                            Dim Cell = DirectCast(Редактор_спецификация.DataGridView1(2, i * 10 + j), DataGridViewComboBoxCell)
                                            splt2(0) = splt2(0).Remove(0, 2)
                                            Cell.Items.Add(splt2(0))
                                            If Cell.Items.Count = 1 Then Редактор_спецификация.DataGridView1.Item(2, i * 10 + j).Value = splt2(0)
                                            pr = 1
                                        End If
                                        If j = 8 And splt2(0).Contains("9]") And stroka1 = 38 Then
                                            Dim Cell = DirectCast(Редактор_спецификация.DataGridView1(2, i * 10 + j), DataGridViewComboBoxCell)
                                            splt2(0) = splt2(0).Remove(0, 2)
                                            Cell.Items.Add(splt2(0))
                                            If Cell.Items.Count = 1 Then Редактор_спецификация.DataGridView1.Item(2, i * 10 + j).Value = splt2(0)
                                            pr = 1
                                        End If
                                        If j = 9 And splt2(0).Contains("10]") And stroka1 = 39 Then
                                            Dim Cell = DirectCast(Редактор_спецификация.DataGridView1(2, i * 10 + j), DataGridViewComboBoxCell)
                                            ' The slot-10 prefix is three characters long, so the
                                            ' text is cut through the first "]" instead of by a
                                            ' fixed two.
                                            splt2(0) = splt2(0).Remove(0, splt2(0).IndexOf("]") + 1)
                                            Cell.Items.Add(splt2(0))
                                            If Cell.Items.Count = 1 Then Редактор_спецификация.DataGridView1.Item(2, i * 10 + j).Value = splt2(0)
                                            pr = 1
                                        End If
                                    Next
                                Next
                                Exit For
                            End If
                        Next
                    Catch ex As Exception

                    End Try

                    Редактор_спецификация.DataGridView1.Item(1, i * 10).Value = "Заземление"
                    Редактор_спецификация.DataGridView1.Item(1, i * 10 + 1).Value = "Разрядник"
                    Редактор_спецификация.DataGridView1.Item(1, i * 10 + 2).Value = "ОПН"
                    Редактор_спецификация.DataGridView1.Item(1, i * 10 + 3).Value = "Светильник"
                    Редактор_спецификация.DataGridView1.Item(1, i * 10 + 4).Value = "Светильник LED"
                    Редактор_спецификация.DataGridView1.Item(1, i * 10 + 5).Value = "Разъединитель"
                    Редактор_спецификация.DataGridView1.Item(1, i * 10 + 6).Value = "Переносное заземление"
                    Редактор_спецификация.DataGridView1.Item(1, i * 10 + 7).Value = "Кабельная муфта"
                    Редактор_спецификация.DataGridView1.Item(1, i * 10 + 8).Value = "Дополнительно №1"
                    Редактор_спецификация.DataGridView1.Item(1, i * 10 + 9).Value = "Дополнительно №2"
                    ' Every slot except the one matching stroka1 is hidden. With stroka1 outside
                    ' 30 to 39, the whole block is hidden and no option was added above.
                    If stroka1 <> 30 Then Редактор_спецификация.DataGridView1.Rows(i * 10).Visible = False
                    If stroka1 <> 31 Then Редактор_спецификация.DataGridView1.Rows(i * 10 + 1).Visible = False
                    If stroka1 <> 32 Then Редактор_спецификация.DataGridView1.Rows(i * 10 + 2).Visible = False
                    If stroka1 <> 33 Then Редактор_спецификация.DataGridView1.Rows(i * 10 + 3).Visible = False
                    If stroka1 <> 34 Then Редактор_спецификация.DataGridView1.Rows(i * 10 + 4).Visible = False
                    If stroka1 <> 35 Then Редактор_спецификация.DataGridView1.Rows(i * 10 + 5).Visible = False
                    If stroka1 <> 36 Then Редактор_спецификация.DataGridView1.Rows(i * 10 + 6).Visible = False
                    If stroka1 <> 37 Then Редактор_спецификация.DataGridView1.Rows(i * 10 + 7).Visible = False
                    If stroka1 <> 38 Then Редактор_спецификация.DataGridView1.Rows(i * 10 + 8).Visible = False
                    If stroka1 <> 39 Then Редактор_спецификация.DataGridView1.Rows(i * 10 + 9).Visible = False
                Next
                ' ZNA1 is set before the modal dialog opens, so the CAD block further down runs
                ' afterwards only if ZNA1 is 0 again when ShowDialog returns.
                If pr = 1 Then
                    ZNA1 = 1
                    Редактор_спецификация.ShowDialog(Me)
                Else
                    Try
                        ' Random.Next with equal bounds returns that bound, so the toast always
                        ' gets 2000 as its first argument and a height of 100.
                        Dim toast = New ToastForm(rng.Next(2000, 2000), "Такой спецификации в базе нет!!!") With {.Height = rng.Next(100, 100)}
                        toast.Show()
                    Catch ex As Exception

                    End Try
                    ' Without a matching specification the CAD step is skipped, and the jump also
                    ' passes over the ZNA1 = 0 reset placed before Obnovlenie.
                    GoTo Obnovlenie
                End If
            Catch ex As Exception
                ' Any failure in the specification mode clears ZNA1 and goes straight to the row
                ' refresh.
                ZNA1 = 0
                GoTo Obnovlenie
            End Try

        Else
            ' pervayaOtmechena records whether an eligible row was found, and poslednyayaStroka
            ' keeps the index of the last one.
            Dim pervayaOtmechena As Integer = 0
            Dim poslednyayaStroka As Integer = 0
            Try
                For i = 0 To DataGridView1.Rows.Count - 1
                    ' Clears the stroka1 check in each qualifying row except cells whose Tag is 1;
                    ' those keep their value and are also left out of the span sum below.
                    If DataGridView1.Rows(i).Visible = True And DataGridView1.Item(1, i).Value = True And DataGridView1.Item(stroka1, i).Tag <> 1 Then
                        DataGridView1.Item(stroka1, i).Value = False
                    End If
                Next
            Catch ex As Exception

            End Try
            Try

                ' Running total of spans from column 16; when it passes 100, the current row is
                ' marked and the total restarts from that row's own span. With spans 60, 50, 30,
                ' 20, row 0 is marked as the first, 110 marks row 1 and resets the total to 50, 80
                ' and then 100 do not exceed 100, and row 3 is marked as the last.
                Dim summaProletov As Double = 0
                For i = 0 To DataGridView1.Rows.Count - 1
                    ' Rows whose column 2 reads "Отв. №" are skipped and add nothing to the total.
                    If DataGridView1.Rows(i).Visible = True And DataGridView1.Item(1, i).Value = True And DataGridView1.Item(2, i).Value <> "Отв. №" And DataGridView1.Item(stroka1, i).Tag <> 1 Then
                        ' A non-numeric span makes CDbl throw, and the Catch ends the pass, so
                        ' later rows are not marked and the last-row mark is not set.
                        summaProletov = summaProletov + CDbl(DataGridView1.Item(16, i).Value)
                        If summaProletov > 100 Then
                            DataGridView1.Item(stroka1, i).Value = True
                            summaProletov = DataGridView1.Item(16, i).Value
                        End If
                        If pervayaOtmechena = 0 Then
                            DataGridView1.Item(stroka1, i).Value = True
                            pervayaOtmechena = 1
                        End If
                        poslednyayaStroka = i
                    End If
                Next
                ' The last eligible row is always marked. If none qualified, no row is marked
                ' here.
                If pervayaOtmechena = 1 Then DataGridView1.Item(stroka1, poslednyayaStroka).Value = True
                DataGridView1.ClearSelection()
                DataGridView1.CurrentCell = Nothing

            Catch ex As Exception

            End Try

            Try
                Dim toast = New ToastForm(rng.Next(2000, 2000), "Откорректируйте спецификацию!!!") With {.Height = rng.Next(100, 100)}
                toast.Show()
            Catch ex As Exception

            End Try
        End If

        ' Placement in the drawing runs only when ZNA is 1 and ZNA1 is 0; any exception inside
        ' this block is swallowed, and control still reaches Obnovlenie.
        If ZNA = 1 And ZNA1 = 0 Then
            Try
                ' progIDstr selects one of three COM ProgIDs, and only AutoCAD is made visible. A
                ' value matching none of them creates no object and goes on to Activdoc.
                If progIDstr = "AutoCAD.Application" Then
                    Try
                        ' If CreateObject fails, a message is shown and the handler skips to the
                        ' row refresh.
                        AcadApp = CreateObject(progIDstr)
                        AcadApp.Visible = True
                    Catch
                        MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        GoTo Obnovlenie
                    End Try

                    ' An exception from the state query is ignored, so placement goes on as if the
                    ' application were idle.
                    Try
                        'Проверка, что никто не редактирует чертеж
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
                    Catch
                        MsgBox("Не запущен NanoCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        GoTo Obnovlenie
                    End Try

                    ' NanoCAD is queried through GetState rather than GetAcadState, and errors
                    ' from it are likewise ignored.
                    Try
                        'Проверка, что никто не редактирует чертеж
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
                    Catch
                        MsgBox("Не запущен BricsCAD!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                        GoTo Obnovlenie
                    End Try
                    Try
                        'Проверка, что никто не редактирует чертеж
                        If AcadApp.GetAcadState.IsQuiescent = False Then
                            MsgBox("BricsCAD занят!!!", MsgBoxStyle.SystemModal + MsgBoxStyle.Critical, "Ошибка")
                            GoTo Obnovlenie
                        End If
                    Catch ex As Exception
                    End Try
                End If

                Try
                    ' If Activate throws, for instance because Activdoc is Nothing, nothing is
                    ' drawn and control goes to the refresh.
                    Activdoc.Activate()
                Catch ex As Exception
                    GoTo Obnovlenie
                End Try

                ' ZNACKI1 receives the column and the row index of each qualifying row.
                For i = 0 To DataGridView1.Rows.Count - 1
                    If DataGridView1.Rows(i).Visible = True And DataGridView1.Item(1, i).Value = True Then
                        ' Columns 38 and 39 are never passed to ZNACKI1, so this step places
                        ' nothing for those two slots.
                        If stroka1 < 38 Then
                            ZNACKI1(stroka1, i)
                        End If
                    End If
                Next
                Try
                    Dim toast = New ToastForm(rng.Next(2000, 2000), "Условные обозначения расставлены!!!") With {.Height = rng.Next(100, 100)}
                    toast.Show()
                Catch ex As Exception

                End Try
            Catch ex As Exception

            End Try
        End If
        ' Reached only by falling through, because every GoTo jumps past it.
        ZNA1 = 0

' Shared ending for both modes: IZMENENIE runs for each visible checked row, and an exception
' stops the loop for the rows after it.
Obnovlenie:
        Try
            For i = 0 To DataGridView1.Rows.Count - 1
                If DataGridView1.Rows(i).Visible = True And DataGridView1.Item(1, i).Value = True Then
                    IZMENENIE(i)
                End If
            Next
        Catch ex As Exception

        End Try
        ' koff returns to 0 on every path, since each one reaches this label.
        koff = 0

    End Sub

End Class
