' Writes the edited rows of DataGridView1 back to block references in the open drawing of AutoCAD,
' NanoCAD or BricsCAD, reached by late-bound COM through AcadApp and Activdoc. The handler first
' checks that the program chosen by progIDstr can be reached and is idle, that the document is
' still open, and that the user confirms. It then syncs the scale and coefficient custom
' properties with Form1, sizes the progress bar, and starts a cancel window on its own thread.
' Each marked row is written into the block's attributes, dynamic properties and layer, and the
' grid is then updated to match. Every jump and the normal end meet at ENDPROGM, which stops the
' cancel thread and resets the progress bar and koff.
Imports System.Runtime.InteropServices

Partial Public Class Редактор
    Inherits Form

    Private Sub ToolStripMenuItem42_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem42.Click
        Dim s As Integer = 0
        Dim p As Integer = 0
        ' koff stays 1 for the whole run and is set back to 0 at ENDPROGM.
        koff = 1

        'ПРОВЕРКА ЗАПУЩЕН ЛИ CAD
        If progIDstr = "AutoCAD.Application" Then
            Try
                ' If the COM object for progIDstr cannot be created, the user is told that the
                ' program is not running and the handler jumps to cleanup. Only the AutoCAD branch
                ' also sets the window visible.
                AcadApp = CreateObject(progIDstr)
                AcadApp.Visible = True

            Catch
                MsgBox("Не запущен AutoCAD!!!",
                vbCritical + vbSystemModal, "Ошибка")
                GoTo ENDPROGM
            End Try

            'ПРОВЕРКА ЗАНЯТ ЛИ CAD
            Try
                ' IsQuiescent = False means the program is busy, so nothing is written. An
                ' exception from the state query itself is swallowed, and the save goes ahead.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!",
                    vbCritical + vbSystemModal, "Ошибка")
                    GoTo ENDPROGM
                End If
            Catch ex As Exception
            End Try
        End If

        If progIDstr = "NanoCAD.Application" Then

            Try
                AcadApp = CreateObject(progIDstr)

            Catch
                MsgBox("Не запущен NanoCAD!!!",
                vbCritical + vbSystemModal, "Ошибка")
                GoTo ENDPROGM
            End Try

            'ПРОВЕРКА ЗАНЯТ ЛИ CAD
            Try
                ' NanoCAD exposes its state through GetState, not GetAcadState as AutoCAD and
                ' BricsCAD do.
                If AcadApp.GetState.IsQuiescent = False Then
                    MsgBox("NanoCAD занят!!!",
                    vbCritical + vbSystemModal, "Ошибка")
                    GoTo ENDPROGM
                End If
            Catch ex As Exception
            End Try
        End If
        If progIDstr = "BricscadApp.AcadApplication" Then
            Try
                AcadApp = CreateObject(progIDstr)

            Catch
                MsgBox("Не запущен BricsCAD!!!",
                vbCritical + vbSystemModal, "Ошибка")
                GoTo ENDPROGM
            End Try

            'ПРОВЕРКА ЗАНЯТ ЛИ CAD
            Try
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("BricsCAD занят!!!",
                    vbCritical + vbSystemModal, "Ошибка")
                    GoTo ENDPROGM
                End If
            Catch ex As Exception
            End Try
        End If

        'ПРОВЕРКА АКТИВИРОВАН ЛИ ДОКУМЕНТ
        Try
            ' Activate throws once the drawing has been closed. The message gets the file name by
            ' stripping the fixed caption prefix from the form title.
            Activdoc.Activate()
        Catch ex As Exception
            MsgBox("Файл: " + Me.Text.Replace("Редактор трассы для файла: ", "") + " - ЗАКРЫТ!!!",
                vbCritical + vbSystemModal, "Ошибка")
            GoTo ENDPROGM
        End Try

        'СПРАШИВАЕМ ПОДТВЕРЖДЕНИЕ
        Dim xstr1 As String = "Вы уверены, что хотите сохранить" + vbCr + "изменения в ФАЙЛ???"
        Dim xstil1 As MsgBoxStyle = vbYesNoCancel
        Dim xstitl1 As String = "Сообщение"
        Dim otv1 As MsgBoxResult = MsgBox(xstr1, xstil1 + vbQuestion + TopMostMsg, xstitl1)
        ' Only Yes goes on. No, Cancel and any other result end the handler without changes.
        If otv1 = vbNo Or otv1 = vbCancel Or otv1 = vbAbort Or otv1 = vbIgnore Then
            GoTo ENDPROGM
        End If

        'ОБРАБОКТА СОХРАНЕНИЯ СВОЙСТВ В ФАЙЛ
        Form1.MASHMOZHNO = 1
        ' ОПРЕДЕЛЯЕМ ПРОЕКТ ОПОЗНОЧЕН ИЛИ НЕТ
        Try

            ' GetCustomByKey throws when the drawing has no such property, and the catch then
            ' stores the current combo text as the property. When the property exists, its text is
            ' shown and mapped by list position: 0→10, 1→5, 2→2, 3→1, 4→0.5, 5→0.2. Text that
            ' matches no item fires no branch, so MASHTAB keeps its value.
            Dim masshtabText As String = ""
            Activdoc.SummaryInfo.GetCustomByKey("Масштаб_ЛЭП_ПРО", masshtabText)
            'Если есть то номер масштаба определен и заносим показываем его в окошко
            Form1.ComboBox14.Text = masshtabText

            If (Form1.ComboBox14.SelectedIndex = 0) Then Form1.MASHTAB = 10
            If (Form1.ComboBox14.SelectedIndex = 1) Then Form1.MASHTAB = 5
            If (Form1.ComboBox14.SelectedIndex = 2) Then Form1.MASHTAB = 2
            If (Form1.ComboBox14.SelectedIndex = 3) Then Form1.MASHTAB = 1
            If (Form1.ComboBox14.SelectedIndex = 4) Then Form1.MASHTAB = 0.5
            If (Form1.ComboBox14.SelectedIndex = 5) Then Form1.MASHTAB = 0.2

        Catch ex As Exception
            Activdoc.SummaryInfo.AddCustomInfo("Масштаб_ЛЭП_ПРО", Form1.ComboBox14.Text)

        End Try

        Try
            Dim koefText As String = ""
            ' The drawing keeps the coefficient with a dot and the text box shows it with a comma.
            ' For example, a stored "1.25" is shown as "1,25", and a missing property is created
            ' from "1,25" as "1.25".
            Activdoc.SummaryInfo.GetCustomByKey("Коэффициент_ЛЭП_ПРО", koefText)
            'Если есть то коэффициент определен и показываем его в окошке
            Form1.TextBox16.Text = koefText.Replace(".", ",")

        Catch ex As Exception
            Activdoc.SummaryInfo.AddCustomInfo("Коэффициент_ЛЭП_ПРО", Form1.TextBox16.Text.Replace(",", "."))
        End Try

        ' The flag is 1 only while the two Form1 controls are being filled from the drawing. Both
        ' blocks catch their own errors, so this line is always reached.
        Form1.MASHMOZHNO = 0

        Try
            ' A row is marked for saving when column 1 is True, the row is visible and cell 3 is
            ' yellow. The same test appears in the main loop and in the removal pass, so the three
            ' must stay in step. An error stops the count early and leaves s partial.
            For i As Integer = 0 To DataGridView1.Rows.Count - 1
                If DataGridView1.Item(1, i).Value = True And DataGridView1.Rows.Item(i).Visible = True And DataGridView1.Item(3, i).Style.BackColor = Color.Yellow Then
                    s = s + 1
                End If
            Next
        Catch ex As Exception
        End Try

        ToolStripProgressBar1.Visible = True
        ToolStripProgressBar1.Minimum = 0
        ' The maximum is the number of marked rows, and the loop steps once per marked row.
        ToolStripProgressBar1.Maximum = s
        ToolStripProgressBar1.Value = 0
        ToolStripProgressBar1.Step = 1
        ' F2 is cleared so the wait below only succeeds on the window made by the new thread.
        F2 = Nothing

        ' The cancel window runs on its own STA background thread, so it can show a form while
        ' this handler keeps the UI thread busy.
        trd = New System.Threading.Thread(AddressOf ShowCancelWindow)
        trd.IsBackground = True
        trd.SetApartmentState(Threading.ApartmentState.STA)
        trd.Start()

        Try
            ' Busy-wait, up to 10,000,001 passes, until ShowCancelWindow's window is visible. Errors while
            ' F2 is still Nothing are ignored. If F2 never appears, the check at 169 throws, is
            ' ignored, and the save runs with no cancel.
            For i As Integer = 0 To 10000000
                Try
                    If F2.Visible = True Then Exit For
                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception
        End Try
        Try

            ' The block is declared outside the loop, but a failed handle lookup jumps to the next
            ' row before it is used. A block from an earlier row is therefore never written.
            Dim Bobj_Uskor As Object = Nothing

            ' Every row is visited, not only marked ones, and the cancel check runs on each pass.
            ' Once the cancel window is hidden, a toast is shown and the handler jumps to cleanup.
            ' Rows already written stay written.
            For u As Integer = 0 To DataGridView1.Rows.Count - 1
                Try
                    If F2.Visible = False Then
                        Try
                            ' rng.Next(2000, 2000) always returns 2000 and rng.Next(100, 100)
                            ' always returns 100, so the toast gets those two fixed values.
                            Dim toast As New ToastForm(rng.Next(2000, 2000), "ОТМЕНЕНО!!!") With {
                            .Height = rng.Next(100, 100)
                        }
                            toast.Show()
                        Catch ex As Exception
                        End Try
                        GoTo ENDPROGM
                    End If
                Catch ex As Exception
                End Try
                If DataGridView1.Item(1, u).Value = True And DataGridView1.Rows.Item(u).Visible = True And DataGridView1.Item(3, u).Style.BackColor = Color.Yellow Then

                    ' The step is taken before any work, so rows that later fail still move the
                    ' bar.
                    ToolStripProgressBar1.PerformStep()

                    Try

                        ' ОПРЕДЕЛЯЕМ НЕ ЗАНЯТ ЛИ CAD
                        If progIDstr = "AutoCAD.Application" Then
                            Try
                                If AcadApp.GetAcadState.IsQuiescent = False Then
                                    MsgBox("AutoCAD занят!!!",
                                    vbCritical + vbSystemModal, "Ошибка")
                                    GoTo ENDPROGM
                                End If
                            Catch ex As Exception
                            End Try
                        End If

                        If progIDstr = "NanoCAD.Application" Then
                            Try
                                If AcadApp.GetState.IsQuiescent = False Then
                                    MsgBox("NanoCAD занят!!!",
                                    vbCritical + vbSystemModal, "Ошибка")
                                    GoTo ENDPROGM
                                End If
                            Catch ex As Exception
                            End Try
                        End If

                        If progIDstr = "BricscadApp.AcadApplication" Then
                            Try
                                If AcadApp.GetAcadState.IsQuiescent = False Then
                                    MsgBox("BricsCAD занят!!!",
                                    vbCritical + vbSystemModal, "Ошибка")
                                    GoTo ENDPROGM
                                End If
                            Catch ex As Exception
                            End Try
                        End If

                        ' Column 0 holds the block's handle. When it no longer resolves, cell 0 is
                        ' painted black and counted in p. The row stays yellow, which lets the
                        ' removal pass after the loop find and delete it.
                        Bobj_Uskor = Activdoc.HandleToObject(DataGridView1(0, u).Value)

                    Catch ex As Exception
                        DataGridView1(0, u).Style.BackColor = Color.Black
                        p = p + 1
                        Continue For
                    End Try

                    ' Attributes and dynamic properties are addressed by position, so every index
                    ' below depends on the block definition's attribute order.
                    Dim Bobjattr As Object = Bobj_Uskor.GetAttributes
                    Dim Bobjdyn As Object = Bobj_Uskor.GetDynamicBlockProperties

                    Try
                        Dim Izmgeo As Integer = 0
                        'вставляем обозначение
                        Dim string1 As String = ""
                        Try
                            ' Takes the text after the first "\P" in attribute 1. For
                            ' "{\LA12}\PB", IndexOf gives 7, Remove(0, 9) leaves "B", and a value
                            ' differing from column 10 sets Izmgeo. Without "\P", IndexOf gives -1
                            ' and only the first character is dropped.
                            string1 = Bobjattr(1).TextString.ToString.Remove(0, Bobjattr(1).TextString.ToString.IndexOf("\P") + 2)
                            If string1 <> DataGridView1(10, u).Value Then

                                Izmgeo = 1

                            End If
                        Catch ex As Exception
                        End Try

                        ' Rebuilds attribute 1 as an underlined MText line from columns 2 and 3, a
                        ' paragraph break, then column 10. For example, "ВЛ", "12" and "А" give
                        ' "{\LВЛ12}\PА", and the next save's comparison extracts "А" from it.
                        Bobjattr(1).TextString = "{\L" + DataGridView1(2, u).Value + CType(DataGridView1(3, u).Value, String) + "}\P" + DataGridView1(10, u).Value
                        'вставляем бирку
                        Bobjattr(2).TextString = DataGridView1(8, u).Value
                        Bobjattr(3).TextString = DataGridView1(13, u).Value

                        ' Runs only for AutoCAD, with CheckBox11 ticked and column 7 equal to
                        ' "Ответвительная линия". Column 3 must split on "-" into exactly two
                        ' parts. Attribute 5 then keeps everything from its first "=" and gets a
                        ' new "L" prefix. For example, "5-3" and "L1=40" give "L3=40". Without
                        ' "=", Remove(0, -1) throws and the catch leaves the attribute unchanged.
                        Try
                            If progIDstr = "AutoCAD.Application" Then
                                If Form1.CheckBox11.Checked = True Then
                                    If DataGridView1(7, u).Value = "Ответвительная линия" Then
                                        Dim parts() As String = CType(DataGridView1(3, u).Value, String).Split("-")
                                        If parts.Length = 2 Then
                                            Dim Nomerlin As Integer = Bobjattr(5).TextString.ToString.IndexOf("=")
                                            Bobjattr(5).TextString = "L" + parts(1) + Bobjattr(5).TextString.ToString.Remove(0, Nomerlin)
                                        End If
                                    End If
                                End If

                            End If
                        Catch ex As Exception
                        End Try

                        Try
                            'ИЗМЕНЯЕМ ПОЛОЖЕНИЕ ТОЧКИ ВСТАВКИ ЕСЛИ ИЗМЕНИЛАСЬ ПОЗИЦИЯ
                            If Izmgeo = 1 Then
                                ' Runs only when the designation text differed from column 10
                                ' before it was rewritten above.
                                Me.IZMGEO(u, Bobjdyn)

                            End If
                        Catch ex As Exception
                        End Try

                        'ПРОВЕРКА ВЫНОСКИ
                        If DataGridView1(9, u).Value.ToString.Contains("х(") Then
                            ' A column 9 value containing "х(" is copied into attribute 0 as it
                            ' stands.
                            Bobjattr(0).TextString = DataGridView1(9, u).Value
                        Else


                            ' Two attempts follow, each in its own Try. The first builds the
                            ' leader text from column 9, and the second builds it from the BLOK1
                            ' that OBRVIN returns. When both succeed, the second result overwrites
                            ' the first.
                            Try
                                Dim BLOK1 As String = ""
                                Form1.OBRVIN(Bobjattr, Bobjattr(2).TextString, BLOK1)
                                Dim BLOK2 As String = ""
                                Form1.VINOSKAOB1(DataGridView1(9, u).Value.ToString, BLOK2, Bobjattr(2).TextString)
                                Bobjattr(0).TextString = BLOK2
                            Catch ex As Exception
                            End Try

                            Try
                                Dim BLOK1 As String = ""
                                Form1.OBRVIN(Bobjattr, Bobjattr(2).TextString, BLOK1)
                                Dim BLOK2 As String = ""
                                Form1.VINOSKAOB1(BLOK1, BLOK2, Bobjattr(2).TextString)
                                Bobjattr(0).TextString = BLOK2
                            Catch ex As Exception
                            End Try
                        End If

                        'ИЗМЕНЯЕМ ТОЧКУ ВСТАВКИ ДЛЯ ВИДИМОЙ СТОРОНЫ
                        Try
                            ' d1 and d2 measure how far attributes 0 and 5 sit from their
                            ' alignment points. AutoCAD and NanoCAD use the full 2D distance, so
                            ' insertion (0,0) with alignment (3,4) gives 5. BricsCAD uses only the
                            ' X difference, which gives 3 for the same points.
                            Dim d1 As Double = 0
                            Dim d2 As Double = 0

                            'Вычисляем расстояние между точкой вставки и выносной точкой для видимой стороны
                            If progIDstr = "NanoCAD.Application" Or
                                    progIDstr = "AutoCAD.Application" Then
                                d1 = Math.Sqrt((Bobjattr(0).InsertionPoint(0) - Bobjattr(0).TextAlignmentPoint(0)) * (Bobjattr(0).InsertionPoint(0) - Bobjattr(0).TextAlignmentPoint(0)) +
                                               (Bobjattr(0).InsertionPoint(1) - Bobjattr(0).TextAlignmentPoint(1)) * (Bobjattr(0).InsertionPoint(1) - Bobjattr(0).TextAlignmentPoint(1)))

                                d2 = Math.Sqrt((Bobjattr(5).InsertionPoint(0) - Bobjattr(5).TextAlignmentPoint(0)) * (Bobjattr(5).InsertionPoint(0) - Bobjattr(5).TextAlignmentPoint(0)) +
                                            (Bobjattr(5).InsertionPoint(1) - Bobjattr(5).TextAlignmentPoint(1)) * (Bobjattr(5).InsertionPoint(1) - Bobjattr(5).TextAlignmentPoint(1)))
                            End If

                            If progIDstr = "BricscadApp.AcadApplication" Then

                                d1 = Math.Abs(Bobjattr(0).InsertionPoint(0) - Bobjattr(0).TextAlignmentPoint(0))
                                d2 = Math.Abs(Bobjattr(5).InsertionPoint(0) - Bobjattr(5).TextAlignmentPoint(0))
                            End If
                            ' When both attributes are hidden, both distances become 15. When only
                            ' one is hidden, its distance becomes 0, so the visible side decides.
                            If Bobjattr(0).invisible = True And Bobjattr(5).invisible = True Then
                                d1 = 15
                                d2 = 15
                            Else
                                If Bobjattr(0).invisible = True Then
                                    d1 = 0
                                End If
                                If Bobjattr(5).invisible = True Then
                                    d2 = 0
                                End If
                            End If

                            ' The larger distance wins, and d2 wins on a tie. Dynamic property 9
                            ' gets twice that distance and property 7 gets half of property 9. For
                            ' example, d1 = 5 and d2 = 3 give 10 and 5, and two hidden attributes
                            ' give 30 and 15.
                            If d1 > d2 Then
                                Bobjdyn(9).value = d1 * 2
                                Bobjdyn(7).value = Bobjdyn(9).value / 2
                            Else
                                Bobjdyn(9).value = d2 * 2
                                Bobjdyn(7).value = Bobjdyn(9).value / 2
                            End If

                        Catch ex As Exception
                        End Try

                        Bobjattr(4).TextString = DataGridView1(4, u).Value

                        'ПЕРЕИМЕНОВЫВАЕМ СЛОЙ
                        Try
                            ' The block goes to the row's own layer name (commas turned to
                            ' dots), whether or not Layers.Add throws.
                            Dim testlayername = Activdoc.Layers.Add(DataGridView1(5, u).Value.ToString.Replace(",", "."))
                            Bobj_Uskor.Layer = DataGridView1(5, u).Value.ToString.Replace(",", ".")
                        Catch ex As Exception
                            Try
                                Bobj_Uskor.Layer = DataGridView1(5, u).Value.ToString.Replace(",", ".")
                            Catch ex2 As Exception
                            End Try
                        End Try

                        'Сохраняем оригинальное обозначение для обратного поиска в списке
                        Try
                            ' Attributes 17 and 16 take the Tags of columns 11 and 13. The grid
                            ' copies those Tags to columns 12 and 14 after a successful write.
                            Bobjattr(17).TextString = DataGridView1(11, u).Tag

                            Bobjattr(16).TextString = DataGridView1(13, u).Tag
                        Catch ex As Exception
                        End Try

                        ' The two branches write the same attributes from the same columns. A
                        ' progIDstr other than these three programs gets none of these writes.
                        If progIDstr = "AutoCAD.Application" Then
                            Bobjattr(11).TextString = DataGridView1(24, u).Value

                            Bobjattr(6).TextString = DataGridView1(7, u).Value

                            Bobjattr(7).TextString = DataGridView1(18, u).Value

                            Bobjattr(8).TextString = DataGridView1(19, u).Value

                            Bobjattr(9).TextString = DataGridView1(21, u).Value

                            Bobjattr(13).TextString = DataGridView1(19, u).Tag  'ОРИГИНАЛЬНАЯ ПРИВЯЗКА

                        End If
                        If progIDstr = "NanoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then
                            Bobjattr(11).TextString = DataGridView1(24, u).Value

                            Bobjattr(6).TextString = DataGridView1(7, u).Value

                            Bobjattr(7).TextString = DataGridView1(18, u).Value

                            Bobjattr(8).TextString = DataGridView1(19, u).Value

                            Bobjattr(9).TextString = DataGridView1(21, u).Value

                            Bobjattr(13).TextString = DataGridView1(19, u).Tag  'ОРИГИНАЛЬНАЯ ПРИВЯЗКА

                        End If

                        'ВНОСИМ МОДИФИКАЦИЮ ТР НТП
                        Try
                            ' The tooltip of column 17 set here is replaced by "Соответствует!!!"
                            ' in the refresh block below whenever that block runs.
                            DataGridView1(28, u).Value = "0"
                            DataGridView1(29, u).Value = DataGridView1(12, u).Value
                            DataGridView1(17, u).ToolTipText = "Открыть"

                        Catch ex As Exception
                        End Try

                        Try
                            'корректируем значение коэффициентов для поиска в поисковой тряске.
                            Dim partssss() As String = DataGridView1(19, u).Value.ToString.Split("^")
                            For k As Integer = 0 To partssss.Length - 1
                                Dim partsse() As String = partssss(k).Split("*")
                                If partsse(0) = "1ф" Or partsse(0) = "3ф" Or partsse(0) = "3м" Then
                                    If progIDstr = "AutoCAD.Application" Then

                                        Bobjattr(10).TextString = partsse(1)
                                        Bobjattr(12).TextString = partsse(2)
                                    End If
                                    If progIDstr = "NanoCAD.Application" Or progIDstr = "BricscadApp.AcadApplication" Then
                                        Bobjattr(10).TextString = partsse(1)
                                        Bobjattr(12).TextString = partsse(2)
                                    End If

                                    Exit For
                                End If
                            Next
                        Catch ex As Exception
                        End Try

                        ' Update runs only when every write above succeeded. Any uncaught error
                        ' skips the row's grid refresh, so the row stays yellow and is neither
                        ' marked saved nor removed.
                        Bobj_Uskor.Update()

                    Catch ex As Exception
                        Continue For
                    End Try

                    Try
                        ' Each tooltip records the value now in the drawing. Columns 20, 22 and 23
                        ' take copies of 18, 19 and 21, and the Tags of 19, 11 and 13 are copied
                        ' to 22, 12 and 14.
                        DataGridView1(2, u).ToolTipText = "На трассе: " + DataGridView1(2, u).Value
                        DataGridView1(3, u).ToolTipText = "На трассе: " + DataGridView1(3, u).Value
                        DataGridView1(4, u).ToolTipText = "На трассе: " + DataGridView1(4, u).Value
                        DataGridView1(5, u).ToolTipText = "На трассе: " + DataGridView1(5, u).Value
                        DataGridView1(6, u).ToolTipText = "На трассе: " + DataGridView1(6, u).Value
                        DataGridView1(7, u).ToolTipText = "На трассе: " + DataGridView1(7, u).Value
                        DataGridView1(8, u).ToolTipText = "На трассе: " + DataGridView1(8, u).Value
                        DataGridView1(9, u).ToolTipText = "На трассе: " + DataGridView1(9, u).Value
                        DataGridView1(10, u).ToolTipText = "На трассе: " + DataGridView1(10, u).Value
                        DataGridView1(11, u).ToolTipText = "На трассе: " + DataGridView1(11, u).Value
                        DataGridView1(12, u).ToolTipText = "На трассе: " + DataGridView1(12, u).Value
                        DataGridView1(13, u).ToolTipText = "На трассе: " + DataGridView1(13, u).Value
                        DataGridView1(14, u).ToolTipText = "На трассе: " + DataGridView1(14, u).Value
                        DataGridView1(15, u).ToolTipText = "На трассе: " + DataGridView1(15, u).Value
                        DataGridView1(16, u).ToolTipText = "На трассе: " + DataGridView1(16, u).Value
                        DataGridView1(17, u).ToolTipText = "Соответствует!!!"
                        DataGridView1(20, u).Value = DataGridView1(18, u).Value
                        DataGridView1(22, u).Value = DataGridView1(19, u).Value
                        DataGridView1(23, u).Value = DataGridView1(21, u).Value

                        DataGridView1(22, u).Tag = DataGridView1(19, u).Tag
                        DataGridView1(12, u).Tag = DataGridView1(11, u).Tag

                        DataGridView1(14, u).Tag = DataGridView1(13, u).Tag


                        DataGridView1(24, u).ToolTipText = "На трассе: " + DataGridView1(24, u).Value
                    Catch ex As Exception
                    End Try
                    Try
                        ' Turning cell 3 white takes the row out of the marked set, so the removal
                        ' pass below skips it.
                        DataGridView1.CurrentCell = DataGridView1(3, u)
                        DataGridView1(3, u).Style.BackColor = Color.White
                    Catch ex As Exception
                    End Try

                End If
            Next

            Try
                ' The loop runs backwards so that removing a row does not shift the indices still
                ' to be visited. Only marked rows whose cell 0 was painted black are removed.
                For k As Integer = DataGridView1.Rows.Count - 1 To 0 Step -1
                    If DataGridView1.Item(1, k).Value = True And DataGridView1.Rows.Item(k).Visible = True And DataGridView1.Item(3, k).Style.BackColor = Color.Yellow Then
                        If DataGridView1.Item(0, k).Style.BackColor = Color.Black Then
                            DataGridView1.Rows.Remove(DataGridView1.Rows(k)) ' to remove a row
                        End If
                    End If
                Next
            Catch ex As Exception
            End Try
            ' p counts rows whose handle could not be resolved. A run with no such rows gets a
            ' toast, while any others get a message with the count of removed supports.
            If p = 0 Then
                Try
                    Dim toast As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!") With {
                        .Height = rng.Next(100, 100)
                    }
                    toast.Show()
                Catch ex As Exception
                End Try
            Else
                MsgBox("Команда выполнена УСПЕШНО!!!" + vbCr + "(Из файла было удалено опор -" + CStr(p) + "шт.)",
                       vbInformation + vbSystemModal, "Сообщение")
            End If

        Catch ex As Exception
        End Try
ENDPROGM:

        Try
            ' Jumps taken before the thread was started also end here, and a failing Abort is
            ' ignored.
            trd.Abort()
        Catch ex As Exception
        End Try

        ' These lines run on every path: success, cancel, busy, closed drawing or refused
        ' confirmation.
        ToolStripProgressBar1.Visible = False
        ToolStripProgressBar1.Value = 0
        koff = 0

    End Sub

End Class
