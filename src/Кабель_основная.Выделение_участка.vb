' Handles the Select toolbar button. It first checks that the drawing application, the chosen line
' and the typed point or coupling numbers can be used. Then, for each line name in Namelinii, it
' collects entity handles from the rows of DataGridView2 and DataGridView22 that pass the number
' range and code filters. OKOF decides whether MASSIVtab must load a line into the grids first,
' and the grid is cleared again when several lines are processed. The handles go to AutoCAD as a
' _SELECT command built from handent expressions, and the view is zoomed to the bounding box of
' the rows taken. Every exit passes through the Выход label, which restores the toolbar and hides
' the progress bar.
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

Partial Public Class Кабель_основная


    '--------------------Select----------------------
    Private Sub ToolStripButton19_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton19.Click

        ' The COM object is attached only when the target is AutoCAD. CreateObject is what fills
        ' AcadApp and Activdoc, which the selection step at the end relies on.
        If progIDstr = "AutoCAD.Application" Then
            'запуск autocad
            Try
                AcadApp = CreateObject(progIDstr)
                Activdoc = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                ' If the application object cannot be obtained, the handler ends, because the
                ' later steps need Activdoc.
                MsgBox("Не запущен AutoCAD!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo Выход
            End Try
            Try
                ' A busy AutoCAD (not quiescent) stops the handler. If the state query itself
                ' throws, the error is ignored and processing continues.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", vbCritical + vbSystemModal, "Ошибка")
                    GoTo Выход
                End If
            Catch ex As Exception
            End Try
        End If

        Try
            ' While the line list window is still open, the choice of lines is not finished.
            If Линии.Visible = True Then
                MsgBox("Выберите из списка линий и нажмите ОК!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo Выход
            End If
        Catch ex As Exception
        End Try

        Try
            ' VB evaluates And before Or. So this rejects an empty line name together with linii =
            ' 0, or any case where the combo still shows the file processing message.
            If ComboBox6.Text = "" And linii = 0 Or ComboBox6.Text = "Идет обработка файла...!" Then
                MsgBox("НЕ выбрано имя линии!!!", vbCritical + vbSystemModal, "Ошибка")
                GoTo Выход
            End If
        Catch ex As Exception
        End Try
        Try
            ' A red status label marks that the active drawing is no longer the one named in
            ' ActName.
            If ToolStripStatusLabel1.ForeColor = Color.Red Then
                MsgBox("Вы сменили активный файл" + Chr(13) + "Активируйте: " + ActName + Chr(13) + "или обновите файл", vbCritical + vbSystemModal, "Ошибка")
                GoTo Выход
            End If
        Catch ex As Exception
        End Try


        ' The range modes need at least one bound. A single empty box is allowed and is treated
        ' later as an open end of the range.
        If RadioButton2.Checked = True And TextBox49.Text = "" And TextBox50.Text = "" Then
            MsgBox("Введите НОМЕРА точек!!!", vbCritical + vbSystemModal, "Ошибка")
            GoTo Выход
        ElseIf RadioButton3.Checked = True And TextBox49.Text = "" And TextBox50.Text = "" Then
            MsgBox("Введите НОМЕРА муфт (хотя бы одной)!!!", vbCritical + vbSystemModal, "Ошибка")
            GoTo Выход
        End If

        ' RadioButton4 mode always stops here, so the later RadioButton4 tests are reached only
        ' while it is unchecked.
        If RadioButton4.Checked = True Then
            Try
                MsgBox("Выделить выделенное НЕЛЬЗЯ!!!", MsgBoxStyle.Information + vbSystemModal, "Сообщение")
                GoTo Выход
            Catch ex As Exception
            End Try
        End If

        Dim nom1 As Integer = 0
        Dim nom11 As Integer = 0
        Dim nom22 As Integer = 0

        'осмотр по номерам точек  или МУФТ
        Try
            ' Point numbers are packed into one key that is compared with column 3 of the grid.
            ' Each digit run is a separate match, so "12.5" yields "12" and "5" and the key
            ' 12*10000+5 = 120005, while a lone "12" gives 120000. With three or more digit runs
            ' the key keeps its default.
            If RadioButton2.Checked = True And linii = 0 Then
                nom1 = 1
                Dim tx As String = ""
                If TextBox49.Text = "" Then
                    ' An empty start box means no lower bound, so the key is 0.
                    nom11 = 0
                Else
                    tx = TextBox49.Text
                    Dim mn() As String
                    mn = (From M As Match In Regex.Matches(tx, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                    If mn.Length = 1 Then nom11 = mn(0) * 10000
                    If mn.Length = 2 Then nom11 = mn(0) * 10000 + mn(1)
                End If
                If TextBox50.Text = "" Then
                    ' An empty end box means no upper bound; 100000000 serves as the open upper
                    ' end.
                    nom22 = 100000000
                Else
                    tx = TextBox50.Text
                    Dim mn() As String
                    mn = (From M As Match In Regex.Matches(tx, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                    If mn.Length = 1 Then nom22 = mn(0) * 10000
                    If mn.Length = 2 Then nom22 = mn(0) * 10000 + mn(1)
                End If
                ' A range whose start key exceeds its end key is rejected before anything is
                ' selected.
                If nom11 > nom22 Then
                    MsgBox("Номер 1-ой точки/муфты д.б. больше 2-ой!!!", vbCritical + vbSystemModal, "Ошибка")
                    GoTo Выход
                End If
            End If
        Catch ex As Exception
        End Try

        Dim mesn As String = "Вы уверены, что хотите ВЫДЕЛИТЬ участок???"
        Dim style1 = MsgBoxStyle.YesNoCancel
        Dim title = "Сообщение"
        ' Any answer other than Yes cancels the whole command.
        Dim responce = MsgBox(mesn, style1 + MsgBoxStyle.Question + TopMostMsg, title)
        If responce = MsgBoxResult.No Or responce = MsgBoxResult.Cancel Or responce = MsgBoxResult.Abort Or responce = MsgBoxResult.Ignore Then GoTo Выход

        FunActiv()

        Dim pr As Integer = 0 ' = 1 если линия найдена во всяком случае
        Dim sx As String = "" 'строка с 1-ой точкой вставки
        Dim pnt1(2) As Double 'координаты 1-ой точки начала
        Dim pnt2(2) As Double 'координаты 2-ой точки начала

        ' The four bounds start at extreme values, so the first point taken replaces them. They
        ' are not reset between lines, so the final zoom window covers every line processed in
        ' this run.
        Dim mink As Double = 1000000000 'минимальные координаты участка 
        Dim maxk As Double = -100000000 'максимальные
        Dim minp As Double = 1000000000 'перпенд.сечение
        Dim maxp As Double = -100000000 'перпенд.сечение

        Try
            If Namelinii <> "" Then
                ' Namelinii holds one or more line names separated by "^". Each name goes through
                ' the same filters in turn.
                Dim mas() As String = Namelinii.Split("^")
                For ij As Integer = 0 To mas.Length - 1
                    Dim kom As String = ""
                    Dim nKod As String = ""
                    Dim block As Integer = 0

                    Try
                        ' OKOF = 0 means the grids do not yet hold this line, so MASSIVtab loads
                        ' it by name, and OKOF = 1 then marks the grids as loaded. Only the branch
                        ' for already loaded grids sets up the progress bar and hides the toolbar
                        ' buttons.
                        If OKOF = 0 Then


                            If RadioButton4.Checked = True Then

                            Else
                                Try
                                    MASSIVtab(mas(ij))
                                Catch ex5 As Exception
                                End Try
                            End If
                            OKOF = 1
                        Else
                            ToolStripProgressBar1.Minimum = 0
                            ToolStripProgressBar1.Value = 0
                            ToolStripProgressBar1.Step = 1
                            For ioo As Integer = 0 To ToolStrip1.Items.Count - 1
                                ToolStrip1.Items(ioo).Visible = False
                            Next
                            ToolStripProgressBar1.Visible = True
                            ' The maximum is one step per row of both grids, matching the
                            ' PerformStep calls in the two row loops below.
                            ToolStripProgressBar1.Maximum = DataGridView2.RowCount + DataGridView22.RowCount
                        End If
                    Catch ex4 As Exception
                    End Try

                    Try
                        ' This scan finds rows that share the same column 3 number. For the first
                        ' such row, its column 2 value is added to kom wrapped in spaces, so the
                        ' Contains check reports each value only once. The last row is used only
                        ' as a comparison partner.
                        For lok As Integer = 0 To DataGridView2.RowCount - 2
                            '
                            'ищем записи с одинаковым содержанием кодов в разных местах 
                            '
                            If ComboBox3.SelectedIndex <= 0 Then
                                ' проверяем если ли код -//- во всех
                                If kom.Contains(" " + DataGridView2.Item(2, lok).Value + " ") = False Then

                                    For lok2 As Integer = lok + 1 To DataGridView2.RowCount - 1
                                        If DataGridView2.Item(3, lok).Value = DataGridView2.Item(3, lok2).Value Then
                                            kom = kom + " " + DataGridView2.Item(2, lok).Value + " "
                                            Exit For
                                        End If
                                    Next
                                End If
                            Else
                                ' проверяем если ли код -//- в выделенном 
                                'выделен код
                                Dim m() As String
                                ' With a code chosen in ComboBox3, only rows whose column 18 lists
                                ' that code are checked. Column 18 is a "^"-separated list of
                                ' entries, and the part before "*" in each entry is the code.
                                m = DataGridView2.Item(18, lok).Value.ToString.Split("^")
                                For lok1 As Integer = 0 To m.Length - 1
                                    Dim ms() As String
                                    ms = m(lok1).Split("*")
                                    If ms(0) = ComboBox3.Text Then
                                        If kom.Contains(" " + DataGridView2.Item(2, lok).Value + " ") = False Then

                                            For lok2 As Integer = lok + 1 To DataGridView2.RowCount - 1
                                                If DataGridView2.Item(3, lok).Value = DataGridView2.Item(3, lok2).Value Then
                                                    kom = kom + " " + DataGridView2.Item(2, lok).Value + " "
                                                    Exit For
                                                End If
                                            Next

                                        End If
                                        Exit For
                                    End If
                                Next
                            End If
                        Next
                        If kom <> "" Then
                            kom = "На трассе: " + mas(ij) + "-одинаковые участки №:" + kom
                            mesn = kom + Chr(13) + "Продолжить???"
                            title = "Сообщение"
                            responce = MsgBox(mesn, style1 + MsgBoxStyle.Question + TopMostMsg, title)
                            ' Answering No skips the selection for this line, but the reset at
                            ' Далее still runs.
                            If responce = MsgBoxResult.No Or responce = MsgBoxResult.Cancel Or responce = MsgBoxResult.Abort Or responce = MsgBoxResult.Ignore Then GoTo Далее
                        End If
                    Catch ex As Exception
                    End Try

                    Try
                        '
                        'Если задали номера узлов или участков то проверяем и выделяем по номерам узлов или участков
                        '
                        If RadioButton3.Checked = True Then
                            nom1 = 1 ' участок
                            nom22 = 100000000
                            nom11 = 0

                            Dim razn1 As Double = 0
                            Dim razn2 As Double = 0
                            If TextBox49.Text = "" Then razn1 = 1
                            If TextBox50.Text = "" Then razn2 = 1
                            For ioo As Integer = 0 To DataGridView2.RowCount - 1
                                If DataGridView2.Item(6, ioo).Value = "Муфта" Then
                                    Dim nomerMufty As String = ""
                                    Dim mn() As String = (From M As Match In Regex.Matches(DataGridView2.Item(14, ioo).Value, "[0-9]+(\[0-9]+)?") Select M.Groups(0).Value).ToArray
                                    ' For example, a column 14 value such as "M 15" gives "15",
                                    ' which must equal the typed text exactly.
                                    If mn.Length <> 0 Then nomerMufty = DataGridView2.Item(14, ioo).Value.ToString.Remove(0, DataGridView2.Item(14, ioo).Value.ToString.IndexOf(mn(0)))

                                    If TextBox49.Text <> "" And nomerMufty = TextBox49.Text Then
                                        nom11 = DataGridView2.Item(3, ioo).Value
                                        razn1 = 1
                                    End If

                                    If TextBox50.Text <> "" And nomerMufty = TextBox50.Text Then
                                        nom22 = DataGridView2.Item(3, ioo).Value
                                        razn2 = 1
                                    End If

                                    ' Scanning stops once both bounds are known.
                                    If razn1 = 1 And razn2 = 1 Then
                                        Exit For
                                    End If
                                End If
                            Next
                            If razn1 = 0 Or razn2 = 0 Then
                                MsgBox("Такие муфты не найдены!!!", vbCritical + vbSystemModal, "Ошибка")
                                ' This is the same reset as at Далее, so the next run reloads the
                                ' grid through MASSIVtab.
                                If RadioButton4.Checked = True Or mas.Length > 1 Then
                                    DataGridView2.RowCount = 0
                                    OKOF = 0
                                End If
                                GoTo Выход
                            End If
                            If nom11 > nom22 Then
                                MsgBox("Номер 1-ой точки/муфты д.б. больше 2-ой!!!", vbCritical + vbSystemModal, "Ошибка")
                                If RadioButton4.Checked = True Or mas.Length > 1 Then
                                    DataGridView2.RowCount = 0
                                    OKOF = 0
                                End If
                                GoTo Выход
                            End If
                        End If
                    Catch ex As Exception

                    End Try
                    If DataGridView2.RowCount <> 0 Then

                        For zikl = 0 To DataGridView2.RowCount - 1
                            ToolStripProgressBar1.PerformStep()
                            Dim prov0 As Integer = 0

                            ' nom1 = 1 only in the range modes. There, rows marked "-//-" in
                            ' column 2 are never taken, and column 3 must lie within nom11..nom22
                            ' inclusive. Without a range, only the code filter applies.
                            If nom1 = 1 Then
                                ' проверяем номера на искл случая участка
                                If DataGridView2.Item(2, zikl).Value <> "-//-" Then
                                    If nom11 <= DataGridView2.Item(3, zikl).Value And nom22 >= DataGridView2.Item(3, zikl).Value Then
                                        ' выделяемый код
                                        If ComboBox3.Items.Count = 0 Then
                                            prov0 = 1
                                        Else
                                            If ComboBox3.SelectedIndex <= 0 Then
                                                prov0 = 1
                                            Else
                                                Dim m() As String
                                                m = DataGridView2.Item(18, zikl).Value.ToString.Split("^")
                                                For lok1 As Integer = 0 To m.Length - 1
                                                    Dim ms() As String
                                                    ms = m(lok1).Split("*")
                                                    If ms(0) = ComboBox3.Text Then
                                                        prov0 = 1
                                                        Exit For
                                                    End If
                                                Next
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                If ComboBox3.Items.Count = 0 Then
                                    prov0 = 1
                                Else
                                    If ComboBox3.SelectedIndex <= 0 Then
                                        prov0 = 1
                                    Else
                                        Dim m() As String
                                        m = DataGridView2.Item(18, zikl).Value.ToString.Split("^")
                                        For lok1 As Integer = 0 To m.Length - 1
                                            Dim ms() As String
                                            ms = m(lok1).Split("*")
                                            If ms(0) = ComboBox3.Text Then
                                                prov0 = 1
                                                Exit For
                                            End If
                                        Next
                                    End If
                                End If
                            End If

                            If prov0 = 1 Then
                                Dim ff
                                ff = Nothing
                                ' Column 12 holds a point. ff(0) and ff(1) extend the X and Y
                                ' bounds that later become the zoom window corners.
                                ff = DataGridView2.Item(12, zikl).Value

                                If ff(0) > maxk Then maxk = ff(0)
                                If ff(0) < mink Then mink = ff(0)

                                If ff(1) > maxp Then maxp = ff(1)
                                If ff(1) < minp Then minp = ff(1)

                                Try
                                    ' Each handle becomes a handent expression on its own line.
                                    ' The command line evaluates it to the entity, which the
                                    ' pending _SELECT then adds to the selection.
                                    sx = sx & "(handent " & Chr(34) & DataGridView2.Item(0, zikl).Value & Chr(34) & ")" & Chr(13)
                                Catch ex As Exception
                                End Try

                                Try
                                    ' Column 27 may list further handles separated by ";". They
                                    ' are selected together with the row's own entity.
                                    If DataGridView2.Item(27, zikl).Value <> "" And DataGridView2.Item(27, zikl).Value <> Nothing Then
                                        Dim m() As String
                                        m = DataGridView2.Item(27, zikl).Value.ToString.Split(";")
                                        For lok1 As Integer = 0 To m.Length - 1

                                            sx = sx + "(handent " + Chr(34) + m(lok1) + Chr(34) + ")" + Chr(13)

                                        Next
                                    End If
                                Catch ex As Exception
                                End Try
                                block = 1
                            End If


                        Next
                    End If
                    ' DataGridView22 rows are filtered by code only, never by the number range.
                    ' Both the column 12 point and the column 13 point extend the bounds.
                    If DataGridView22.RowCount <> 0 Then
                        For zikl = 0 To DataGridView22.RowCount - 1
                            ToolStripProgressBar1.PerformStep()
                            Dim prov0 As Integer = 0

                            If ComboBox3.Items.Count = 0 Then
                                prov0 = 1
                            Else
                                If ComboBox3.SelectedIndex <= 0 Then
                                    prov0 = 1
                                Else
                                    Dim m() As String
                                    m = DataGridView22.Item(18, zikl).Value.ToString.Split("^")
                                    For lok1 As Integer = 0 To m.Length - 1
                                        Dim ms() As String
                                        ms = m(lok1).Split("*")
                                        If ms(0) = ComboBox3.Text Then
                                            prov0 = 1
                                            Exit For
                                        End If
                                    Next
                                End If
                            End If

                            If prov0 = 1 Then
                                Dim ff(2), f2(2) As Double
                                ff = DataGridView22.Item(12, zikl).Value
                                f2 = DataGridView22.Item(13, zikl).Value

                                If ff(0) > maxk Then maxk = ff(0)
                                If ff(0) < mink Then mink = ff(0)

                                If ff(1) > maxp Then maxp = ff(1)
                                If ff(1) < minp Then minp = ff(1)

                                If f2(0) > maxk Then maxk = f2(0)
                                If f2(0) < mink Then mink = f2(0)

                                If f2(1) > maxp Then maxp = f2(1)
                                If f2(1) < minp Then minp = f2(1)

                                Try
                                    sx = sx & "(handent " & Chr(34) & DataGridView22.Item(0, zikl).Value & Chr(34) & ")" & Chr(13)
                                Catch ex As Exception
                                End Try

                                Try
                                    If DataGridView22.Item(27, zikl).Value <> "" And DataGridView22.Item(27, zikl).Value <> Nothing Then
                                        Dim m() As String
                                        m = DataGridView22.Item(27, zikl).Value.ToString.Split(";")
                                        For lok1 As Integer = 0 To m.Length - 1

                                            sx = sx + "(handent " + Chr(34) + m(lok1) + Chr(34) + ")" + Chr(13)

                                        Next
                                    End If
                                Catch ex As Exception
                                End Try
                                block = 1
                            End If


                        Next
                    End If

                    ' block stays 0 when no row of either grid passed the filters for this line.
                    If block = 0 Then
                        MsgBox("НЕ обнаружена линия: " + mas(ij), MsgBoxStyle.Information + vbSystemModal, "Сообщение")
                    Else
                        pr = 1
                        ' определяем минимальные координаты трубопровода
                        If maxk <> mink Or maxp <> minp Then
                            pnt1(0) = mink : pnt1(1) = minp : pnt2(0) = maxk : pnt2(1) = maxp
                        Else
                            pnt1(0) = mink - 30 : pnt1(1) = minp - 30
                            pnt2(0) = pnt1(0) + 60 : pnt2(1) = pnt1(1) + 60
                        End If
                    End If

Далее:
                    'если необходимо соединить участки  в выбранном 

                    If RadioButton4.Checked = True Or mas.Length > 1 Then 'inserA(вставляет в  AutoCAD только выделяемые участки по одному трубопроводу
                        ' Clearing the grid and setting OKOF = 0 makes MASSIVtab load the next
                        ' name in mas.
                        DataGridView2.RowCount = 0
                        OKOF = 0
                    End If
                    ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
                Next
            End If
        Catch ex As Exception
        End Try

        If pr = 1 Then
            If progIDstr = "AutoCAD.Application" Then
                Try
                    AcadApp.Update()
                Catch ex As Exception
                End Try

                Try
                    Dim grvar As Object = Activdoc.GetVariable("PICKADD")
                    ' PICKADD = 2 lets each picked object add to the selection set and keeps the
                    ' objects selected after _SELECT ends.
                    If grvar <> CShort(2) Then
                        Activdoc.SetVariable("PICKADD", CShort(2))
                    End If
                Catch ex As Exception
                End Try

                Try
                    ' The final Chr(13) after the handle list ends object selection.
                    Activdoc.SendCommand("_SELECT" + Chr(13) + sx + Chr(13))

                Catch ex As Exception
                    MsgBox("AutoCAD не выполнил команду: " + ex.Message, vbCritical + vbSystemModal, "Ошибка")
                    GoTo Выход
                End Try

            End If

            Try
                ' This runs for any program ID once a line was found, using the corners set when
                ' the last found line was processed.
                Activdoc.Application.ZoomWindow(pnt1, pnt2)
            Catch ex As Exception
            End Try

            ToolStripProgressBar1.Value = ToolStripProgressBar1.Maximum
            Try
                ' Random.Next returns the lower bound when both bounds are equal, so the duration
                ' is always 2000 and the height always 100.
                Dim toast As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!") With {.Height = rng.Next(100, 100)}
                toast.Show()
            Catch ex As Exception
            End Try
        End If

Выход:
        ' Every exit path comes here, so the toolbar buttons hidden during processing are shown
        ' again.
        For ik As Integer = 0 To ToolStrip1.Items.Count - 1
            ToolStrip1.Items(ik).Visible = True
        Next
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0

    End Sub

End Class
