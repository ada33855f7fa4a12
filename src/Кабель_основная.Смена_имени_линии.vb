' Renames the layer of the AutoCAD objects chosen on this form, driven by edits to the line-name
' text box. On each change the handler strips forbidden characters and fills the mark list from
' the drawing's "ПРОЕКТ" custom property. It then moves the object or objects onto a layer named
' by the text, creating that layer from the "Кабель_КЛ" layer when needed. For a single block, and
' when koffBL is 10, it also seeds default "KVL_proekt" XData if the block has none. It relies on
' form-level state (AcadApp, Activdoc, BlockPAM, koff, kolBLOK, ObhandleKL), so these must be set
' before the text changes.
Imports System.Runtime.InteropServices
Imports Newtonsoft.Json 'для считывания данных из внешних файлов в формате JSON
Imports Microsoft.VisualBasic

Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    'COM-связь переменные

    Public BlockPAM As Object

    ''' <summary>
    ''' Three separate Try blocks run in sequence, but an Exit Sub inside the COM stage ends the
    ''' whole handler, so the layer move is skipped when AutoCAD cannot be reached or is busy.
    ''' </summary>
    Private Sub TextBox10_TextChanged(sender As Object, e As EventArgs) Handles TextBox10.TextChanged
        Try
            ' True when the text holds any of the characters listed in the message below.
            Dim bools As Boolean = TextBox10.Text.Contains(Chr(&H22)) Or TextBox10.Text.Contains(Chr(&H2C)) Or TextBox10.Text.Contains(Chr(&H3C)) Or TextBox10.Text.Contains(Chr(&H3E)) Or TextBox10.Text.Contains(Chr(&H2F)) Or TextBox10.Text.Contains(Chr(&H5C)) Or TextBox10.Text.Contains(Chr(&H3A)) Or TextBox10.Text.Contains(Chr(&H3B)) Or TextBox10.Text.Contains(Chr(&H3F)) Or TextBox10.Text.Contains(Chr(&H7C)) Or TextBox10.Text.Contains(Chr(&H2A)) Or TextBox10.Text.Contains(Chr(&H3D)) Or TextBox10.Text.Contains(Chr(&H60)) Or TextBox10.Text.Contains(Chr(&H23))
            If bools = True Then
                Dim selectPosition As Integer = TextBox10.SelectionStart
                MsgBox("Не допускается употребление следующих символов: # "" , < > / \ : ; ? | * = `", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                ' Assigning Text raises TextChanged again, so the handler re-enters with the
                ' cleaned text before this call goes on to the lookup and layer stages.
                TextBox10.Text = TextBox10.Text.Replace(CChar(Chr(&H2C)), "").Replace(CChar(Chr(&H3C)), "").Replace(CChar(Chr(&H3E)), "").Replace(CChar(Chr(&H2F)), "").Replace(CChar(Chr(&H5C)), "").Replace(CChar(Chr(&H22)), "").Replace(CChar(Chr(&H3A)), "").Replace(CChar(Chr(&H3B)), "").Replace(CChar(Chr(&H3F)), "").Replace(CChar(Chr(&H2A)), "").Replace(CChar(Chr(&H7C)), "").Replace(CChar(Chr(&H60)), "").Replace(CChar(Chr(&H23)), "").Replace(CChar(Chr(&H3D)), "")
                ' The caret goes back to its old index; if removal made the text shorter, the
                ' TextBox places it at the end.
                TextBox10.SelectionStart = selectPosition
                TextBox10.Focus()
            End If
        Catch ex As Exception
        End Try

        Try
            ' The mark lookup is skipped for an empty name and for the literal "РАЗНЫЕ!", but the
            ' layer stage below still runs for them.
            If TextBox10.Text <> "РАЗНЫЕ!" And TextBox10.Text <> "" Then
                ComboBox7.Items.Clear()
                DataGridView100.Rows.Clear()
                Try 'ОБРАБОТКА COM СОЕДИНЕНИЯ
                    If progIDstr = "AutoCAD.Application" Then
                        Try
                            AcadApp = CreateObject(progIDstr)
                            Try 'проверка не находится ли автокад в состоянии ОЖИДАНИЕ
                                ' When AutoCAD reports it is not quiescent, the handler leaves
                                ' without touching the drawing; if the state check itself throws,
                                ' work continues.
                                If AcadApp.GetAcadState().IsQuiescent = False Then
                                    Exit Sub
                                End If
                            Catch ex As Exception
                            End Try
                            Activdoc = AcadApp.ActiveDocument
                            AcadApp.Visible = True
                        Catch
                            Exit Sub 'если запущенных копий приложения нет то переходим к концу макроса
                        End Try
                    End If
                    MASSIVPAM = ""
                    Try
                        Dim strPROEKT As String = ""
                        ' Reads the drawing's custom property "ПРОЕКТ" into strPROEKT; if the key
                        ' is missing the call throws and the catch leaves the mark list empty.
                        Activdoc.SummaryInfo.GetCustomByKey("ПРОЕКТ", strPROEKT)
                        MASSIVPAM = strPROEKT
                        If MASSIVPAM <> "" Then
                            ' The property holds entries separated by "#", each entry written as
                            ' "name^fields" with fields separated by "*"; only the entry whose
                            ' name equals the text box fills the combo.
                            Dim stRINGrr() = MASSIVPAM.Split(CChar("#"))
                            For hh = 0 To stRINGrr.Length - 1
                                Dim shag2() = stRINGrr(hh).Split(CChar("^"))
                                If shag2(0) = TextBox10.Text Then
                                    Dim shag21() = shag2(1).Split(CChar("*"))
                                    ' Every sixth field is a mark. With 12 fields the bound is
                                    ' 12/6-1 = 1, so fields 0 and 6 are added; with 8 fields the
                                    ' bound is 0.33, so only field 0 is added.
                                    For jj = 0 To shag21.Length / 6 - 1
                                        ComboBox7.Items.Add(shag21(jj * 6))
                                    Next
                                    ' With fewer than six fields no mark is added, so this throws
                                    ' and the catch below ends the lookup; the layer move still
                                    ' runs.
                                    ComboBox7.SelectedIndex = 0
                                End If
                            Next
                        End If
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
        End Try


        'ОБРАБОТКА КНОПКИ ЗАПИСИ АТРИБУТОВ
        Try 'ОБРАБОТКА ПРОГРЕС БАРА и передача значений установок в атрибуты
            ' The layer and XData stage runs only while koff is 0; once koff becomes 1 below,
            ' later edits skip it until koff is reset.
            If koff = 0 Then
                If kolBLOK = 1 Then '= Если выделен только ОДИН блок ===========================================================
                    Try
                        ' Setting Layer throws when no layer with that name exists, which routes
                        ' into the creation fallback.
                        BlockPAM.Layer = TextBox10.Text
                    Catch ex As Exception
                        Try
                            Dim myLayers = Activdoc.Layers
                            For i = 0 To myLayers.count - 1
                                ' The new layer copies colour and lineweight from "Кабель_КЛ"; if
                                ' that layer is absent nothing is created, the retry throws, and
                                ' the error is swallowed.
                                If myLayers(i).Name = "Кабель_КЛ" Then
                                    Dim add = Activdoc.Layers.Add(TextBox10.Text)

                                    With add
                                        'Данные о цвете, типе линий, толщине линий Вы можете задать сами. Значения являются необязательными.
                                        .TrueColor = myLayers(i).truecolor
                                        .Linetype = "Continuous"
                                        .Lineweight = myLayers(i).Lineweight
                                    End With
                                    Exit For 'Завершение выполнения цикла и выход из него
                                End If
                            Next
                            BlockPAM.Layer = TextBox10.Text
                        Catch
                        End Try
                    End Try
                    'Запись данных в АТРИБУТЫ
                    If koffBL = 10 Then
                        Try
                            Dim kodobj1 As Object = Nothing
                            Dim kod As Object = Nothing
                            ' The presence of XData element 4 is used as a probe; a block without
                            ' "KVL_proekt" data throws here and gets defaults written in the
                            ' catch.
                            BlockPAM.GetXData("KVL_proekt", kod, kodobj1)
                            Dim ABVGD As String = ""
                            Dim LDOD As String = ""
                            ABVGD = kodobj1(4)
                        Catch ex As Exception
                            ' Kept at 0 while defaults are written, then set to 1 at the end of
                            ' this catch.
                            koff = 0 'записываем переменныую КОФФ в НОЛЬ чтобы при следующем проходе запланировать перезапись Контрольных точек
                            Try
                                TextBox520.Text = "1"
                                TextBox530.Text = "0"
                                TextBox12.Text = "1"
                                TextBox14.Text = ("")
                                Dim qpPUT As String = "0"
                                Dim qpPUTy As String = ""
                                For pu = 0 To DataGridView100.RowCount - 1
                                    If pu = 0 Then
                                        ' Each grid row becomes "col1*col2" with dots turned into
                                        ' commas, and rows are joined by "^". For example, rows
                                        ' (A, 1.5) and (B, 2) under mark M give "M#A*1,5^B*2".
                                        ' Once the grid has been cleared above, this gives just
                                        ' "M#".
                                        qpPUTy = CStr(DataGridView100.Item(1, pu).Value) & "*" & CStr(DataGridView100.Item(2, pu).Value).Replace(".", ",")
                                    Else
                                        qpPUTy = qpPUTy & "^" & CStr(DataGridView100.Item(1, pu).Value) & "*" & CStr(DataGridView100.Item(2, pu).Value).Replace(".", ",")
                                    End If
                                Next
                                qpPUT = ComboBox7.Text & "#" & qpPUTy

                                Try
                                    ' With the defaults 1 and 0 just written, this shows TextBox13
                                    ' itself, e.g. "12" gives "= 12.00"; a non-numeric value is
                                    ' ignored.
                                    Label77.Text = ("= " & Format(CDbl(TextBox520.Text) * CDbl(TextBox13.Text) + CDbl(TextBox530.Text), "0.00"))
                                Catch
                                End Try

                                ' Group code 1001 carries the registered application name and each
                                ' 1000 is a string, giving eight parallel code/value slots.
                                Dim intArCode() As Short = New Short(7) {}
                                Dim varArData() As Object = New Object(7) {}
                                intArCode(0) = 1001
                                intArCode(1) = 1000
                                intArCode(2) = 1000
                                intArCode(3) = 1000
                                intArCode(4) = 1000
                                intArCode(5) = 1000
                                intArCode(6) = 1000
                                intArCode(7) = 1000

                                varArData(0) = "KVL_proekt"
                                varArData(1) = TextBox12.Text
                                varArData(2) = TextBox520.Text & "*" & TextBox530.Text
                                varArData(3) = "0"
                                varArData(4) = qpPUT
                                varArData(5) = "0"
                                varArData(6) = "0"
                                varArData(7) = "0"

                                ' The value array order is the contract with readers of
                                ' "KVL_proekt", who read slot 4 as the path string "mark#rows".
                                BlockPAM.SetXData(intArCode, varArData)
                                BlockPAM.Update()
                            Catch
                            End Try
                            ' Set even when the default write failed, so the stage is not retried
                            ' on the next keystroke.
                            koff = 1
                        End Try
                    End If

                    BlockPAM.Update()
                Else
                    ' ObhandleKL holds object handles joined by "^"; each one is resolved and
                    ' moved, without the XData step of the single-block branch.
                    Dim stRINGrg() = ObhandleKL.Split(CChar("^"))
                    If stRINGrg.Length > 0 Then
                        ToolStrip7.Visible = False
                        ProgressBar1.Visible = True
                        ProgressBar1.Minimum = 0
                        ' Maximum is count-1 and each pass steps once before the work, so the bar
                        ' reaches its maximum just before the last object; it is forced to the
                        ' maximum after the loop anyway.
                        ProgressBar1.Maximum = stRINGrg.Length - 1
                        ProgressBar1.Value = 0
                        ProgressBar1.Step = 1

                        For g = 0 To stRINGrg.Length - 1
                            ProgressBar1.PerformStep()
                            ' Reuses the BlockPAM field, so after the loop it refers to the last
                            ' handle in the list.
                            BlockPAM = Activdoc.HandleToObject(stRINGrg(g))

                            Try
                                BlockPAM.Layer = TextBox10.Text
                            Catch ex As Exception
                                Try
                                    Dim myLayers = Activdoc.Layers
                                    For i = 0 To myLayers.count - 1
                                        If myLayers(i).Name = "Кабель_КЛ" Then
                                            Dim add = Activdoc.Layers.Add(TextBox10.Text)

                                            With add
                                                'Данные о цвете, типе линий, толщине линий Вы можете задать сами. Значения являются необязательными.
                                                .TrueColor = myLayers(i).truecolor
                                                .Linetype = "Continuous"
                                                .Lineweight = myLayers(i).Lineweight
                                            End With
                                            Exit For 'Завершение выполнения цикла и выход из него
                                        End If
                                    Next
                                    BlockPAM.Layer = TextBox10.Text
                                Catch
                                End Try
                            End Try

                            BlockPAM.Update()
                        Next
                        ProgressBar1.Value = ProgressBar1.Maximum
                        Try
                            ' Random.Next with equal bounds returns that bound, so the toast gets
                            ' 2000 and a height of 100.
                            Dim toast As New ToastForm(rng.Next(2000, 2000), "Команда выполнена успешно!!!")
                            toast.Height = rng.Next(100, 100)
                            toast.Show()
                        Catch ex As Exception
                        End Try
                    End If
                    ' The toolbar is restored and the bar hidden after a batch; a single block
                    ' never shows the bar.
                    ProgressBar1.Visible = False
                    ToolStrip7.Visible = True
                    ProgressBar1.Value = 0
                End If
            End If
        Catch ex As Exception
            ' Any error in the stage, including a handle that fails to resolve, restores the
            ' toolbar so the form is not left showing a stuck progress bar.
            ProgressBar1.Visible = False
            ToolStrip7.Visible = True
            ProgressBar1.Value = 0
        End Try
    End Sub

End Class
