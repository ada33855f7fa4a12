' Rescales and vertically shifts a profile drawing open in Activdoc0, then re-pairs its Скважина
' ГНБ blocks and re-levels its точка ГНБ blocks. Button9_Click reads the stored scales and other
' custom properties and writes back any edited ones. When a scale or the TextBox5 shift has
' changed, it checks that nothing would drop below the depth axis, then moves lines, blocks and
' dynamic-block properties entity by entity. It collects ellipses into a buffer, deletes all
' existing ellipses and redraws them from that buffer. Wells are then gathered into a table that
' drives Экспресс_панель.SOPRB pairing and, with CheckBox2, point levels.
Imports System
Imports System.Management
Imports System.Data.Common
Imports System.Data.SqlServerCe
Imports System.Data.SQLite
Imports System.Data


Partial Public Class ПрофильГНБ_корректировка
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole correction in one pass, and the order of its steps matters. The stored scales
    ''' are read before anything changes. The below-axis pre-check runs before anything is written.
    ''' The new scales are saved before entities move. Well pairing and point levelling read
    ''' positions only after the rescale has moved them.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        Try
            ' Only an exact match on this title text blocks the correction; any other title
            ' passes. The Try guards only this title check.
            If Me.Text = "НЕ шаблон профиля закрытого перехода!!!" Then
                MsgBox("Откорректировать можно только профиль закрытого перехода!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo 1
            End If
        Catch ex As Exception
        End Try

        Dim FunCADminus As Integer = 0
        ' The local flag starts at 0 and is handed to the helper. If it comes back as 1, the
        ' handler ends before the confirmation dialog is shown.
        ZENTATIX.Кабель_основная.FunCADminus(FunCADminus, AcadApp)
        If FunCADminus = 1 Then
            GoTo 1
        End If

        Dim r As MsgBoxResult
        r = MsgBox("Вы уверены, что хотите ОТКОРРЕКТИРОВАТЬ профиль закрытого перехода???", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + TopMostMsg, "Сообщение") 'Топмост
        ' Only Yes continues. A YesNoCancel box returns Cancel when it is closed, and that is
        ' listed here together with No.
        If r = MsgBoxResult.No Or r = MsgBoxResult.Cancel Or r = MsgBoxResult.Abort Or r = MsgBoxResult.Ignore Then
            GoTo 1
        End If
        ' In this one-line nested If, the message, Close and GoTo all belong to the inner
        ' condition. With CheckBox1 set, an empty or "0" diameter closes the form and ends the
        ' handler. With CheckBox1 cleared, the diameter is not checked at all.
        If CheckBox1.Checked Then If TextBox1.Text = "" Or TextBox1.Text = "0" Then MsgBox("Установите диаметр скважины!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка") : Me.Close() : GoTo 1
        ' zoomUgol1 and zoomUgol2 are the corner pairs for ZoomWindow. zoomUgol2 also carries the
        ' corner picked up during the rescale through to the final zoom.
        Dim zoomUgol1(0 To 2) As Double
        Dim zoomUgol2(0 To 2) As Double
        ' ellipsy buffers ellipses that are redrawn after every old ellipse has been deleted;
        ' columns 4 to 8 are never filled. Its 1001 rows bound the count: one more record throws
        ' inside its own Try and is dropped.
        Dim ellipsy(0 To 1000, 0 To 8) As Object
        ' II is the next free row of ellipsy, and after the rescale it is the number of ellipses
        ' to redraw.
        Dim II As Integer = 0

        Try
            Try
                ' Activation fails if the profile document has been closed since the form opened.
                ' In that case the form is closed and nothing is changed.
                Activdoc0.Activate()
            Catch ex As Exception
                MsgBox("Файл профиля был закрыт, закройте/откройте корректировку!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                Me.Close()
                GoTo 1
            End Try


            ' The 100 defaults and the empty strings stay in place whenever the custom properties
            ' cannot be read.
            Dim mashtab As Double = 100
            Dim mashtabZ As Double = 100
            Dim Numobj As String = ""
            Dim variantSkv As String = ""
            Dim diametrSkv As String = ""
            ' All five reads share one Try, so the first failure skips the rest. For example, a
            ' non-numeric vertical scale leaves both scales at 100 and the three text values
            ' empty, and the comparisons below then treat the form values as changes to write
            ' back.
            Try
                Dim MashtabStr As String = ""
                Activdoc0.SummaryInfo.GetCustomByKey("Масштаб вертикальный", MashtabStr)
                mashtab = CDbl(MashtabStr)
                Activdoc0.SummaryInfo.GetCustomByKey("Масштаб горизонтальный", MashtabStr)
                mashtabZ = CDbl(MashtabStr)
                Activdoc0.SummaryInfo.GetCustomByKey("Шифр проекта", MashtabStr)
                Numobj = MashtabStr
                Activdoc0.SummaryInfo.GetCustomByKey("Вариант скважины", MashtabStr)
                variantSkv = MashtabStr
                Activdoc0.SummaryInfo.GetCustomByKey("Диаметр скважины", MashtabStr)
                diametrSkv = MashtabStr

            Catch ex As Exception
            End Try

            ' An empty shift is normalised to "0", so the shift tests and CDbl below see a number.
            If TextBox5.Text = "" Then TextBox5.Text = "0"

            ' Each custom property is written only when the form value differs from the stored
            ' one. A failed write is swallowed and the correction goes on.
            If TextBox6.Text <> Numobj Then
                Try
                    Activdoc0.SummaryInfo.SetCustomByKey("Шифр проекта", TextBox6.Text)
                Catch ex As Exception
                End Try
            End If

            If ComboBox3.Text <> variantSkv Then
                Try
                    Activdoc0.SummaryInfo.SetCustomByKey("Вариант скважины", ComboBox3.Text)
                Catch ex As Exception
                End Try

                ' The variant list on the Профиль form is kept in step with the new variant. A
                ' failure there does not stop the correction.
                Try
                    Профиль.ComboBox9.Text = ComboBox3.Text
                Catch ex As Exception
                End Try
            End If
            ' The diameter property is written only while CheckBox1 is set; otherwise TextBox1 is
            ' ignored here.
            If CheckBox1.Checked Then
                If TextBox1.Text <> diametrSkv Then
                    Try
                        Activdoc0.SummaryInfo.SetCustomByKey("Диаметр скважины", TextBox1.Text)
                    Catch ex As Exception
                    End Try
                End If
            End If
            Try
                ' And binds tighter than Or, so this reads: vertical changed, or horizontal
                ' changed, or (shift not "0" and not empty). The test compares text after "1:" is
                ' stripped. "1:100" matches a stored 100, but "1:100.0" counts as changed even
                ' though the ratio stays 1.
                If ComboBox1.Text.Replace("1:", "") <> CStr(mashtab) Or ComboBox2.Text.Replace("1:", "") <> CStr(mashtabZ) Or TextBox5.Text <> "0" And TextBox5.Text <> "" Then 'если в тексте был изменен масштаб.
                    Dim LayerTitle As Object

                    Try
                        LayerTitle = Activdoc0.DimStyles("Профиль ГНБ")
                    Catch ex As Exception
                    End Try
                    Try
                        ' The view is first zoomed to the fixed window (1, 39)-(33, 55). zoomUgol2
                        ' keeps (33, 55) unless a Сетка ГНБ block overwrites it during the main
                        ' pass.
                        zoomUgol1(0) = 1
                        zoomUgol1(1) = 39
                        zoomUgol2(0) = 33
                        zoomUgol2(1) = 55
                        Activdoc0.Application.ZoomWindow(zoomUgol1, zoomUgol2)
                    Catch ex As Exception
                    End Try


                    Dim Mdl_Space_0 As Object
                    Mdl_Space_0 = Activdoc0.ModelSpace
                    ' The bar gets one step per model-space entity. Button9 is hidden until label
                    ' 1 shows it again, so it cannot be clicked while the correction runs.
                    ProgressBar1.Minimum = 0

                    ProgressBar1.Maximum = Mdl_Space_0.Count


                    ProgressBar1.Value = 0

                    ProgressBar1.Step = 1
                    ProgressBar1.Visible = True
                    Button9.Visible = False
                    '--------------масштаб в мм
                    Dim TT#
                    ' TT is the X origin about which the horizontal rescale is taken. With TT at
                    ' 0, X' is simply X divided by the ratio.
                    TT = 0 'Точка отсчета глубины
                    Dim mashtabZanya#
                    Dim obj5 As Object
                    mashtabZanya = 1
                    ' This is the ratio of the new horizontal scale denominator to the stored one,
                    ' and every rescaled X is divided by it. Example: a stored 500 with "1:1000"
                    ' gives 2, so an X of 40 becomes 20.
                    mashtabZanya = CDbl(ComboBox2.Text.Replace("1:", "")) / mashtabZ
                    Dim mashtabZanyaZ#
                    ' The vertical ratio works the same way. A stored 100 with "1:200" gives 2, so
                    ' a Y of 10 becomes 5 before the shift is added.
                    mashtabZanyaZ = CDbl(ComboBox1.Text.Replace("1:", "")) / mashtab
                    Dim Pereyx#
                    ' The shift typed in TextBox5 is divided by the vertical ratio, in the same
                    ' units as the rescaled Y. Example: shift 5 with a vertical ratio of 2 gives
                    ' Pereyx 2.5. A non-numeric TextBox5 makes CDbl throw before anything is
                    ' written, and the rescale's Catch shows the error and ends the handler.
                    Pereyx = (CDbl(TextBox5.Text) / mashtabZanyaZ)
                    ' The pre-check runs only when the profile moves down (negative shift). It
                    ' aborts through GoTo 1 before any entity is moved or any property written.
                    If Pereyx < 0 Then

                        ' The pre-check steps the bar once per entity as well, so the maximum is
                        ' doubled to cover both its pass and the main loop.
                        ProgressBar1.Maximum = 2 * Mdl_Space_0.Count
                        Try
                            Dim tochka1(0 To 2) As Double
                            Dim tochka2(0 To 2) As Double
                            Dim PT_PR_KOMMUN_I22 As Object
                            ' Entities are visited in model-space order, and the first failing
                            ' test aborts. The Try encloses the whole loop, so an exception
                            ' outside the inner Trys ends the pre-check and the correction carries
                            ' on untested.
                            For K = 0 To Mdl_Space_0.Count - 1
                                ProgressBar1.PerformStep()
                                obj5 = Mdl_Space_0.Item(K)
                                ' Only lines lying wholly right of X 0 are tested, which matches
                                ' the lines the main loop moves.
                                If obj5.ObjectName = "AcDbLine" Then
                                    obj5 = Mdl_Space_0.Item(K)
                                    tochka1 = obj5.StartPoint
                                    obj5 = Mdl_Space_0.Item(K)
                                    tochka2 = obj5.EndPoint
                                    If tochka1(0) > 0 And tochka2(0) > 0 Then


                                        ' The new levels are computed on local copies only;
                                        ' nothing is written back to the line in this pass.
                                        tochka1(1) = (tochka1(1) / mashtabZanyaZ) + Pereyx
                                        tochka2(1) = (tochka2(1) / mashtabZanyaZ) + Pereyx
                                        If tochka1(1) < 0 Or tochka2(1) < 0 Then 'нельзя уходить за ось шкалы по глубине
                                            MsgBox("Нельзя опустить профиль ниже уровня шкалы!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                            GoTo 1
                                        End If

                                    End If

                                End If
                                obj5 = Mdl_Space_0.Item(K)
                                '-------------------------------------------------

                                If obj5.ObjectName = "AcDbBlockReference" Then
                                    obj5 = Mdl_Space_0.Item(K)
                                    ' For Коммуникация the level tested is dynamic property 0,
                                    ' because the main loop applies the shift to that property
                                    ' rather than to the insertion Y.
                                    If obj5.EffectiveName = "Коммуникация" Then
                                        obj5 = Mdl_Space_0.Item(K)
                                        PT_PR_KOMMUN_I22 = obj5.getdynamicblockproperties
                                        obj5 = Mdl_Space_0.Item(K)
                                        tochka1 = obj5.Insertionpoint
                                        If tochka1(0) > 0 Then

                                            If PT_PR_KOMMUN_I22(0).value / mashtabZanyaZ + Pereyx < 0 Then 'нельзя уходить за ось шкалы по глубине
                                                MsgBox("Нельзя опустить профиль ниже уровня шкалы!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                                GoTo 1
                                            End If

                                        End If

                                    End If

                                    obj5 = Mdl_Space_0.Item(K)

                                    ' Marker blocks are tested by their insertion Y. Their own Try
                                    ' lets a block without dynamic properties be passed over
                                    ' without ending the pre-check.
                                    If obj5.EffectiveName = "Обозначение" Or obj5.EffectiveName = "Забор №1" Or obj5.EffectiveName = "Забор №2" Or obj5.EffectiveName = "Рельс" Or obj5.EffectiveName = "Для точки" Then 'Забор №1

                                        'за высоту отвечает атрибут вставки "высота" , а за подземную часть "низ"
                                        Try
                                            obj5 = Mdl_Space_0.Item(K) 'обозначения подземной линии
                                            PT_PR_KOMMUN_I22 = obj5.getdynamicblockproperties
                                            obj5 = Mdl_Space_0.Item(K)
                                            tochka1 = obj5.Insertionpoint
                                            If tochka1(0) > 0 Then 'Для конечной отрисовки ГНБ
                                                If tochka1(1) / mashtabZanyaZ + Pereyx < 0 Then 'нельзя уходить за ось шкалы по глубине
                                                    MsgBox("Нельзя опустить профиль ниже уровня шкалы!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                                    GoTo 1
                                                End If
                                            End If
                                        Catch ex As Exception
                                        End Try

                                    End If
                                    obj5 = Mdl_Space_0.Item(K)
                                    If obj5.EffectiveName = "Скважина ГНБ" Then
                                        obj5 = Mdl_Space_0.Item(K)
                                        PT_PR_KOMMUN_I22 = obj5.getdynamicblockproperties
                                        obj5 = Mdl_Space_0.Item(K)
                                        tochka1 = obj5.Insertionpoint
                                        If tochka1(0) > 0 Then 'Для конечной отрисовки ГНБ
                                            If tochka1(1) / mashtabZanyaZ + Pereyx < 0 Then 'нельзя уходить за ось шкалы по глубине
                                                MsgBox("Нельзя опустить профиль ниже уровня шкалы!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                                GoTo 1
                                            End If
                                        End If


                                    End If
                                    obj5 = Mdl_Space_0.Item(K)
                                    If obj5.EffectiveName = "точка ГНБ" Then
                                        Try
                                            obj5 = Mdl_Space_0.Item(K)
                                            tochka1 = obj5.Insertionpoint
                                            If tochka1(0) > 0 Then 'Для конечной отрисовки ГНБ
                                                If tochka1(1) / mashtabZanyaZ + Pereyx < 0 Then 'нельзя уходить за ось шкалы по глубине
                                                    MsgBox("Нельзя опустить профиль ниже уровня шкалы!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                                    GoTo 1
                                                End If
                                            End If
                                        Catch ex As Exception
                                        End Try
                                    End If
                                    obj5 = Mdl_Space_0.Item(K)
                                    ' Машина ГНБ is tested whatever its X, as in the machine pass
                                    ' below, which does not look at X either.
                                    If obj5.EffectiveName = "Машина ГНБ" Then
                                        Try
                                            obj5 = Mdl_Space_0.Item(K)
                                            tochka1 = obj5.Insertionpoint
                                            If tochka1(1) / mashtabZanyaZ + Pereyx < 0 Then 'нельзя уходить за ось шкалы по глубине
                                                MsgBox("Нельзя опустить профиль ниже уровня шкалы!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                                GoTo 1
                                            End If
                                        Catch ex As Exception
                                        End Try
                                    End If

                                End If

                            Next
                        Catch ex As Exception
                        End Try
                    End If

                    ' The new scales are saved only after the pre-check has passed, so an abort
                    ' there leaves the stored scales untouched. They are stored exactly as typed,
                    ' minus "1:", and become the values the next correction compares against.
                    Activdoc0.SummaryInfo.SetCustomByKey("Масштаб вертикальный", ComboBox1.Text.Replace("1:", ""))
                    Activdoc0.SummaryInfo.SetCustomByKey("Масштаб горизонтальный", ComboBox2.Text.Replace("1:", ""))
                    Dim referencePoint As Double = 0
                    ' Only a non-zero shift moves the stored origin; a pure rescale leaves it as
                    ' it is.
                    If TextBox5.Text <> "0" And TextBox5.Text <> "" Then
                        Dim tochkaOtschetaStr As String = ""
                        Activdoc0.SummaryInfo.GetCustomByKey("Точка отсчета", tochkaOtschetaStr)
                        ' The stored origin is read with a dot, converted by CDbl after the dot is
                        ' swapped for a comma, and saved back with two decimals and a dot.
                        ' Example: "12.50" with Pereyx 2.5 is stored as "10.00". A missing or
                        ' non-numeric value throws to the branch's Catch after the scales are
                        ' already saved.
                        referencePoint = CDbl(tochkaOtschetaStr.Replace(".", ",")) - Pereyx
                        Activdoc0.SummaryInfo.SetCustomByKey("Точка отсчета", Format(referencePoint, "0.00").Replace(",", "."))
                    End If

                    '---------------------Машина ГНБ
                    Dim KolMash As Integer = 0
                    Try
                        ' Machines are moved in a pass of their own before the main loop, which
                        ' has no Машина ГНБ case. This pass does not step the progress bar.
                        For K = 0 To Mdl_Space_0.Count - 1
                            obj5 = Mdl_Space_0.Item(K)
                            If obj5.ObjectName = "AcDbBlockReference" Then
                                obj5 = Mdl_Space_0.Item(K)
                                If obj5.EffectiveName = "Машина ГНБ" Then
                                    Try
                                        Dim PM(0 To 2) As Double
                                        Dim PM1(0 To 2) As Double
                                        Dim PT_MASH As Object
                                        Dim ATR_MASH As Object
                                        obj5 = Mdl_Space_0.Item(K)
                                        PT_MASH = obj5.getdynamicblockproperties
                                        obj5 = Mdl_Space_0.Item(K)
                                        ATR_MASH = obj5.GetAttributes
                                        obj5 = Mdl_Space_0.Item(K)
                                        PM = obj5.Insertionpoint
                                        ' Both branches apply the same move. Y gets the shift and
                                        ' X is divided by the horizontal ratio, as the entry point's.
                                        If PT_MASH(35).value = CShort(0) Then
                                            PM(0) = PM(0) / mashtabZanya
                                            PM(1) = PM(1) / mashtabZanyaZ + Pereyx
                                            obj5 = Mdl_Space_0.Item(K)
                                            obj5.Insertionpoint = PM
                                        Else
                                            PM(0) = PM(0) / mashtabZanya
                                            PM(1) = PM(1) / mashtabZanyaZ + Pereyx
                                            obj5 = Mdl_Space_0.Item(K)
                                            obj5.Insertionpoint = PM
                                        End If
                                        ' This test comes after the write. On this exit the block
                                        ' has already moved and the new scales are saved, while
                                        ' the entities of the main loop have not been touched yet.
                                        If PM(1) < 0 Then 'нельзя уходить за ось шкалы по глубине
                                            MsgBox("Нельзя опустить профиль ниже уровня шкалы!!!", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                                            GoTo 1
                                        End If
                                        obj5 = Mdl_Space_0.Item(K)
                                        ' The machine is scaled uniformly about its new insertion
                                        ' point by the inverse of the vertical ratio; a ratio of 2
                                        ' halves it in both directions.
                                        obj5.ScaleEntity(PM, 1 / mashtabZanyaZ)
                                    Catch ex As Exception
                                    End Try
                                    KolMash = KolMash + 1
                                End If
                            End If
                        Next
                    Catch ex As Exception
                    End Try

                    ' In the main pass each entity is classified by ObjectName and updated in
                    ' place, except ellipses, which are only recorded. The loop bound is fixed
                    ' when the loop starts.
                    For K = 0 To Mdl_Space_0.Count - 1
                        ProgressBar1.PerformStep()
                        '-------------------------------------------------
                        Dim PT_PR_KOMMUN_I As Object
                        Dim ATR_SKV As Object
                        Dim tochka1(0 To 2) As Double
                        Dim tochka2(0 To 2) As Double
                        Dim tipObekta As String
                        obj5 = Mdl_Space_0.Item(K)
                        ' The type name is read once per entity and reused by every test in this
                        ' pass.
                        tipObekta = obj5.ObjectName

                        If tipObekta = "AcDbLine" Then
                            Try

                                obj5 = Mdl_Space_0.Item(K)
                                tochka1 = obj5.StartPoint
                                obj5 = Mdl_Space_0.Item(K)
                                tochka2 = obj5.EndPoint

                                ' Lines that touch or cross X 0 are left as they are. With TT at
                                ' 0, only the first case can apply: the later cases test the
                                ' already updated X values, which stay positive, so no line is
                                ' moved twice.
                                If tochka1(0) > 0 And tochka2(0) > 0 Then
                                    If tochka1(0) > TT And tochka2(0) > TT Then
                                        tochka1(0) = TT + (tochka1(0) - TT) / mashtabZanya
                                        tochka1(1) = tochka1(1) / mashtabZanyaZ + Pereyx
                                        tochka2(0) = TT + (tochka2(0) - TT) / mashtabZanya
                                        tochka2(1) = tochka2(1) / mashtabZanyaZ + Pereyx
                                    End If

                                    If tochka1(0) > TT And tochka2(0) = TT Or tochka1(0) = TT And tochka2(0) > TT Then
                                        tochka1(0) = TT + (tochka1(0) - TT) / mashtabZanya
                                        tochka1(1) = tochka1(1) / mashtabZanyaZ + Pereyx
                                        tochka2(0) = TT + (tochka2(0) - TT) / mashtabZanya
                                        tochka2(1) = tochka2(1) / mashtabZanyaZ + Pereyx
                                    End If

                                    If tochka1(0) < TT And tochka2(0) < TT Then
                                        tochka1(0) = TT - (TT - tochka1(0)) / mashtabZanya
                                        tochka1(1) = tochka1(1) / mashtabZanyaZ + Pereyx
                                        tochka2(0) = TT - (TT - tochka2(0)) / mashtabZanya
                                        tochka2(1) = tochka2(1) / mashtabZanyaZ + Pereyx
                                    End If

                                    If tochka1(0) < TT And tochka2(0) = TT Or tochka1(0) = TT And tochka2(0) < TT Then
                                        tochka1(0) = TT - (TT - tochka1(0)) / mashtabZanya
                                        tochka1(1) = tochka1(1) / mashtabZanyaZ + Pereyx
                                        tochka2(0) = TT - (TT - tochka2(0)) / mashtabZanya
                                        tochka2(1) = tochka2(1) / mashtabZanyaZ + Pereyx
                                    End If

                                    ' The updated copies are written back as whole points, start
                                    ' first and then end.
                                    obj5 = Mdl_Space_0.Item(K)
                                    obj5.StartPoint = tochka1

                                    obj5 = Mdl_Space_0.Item(K)
                                    obj5.EndPoint = tochka2
                                End If

                            Catch ex As Exception
                            End Try

                        End If
                        '----------------------------------------------------------
                        If tipObekta = "AcDbEllipse" Then

                            Try

                                obj5 = Mdl_Space_0.Item(K)
                                tochka1 = obj5.Center

                                ' Ellipses right of X 0 are recorded here with a centre rescaled
                                ' like any other point. The ellipse itself is not changed; it is
                                ' deleted and redrawn after the pass.
                                If tochka1(0) > 0 Then

                                    tochka1(0) = TT + (tochka1(0) - TT) / mashtabZanya
                                    tochka1(1) = tochka1(1) / mashtabZanyaZ + Pereyx
                                    tochka1(2) = 0
                                    '--------------------------
                                    Try
                                        Dim PT0(0 To 2) As Double
                                        Dim PT1(0 To 2) As Double
                                        PT0 = tochka1
                                        PT0(2) = 0

                                        PT1(0) = 0

                                        obj5 = Mdl_Space_0.Item(K)
                                        ' The major radius becomes a vertical half-axis divided by
                                        ' the horizontal ratio, and the radius ratio is the
                                        ' vertical ratio over the horizontal one. Example: radius
                                        ' 4, horizontal ratio 2 and vertical ratio 1 give the axis
                                        ' (0, 2, 0) with ratio 0.5.
                                        PT1(1) = CDbl(obj5.MajorRadius) / mashtabZanya
                                        PT1(2) = 0
                                        ' II advances only after the whole row is stored. If a
                                        ' read fails part way through, the half-filled row is
                                        ' overwritten by the next record.
                                        ellipsy(II, 0) = PT0
                                        ellipsy(II, 1) = PT1
                                        ellipsy(II, 2) = mashtabZanyaZ / mashtabZanya
                                        obj5 = Mdl_Space_0.Item(K)
                                        ellipsy(II, 3) = obj5.Layer
                                        II = II + 1

                                    Catch ex As Exception
                                    End Try
                                End If
                            Catch ex As Exception
                            End Try

                        End If
                        ' When a scale has changed, the dimension move is skipped. Dimensions are
                        ' therefore moved only on a shift-only correction.
                        If ComboBox1.Text.Replace("1:", "") <> CStr(mashtab) Or ComboBox2.Text.Replace("1:", "") <> CStr(mashtabZ) Then
                            GoTo Dimens
                        End If

                        If tipObekta = "AcDbRotatedDimension" Or tipObekta = "AcDbAlignedDimension" Then
                            tochka1(0) = 0
                            tochka1(1) = 0
                            tochka2(0) = tochka1(0)
                            ' Move from the origin to (0, Pereyx) translates the dimension
                            ' straight up or down by the shift, whatever its position.
                            tochka2(1) = tochka1(1) + Pereyx 'Перемещаем подпись ШКАЛЫ.
                            obj5 = Mdl_Space_0.Item(K)
                            obj5.Move(tochka1, tochka2)
                        End If
Dimens:
                        If tipObekta = "AcDbBlockReference" Then
                            ' This repeats the condition of the enclosing branch, so it always
                            ' holds here.
                            If ComboBox1.Text.Replace("1:", "") <> CStr(mashtab) Or ComboBox2.Text.Replace("1:", "") <> CStr(mashtabZ) Or TextBox5.Text <> "0" And TextBox5.Text <> "" Then
                                obj5 = Mdl_Space_0.Item(K)
                                If obj5.EffectiveName = "Коммуникация" Then
                                    Try
                                        obj5 = Mdl_Space_0.Item(K)
                                        PT_PR_KOMMUN_I = obj5.getdynamicblockproperties
                                        obj5 = Mdl_Space_0.Item(K)
                                        tochka1 = obj5.Insertionpoint '--------------------------------	
                                        If tochka1(0) > 0 Then
                                            ' The insertion X is rescaled, but the Y is only
                                            ' divided; the shift for this block goes into property
                                            ' 0 below.
                                            If tochka1(0) > TT Then
                                                tochka1(0) = TT + (tochka1(0) - TT) / mashtabZanya
                                            End If
                                            tochka1(1) = tochka1(1) / mashtabZanyaZ
                                            obj5 = Mdl_Space_0.Item(K)
                                            obj5.Insertionpoint = tochka1
                                            ' Property 0 is updated before the pipe ellipses below
                                            ' read it, so their centres use the rescaled, shifted
                                            ' level.
                                            PT_PR_KOMMUN_I(0).value = PT_PR_KOMMUN_I(0).value / mashtabZanyaZ + Pereyx
                                            ' The type string in property 8 decides which other
                                            ' properties follow the scales: 12 and 14 for this
                                            ' type, 16 and 18 for "3) Сооружение". The pipe types
                                            ' are turned into ellipses instead.
                                            If PT_PR_KOMMUN_I(8).value = "7) Кабели и телефоны №4" Then
                                                PT_PR_KOMMUN_I(12).value = PT_PR_KOMMUN_I(12).value / mashtabZanya
                                                PT_PR_KOMMUN_I(14).value = PT_PR_KOMMUN_I(14).value / mashtabZanyaZ
                                            End If
                                            If PT_PR_KOMMUN_I(8).value = "1) Труба" Then
                                                ' The pipe type is switched to "8) Пусто" and its
                                                ' cross-section is queued for the ellipse redraw. A
                                                ' later correction therefore finds no "1) Труба"
                                                ' here to convert again.
                                                PT_PR_KOMMUN_I(8).value = "8) Пусто"
                                                Try
                                                    Dim L_C(0 To 2) As Double
                                                    L_C(0) = tochka1(0)
                                                    ' The centre sits half of the rescaled property 2
                                                    ' above property 0, so the ellipse's bottom lies on
                                                    ' that level. Example: property 0 of 10, property 2
                                                    ' of 1 and a vertical ratio of 1 give centre Y 10.5
                                                    ' and half-axis 0.5.
                                                    L_C(1) = CDbl(PT_PR_KOMMUN_I(0).value + PT_PR_KOMMUN_I(2).value / (2 * mashtabZanyaZ))
                                                    L_C(2) = 0
                                                    '----------------нижняя горизонталь
                                                    Dim L_CN(0 To 2) As Double
                                                    L_CN(0) = 0
                                                    L_CN(1) = CDbl(PT_PR_KOMMUN_I(2).value / (2 * mashtabZanyaZ))
                                                    L_CN(2) = 0
                                                    '--------------------------------
                                                    ellipsy(II, 0) = L_C
                                                    ellipsy(II, 1) = L_CN
                                                    ellipsy(II, 2) = mashtabZanyaZ / mashtabZanya
                                                    ellipsy(II, 3) = "Профиль_Коммуникации"

                                                    II = II + 1
                                                Catch ex As Exception
                                                End Try
                                            End If
                                            If PT_PR_KOMMUN_I(8).value = "2) Труба с футляром" Then
                                                ' The cased pipe queues two ellipses on the same
                                                ' bottom level, one sized from property 2 and one
                                                ' from property 6. Each has its own Try, so the
                                                ' second is still queued if the first fails.
                                                PT_PR_KOMMUN_I(8).value = "8) Пусто"
                                                Try
                                                    Dim L_C(0 To 2) As Double
                                                    L_C(0) = tochka1(0)
                                                    L_C(1) = CDbl(PT_PR_KOMMUN_I(0).value + PT_PR_KOMMUN_I(2).value / (2 * mashtabZanyaZ))
                                                    L_C(2) = 0
                                                    '----------------нижняя горизонталь
                                                    Dim L_CN(0 To 2) As Double
                                                    L_CN(0) = 0
                                                    L_CN(1) = CDbl(PT_PR_KOMMUN_I(2).value / (2 * mashtabZanyaZ))
                                                    L_CN(2) = 0
                                                    '--------------------------------
                                                    ellipsy(II, 0) = L_C
                                                    ellipsy(II, 1) = L_CN
                                                    ellipsy(II, 2) = mashtabZanyaZ / mashtabZanya
                                                    ellipsy(II, 3) = "Профиль_Коммуникации"
                                                    II = II + 1
                                                Catch ex As Exception
                                                End Try

                                                Try
                                                    Dim L_C(0 To 2) As Double
                                                    L_C(0) = tochka1(0)
                                                    L_C(1) = CDbl(PT_PR_KOMMUN_I(0).value + PT_PR_KOMMUN_I(6).value / (2 * mashtabZanyaZ))
                                                    L_C(2) = 0
                                                    '----------------нижняя горизонталь
                                                    Dim L_CN(0 To 2) As Double
                                                    L_CN(0) = 0
                                                    L_CN(1) = CDbl(PT_PR_KOMMUN_I(6).value / (2 * mashtabZanyaZ))
                                                    L_CN(2) = 0
                                                    '--------------------------------
                                                    ellipsy(II, 0) = L_C
                                                    ellipsy(II, 1) = L_CN
                                                    ellipsy(II, 2) = mashtabZanyaZ / mashtabZanya
                                                    ellipsy(II, 3) = "Профиль_Коммуникации"

                                                    II = II + 1
                                                Catch ex As Exception
                                                End Try
                                            End If
                                            If PT_PR_KOMMUN_I(8).value = "3) Сооружение" Then
                                                PT_PR_KOMMUN_I(16).value = PT_PR_KOMMUN_I(16).value / mashtabZanya
                                                PT_PR_KOMMUN_I(18).value = PT_PR_KOMMUN_I(18).value / mashtabZanyaZ
                                            End If

                                        End If
                                    Catch ex As Exception
                                    End Try

                                End If

                                obj5 = Mdl_Space_0.Item(K)
                                If obj5.EffectiveName = "Обозначение" Or obj5.EffectiveName = "Забор №1" Or obj5.EffectiveName = "Забор №2" Or obj5.EffectiveName = "Рельс" Or obj5.EffectiveName = "Для точки" Then 'Забор №1
                                    Try

                                        'за высоту отвечает атрибут вставки "высота" , а за подземную часть "низ"
                                        obj5 = Mdl_Space_0.Item(K) 'обозначения подземной линии
                                        PT_PR_KOMMUN_I = obj5.getdynamicblockproperties
                                        obj5 = Mdl_Space_0.Item(K)
                                        tochka1 = obj5.Insertionpoint
                                        ' Markers right of X 0 are moved like points. The TT test
                                        ' changes nothing while TT is 0 and X is positive.
                                        If tochka1(0) > 0 Then
                                            If tochka1(0) > TT Then
                                                tochka1(0) = TT + (tochka1(0) - TT) / mashtabZanya
                                            End If
                                            tochka1(1) = tochka1(1) / mashtabZanyaZ + Pereyx
                                            obj5 = Mdl_Space_0.Item(K)
                                            obj5.Insertionpoint = tochka1
                                        End If

                                    Catch ex As Exception
                                    End Try
                                End If

                                obj5 = Mdl_Space_0.Item(K)
                                ' The scale block is adjusted only when a scale has changed; a
                                ' shift-only correction leaves its properties alone. Properties 1,
                                ' 3, 6, 8 and 10 are each divided by the horizontal ratio and then
                                ' shifted.
                                If obj5.EffectiveName = "ШКАЛА" Then
                                    If ComboBox1.Text.Replace("1:", "") <> CStr(mashtab) Or ComboBox2.Text.Replace("1:", "") <> CStr(mashtabZ) Then
                                        Try
                                            obj5 = Mdl_Space_0.Item(K)
                                            PT_PR_KOMMUN_I = obj5.getdynamicblockproperties
                                            PT_PR_KOMMUN_I(1).value = PT_PR_KOMMUN_I(1).value / mashtabZanya + Pereyx
                                            PT_PR_KOMMUN_I(3).value = PT_PR_KOMMUN_I(3).value / mashtabZanya + Pereyx
                                            PT_PR_KOMMUN_I(6).value = PT_PR_KOMMUN_I(6).value / mashtabZanya + Pereyx
                                            PT_PR_KOMMUN_I(8).value = PT_PR_KOMMUN_I(8).value / mashtabZanya + Pereyx
                                            PT_PR_KOMMUN_I(10).value = PT_PR_KOMMUN_I(10).value / mashtabZanya + Pereyx
                                        Catch ex As Exception
                                        End Try
                                    End If
                                End If

                                obj5 = Mdl_Space_0.Item(K)
                                ' Both branches divide X by the horizontal ratio, so the sheet
                                ' border moves whatever its X. Its Z is forced to 0.
                                If obj5.EffectiveName = "Граница листа" Then
                                    Try
                                        obj5 = Mdl_Space_0.Item(K)
                                        tochka1 = obj5.Insertionpoint
                                        If tochka1(0) > 0 Then
                                            tochka1(0) = tochka1(0) / mashtabZanya
                                        Else
                                            tochka1(0) = tochka1(0) / mashtabZanya
                                        End If
                                        tochka1(1) = tochka1(1) / mashtabZanyaZ + Pereyx
                                        tochka1(2) = 0
                                        obj5 = Mdl_Space_0.Item(K)
                                        obj5.Insertionpoint = tochka1
                                    Catch ex As Exception
                                    End Try
                                End If

                                obj5 = Mdl_Space_0.Item(K)
                                ' Tiling blocks move only horizontally: the insertion Y keeps its
                                ' value and no shift is added.
                                If obj5.EffectiveName = "Замощение" Then
                                    Try
                                        obj5 = Mdl_Space_0.Item(K)
                                        PT_PR_KOMMUN_I = obj5.getdynamicblockproperties
                                        obj5 = Mdl_Space_0.Item(K)
                                        tochka1 = obj5.Insertionpoint
                                        If tochka1(0) > 0 Then
                                            If tochka1(0) > TT Then
                                                tochka1(0) = TT + (tochka1(0) - TT) / mashtabZanya
                                            End If
                                            obj5 = Mdl_Space_0.Item(K)
                                            obj5.Insertionpoint = tochka1
                                            ' A property 3 of exactly 20 is left unscaled. Any
                                            ' other value is divided by the horizontal ratio along
                                            ' with property 1.
                                            If PT_PR_KOMMUN_I(3).value = 20 Then
                                                PT_PR_KOMMUN_I(1).value = PT_PR_KOMMUN_I(1).value / mashtabZanya
                                            Else
                                                PT_PR_KOMMUN_I(1).value = PT_PR_KOMMUN_I(1).value / mashtabZanya
                                                PT_PR_KOMMUN_I(3).value = PT_PR_KOMMUN_I(3).value / mashtabZanya
                                            End If
                                        End If
                                    Catch ex As Exception
                                    End Try
                                End If
                            End If
                            ' The well, point and grid cases sit outside the previous If, but
                            ' within this block-reference case.
                            obj5 = Mdl_Space_0.Item(K)
                            If obj5.EffectiveName = "Скважина ГНБ" Then
                                Try
                                    obj5 = Mdl_Space_0.Item(K)
                                    PT_PR_KOMMUN_I = obj5.getdynamicblockproperties
                                    obj5 = Mdl_Space_0.Item(K)
                                    ATR_SKV = obj5.GetAttributes
                                    obj5 = Mdl_Space_0.Item(K)
                                    tochka1 = obj5.Insertionpoint
                                    If tochka1(0) > 0 Then 'Для конечной отрисовки ГНБ
                                        ' The insertion X is divided without the TT offset, which
                                        ' gives the same result while TT is 0.
                                        tochka1(0) = tochka1(0) / mashtabZanya
                                        tochka1(1) = tochka1(1) / mashtabZanyaZ + Pereyx
                                        tochka1(2) = 0
                                        obj5 = Mdl_Space_0.Item(K)
                                        obj5.Insertionpoint = tochka1

                                        ' Property 2 is read later as the run length along the
                                        ' angle in property 3, so it is divided by the horizontal
                                        ' ratio like an X distance.
                                        PT_PR_KOMMUN_I(2).value = PT_PR_KOMMUN_I(2).value / mashtabZanya
                                        PT_PR_KOMMUN_I(21).value = PT_PR_KOMMUN_I(21).value / mashtabZanya
                                        ' With CheckBox1 set, property 15 is not rescaled here,
                                        ' because the pairing pass overwrites it with the diameter
                                        ' from TextBox1.
                                        If CheckBox1.Checked Then
                                        Else
                                            PT_PR_KOMMUN_I(15).value = PT_PR_KOMMUN_I(15).value / mashtabZanya
                                        End If

                                        ' Property 5 is rescaled about an offset of 6 and then
                                        ' shifted. Example: 16 with a horizontal ratio of 2 and no
                                        ' shift gives (16 - 6) / 2 + 6 = 11. The pairing pass
                                        ' later groups wells by property 5 minus insertion Y.
                                        PT_PR_KOMMUN_I(5).value = (PT_PR_KOMMUN_I(5).value - 6) / mashtabZanya + 6 + Pereyx
                                        ' When property 17 is 1, it is cleared while properties 18
                                        ' and 0 are rescaled and then set back to 1. Property 18
                                        ' is rescaled only in this case.
                                        If PT_PR_KOMMUN_I(17).value = CShort(1) Then
                                            PT_PR_KOMMUN_I(17).value = CShort(0)
                                            PT_PR_KOMMUN_I(18).value = PT_PR_KOMMUN_I(18).value / mashtabZanya

                                            PT_PR_KOMMUN_I(0).value = PT_PR_KOMMUN_I(0).value / mashtabZanya
                                            PT_PR_KOMMUN_I(17).value = CShort(1)
                                        Else
                                            PT_PR_KOMMUN_I(0).value = PT_PR_KOMMUN_I(0).value / mashtabZanya
                                        End If

                                    End If
                                Catch ex As Exception
                                End Try
                            End If

                            obj5 = Mdl_Space_0.Item(K)
                            If obj5.EffectiveName = "точка ГНБ" Then
                                Try
                                    obj5 = Mdl_Space_0.Item(K)
                                    PT_PR_KOMMUN_I = obj5.getdynamicblockproperties
                                    obj5 = Mdl_Space_0.Item(K)
                                    ATR_SKV = obj5.GetAttributes
                                    obj5 = Mdl_Space_0.Item(K)
                                    tochka1 = obj5.Insertionpoint
                                    ' For point blocks, properties 0, 2 and 16 get both the
                                    ' vertical rescale and the shift, while property 10 gets only
                                    ' the rescale.
                                    If tochka1(0) > 0 Then 'Для конечной отрисовки ГНБ
                                        If tochka1(0) > TT Then
                                            tochka1(0) = TT + (tochka1(0) - TT) / mashtabZanya
                                        End If
                                        tochka1(1) = tochka1(1) / mashtabZanyaZ + Pereyx
                                        obj5 = Mdl_Space_0.Item(K)
                                        obj5.Insertionpoint = tochka1
                                        PT_PR_KOMMUN_I(0).value = PT_PR_KOMMUN_I(0).value / mashtabZanyaZ + Pereyx
                                        PT_PR_KOMMUN_I(2).value = PT_PR_KOMMUN_I(2).value / mashtabZanyaZ + Pereyx

                                        PT_PR_KOMMUN_I(10).value = PT_PR_KOMMUN_I(10).value / mashtabZanyaZ
                                        PT_PR_KOMMUN_I(16).value = PT_PR_KOMMUN_I(16).value / mashtabZanyaZ + Pereyx
                                    End If
                                Catch ex As Exception
                                End Try
                            End If

                            obj5 = Mdl_Space_0.Item(K)
                            ' The grid follows the new scales, and property 4 is set to "Убрать
                            ' сетку" on every correction that reaches it.
                            If obj5.EffectiveName = "Сетка ГНБ" Then
                                Try
                                    obj5 = Mdl_Space_0.Item(K)
                                    PT_PR_KOMMUN_I = obj5.getdynamicblockproperties

                                    PT_PR_KOMMUN_I(0).value = PT_PR_KOMMUN_I(0).value / mashtabZanya
                                    PT_PR_KOMMUN_I(2).value = PT_PR_KOMMUN_I(2).value / mashtabZanyaZ + Pereyx
                                    PT_PR_KOMMUN_I(4).value = "Убрать сетку"
                                    ' The grid's new extents are kept for the final zoom at 1074.
                                    ' Without a grid, zoomUgol2 keeps the values set at 113-114, or zeros
                                    ' if the rescale branch did not run.
                                    zoomUgol2(0) = CDbl(PT_PR_KOMMUN_I(0).value)
                                    zoomUgol2(1) = CDbl(PT_PR_KOMMUN_I(2).value)

                                Catch ex As Exception
                                End Try
                            End If
                        End If

                    Next
                End If
            Catch ex As Exception
                ' Any exception that reaches this Catch ends the handler after the message.
                ' Changes already made to the document stay in place.
                MsgBox("Ошибка корректировки профиля!!! " & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
                GoTo 1
            End Try


            'ИЗМЕНЯЕМ МАСШТАБА И ЗУМИМ
            '---------------------перестраиваем эллипсики на шкале по оси Y
            Try
                ' The same test as the rescale branch decides whether ellipses are rebuilt, so the
                ' buffer is redrawn only after it has been filled.
                If ComboBox1.Text.Replace("1:", "") <> CStr(mashtab) Or ComboBox2.Text.Replace("1:", "") <> CStr(mashtabZ) Or TextBox5.Text <> "0" And TextBox5.Text <> "" Then 'если в тексте был изменен масштаб.
                    'удаляем все эллипсики размерные, которые выходят за циклы - растут сверху вверх соответствено надо бы их отсекать по уровням соответствующим
                    Try
                        ' A fresh local is needed here because the rescale branch's Mdl_Space_0 is
                        ' out of scope.
                        Dim Mdl_Space_0 As Object
                        Mdl_Space_0 = Activdoc0.ModelSpace
                        ' Every ellipse is deleted, including ones whose centre is at x <= 0 and
                        ' so were never recorded in ellipsy. Those are not redrawn at 712.
                        For K = 0 To Mdl_Space_0.Count - 1
                            Dim obj0 As Object
                            obj0 = Mdl_Space_0.Item(K)
                            If obj0.ObjectName = "AcDbEllipse" Then
                                obj0 = Mdl_Space_0.Item(K)
                                obj0.Delete()
                                ' After a deletion the index is reset and the collection read
                                ' again, since removing an entity shifts the indexes of the ones
                                ' after it.
                                K = 0
                                Mdl_Space_0 = Activdoc0.ModelSpace
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                    Try
                        For I = 0 To II - 1 'Перерисовываем эллипсики-кружки размерные
                            ' One record in each ellipsy row: 0 is the centre, 1 is the major-axis
                            ' vector (vertical), 2 is the radius ratio and 3 is the layer.
                            ' AddEllipse accepts a radius ratio only up to 1, so an ellipse wider
                            ' than high (ratio above 1) takes a horizontal major axis and the
                            ' inverse ratio. Example: axis (0, 1) with ratio 2 gives (2, 0) with
                            ' 0.5. Because the Try encloses the whole loop, the first failed
                            ' AddEllipse stops the remaining redraws.
                            If ellipsy(I, 2) > 1 Then
                                Dim osGoriz(0 To 2) As Double
                                osGoriz(0) = ellipsy(I, 1)(1) * ellipsy(I, 2)
                                ellipsy(I, 1) = osGoriz
                                ellipsy(I, 2) = 1 / ellipsy(I, 2)
                            End If
                            Activdoc0.ModelSpace.AddEllipse(ellipsy(I, 0), ellipsy(I, 1), ellipsy(I, 2)).Layer = ellipsy(I, 3)
                        Next
                    Catch ex As Exception
                    End Try
                End If
            Catch ex As Exception
            End Try

            '-------------------------------------------------------------------------
            '----------------НАЧИНАЕМ ОТСУДА ЦИКЛ ПРОВЕРКИ на конфликты между коммуникациями.
            '---выдергиваем скважины ГНБ и проверяем перекрытие коммуникаций между забоем и приемным котлованом.
            '---ДЛЯ КОРРЕКТИРОВКИ И ПРОВЕРКИ ОШИБОК - ПРОДУБЛИРУЕМ ПОСЛЕ КОРРЕКТИРОВКИ МАСШТАБОВ И ПРОГОРИЗОНТАЛИ    
            '-------------------------------------------------------------------------

            ' структура  массива скважин состоит из 8 элементов объект,х,у,уВысота,х-точка входа в ГНБ,у-точка входа в ГНБ, начало(1-забой, 0-приемный котлован- для определения начала отрисовки кабелей далее. 
            ' Учитывая, что скважины обычно идут в конец массива скважин для данной ситуации "БЫСТРО" пробежимся по генератору массивов с начала в конец до последней скважины и обратно. Чтобы сразу определить начало для дальнейшей протяжки кабелей.
            Dim TABRGen(0 To 2000, 0 To 7) As Object
            Dim tb As Integer = 0
            Try
                ' The well table is built when a scale has changed or either checkbox is set. A
                ' shift-only correction with both checkboxes clear skips both pairing and point
                ' levelling, because levelling also needs tb above 0.
                If ComboBox1.Text.Replace("1:", "") <> CStr(mashtab) Or ComboBox2.Text.Replace("1:", "") <> CStr(mashtabZ) Or CheckBox1.Checked Or CheckBox2.Checked Then
                    Dim ssetlistfile As Object = Activdoc0.SelectionSets
                    ' Any existing selection set with this name is deleted first, because
                    ' SelectionSets.Add fails on a name that is already in use. The new set stays
                    ' in the drawing for the next run to delete.
                    For Each setItem In ssetlistfile
                        If setItem.Name = "Brirolio73" Then
                            setItem.Delete()
                            Exit For
                        End If
                    Next setItem
                    Dim FT(0 To 1) As Short, FD(0 To 1) As Object 'Mass 1(код группы, стиль линии, цвет), PT1 и PT2-точки
                    FT(0) = 0
                    FD(0) = "insert"
                    FT(1) = 2
                    ' Group code 0 keeps block references. Code 2 keeps blocks named Скважина ГНБ
                    ' or anonymous blocks whose names begin with *U, where the back-quote makes
                    ' the asterisk literal. Mode 5 selects across the whole drawing.
                    FD(1) = "Скважина ГНБ,`*U*"
                    Dim ssetx As Object = Activdoc0.SelectionSets.Add("Brirolio73")
                    ssetx.Select(5, , , FT, FD)

                    ' When the rescale branch has run, its bar keeps counting; otherwise a new bar
                    ' sized to the selection is shown.
                    If ComboBox1.Text.Replace("1:", "") <> CStr(mashtab) Or ComboBox2.Text.Replace("1:", "") <> CStr(mashtabZ) Or TextBox5.Text <> "0" And TextBox5.Text <> "" Then
                    Else
                        ProgressBar1.Minimum = 0
                        ProgressBar1.Maximum = ssetx.Count
                        ProgressBar1.Value = 0
                        ProgressBar1.Step = 1
                        ProgressBar1.Visible = True
                        Button9.Visible = False
                    End If
                    Dim skvVlevo As Integer = 0
                    Dim estGruppa As Integer = 0
                    For Each obj In ssetx
                        ProgressBar1.PerformStep()
                        If obj.ObjectName = "AcDbBlockReference" Then
                            If obj.EffectiveName = "Скважина ГНБ" Then
                                Dim tochkaVstavki(0 To 2) As Double
                                Dim tochkaZaboya(0 To 2) As Double
                                ' EffectiveName is checked again because the anonymous-name filter
                                ' also matches other blocks.
                                tochkaVstavki = obj.Insertionpoint
                                Dim dynSvoistva = Nothing
                                dynSvoistva = obj.GetDynamicBlockProperties
                                ' The far end lies at the property 2 length along the property 3
                                ' angle, in radians. Example: insertion (10, 5), length 20 and
                                ' angle 0 give (30, 5).
                                tochkaZaboya(0) = tochkaVstavki(0) + dynSvoistva(2).value * Math.Cos(dynSvoistva(3).value)
                                tochkaZaboya(1) = tochkaVstavki(1) + dynSvoistva(2).value * Math.Sin(dynSvoistva(3).value) 'это забойная точка e ГНБ

                                ' Wells at or left of X 0 get no diameter and no table row, so
                                ' they take no part in pairing or levelling.
                                If tochkaVstavki(0) > 0 Then 'Для конечной отрисовки ГНБ
                                    Try

                                        If CheckBox1.Checked Then
                                            ' TextBox1 is divided by 1000 when ComboBox1 is at
                                            ' index 0 and by 2000 at index 1, so 500 gives 0.5 or
                                            ' 0.25. Any other index leaves property 15 as it is. A
                                            ' non-numeric entry is swallowed.
                                            If ComboBox1.SelectedIndex = 0 Then dynSvoistva(15).value = CDbl(TextBox1.Text) / 1000
                                            If ComboBox1.SelectedIndex = 1 Then dynSvoistva(15).value = CDbl(TextBox1.Text) / 2000
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    ' One row per recorded well: 0 the block, 1 and 2 the
                                    ' insertion X and Y, 3 and 4 the far-end X and Y, 5 property
                                    ' 15, 6 the angle and 7 the group. Property 15 is read after
                                    ' the write above, so it holds the new diameter.
                                    TABRGen(tb, 0) = obj
                                    TABRGen(tb, 1) = tochkaVstavki(0)
                                    TABRGen(tb, 2) = tochkaVstavki(1)
                                    TABRGen(tb, 3) = tochkaZaboya(0)
                                    TABRGen(tb, 4) = tochkaZaboya(1)
                                    TABRGen(tb, 5) = dynSvoistva(15).value
                                    TABRGen(tb, 6) = dynSvoistva(3).value
                                    TABRGen(tb, 7) = 0

                                    Try
                                        ' The group comes from property 5 minus the insertion Y.
                                        ' About 7 (plus or minus 0.1) is group 1 and about 9 is
                                        ' group 2. Any grouped well sets estGruppa, which makes the
                                        ' group-0 pairing at 801 skip all wells.
                                        If dynSvoistva(5).value - tochkaVstavki(1) >= 6.9 And dynSvoistva(5).value - tochkaVstavki(1) <= 7.1 Then TABRGen(tb, 7) = 1 : estGruppa = 1
                                        If dynSvoistva(5).value - tochkaVstavki(1) >= 8.9 And dynSvoistva(5).value - tochkaVstavki(1) <= 9.1 Then TABRGen(tb, 7) = 2 : estGruppa = 1
                                    Catch ex As Exception
                                    End Try

                                    ' A single well whose far end lies left of its insertion point
                                    ' sets skvVlevo, and that reverses the SOPRB argument order for
                                    ' every pair.
                                    If tochkaZaboya(0) < tochkaVstavki(0) Then skvVlevo = 1 'можно делать только кабельные 'выше оси скважины по вертикали
                                    tb = tb + 1
                                End If
                            End If

                        End If
                    Next
                    If estGruppa = 0 Then
                        Dim Hm As Double = 0, Hma As Double
                        Dim skvSvoistva, skvTochka
                        ' Both block variables start as plain objects and are replaced on the
                        ' first pick. SOPRB is not called until FF shows that a previous well
                        ' exists.
                        Dim skvBlok As Object = New Object
                        Dim predSkvBlok As Object = New Object
                        Dim Linl As Object = Nothing
                        Dim PtrL As Object = Nothing
                        Dim FF% = 0
                        ' Each pass picks the smallest insertion X that is greater than the
                        ' previous pick, so wells are visited in ascending X. Wells with X of
                        ' 100000 or more are never picked. Wells that share an X are picked once.
                        ' On the extra passes skvBlok keeps the last well, so that well is paired with
                        ' itself.
                        For jz = 0 To tb - 1
                            ' The bar steps once per pass.
                            ProgressBar1.PerformStep()
                            Hma = 100000
                            For jgz = 0 To tb - 1
                                If TABRGen(jgz, 1) < Hma And TABRGen(jgz, 1) > Hm Then Hma = CDbl(TABRGen(jgz, 1)) : skvBlok = TABRGen(jgz, 0)
                            Next
                            '--------------------------------------------------------------
                            skvSvoistva = skvBlok.GetDynamicBlockProperties 'Какая первая?
                            skvTochka = skvBlok.Insertionpoint
                            Hm = Hma
                            Try
                                ' From the second pick on, SOPRB receives the current and previous
                                ' wells' properties, points and blocks. The current well comes
                                ' first, or the previous one comes first when skvVlevo is set.
                                If FF = 1 Then
                                    If skvVlevo = 0 Then
                                        Экспресс_панель.SOPRB(skvSvoistva, Linl, skvTochka, PtrL, skvBlok, predSkvBlok)
                                    Else
                                        Экспресс_панель.SOPRB(Linl, skvSvoistva, PtrL, skvTochka, predSkvBlok, skvBlok)
                                    End If
                                End If
                            Catch ex As Exception
                            End Try
                            ' The current well becomes the previous one for the next pick, with
                            ' its properties and insertion point read afresh.
                            FF = 1
                            predSkvBlok = skvBlok
                            Linl = predSkvBlok.GetDynamicBlockProperties
                            PtrL = predSkvBlok.Insertionpoint
                        Next
                    Else '1 Бетонный канал.
                        Try '2 Труба в бетонном канале.
                            Dim Hmx As Double = 0, Hmaz As Double
                            Dim skvSvoistva1, skvTochka1
                            Dim skvBlok1 As Object = New Object
                            Dim predSkvBlok1 As Object = New Object
                            Dim Linr As Object = Nothing
                            Dim PtrR As Object = Nothing
                            Dim FFx% = 0
                            ' Grouped wells are paired only within their group: this loop makes
                            ' one pick per group-1 row. Group-0 wells are not paired at all in
                            ' this branch.
                            For jz = 0 To tb - 1
                                If TABRGen(jz, 7) = 1 Then
                                    ProgressBar1.PerformStep()
                                    Hmaz = 100000
                                    For jgzx = 0 To tb - 1
                                        If TABRGen(jgzx, 7) = 1 Then
                                            If TABRGen(jgzx, 1) < Hmaz And TABRGen(jgzx, 1) > Hmx Then Hmaz = CDbl(TABRGen(jgzx, 1)) : skvBlok1 = TABRGen(jgzx, 0)
                                        End If
                                    Next
                                    '--------------------------------------------------------------
                                    skvSvoistva1 = skvBlok1.GetDynamicBlockProperties 'Какая первая?
                                    skvTochka1 = skvBlok1.Insertionpoint
                                    Hmx = Hmaz
                                    Try
                                        If FFx = 1 Then
                                            If skvVlevo = 0 Then
                                                Экспресс_панель.SOPRB(skvSvoistva1, Linr, skvTochka1, PtrR, skvBlok1, predSkvBlok1)
                                            Else
                                                Экспресс_панель.SOPRB(Linr, skvSvoistva1, PtrR, skvTochka1, predSkvBlok1, skvBlok1)
                                            End If
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    FFx = 1
                                    predSkvBlok1 = skvBlok1
                                    Linr = predSkvBlok1.GetDynamicBlockProperties
                                    PtrR = predSkvBlok1.Insertionpoint
                                End If
                            Next
                        Catch ex As Exception
                        End Try '2 Труба в бетонном канале.

                        Try '3 сооружение
                            Dim Hmxs As Double = 0, Hmazs As Double
                            Dim skvSvoistva2, skvTochka2
                            Dim skvBlok2 As Object = New Object
                            Dim predSkvBlok2 As Object = New Object
                            Dim Linr2 As Object = Nothing
                            Dim PtrR2 As Object = Nothing
                            Dim FFxs% = 0
                            For jzs = 0 To tb - 1
                                ' Group-2 wells are paired the same way but with their own state,
                                ' so a group-1 well is never paired with a group-2 well.
                                If TABRGen(jzs, 7) = 2 Then
                                    ProgressBar1.PerformStep()
                                    Hmazs = 100000
                                    For jgzxs = 0 To tb - 1
                                        If TABRGen(jgzxs, 7) = 2 Then
                                            If TABRGen(jgzxs, 1) < Hmazs And TABRGen(jgzxs, 1) > Hmxs Then Hmazs = CDbl(TABRGen(jgzxs, 1)) : skvBlok2 = TABRGen(jgzxs, 0)
                                        End If
                                    Next
                                    '--------------------------------------------------------------
                                    skvSvoistva2 = skvBlok2.GetDynamicBlockProperties 'Какая первая?
                                    skvTochka2 = skvBlok2.Insertionpoint
                                    Hmxs = Hmazs
                                    Try
                                        If FFxs = 1 Then
                                            If skvVlevo = 0 Then
                                                Экспресс_панель.SOPRB(skvSvoistva2, Linr2, skvTochka2, PtrR2, skvBlok2, predSkvBlok2)
                                            Else
                                                Экспресс_панель.SOPRB(Linr2, skvSvoistva2, PtrR2, skvTochka2, predSkvBlok2, skvBlok2)
                                            End If
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    FFxs = 1
                                    predSkvBlok2 = skvBlok2
                                    Linr2 = predSkvBlok2.GetDynamicBlockProperties
                                    PtrR2 = predSkvBlok2.Insertionpoint
                                End If
                            Next
                        Catch ex As Exception
                        End Try '3 сооружение

                    End If
                    '------------------------------------

                End If
            Catch ex As Exception
            End Try

            ' ПРОВЕРКА - ПРОДУБЛИРУЕМ РАСЧЕТ КОРРЕКТИРОВКИ ГНБ ПОСЛЕ КОРРЕКТИРОВКИ МАСШТАБОВ И ПРОГОРИЗОНТАЛИ    
            Try
                ' Point levelling runs only with CheckBox2 set and at least one recorded well. It
                ' uses the table as filled above, after any rescale.
                If CheckBox2.Checked And tb > 0 Then
                    Dim ssetlistfile1 As Object = Activdoc0.SelectionSets
                    For Each setItem In ssetlistfile1
                        If setItem.Name = "Brirolio78" Then
                            setItem.Delete()
                            Exit For
                        End If
                    Next setItem
                    Dim FT1(0 To 1) As Short, FD1(0 To 1) As Object 'Mass 1(код группы, стиль линии, цвет), PT1 и PT2-точки
                    FT1(0) = 0
                    FD1(0) = "insert"
                    FT1(1) = 2
                    ' The filter matches the wells' filter, but for точка ГНБ blocks and anonymous
                    ' blocks.
                    FD1(1) = "точка ГНБ,`*U*"
                    Dim ssetx1 As Object = Activdoc0.SelectionSets.Add("Brirolio78")
                    ' Mode 5 again selects across the whole drawing.
                    ssetx1.Select(5, , , FT1, FD1)
                    If ComboBox1.Text.Replace("1:", "") <> CStr(mashtab) Or ComboBox2.Text.Replace("1:", "") <> CStr(mashtabZ) Or TextBox5.Text <> "0" And TextBox5.Text <> "" Then
                    Else
                        ProgressBar1.Minimum = 0
                        ProgressBar1.Maximum = ssetx1.Count
                        ProgressBar1.Value = 0
                        ProgressBar1.Step = 1
                        ProgressBar1.Visible = True
                        Button9.Visible = False
                    End If
                    For Each Obj1 In ssetx1
                        ProgressBar1.PerformStep()
                        If Obj1.ObjectName = "AcDbBlockReference" Then
                            If Obj1.EffectiveName = "точка ГНБ" Then
                                Dim tochkaVstavki(0 To 2) As Double
                                Dim dynSvoistva = Nothing
                                tochkaVstavki = Obj1.Insertionpoint
                                ' Only points right of X 0 are levelled, and each one is tested
                                ' against every recorded well.
                                If tochkaVstavki(0) > 0 Then 'Для конечной отрисовки ГНБ
                                    dynSvoistva = Obj1.GetDynamicBlockProperties
                                    Try
                                        ' Dvoy counts the group-1 and group-2 wells found so far
                                        ' under this point; group-0 wells do not add to it.
                                        Dim Dvoy As Integer = 0
                                        For NHx = 0 To tb - 1
                                            If TABRGen(NHx, 7) = 0 Then
                                                ' On a rising run the far-end X is above the
                                                ' insertion X. The point is levelled when its X lies
                                                ' between the two ends, ends included.
                                                If TABRGen(NHx, 3) > TABRGen(NHx, 1) Then 'кабель ведет вверх
                                                    If TABRGen(NHx, 3) >= tochkaVstavki(0) And TABRGen(NHx, 1) <= tochkaVstavki(0) Then
                                                        ' The axis level is interpolated at the point's X.
                                                        ' Index 0 lowers it, 1 keeps it and 2 raises it by
                                                        ' half the diameter over cos(angle), the vertical
                                                        ' half-height of an inclined pipe. Example: well
                                                        ' (10, 5) to (30, 1), point X 20: 5 + (1 - 5) * 10 /
                                                        ' 20 = 3. A diameter of 0.2 at angle 0 gives 2.9, 3
                                                        ' or 3.1. Any other index writes nothing.
                                                        If ComboBox4.SelectedIndex = 0 Then dynSvoistva(2).value = ((TABRGen(NHx, 4) - TABRGen(NHx, 2)) * (tochkaVstavki(0) - TABRGen(NHx, 1)) / (TABRGen(NHx, 3) - TABRGen(NHx, 1)) + TABRGen(NHx, 2)) - Math.Abs((TABRGen(NHx, 5) / (Math.Cos(TABRGen(NHx, 6)) * 2)))
                                                        If ComboBox4.SelectedIndex = 1 Then dynSvoistva(2).value = ((TABRGen(NHx, 4) - TABRGen(NHx, 2)) * (tochkaVstavki(0) - TABRGen(NHx, 1)) / (TABRGen(NHx, 3) - TABRGen(NHx, 1)) + TABRGen(NHx, 2))
                                                        If ComboBox4.SelectedIndex = 2 Then dynSvoistva(2).value = ((TABRGen(NHx, 4) - TABRGen(NHx, 2)) * (tochkaVstavki(0) - TABRGen(NHx, 1)) / (TABRGen(NHx, 3) - TABRGen(NHx, 1)) + TABRGen(NHx, 2)) + Math.Abs((TABRGen(NHx, 5) / (Math.Cos(TABRGen(NHx, 6)) * 2)))
                                                    End If
                                                Else 'если скв Идет из Забойная точка-приемный котлован.
                                                    ' Otherwise the far end lies at or left of the
                                                    ' insertion, and the same interpolation is taken
                                                    ' from the far end's side.
                                                    If TABRGen(NHx, 1) >= tochkaVstavki(0) And TABRGen(NHx, 3) <= tochkaVstavki(0) Then
                                                        If ComboBox4.SelectedIndex = 0 Then dynSvoistva(2).value = ((TABRGen(NHx, 2) - TABRGen(NHx, 4)) * (tochkaVstavki(0) - TABRGen(NHx, 3)) / (TABRGen(NHx, 1) - TABRGen(NHx, 3)) + TABRGen(NHx, 4)) - Math.Abs((TABRGen(NHx, 5) / (Math.Cos(TABRGen(NHx, 6)) * 2)))
                                                        If ComboBox4.SelectedIndex = 1 Then dynSvoistva(2).value = ((TABRGen(NHx, 2) - TABRGen(NHx, 4)) * (tochkaVstavki(0) - TABRGen(NHx, 3)) / (TABRGen(NHx, 1) - TABRGen(NHx, 3)) + TABRGen(NHx, 4))
                                                        If ComboBox4.SelectedIndex = 2 Then dynSvoistva(2).value = ((TABRGen(NHx, 2) - TABRGen(NHx, 4)) * (tochkaVstavki(0) - TABRGen(NHx, 3)) / (TABRGen(NHx, 1) - TABRGen(NHx, 3)) + TABRGen(NHx, 4)) + Math.Abs((TABRGen(NHx, 5) / (Math.Cos(TABRGen(NHx, 6)) * 2)))
                                                    End If
                                                End If
                                            End If
                                            '---------------------------------------------------------------------------------

                                            If TABRGen(NHx, 7) = 1 Then
                                                ' Group 1 writes property 18 instead of 2, so a
                                                ' point under a single group-1 well gets only
                                                ' property 18 set.
                                                If TABRGen(NHx, 3) > TABRGen(NHx, 1) Then 'кабель ведет вверх
                                                    If TABRGen(NHx, 3) >= tochkaVstavki(0) And TABRGen(NHx, 1) <= tochkaVstavki(0) Then
                                                        If ComboBox4.SelectedIndex = 0 Then dynSvoistva(18).value = ((TABRGen(NHx, 4) - TABRGen(NHx, 2)) * (tochkaVstavki(0) - TABRGen(NHx, 1)) / (TABRGen(NHx, 3) - TABRGen(NHx, 1)) + TABRGen(NHx, 2)) - Math.Abs((TABRGen(NHx, 5) / (Math.Cos(TABRGen(NHx, 6)) * 2)))
                                                        If ComboBox4.SelectedIndex = 1 Then dynSvoistva(18).value = ((TABRGen(NHx, 4) - TABRGen(NHx, 2)) * (tochkaVstavki(0) - TABRGen(NHx, 1)) / (TABRGen(NHx, 3) - TABRGen(NHx, 1)) + TABRGen(NHx, 2))
                                                        If ComboBox4.SelectedIndex = 2 Then dynSvoistva(18).value = ((TABRGen(NHx, 4) - TABRGen(NHx, 2)) * (tochkaVstavki(0) - TABRGen(NHx, 1)) / (TABRGen(NHx, 3) - TABRGen(NHx, 1)) + TABRGen(NHx, 2)) + Math.Abs((TABRGen(NHx, 5) / (Math.Cos(TABRGen(NHx, 6)) * 2)))
                                                        ' On the second group-1 or group-2 well under the
                                                        ' point, the point is switched to two stacked
                                                        ' crossings. Property 18 takes the level already
                                                        ' held in property 2, and property 2 takes this
                                                        ' well's level.
                                                        If Dvoy = 1 Then 'это бетонный канал
                                                            dynSvoistva(4).value = "5) 2 прокола ( один под другим)"
                                                            dynSvoistva(18).value = dynSvoistva(2).value
                                                            If ComboBox4.SelectedIndex = 0 Then dynSvoistva(2).value = ((TABRGen(NHx, 4) - TABRGen(NHx, 2)) * (tochkaVstavki(0) - TABRGen(NHx, 1)) / (TABRGen(NHx, 3) - TABRGen(NHx, 1)) + TABRGen(NHx, 2)) - Math.Abs((TABRGen(NHx, 5) / (Math.Cos(TABRGen(NHx, 6)) * 2)))
                                                            If ComboBox4.SelectedIndex = 1 Then dynSvoistva(2).value = ((TABRGen(NHx, 4) - TABRGen(NHx, 2)) * (tochkaVstavki(0) - TABRGen(NHx, 1)) / (TABRGen(NHx, 3) - TABRGen(NHx, 1)) + TABRGen(NHx, 2))
                                                            If ComboBox4.SelectedIndex = 2 Then dynSvoistva(2).value = ((TABRGen(NHx, 4) - TABRGen(NHx, 2)) * (tochkaVstavki(0) - TABRGen(NHx, 1)) / (TABRGen(NHx, 3) - TABRGen(NHx, 1)) + TABRGen(NHx, 2)) + Math.Abs((TABRGen(NHx, 5) / (Math.Cos(TABRGen(NHx, 6)) * 2)))
                                                        End If
                                                        ' The count is raised after the test, so Dvoy equals
                                                        ' 1 only while the second well is handled.
                                                        Dvoy = Dvoy + 1
                                                    End If
                                                Else 'если скв Идет из Забойная точка-приемный котлован.
                                                    If TABRGen(NHx, 1) >= tochkaVstavki(0) And TABRGen(NHx, 3) <= tochkaVstavki(0) Then
                                                        If ComboBox4.SelectedIndex = 0 Then dynSvoistva(18).value = ((TABRGen(NHx, 2) - TABRGen(NHx, 4)) * (tochkaVstavki(0) - TABRGen(NHx, 3)) / (TABRGen(NHx, 1) - TABRGen(NHx, 3)) + TABRGen(NHx, 4)) - Math.Abs((TABRGen(NHx, 5) / (Math.Cos(TABRGen(NHx, 6)) * 2)))
                                                        If ComboBox4.SelectedIndex = 1 Then dynSvoistva(18).value = ((TABRGen(NHx, 2) - TABRGen(NHx, 4)) * (tochkaVstavki(0) - TABRGen(NHx, 3)) / (TABRGen(NHx, 1) - TABRGen(NHx, 3)) + TABRGen(NHx, 4))
                                                        If ComboBox4.SelectedIndex = 2 Then dynSvoistva(18).value = ((TABRGen(NHx, 2) - TABRGen(NHx, 4)) * (tochkaVstavki(0) - TABRGen(NHx, 3)) / (TABRGen(NHx, 1) - TABRGen(NHx, 3)) + TABRGen(NHx, 4)) + Math.Abs((TABRGen(NHx, 5) / (Math.Cos(TABRGen(NHx, 6)) * 2)))
                                                        If Dvoy = 1 Then 'это бетонный канал
                                                            dynSvoistva(4).value = "5) 2 прокола ( один под другим)"
                                                            dynSvoistva(18).value = dynSvoistva(2).value
                                                            If ComboBox4.SelectedIndex = 0 Then dynSvoistva(2).value = ((TABRGen(NHx, 2) - TABRGen(NHx, 4)) * (tochkaVstavki(0) - TABRGen(NHx, 3)) / (TABRGen(NHx, 1) - TABRGen(NHx, 3)) + TABRGen(NHx, 4)) - Math.Abs((TABRGen(NHx, 5) / (Math.Cos(TABRGen(NHx, 6)) * 2)))
                                                            If ComboBox4.SelectedIndex = 1 Then dynSvoistva(2).value = ((TABRGen(NHx, 2) - TABRGen(NHx, 4)) * (tochkaVstavki(0) - TABRGen(NHx, 3)) / (TABRGen(NHx, 1) - TABRGen(NHx, 3)) + TABRGen(NHx, 4))
                                                            If ComboBox4.SelectedIndex = 2 Then dynSvoistva(2).value = ((TABRGen(NHx, 2) - TABRGen(NHx, 4)) * (tochkaVstavki(0) - TABRGen(NHx, 3)) / (TABRGen(NHx, 1) - TABRGen(NHx, 3)) + TABRGen(NHx, 4)) + Math.Abs((TABRGen(NHx, 5) / (Math.Cos(TABRGen(NHx, 6)) * 2)))
                                                        End If
                                                        Dvoy = Dvoy + 1
                                                    End If
                                                End If
                                            End If
                                            '---------------------------------------------------------------------------------

                                            If TABRGen(NHx, 7) = 2 Then
                                                If TABRGen(NHx, 3) > TABRGen(NHx, 1) Then 'кабель ведет вверх
                                                    If TABRGen(NHx, 3) >= tochkaVstavki(0) And TABRGen(NHx, 1) <= tochkaVstavki(0) Then
                                                        If ComboBox4.SelectedIndex = 0 Then dynSvoistva(2).value = ((TABRGen(NHx, 4) - TABRGen(NHx, 2)) * (tochkaVstavki(0) - TABRGen(NHx, 1)) / (TABRGen(NHx, 3) - TABRGen(NHx, 1)) + TABRGen(NHx, 2)) - Math.Abs((TABRGen(NHx, 5) / (Math.Cos(TABRGen(NHx, 6)) * 2)))
                                                        If ComboBox4.SelectedIndex = 1 Then dynSvoistva(2).value = ((TABRGen(NHx, 4) - TABRGen(NHx, 2)) * (tochkaVstavki(0) - TABRGen(NHx, 1)) / (TABRGen(NHx, 3) - TABRGen(NHx, 1)) + TABRGen(NHx, 2))
                                                        If ComboBox4.SelectedIndex = 2 Then dynSvoistva(2).value = ((TABRGen(NHx, 4) - TABRGen(NHx, 2)) * (tochkaVstavki(0) - TABRGen(NHx, 1)) / (TABRGen(NHx, 3) - TABRGen(NHx, 1)) + TABRGen(NHx, 2)) + Math.Abs((TABRGen(NHx, 5) / (Math.Cos(TABRGen(NHx, 6)) * 2)))
                                                        ' For group 2 the swap runs the other way: property
                                                        ' 2 takes the level held in property 18, and
                                                        ' property 18 takes this well's level.
                                                        If Dvoy = 1 Then
                                                            dynSvoistva(4).value = "5) 2 прокола ( один под другим)"
                                                            dynSvoistva(2).value = dynSvoistva(18).value
                                                            If ComboBox4.SelectedIndex = 0 Then dynSvoistva(18).value = ((TABRGen(NHx, 4) - TABRGen(NHx, 2)) * (tochkaVstavki(0) - TABRGen(NHx, 1)) / (TABRGen(NHx, 3) - TABRGen(NHx, 1)) + TABRGen(NHx, 2)) - Math.Abs((TABRGen(NHx, 5) / (Math.Cos(TABRGen(NHx, 6)) * 2)))
                                                            If ComboBox4.SelectedIndex = 1 Then dynSvoistva(18).value = ((TABRGen(NHx, 4) - TABRGen(NHx, 2)) * (tochkaVstavki(0) - TABRGen(NHx, 1)) / (TABRGen(NHx, 3) - TABRGen(NHx, 1)) + TABRGen(NHx, 2))
                                                            If ComboBox4.SelectedIndex = 2 Then dynSvoistva(18).value = ((TABRGen(NHx, 4) - TABRGen(NHx, 2)) * (tochkaVstavki(0) - TABRGen(NHx, 1)) / (TABRGen(NHx, 3) - TABRGen(NHx, 1)) + TABRGen(NHx, 2)) + Math.Abs((TABRGen(NHx, 5) / (Math.Cos(TABRGen(NHx, 6)) * 2)))
                                                        End If
                                                        Dvoy = Dvoy + 1
                                                    End If
                                                Else 'если скв Идет из Забойная точка-приемный котлован.
                                                    If TABRGen(NHx, 1) >= tochkaVstavki(0) And TABRGen(NHx, 3) <= tochkaVstavki(0) Then
                                                        If ComboBox4.SelectedIndex = 0 Then dynSvoistva(2).value = ((TABRGen(NHx, 2) - TABRGen(NHx, 4)) * (tochkaVstavki(0) - TABRGen(NHx, 3)) / (TABRGen(NHx, 1) - TABRGen(NHx, 3)) + TABRGen(NHx, 4)) - Math.Abs((TABRGen(NHx, 5) / (Math.Cos(TABRGen(NHx, 6)) * 2)))
                                                        If ComboBox4.SelectedIndex = 1 Then dynSvoistva(2).value = ((TABRGen(NHx, 2) - TABRGen(NHx, 4)) * (tochkaVstavki(0) - TABRGen(NHx, 3)) / (TABRGen(NHx, 1) - TABRGen(NHx, 3)) + TABRGen(NHx, 4))
                                                        If ComboBox4.SelectedIndex = 2 Then dynSvoistva(2).value = ((TABRGen(NHx, 2) - TABRGen(NHx, 4)) * (tochkaVstavki(0) - TABRGen(NHx, 3)) / (TABRGen(NHx, 1) - TABRGen(NHx, 3)) + TABRGen(NHx, 4)) + Math.Abs((TABRGen(NHx, 5) / (Math.Cos(TABRGen(NHx, 6)) * 2)))
                                                        If Dvoy = 1 Then
                                                            dynSvoistva(4).value = "5) 2 прокола ( один под другим)"
                                                            dynSvoistva(2).value = dynSvoistva(18).value
                                                            If ComboBox4.SelectedIndex = 0 Then dynSvoistva(18).value = ((TABRGen(NHx, 2) - TABRGen(NHx, 4)) * (tochkaVstavki(0) - TABRGen(NHx, 3)) / (TABRGen(NHx, 1) - TABRGen(NHx, 3)) + TABRGen(NHx, 4)) - Math.Abs((TABRGen(NHx, 5) / (Math.Cos(TABRGen(NHx, 6)) * 2)))
                                                            If ComboBox4.SelectedIndex = 1 Then dynSvoistva(18).value = ((TABRGen(NHx, 2) - TABRGen(NHx, 4)) * (tochkaVstavki(0) - TABRGen(NHx, 3)) / (TABRGen(NHx, 1) - TABRGen(NHx, 3)) + TABRGen(NHx, 4))
                                                            If ComboBox4.SelectedIndex = 2 Then dynSvoistva(18).value = ((TABRGen(NHx, 2) - TABRGen(NHx, 4)) * (tochkaVstavki(0) - TABRGen(NHx, 3)) / (TABRGen(NHx, 1) - TABRGen(NHx, 3)) + TABRGen(NHx, 4)) + Math.Abs((TABRGen(NHx, 5) / (Math.Cos(TABRGen(NHx, 6)) * 2)))
                                                        End If
                                                        Dvoy = Dvoy + 1
                                                    End If
                                                End If
                                            End If
                                        Next
                                    Catch ex As Exception
                                    End Try
                                End If
                            End If
                        End If
                    Next
                End If
            Catch ex As Exception
            End Try

            ' The bar is stepped 201 more times and then filled, whatever the earlier counts were.
            For KS = 0 To 200 'Искусственная задержка прогрессбара.
                ProgressBar1.PerformStep()
            Next

            ProgressBar1.Value = ProgressBar1.Maximum
            Try
                Try
                    ' The regeneration call depends on the host's ProgID string. A matching host
                    ' gets a typed _REGEN command; any other gets Regen(1), which regenerates all
                    ' viewports. Failures are ignored.
                    If ZENTATIX.Кабель_основная.progIDstr = "NanoCAD.Application" Then
                        Activdoc0.SendCommand("_REGEN" & vbCr)
                    Else
                        Activdoc0.Regen(1)
                    End If
                Catch ex1 As Exception
                End Try
            Catch ex As Exception
            End Try


            Try
                zoomUgol1(0) = 0
                zoomUgol1(1) = 0
                ' Lower-left (0, 0), upper-right from zoomUgol2. The zoom is skipped while either corner
                ' value is 0.
                If zoomUgol2(0) <> 0 And zoomUgol2(1) <> 0 Then
                    Activdoc0.Application.ZoomWindow(zoomUgol1, zoomUgol2)
                End If
            Catch ex As Exception
            End Try
            ' This line is reached after the final zoom, whatever the inner Catches swallowed.
            ' Only the rescale branch's Catch and the GoTo exits skip it.
            MsgBox("Команда выполнена УСПЕШНО!!!", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Сообщение")

        Catch ex As Exception
        End Try

1:
        ' GoTo exits, the normal end and exceptions caught by the outer Try all arrive here. The
        ' bar is hidden and reset, and Button9 is shown again.
        ProgressBar1.Visible = False
        ProgressBar1.Value = 0
        Button9.Visible = True

    End Sub
End Class
