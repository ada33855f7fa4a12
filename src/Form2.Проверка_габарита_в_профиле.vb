' Measures the smallest vertical clearance between a picked overhead-line wire and the ground and
' crossings drawn in a CAD profile, using the CAD program's COM automation. Button23_Click
' attaches to whichever of AutoCAD, NanoCAD or BricsCAD Form1.progIDstr names, checks that the
' program is idle and the drawing is a line profile, hides the form and has the user pick the wire
' polyline. It then walks model space and fills the proverka table with one minimum-clearance row
' for the ground and one row per crossing block. It converts those minima by the drawing's scale
' property, reports them, and can draw them as vertical dimensions. Every exit jumps to label 1,
' which shows the form again.
Imports System.Data.SQLite
Imports System.Runtime.InteropServices

Partial Public Class Form2
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Handles the whole check in one pass: attach to CAD, validate, pick the wire, scan model
    ''' space, report, then optionally draw dimensions. Any early exit goes through GoTo 1 so the
    ''' form never stays hidden.
    ''' </summary>
    Private Sub Button23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button23.Click
        ' Stays Nothing when progIDstr matches none of the three ProgIDs. The later calls on it
        ' then fail inside their Try blocks, and the handler falls through to the selection error.
        Dim ActiveDocument As Object = Nothing
        If Form1.progIDstr = "AutoCAD.Application" Then
            Try 'Это проверяется на наличие запущенной программы
                ' CreateObject with the ProgID attaches to the COM server. If that call throws,
                ' the user is told the program is not running.
                AcadApp = CreateObject(Form1.progIDstr)
                ActiveDocument = AcadApp.ActiveDocument
                AcadApp.Visible = True
            Catch
                MsgBox("Не запущен AutoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo 1
            End Try

            Try
                ' A busy CAD is refused so that GetEntity and model-space edits are not issued
                ' mid-command. If the state query itself throws, the empty Catch lets the run
                ' continue.
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("AutoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo 1
                End If
            Catch ex As Exception

            End Try
        End If
        If Form1.progIDstr = "NanoCAD.Application" Then
            Try 'Это проверяется на наличие запущенной программы
                AcadApp = CreateObject(Form1.progIDstr)
                ActiveDocument = AcadApp.ActiveDocument
            Catch
                MsgBox("Не запущен NanoCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo 1
            End Try

            Try
                ' NanoCAD exposes its state through GetState rather than GetAcadState. The rest of
                ' this branch mirrors the AutoCAD one.
                If AcadApp.GetState.IsQuiescent = False Then
                    MsgBox("NanoCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo 1
                End If
            Catch ex As Exception

            End Try
        End If
        If Form1.progIDstr = "BricscadApp.AcadApplication" Then
            Try 'Это проверяется на наличие запущенной программы
                AcadApp = CreateObject(Form1.progIDstr)
                ActiveDocument = AcadApp.ActiveDocument
            Catch
                MsgBox("Не запущен BricsCAD!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo 1
            End Try

            Try
                If AcadApp.GetAcadState.IsQuiescent = False Then
                    MsgBox("BricsCAD занят!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo 1
                End If
            Catch ex As Exception

            End Try
        End If
        Dim tx1 As String = "Выберите провод/кабель в профиле ВЛ!!!" & vbCr & "Проверить габарит???"
        Dim vbs1 As MsgBoxStyle
        vbs1 = MsgBoxStyle.YesNoCancel

        Dim title As String = "Сообщение" ' Заголовок
        ' Отображаем окно сообщения. Получаем результат.
        Dim MsgBoxResult As MsgBoxResult = MsgBox(tx1, vbs1 + MsgBoxStyle.Question + TopMostMsg, title)

        ' Only Yes proceeds. No or Cancel, and the other listed results, end the run before the
        ' form is hidden.
        If MsgBoxResult = vbNo Or MsgBoxResult = vbCancel Or MsgBoxResult = vbAbort Or MsgBoxResult = vbIgnore Then GoTo 1

        Try
            ' The drawing must carry this Subject in its summary info. If the property cannot be
            ' read, the exception is swallowed and the check is skipped rather than refused.
            If ActiveDocument.SummaryInfo.Subject <> "Профиль ВЛ" Then
                MsgBox("Проверить габарит можно только в профиле ВЛ!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo 1
            End If
        Catch ex As Exception

        End Try
        Try
            Dim proc As New Process
            ' Looks up the CAD process by executable name so its main window can be brought to the
            ' front for picking. If no such process exists, indexing (0) throws and the window
            ' switch is simply skipped.
            If Form1.progIDstr = "AutoCAD.Application" Then proc = Process.GetProcessesByName("acad")(0)
            If Form1.progIDstr = "NanoCAD.Application" Then
                Try
                    ' NanoCAD may run under either process name, so "ncad" is tried first and
                    ' "nano" second.
                    proc = Process.GetProcessesByName("ncad")(0)
                Catch ex As Exception
                    proc = Process.GetProcessesByName("nano")(0)
                End Try
            End If
            If Form1.progIDstr = "BricscadApp.AcadApplication" Then proc = Process.GetProcessesByName("bricscad")(0)
            SetForegroundWindow(proc.MainWindowHandle)
        Catch ex As Exception

        End Try
        ' Hidden before GetEntity so that the form does not cover the drawing during the pick.
        Me.Hide()

        ' After a successful pick this receives the selected entity in every branch, and objekt is
        ' taken from it.
        Dim empty As New Object
        Dim objekt As Object, PT222 As Object, prm As Object
        Try
            prm = Nothing
            If Form1.progIDstr = "AutoCAD.Application" Then
                PT222 = Nothing
                ' AutoCAD and BricsCAD return the entity in the first argument and the pick point
                ' in the second. The point array is kept in prm but is not used later.
                ActiveDocument.Utility.GetEntity(empty, PT222, "Выберите провод для проверки габарита!")
                prm = CType(PT222, Double())
            End If
            If Form1.progIDstr = "NanoCAD.Application" Then
                Try
                    ' Clears any existing selection before picking. A failure here is ignored.
                    Activdoc.SendCommand("UnSelectAll" & vbCr) 'отменяем выделение всех объектов
                Catch ex As Exception

                End Try

                PT222 = Nothing
                prm = Nothing
                ActiveDocument.Utility.GetEntity(PT222, prm, "Выберите провод для проверки габарита!!")
                empty = PT222
            End If
            If Form1.progIDstr = "BricscadApp.AcadApplication" Then
                PT222 = Nothing
                ActiveDocument.Utility.GetEntity(empty, PT222, "Выберите провод для проверки габарита!")
                prm = CType(PT222, Double())
            End If
        Catch ex As Exception
            ' GetEntity throws when the user cancels or picks nothing, and that case ends up here.
            MsgBox("Выбери провод!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            GoTo 1
        End Try

        objekt = empty
        Try
            ' The wire must be an old-style 2D polyline on layer "Профиль ВЛ_Провод". Only then do
            ' its Coordinates come as x,y,z triples, which the stepping loops below assume.
            If objekt.ObjectName = "AcDb2dPolyline" Then
                If objekt.Layer = "Профиль ВЛ_Провод" Then
                Else
                    MsgBox("Вы выбрали НЕ провод!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                    GoTo 1
                End If
            Else
                MsgBox("Вы выбрали НЕ провод!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo 1
            End If
        Catch ex As Exception

        End Try

        ' Untyped result table. Row 0 holds the ground minimum and rows 1..100 hold one crossing
        ' each. The columns are clearance, X, lower Y, wire Y and label text. A cell still Nothing
        ' means no result for that row.
        Dim proverka(100, 5)

        ' nomer is the next free crossing row. After the scan, rows 1 to nomer-1 are the filled
        ' ones.
        Dim C1(2) As Double, C2(2) As Double, nomer As Integer = 1

        Try
            Dim modSPace As Object = Nothing
            Dim block As Object = Nothing
            modSPace = ActiveDocument.ModelSpace
            ' The wire vertices come out flat as x0,y0,z0,x1,y1,z1,... so vertex k starts at index
            ' 3k.
            Dim pts2D As Double() = objekt.Coordinates
            For i1 = 0 To modSPace.count - 1
                ' Each line on the black-marks layer is treated as a straight ground segment. All
                ' of them feed the single row 0, so row 0 ends up as the minimum over the whole
                ' ground.
                If modSPace.Item(i1).ObjectName = "AcDbLine" Then
                    If modSPace.Item(i1).Layer = "Профиль ВЛ_Черные отметки" Then
                        block = modSPace.Item(i1)
                        C1 = block.StartPoint
                        C2 = block.EndPoint
                        ' The endpoints are swapped so the segment runs left to right. Otherwise
                        ' the positive-step loop below would not execute at all.
                        If C1(0) > C2(0) Then
                            Dim C4(2) As Double
                            C4 = C2
                            C2 = C1
                            C1 = C4
                        End If
                        Dim Vx11 As Double = 0, Vx22 As Double = 0, dVx As Double = 1000

                        For X2 = C1(0) To C2(0) Step 0.1
                            Try
                                ' Scans consecutive wire vertex pairs (i and i+3) for the span
                                ' that contains X2. It stops at the first match, so a sample on a
                                ' shared vertex uses the left span.
                                For i = 0 To pts2D.Length - 6 Step 3
                                    Dim lowPoint(2) As Double, uprPoint(2) As Double
                                    lowPoint(0) = pts2D(i)
                                    lowPoint(1) = pts2D(i + 1)
                                    uprPoint(0) = pts2D(i + 3)
                                    uprPoint(1) = pts2D(i + 4)
                                    If lowPoint(0) <= X2 And uprPoint(0) >= X2 Then
                                        ' Both heights are linearly interpolated at X2. Ground
                                        ' (0,10)-(10,20) and wire (0,30)-(10,25) at X2=4 give
                                        ' ground 10+10*4/10=14 and wire 30-5*0.4=28, so dVx=14. A
                                        ' vertical ground line (equal X) divides by zero.
                                        Vx11 = C1(1) + (C2(1) - C1(1)) * (X2 - C1(0)) / (C2(0) - C1(0))
                                        Vx22 = lowPoint(1) + (uprPoint(1) - lowPoint(1)) * (X2 - lowPoint(0)) / (uprPoint(0) - lowPoint(0))
                                        dVx = Vx22 - Vx11
                                        ' The first sample fills the empty row. After that, a
                                        ' sample replaces the stored one only when its clearance
                                        ' is strictly smaller, so ties keep the earliest X.
                                        If proverka(0, 0) = Nothing Then
                                            proverka(0, 0) = dVx
                                            proverka(0, 1) = X2
                                            proverka(0, 2) = Vx11
                                            proverka(0, 3) = Vx22
                                        Else
                                            If proverka(0, 0) > dVx Then
                                                proverka(0, 0) = dVx
                                                proverka(0, 1) = X2
                                                proverka(0, 2) = Vx11
                                                proverka(0, 3) = Vx22
                                            End If
                                        End If
                                        Exit For
                                    End If
                                Next
                            Catch ex As Exception

                            End Try
                        Next

                        ' Checks the exact right end C2(0), which the 0.1 stepping may have
                        ' skipped. It uses the endpoint height directly with no interpolation.
                        Try
                            For i = 0 To pts2D.Length - 6 Step 3
                                Dim lowPoint(2) As Double, uprPoint(2) As Double
                                lowPoint(0) = pts2D(i)
                                lowPoint(1) = pts2D(i + 1)
                                uprPoint(0) = pts2D(i + 3)
                                uprPoint(1) = pts2D(i + 4)
                                If lowPoint(0) <= C2(0) And uprPoint(0) >= C2(0) Then
                                    Vx11 = C2(1)
                                    Vx22 = lowPoint(1) + (uprPoint(1) - lowPoint(1)) * (C2(0) - lowPoint(0)) / (uprPoint(0) - lowPoint(0))
                                    dVx = Vx22 - Vx11
                                    If proverka(0, 0) = Nothing Then
                                        proverka(0, 0) = dVx
                                        proverka(0, 1) = C2(0)
                                        proverka(0, 2) = Vx11
                                        proverka(0, 3) = Vx22
                                    Else
                                        If proverka(0, 0) > dVx Then
                                            proverka(0, 0) = dVx
                                            proverka(0, 1) = C2(0)
                                            proverka(0, 2) = Vx11
                                            proverka(0, 3) = Vx22
                                        End If
                                    End If
                                    Exit For
                                End If
                            Next
                        Catch ex As Exception

                        End Try
                    End If
                End If
                ' Crossing blocks are matched by EffectiveName. This works for dynamic blocks,
                ' whose plain Name can be anonymous.
                If modSPace.Item(i1).ObjectName = "AcDbBlockReference" Then

                    If modSPace.Item(i1).EffectiveName = "Пересечение №1" Then
                        Dim blockAttrs = modSPace.Item(i1).GetAttributes
                        Dim bloki = modSPace.Item(i1).GetDynamicBlockProperties
                        C1 = modSPace.Item(i1).InsertionPoint
                        If C1(0) >= 0 Then
                            ' Property 0 gives the crossing width and property 2 its kind.
                            ' "Дорога" is labelled as a road, and every other value as a water
                            ' obstacle. Both readings depend on the block's property order.
                            If bloki(2).value = "Дорога" Then
                                proverka(nomer, 4) = "автодороги"
                            Else
                                proverka(nomer, 4) = "водного препятствия"
                            End If
                            ' The crossing is a horizontal segment at the insertion height that
                            ' extends bloki(0) units to the right. C2 copies Y and Z from C1, so
                            ' it is level.
                            C2(0) = C1(0) + CDbl(bloki(0).value)
                            C2(1) = C1(1)
                            C2(2) = C1(2)
                            Dim Vx11 As Double = 0, Vx22 As Double = 0, dVx As Double = 1000
                            For X2 = C1(0) To C2(0) Step 0.1
                                Try
                                    For i = 0 To pts2D.Length - 6 Step 3
                                        Dim lowPoint(2) As Double, uprPoint(2) As Double
                                        lowPoint(0) = pts2D(i)
                                        lowPoint(1) = pts2D(i + 1)
                                        uprPoint(0) = pts2D(i + 3)
                                        uprPoint(1) = pts2D(i + 4)
                                        If lowPoint(0) <= X2 And uprPoint(0) >= X2 Then
                                            ' The crossing surface is flat, so its height is the
                                            ' insertion Y at every sample rather than an
                                            ' interpolated value.
                                            Vx11 = C1(1)
                                            Vx22 = lowPoint(1) + (uprPoint(1) - lowPoint(1)) * (X2 - lowPoint(0)) / (uprPoint(0) - lowPoint(0))
                                            dVx = Vx22 - Vx11
                                            If proverka(nomer, 0) = Nothing Then
                                                proverka(nomer, 0) = dVx
                                                proverka(nomer, 1) = X2
                                                proverka(nomer, 2) = Vx11
                                                proverka(nomer, 3) = Vx22
                                            Else
                                                If proverka(nomer, 0) > dVx Then
                                                    proverka(nomer, 0) = dVx
                                                    proverka(nomer, 1) = X2
                                                    proverka(nomer, 2) = Vx11
                                                    proverka(nomer, 3) = Vx22
                                                End If
                                            End If
                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try
                            Next

                            ' As with the ground, the right end of the crossing is checked
                            ' exactly, because the stepping may end short of it.
                            Try
                                For i = 0 To pts2D.Length - 6 Step 3
                                    Dim lowPoint(2) As Double, uprPoint(2) As Double
                                    lowPoint(0) = pts2D(i)
                                    lowPoint(1) = pts2D(i + 1)
                                    uprPoint(0) = pts2D(i + 3)
                                    uprPoint(1) = pts2D(i + 4)
                                    If lowPoint(0) <= C2(0) And uprPoint(0) >= C2(0) Then
                                        Vx11 = C2(1)
                                        Vx22 = lowPoint(1) + (uprPoint(1) - lowPoint(1)) * (C2(0) - lowPoint(0)) / (uprPoint(0) - lowPoint(0))
                                        dVx = Vx22 - Vx11
                                        If proverka(nomer, 0) = Nothing Then
                                            proverka(nomer, 0) = dVx
                                            proverka(nomer, 1) = C2(0)
                                            proverka(nomer, 2) = Vx11
                                            proverka(nomer, 3) = Vx22
                                        Else
                                            If proverka(nomer, 0) > dVx Then
                                                proverka(nomer, 0) = dVx
                                                proverka(nomer, 1) = C2(0)
                                                proverka(nomer, 2) = Vx11
                                                proverka(nomer, 3) = Vx22
                                            End If
                                        End If
                                        Exit For
                                    End If
                                Next
                            Catch ex As Exception

                            End Try
                            ' The row advances only for blocks that pass the X ≥ 0 test, so rows
                            ' stay packed with no gaps.
                            nomer = nomer + 1
                        End If
                    End If
                    If modSPace.Item(i1).EffectiveName = "Коммуникация" Then
                        Dim blockAttrs = modSPace.Item(i1).GetAttributes
                        Dim bloki = modSPace.Item(i1).GetDynamicBlockProperties
                        C1 = modSPace.Item(i1).InsertionPoint
                        If C1(0) >= 0 Then
                            ' The label comes from the block's first attribute text, which may
                            ' carry MText formatting. That formatting is stripped when the label
                            ' is reported.
                            proverka(nomer, 4) = blockAttrs(0).TextString
                            ' A utility is a single point. Its height is the insertion Y raised by
                            ' dynamic property 0: inserted at (50,12) with value 3, it is tested
                            ' at X=50 against height 15.
                            C1(1) = C1(1) + CDbl(bloki(0).value)
                            Dim Vx11 As Double = 0, Vx22 As Double = 0, dVx As Double = 10000
                            Try
                                For i = 0 To pts2D.Length - 6 Step 3
                                    Dim lowPoint(2) As Double, uprPoint(2) As Double
                                    lowPoint(0) = pts2D(i)
                                    lowPoint(1) = pts2D(i + 1)
                                    uprPoint(0) = pts2D(i + 3)
                                    uprPoint(1) = pts2D(i + 4)
                                    ' Only one X is tested here, so the row holds the clearance at
                                    ' the span containing C1(0). If the wire does not reach that
                                    ' X, the row stays Nothing.
                                    If lowPoint(0) <= C1(0) And uprPoint(0) >= C1(0) Then
                                        Vx11 = C1(1)
                                        Vx22 = lowPoint(1) + (uprPoint(1) - lowPoint(1)) * (C1(0) - lowPoint(0)) / (uprPoint(0) - lowPoint(0))
                                        dVx = Vx22 - Vx11
                                        If proverka(nomer, 0) = Nothing Then
                                            proverka(nomer, 0) = dVx
                                            proverka(nomer, 1) = C1(0)
                                            proverka(nomer, 2) = Vx11
                                            proverka(nomer, 3) = Vx22
                                        Else
                                            If proverka(nomer, 0) > dVx Then
                                                proverka(nomer, 0) = dVx
                                                proverka(nomer, 1) = C1(0)
                                                proverka(nomer, 2) = Vx11
                                                proverka(nomer, 3) = Vx22
                                            End If
                                        End If
                                        Exit For
                                    End If
                                Next
                            Catch ex As Exception

                            End Try
                            nomer = nomer + 1
                        End If
                    End If
                End If
            Next
        Catch ex As Exception

        End Try

        ' Clearances so far are in drawing units. The custom property "Масштаб" converts them to
        ' metres in the report and sets the dimensions' scale factor.
        Try
            Dim proverka_massshtab As String = ""
            Try
                ' If the property is missing, the string stays empty, so a CDbl on it later throws
                ' and the outer Catch ends the report silently.
                ActiveDocument.SummaryInfo.GetCustomByKey("Масштаб", proverka_massshtab)
            Catch ex As Exception
                MsgBox("Проблемы с масштабом!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
            End Try

            ' Every filled row is tested. With no ground and no crossing result the run ends
            ' here.
            Dim estGabarit As Boolean = proverka(0, 0) <> Nothing
            For i = 1 To nomer - 1
                If proverka(i, 0) <> Nothing Then estGabarit = True
            Next i
            If Not estGabarit Then
                MsgBox("На профиле нет ни земной поверхности, ни пересечений!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo 1
            End If
            tx1 = ""
            ' Example: a clearance of 14 drawing units with scale "0.5" is shown as 7.00 м. The
            ' ground line, if present, comes first.
            If proverka(0, 0) <> Nothing Then tx1 = "Минимальный габарит до земли - " & Format(proverka(0, 0) * CDbl(proverka_massshtab), "0.00") & "м"
            For i = 1 To nomer - 1
                If proverka(i, 0) <> Nothing Then
                    If tx1 = "" Then
                        ' "\W0.8000;" is an MText width-factor code, removed so that only the
                        ' label text is shown.
                        tx1 = "Минимальный габарит до " & proverka(i, 4).ToString.Replace("\W0.8000;", "") & " - " & Format(proverka(i, 0) * CDbl(proverka_massshtab), "0.00") & "м"
                    Else
                        tx1 = tx1 + vbCr + "Минимальный габарит до " + proverka(i, 4).Replace("\W0.8000;", "") + " - " + Format(proverka(i, 0) * CDbl(proverka_massshtab), "0.00") + "м"
                    End If
                End If
            Next i
            ' The same Yes/No/Cancel style is reused, and only Yes draws the dimensions.
            tx1 = tx1 & vbCr & "Показать габариты на профиле???"
            title = "Сообщение" ' Заголовок
            ' Отображаем окно сообщения. Получаем результат.
            MsgBoxResult = MsgBox(tx1, vbs1 + MsgBoxStyle.Question + TopMostMsg, title)

            If MsgBoxResult = vbYes Then
                For i = 0 To nomer - 1
                    If proverka(i, 0) <> Nothing Then
                        C1(0) = proverka(i, 1)
                        C1(1) = proverka(i, 2)
                        C2(0) = proverka(i, 1)
                        C2(1) = proverka(i, 3)
                        ' Each stored minimum becomes a vertical dimension. Both extension points
                        ' sit at the stored X, from the lower height (ground or crossing) to the
                        ' wire height, and the rotation of π/2 makes it measure the Y difference.
                        Dim dimObj = ActiveDocument.ModelSpace.AddDimRotated(C1, C2, C1, Math.PI / 2)
                        Try
                            dimObj.Layer = "0"
                            dimObj.StyleName = "Профиль"
                            ' The scale factor makes the dimension text show metres, matching the
                            ' message. Layer, style or scale failures are ignored and the
                            ' dimension is kept as created.
                            dimObj.LinearScaleFactor = CDbl(proverka_massshtab)
                        Catch ex As Exception

                        End Try
                    End If
                Next
            End If
        Catch ex As Exception

        End Try

1:
        ' Reached by every exit, including the early ones before the form was hidden, so the form
        ' always ends visible.
        Me.Show()
    End Sub


End Class
