' Labels road chainage for blocks near a road axis in the active CAD drawing. The menu handler
' checks the maximum distance in ToolStripTextBox6, connects to the host CAD through
' Кабель_основная, shows the Пикет dialog and checks the shared settings it leaves in
' Кабель_основная. It then has the user pick a lightweight polyline as the road axis and one block
' reference as a sample. The polyline is exploded into a table of line and arc segments. Every
' block reference in the drawing with the sample's effective name is projected onto the first
' segment whose span contains it, and a Пикетаж_дорога block is inserted or updated with the text
' prefix, whole station count and remainder. Early exits jump to the Выход label, which closes the
' progress form Form4.
Partial Public Class Экспресс_панель
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole command in one pass; errors not caught by the inner Try blocks reach the
    ''' outer Catch, which shows the exception text before the shared cleanup at Выход.
    ''' </summary>
    Private Sub ToolStripMenuItem63_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem63.Click
        Try
            ' An empty or "0" maximum distance is rejected before the CAD host is touched; the
            ' value is parsed with CDbl later for each block, so other non-numeric text fails
            ' there and lands in the outer Catch.
            If ToolStripTextBox6.Text = "" Or ToolStripTextBox6.Text = "0" Then
                MsgBox("Установите максимальное расстояние до дороги!!!", vbSystemModal + vbCritical, "Ошибка")
                GoTo Выход
            End If

            ' Инициализируем и активизируем Автокад
            Dim i1 As Integer

            Кабель_основная.FunCAD(i1, Кабель_основная.AcadApp, Кабель_основная.Activdoc)
            ' When FunCAD sets i1 to 1 the handler returns directly, skipping the Выход cleanup,
            ' since Form4 has not been shown yet.
            If i1 = 1 Then
                Exit Sub
            End If
            ' Any exception from the dialog or the checks below is swallowed, and the command then
            ' carries on with whatever settings are current.
            Try
                Dim LIN As Пикет = New Пикет()
                ' The dialog result is not checked; the settings below are read from shared fields
                ' of Кабель_основная after the dialog closes, whichever way it was closed.
                If LIN.ShowDialog = Windows.Forms.DialogResult.OK Then

                End If
                ' MOZHNO equal to "0" ends the command without a message.
                If Кабель_основная.MOZHNO = "0" Then
                    GoTo Выход
                End If

                ' Both PICKET and PICKETAZH equal to "0" means neither station marks nor chainage
                ' were chosen.
                If Кабель_основная.PICKET = "0" And Кабель_основная.PICKETAZH = "0" Then
                    MsgBox("Выберите расстановку пикета или пикетажа!!!", vbSystemModal + vbCritical, "Ошибка")
                    GoTo Выход
                End If
                ' PICKETL is the station spacing; every computed distance is divided by it later,
                ' so empty or zero is refused here.
                If Кабель_основная.PICKETL = "" Or Кабель_основная.PICKETL = "0" Then
                    MsgBox("Выберите расстояние между пикетами!!!", vbSystemModal + vbCritical, "Ошибка")
                    GoTo Выход
                End If

            Catch ex As Exception

            End Try
            Кабель_основная.FunActiv()

            Dim ss As Object = New Object

            ' p1 and p2 are reused later as segment start and end points; here p1 may also receive
            ' the pick point from GetEntity.
            Dim p1(2) As Double
            Dim p2(2) As Double

            Dim startCoord As Object

            Try
                ' Each supported host returns the picked entity and pick point through GetEntity
                ' in a different way, so one branch per ProgID fills ss; with any other ProgID ss
                ' stays a plain Object, and reading ObjectName on it fails into the outer Catch.
                If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                    startCoord = Nothing
                    Кабель_основная.Activdoc.Utility.GetEntity(ss, startCoord, "Выберите ось дороги!")
                    p1 = CType(startCoord, Double())
                End If

                '--------------------NANO-------------------------------------------------------------------
                If Кабель_основная.progIDstr = "NanoCAD.Application" Then
                    Dim acadEntity As Object = Nothing
                    p1 = Nothing
                    Кабель_основная.Activdoc.Utility.GetEntity(acadEntity, p1, "Выберите ось дороги!")

                    ' The NanoCAD branch receives the entity in its own variable and then hands it
                    ' to ss, so the code below works with one reference for all hosts.
                    ss = acadEntity

                End If

                'Выбираем траекторию дороги
                '----------------------------бриксКАД-------------------------------------------
                If Кабель_основная.progIDstr = "BricscadApp.AcadApplication" Then
                    Dim EntCalc As Object = Nothing
                    Кабель_основная.Activdoc.Utility.GetEntity(ss, EntCalc, "Выберите ось дороги!")
                    p1 = CType(EntCalc, Double())

                End If
            Catch ex As Exception
                ' A failed or cancelled pick shows a short toast and ends the command; the toast
                ' is guarded so a failure there still reaches Выход.
                Try
                    Dim f As New ToastForm(rng.Next(2000, 2000), "Выберите ось дороги!!!") With {.Height = rng.Next(100, 100)}
                    f.Show()
                Catch
                End Try
                GoTo Выход
            End Try

            ' Only lightweight polylines are accepted; their Explode gives the line and arc pieces
            ' read below, and their Coordinates hold 2D vertex pairs.
            If ss.ObjectName <> "AcDbPolyline" Then
                MsgBox("Ось дороги д.б. полилинией!!!", vbSystemModal + vbCritical, "Ошибка")
                GoTo Выход
            End If
            ' roadSegments keeps one row per usable piece, rows 0 to 3000: column 0 is the kind (0
            ' line, 1 arc), 1 the length, 2 and 3 the start and end points, 4 the arc centre and 5
            ' the radius; ln counts filled rows.
            Dim roadSegments(3000, 5)
            Dim ln As Integer = 0
            ' The code relies on the exploded pieces coming in vertex order, so piece i runs from
            ' vertex i to vertex i+1 and the running sum of lengths below is the chainage along
            ' the polyline.
            Dim expl As Object = ss.Explode
            Dim i As Object
            For i = 0 To expl.length - 1
                ' Line pieces store their own length and start and end points; columns 4 and 5
                ' stay empty for them.
                If expl(i).ObjectName = "AcDbLine" Then
                    roadSegments(ln, 0) = 0
                    roadSegments(ln, 1) = expl(i).Length
                    roadSegments(ln, 2) = expl(i).StartPoint
                    roadSegments(ln, 3) = expl(i).EndPoint
                    ln = ln + 1
                End If
                ' Arc endpoints come from vertices i and i+1 of the polyline rather than from the
                ' arc object, so they follow the direction of travel along the road.
                If expl(i).ObjectName = "AcDbArc" Then
                    roadSegments(ln, 0) = 1
                    roadSegments(ln, 1) = expl(i).ArcLength
                    roadSegments(ln, 2) = ss.Coordinate(i)
                    ' The vertex count is (UBound(Coordinates)+1)\2 because each vertex takes two
                    ' doubles; Mod wraps the last piece of a closed polyline back to vertex 0,
                    ' e.g. 5 vertices give 10 values, UBound 9, count 5, and piece 4 ends at
                    ' vertex 0.
                    roadSegments(ln, 3) = ss.Coordinate((i + 1) Mod ((UBound(ss.Coordinates) + 1) \ 2))
                    roadSegments(ln, 4) = expl(i).Center
                    roadSegments(ln, 5) = expl(i).Radius
                    ln = ln + 1
                End If
                ' Each exploded piece is deleted once read so the command leaves no extra
                ' geometry; pieces that are neither lines nor arcs are not recorded but are
                ' deleted too.
                expl(i).Delete()
            Next
            ' If nothing usable came from the explode, the Else branch reports that the polyline
            ' must be made of lines or arcs.
            If ln > 0 Then

                Кабель_основная.FunActiv()
                Try
                    MsgBox("Выберите нужный элемент в файле!", vbInformation + vbSystemModal, "Сообщение")
                Catch ex As Exception

                End Try
                Dim pickSet
                Try
                    Dim adks As Object = Кабель_основная.Activdoc.SelectionSets
                    ' A selection set name must be unique in the drawing, so a leftover set with
                    ' this name is deleted before Add; the same pattern precedes every named set
                    ' below.
                    For Each pickSet In adks
                        If pickSet.Name = "Brirolio72" Then
                            pickSet.Delete()
                            Exit For
                        End If
                    Next
                    Dim aFilterType3(0) As Int16
                    Dim aFilterData3(0) As Object
                    ' Filter group code 0 is the entity type; "insert" limits the on-screen pick
                    ' to block references.
                    aFilterType3(0) = 0
                    aFilterData3(0) = "insert"

                    pickSet = Кабель_основная.Activdoc.SelectionSets.Add("Brirolio72")

                    pickSet.SelectOnScreen(aFilterType3, aFilterData3)

                    ' An empty pick ends the command after a message.
                    If pickSet.Count = 0 Then
                        MsgBox("Ничего не выбрано!!!", vbInformation + vbSystemModal, "Сообщение")

                        GoTo Выход

                    End If
                Catch ex As Exception
                    GoTo Выход
                End Try
                ' q marks that the first picked block has been processed; later picked blocks are
                ' skipped, so one block name is labelled per run.
                Dim q = 0
                Dim st = ""
                Try

                    ' The label layer is created if needed; an error here is ignored, and the
                    ' layer assignment later still names it.
                    Dim newLayer As Object = Кабель_основная.Activdoc.Layers.Add("Кабель_Пикетаж дороги")

                Catch ex As Exception
                End Try
                Dim pickObj
                For Each pickObj In pickSet
                    ' An object that is not a block reference stops the command with a message,
                    ' even when the first block was already processed.
                    If pickObj.ObjectName = "AcDbBlockReference" Then
                        If q = 0 Then
                            ' EffectiveName gives a dynamic block's defining name even for its
                            ' anonymous references, so every instance of the same block matches
                            ' ps.
                            Dim ps As String = pickObj.EffectiveName

                            Dim aFilterType2(0) As Int16
                            Dim aFilterData2(0) As Object
                            aFilterType2(0) = 0
                            aFilterData2(0) = "insert"

                            Dim selSets = Кабель_основная.Activdoc.SelectionSets
                            For Each oldSet In selSets
                                If oldSet.Name = "Brirolio7" Then
                                    oldSet.Delete()
                                    Exit For
                                End If
                            Next
                            Dim allInserts = Кабель_основная.Activdoc.SelectionSets.Add("Brirolio7")
                            ' Mode 5 selects all objects in the drawing, filtered to inserts, so
                            ' every block reference is a candidate, not only the picked one; the
                            ' count sizes the progress bar.
                            allInserts.Select(5,,, aFilterType2, aFilterData2)
                            Form4.Show()
                            Form4.ProgressBar1.Minimum = 0
                            Form4.ProgressBar1.Value = 0
                            Form4.ProgressBar1.Step = 1
                            Form4.ProgressBar1.Maximum = allInserts.Count
                            Dim dd1 As Double = Кабель_основная.NACH
                            Dim dd2 As Integer = Int(dd1 / Кабель_основная.PICKETL)
                            Dim dd3 As Double = Кабель_основная.PICKETL + (dd2 * Кабель_основная.PICKETL)

                            Dim insertObj
                            For Each insertObj In allInserts
                                Form4.ProgressBar1.PerformStep()
                                If insertObj.ObjectName = "AcDbBlockReference" Then

                                    If insertObj.EffectiveName = ps Then
                                        ' config starts as the block's insertion point and is the
                                        ' point measured from the road and where the label goes.
                                        Dim config As Object = insertObj.Insertionpoint

                                        Try
                                            ' For "Труба для 007" the point moves to the midpoint
                                            ' between the insertion point and the end reached by
                                            ' going the first dynamic property's value along the
                                            ' second's angle less π/3; e.g. insertion (0,0), value
                                            ' 10 and angle π/3 give end (10,0) and point (5,0).
                                            If ps = "Труба для 007" Then

                                                Dim insertProps As Object = insertObj.GetDynamicBlockProperties

                                                Dim PointTrans2 As Double() = New Double(2) {}

                                                PointTrans2(0) = config(0) + ((insertProps(0).value) * Math.Cos(insertProps(1).value - (Math.PI / 3)))
                                                PointTrans2(1) = config(1) + ((insertProps(0).value) * Math.Sin(insertProps(1).value - (Math.PI / 3)))

                                                config(0) = config(0) + ((PointTrans2(0) - config(0)) / 2)
                                                config(1) = config(1) + ((PointTrans2(1) - config(1)) / 2)

                                            End If
                                        Catch ex As Exception
                                        End Try

                                        Try
                                            ' For "Труба" the same midpoint is taken without the
                                            ' π/3 offset; an error reading the properties leaves
                                            ' the insertion point as is.
                                            If ps = "Труба" Then

                                                Dim insertProps As Object = insertObj.GetDynamicBlockProperties

                                                Dim PointTrans2 As Double() = New Double(2) {}

                                                PointTrans2(0) = config(0) + ((insertProps(0).value) * Math.Cos(insertProps(1).value))
                                                PointTrans2(1) = config(1) + ((insertProps(0).value) * Math.Sin(insertProps(1).value))

                                                config(0) = config(0) + ((PointTrans2(0) - config(0)) / 2)
                                                config(1) = config(1) + ((PointTrans2(1) - config(1)) / 2)

                                            End If
                                        Catch ex As Exception
                                        End Try
                                        Dim p11(2) As Double
                                        Dim p22(2) As Double
                                        Dim p0(2) As Double
                                        ' pp1 is the chainage at the start of the current segment,
                                        ' starting at NACH and growing by each segment's length as
                                        ' the loop passes it.
                                        Dim pp1 As Double = Кабель_основная.NACH
                                        Dim lno As Double = 0
                                        Dim lnV As Double = 0

                                        Dim i7 As Integer
                                        ' Segments are tried in road order and the first one whose
                                        ' span contains the point and lies within the maximum
                                        ' distance gets the label; later segments are not checked.
                                        For i7 = 0 To ln - 1
                                            If roadSegments(i7, 0) = 0 Then
                                                p1 = roadSegments(i7, 2)
                                                p2 = roadSegments(i7, 3)
                                                ' The point lies across the segment's span only when
                                                ' its projections onto P1→P2 taken from P1 and from
                                                ' P2 have opposite signs; e.g. P1 (0,0), P2 (10,0)
                                                ' and point (4,3) give 40 and -60, product negative,
                                                ' so it is inside.
                                                If ((config(0) - p1(0)) * (p2(0) - p1(0)) + (config(1) - p1(1)) * (p2(1) - p1(1))) * ((config(0) - p2(0)) * (p2(0) - p1(0)) + (config(1) - p2(1)) * (p2(1) - p1(1))) < 0 Then
                                                    Dim ds1 = Nothing
                                                    Dim down As Double
                                                    ' down is the projection parameter on the line and
                                                    ' p0 the foot of the perpendicular; for the example
                                                    ' down is 40/100 = 0.4 and p0 is (4,0), at distance
                                                    ' 3 from the point.
                                                    down = ((config(0) - p1(0)) * (p2(0) - p1(0)) + (p2(1) - p1(1)) * (config(1) - p1(1))) / ((p2(0) - p1(0)) ^ 2 + (p2(1) - p1(1)) ^ 2)
                                                    p0(0) = p1(0) + down * (p2(0) - p1(0))
                                                    p0(1) = p1(1) + down * (p2(1) - p1(1))

                                                    ' Points farther from the road than the maximum
                                                    ' distance are skipped on this segment, and the loop
                                                    ' moves on to the next one.
                                                    If Math.Sqrt(((p0(0) - config(0)) ^ 2 + (p0(1) - config(1)) ^ 2)) <= CDbl(ToolStripTextBox6.Text) Then

                                                        ' labelFound becomes 1 when an existing label sits
                                                        ' at this point; errors in the search are swallowed,
                                                        ' so a failed search falls back to inserting a new
                                                        ' label.
                                                        Dim labelFound = 0
                                                        Try
                                                            Dim searchMin(2) As Double
                                                            Dim searchMax(2) As Double
                                                            Dim p01(2) As Double
                                                            Dim p02(2) As Double
                                                            Dim labelSets = Кабель_основная.Activdoc.SelectionSets
                                                            For Each oldSet In labelSets
                                                                If oldSet.Name = "Brirolio74" Then
                                                                    oldSet.Delete()
                                                                    Exit For
                                                                End If
                                                            Next
                                                            Dim aFilterType21(1) As Int16
                                                            Dim aFilterData21(1) As Object
                                                            aFilterType21(0) = 0
                                                            aFilterData21(0) = "insert"

                                                            aFilterType21(1) = 2
                                                            aFilterData21(1) = "Пикетаж_дорога,`*U*"

                                                            Dim labelSet As Object
                                                            labelSet = Кабель_основная.Activdoc.SelectionSets.Add("Brirolio74")
                                                            ' The search box is 3 units square around the point;
                                                            ' a match must then lie within 0.5 in both X and Y.
                                                            searchMin(0) = config(0) - 1.5
                                                            searchMin(1) = config(1) - 1.5
                                                            searchMin(2) = 0
                                                            searchMax(0) = config(0) + 1.5
                                                            searchMax(1) = config(1) + 1.5
                                                            searchMax(2) = 0
                                                            Try
                                                                ' The view is zoomed around the point first, because
                                                                ' crossing selection works on what is shown on
                                                                ' screen; a zoom failure is ignored.
                                                                p01(0) = config(0) - DISTANCE
                                                                p01(1) = config(1) - DISTANCE
                                                                p01(2) = 0
                                                                p02(0) = config(0) + DISTANCE
                                                                p02(1) = config(1) + DISTANCE
                                                                p02(2) = 0
                                                                Кабель_основная.Activdoc.Application.ZoomWindow(p01, p02)
                                                            Catch ex As Exception
                                                            End Try
                                                            ' Mode 1 is a crossing selection between the two
                                                            ' corners, filtered to inserts.
                                                            labelSet.Select(1, searchMin, searchMax, aFilterType2, aFilterData2)

                                                            Dim labelObj
                                                            For Each labelObj In labelSet
                                                                If labelObj.ObjectName = "AcDbBlockReference" Then
                                                                    If labelObj.EffectiveName = "Пикетаж_дорога" Then
                                                                        Dim config2 As Object = labelObj.Insertionpoint

                                                                        If Math.Abs(config(0) - config2(0)) < 0.5 And Math.Abs(config(1) - config2(1)) < 0.5 Then
                                                                            ds1 = labelObj
                                                                            labelFound = 1
                                                                            Exit For

                                                                        End If

                                                                    End If

                                                                End If

                                                            Next
                                                        Catch ex As Exception
                                                        End Try
                                                        ' A new label is inserted at the point with unit
                                                        ' scale and no rotation; if that fails, InsertBlock1
                                                        ' is called and the insert retried, then retried
                                                        ' once more, and only when all fail is the user told
                                                        ' and the command stopped.
                                                        If labelFound = 0 Then
                                                            Try
                                                                ds1 = Кабель_основная.Activdoc.ModelSpace.InsertBlock(config, "Пикетаж_дорога", 1, 1, 1, 0)
                                                            Catch ex As Exception
                                                                Try
                                                                    Кабель_основная.InsertBlock1()
                                                                    ds1 = Кабель_основная.Activdoc.ModelSpace.InsertBlock(config, "Пикетаж_дорога", 1, 1, 1, 0)
                                                                Catch
                                                                    Try
                                                                        ds1 = Кабель_основная.Activdoc.ModelSpace.InsertBlock(config, "Пикетаж_дорога", 1, 1, 1, 0)
                                                                    Catch
                                                                        MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", vbSystemModal + vbCritical, "Ошибка")
                                                                        GoTo Выход
                                                                    End Try

                                                                End Try

                                                            End Try
                                                            ' New labels go on the layer created earlier.
                                                            ds1.layer = "Кабель_Пикетаж дороги"
                                                            Dim dg As Object = ds1.GetAttributes
                                                            Dim labelProps As Object = ds1.GetDynamicBlockProperties

                                                            ' lo is the distance from the segment start to the
                                                            ' foot plus pp1; it is split into whole stations lno
                                                            ' and remainder lnV, e.g. PICKETL 100 and lo 1234.5
                                                            ' give 12 and 34.5.
                                                            Dim lo As Double = (Math.Sqrt((p0(0) - p1(0)) ^ 2 + (p0(1) - p1(1)) ^ 2)) + pp1
                                                            lno = Int(lo / Кабель_основная.PICKETL)
                                                            lnV = lo - (lno * Кабель_основная.PICKETL)
                                                            ' When the remainder rounds to a full spacing in
                                                            ' "00" format, such as 99.7 giving 100, the station
                                                            ' number is carried up and the remainder set to 0,
                                                            ' so the text does not read 12+100.
                                                            If CDbl(Format(lnV, "00")) = CDbl(Кабель_основная.PICKETL) Then
                                                                lno = lno + 1
                                                                lnV = 0
                                                            End If
                                                            ' The attribute text is the prefix TEKST, the
                                                            ' station number, a plus sign and the remainder
                                                            ' formatted with Первоначальная.OKRUGLENIE.
                                                            dg(0).Textstring = Кабель_основная.TEKST & CStr(lno) & "+" & Format(lnV, Первоначальная.OKRUGLENIE)

                                                            ' The first dynamic property is set to 20 and the
                                                            ' second to the angle from the foot on the road to
                                                            ' the point, so a new label is turned along the
                                                            ' road-to-block direction.
                                                            Dim ang5 As Double = Кабель_основная.Activdoc.Utility.AngleFromXAxis(p0, config)
                                                            labelProps(0).value = 20.0
                                                            labelProps(1).value = ang5
                                                        Else
                                                            ' An existing label only gets its text recomputed
                                                            ' the same way; its layer and dynamic properties
                                                            ' keep their values.
                                                            Dim dg As Object = ds1.GetAttributes

                                                            Dim lo As Double = (Math.Sqrt((p0(0) - p1(0)) ^ 2 + (p0(1) - p1(1)) ^ 2)) + pp1
                                                            lno = Int(lo / Кабель_основная.PICKETL)
                                                            lnV = lo - (lno * Кабель_основная.PICKETL)
                                                            If CDbl(Format(lnV, "00")) = CDbl(Кабель_основная.PICKETL) Then
                                                                lno = lno + 1
                                                                lnV = 0
                                                            End If
                                                            dg(0).Textstring = Кабель_основная.TEKST & CStr(lno) & "+" & Format(lnV, Первоначальная.OKRUGLENIE)

                                                        End If

                                                        ' Once one segment has labelled the block, the
                                                        ' remaining segments are not tried for it.
                                                        Exit For
                                                    End If

                                                End If
                                                ' Reached only when this segment did not take the
                                                ' label, adding its full length before the next
                                                ' segment is tried.
                                                pp1 = pp1 + roadSegments(i7, 1)
                                            Else
                                                p1 = roadSegments(i7, 2)
                                                p2 = roadSegments(i7, 3)
                                                ' For an arc the same span test is made against its
                                                ' chord, from its start vertex to its end vertex.
                                                If ((config(0) - p1(0)) * (p2(0) - p1(0)) + (config(1) - p1(1)) * (p2(1) - p1(1))) * ((config(0) - p2(0)) * (p2(0) - p1(0)) + (config(1) - p2(1)) * (p2(1) - p1(1))) < 0 Then
                                                    Dim ds2 = Nothing
                                                    Dim p5(2) As Double
                                                    p5 = roadSegments(i7, 4)
                                                    Dim r1 As Double = roadSegments(i7, 5)
                                                    Dim r2 As Double
                                                    ' r2 is the point's distance from the centre;
                                                    ' scaling the centre-to-point vector by r1/r2 puts
                                                    ' p0 on the circle, e.g. centre (0,0), r1 10 and
                                                    ' point (7.2,9.6) give r2 12, p0 (6,8) and distance
                                                    ' 2; a point exactly at the centre gives NaN, so the
                                                    ' distance test fails.
                                                    r2 = Math.Sqrt((p5(0) - config(0)) ^ 2 + (p5(1) - config(1)) ^ 2)
                                                    p0(0) = ((((config(0) - p5(0)) * r1) / r2) + p5(0))
                                                    p0(1) = ((((config(1) - p5(1)) * r1) / r2) + p5(1))
                                                    If Math.Sqrt((p0(0) - config(0)) ^ 2 + (p0(1) - config(1)) ^ 2) <= CDbl(ToolStripTextBox6.Text) Then
                                                        ' The existing-label search here works exactly as
                                                        ' for line segments.
                                                        Dim labelFound = 0
                                                        Try
                                                            Dim searchMin(2) As Double
                                                            Dim searchMax(2) As Double
                                                            Dim p01(2) As Double
                                                            Dim p02(2) As Double
                                                            Dim labelSets = Кабель_основная.Activdoc.SelectionSets
                                                            For Each oldSet In labelSets
                                                                If oldSet.Name = "Brirolio74" Then
                                                                    oldSet.Delete()
                                                                    Exit For
                                                                End If
                                                            Next
                                                            Dim aFilterType21(1) As Int16
                                                            Dim aFilterData21(1) As Object
                                                            aFilterType21(0) = 0
                                                            aFilterData21(0) = "insert"

                                                            aFilterType21(1) = 2
                                                            aFilterData21(1) = "Пикетаж_дорога,`*U*"

                                                            Dim labelSet As Object
                                                            labelSet = Кабель_основная.Activdoc.SelectionSets.Add("Brirolio74")
                                                            searchMin(0) = config(0) - 1.5
                                                            searchMin(1) = config(1) - 1.5
                                                            searchMin(2) = 0
                                                            searchMax(0) = config(0) + 1.5
                                                            searchMax(1) = config(1) + 1.5
                                                            searchMax(2) = 0
                                                            Try
                                                                p01(0) = config(0) - DISTANCE
                                                                p01(1) = config(1) - DISTANCE
                                                                p01(2) = 0
                                                                p02(0) = config(0) + DISTANCE
                                                                p02(1) = config(1) + DISTANCE
                                                                p02(2) = 0
                                                                Кабель_основная.Activdoc.Application.ZoomWindow(p01, p02)
                                                            Catch ex As Exception
                                                            End Try
                                                            labelSet.Select(1, searchMin, searchMax, aFilterType2, aFilterData2)

                                                            Dim labelObj
                                                            For Each labelObj In labelSet
                                                                If labelObj.ObjectName = "AcDbBlockReference" Then
                                                                    If labelObj.EffectiveName = "Пикетаж_дорога" Then
                                                                        Dim config2 As Object = labelObj.Insertionpoint

                                                                        If Math.Abs(config(0) - config2(0)) < 0.5 And Math.Abs(config(1) - config2(1)) < 0.5 Then
                                                                            ds2 = labelObj
                                                                            labelFound = 1
                                                                            Exit For

                                                                        End If

                                                                    End If

                                                                End If

                                                            Next
                                                        Catch ex As Exception
                                                        End Try
                                                        ' Same insert-and-retry sequence as for line
                                                        ' segments.
                                                        If labelFound = 0 Then
                                                            Try
                                                                ds2 = Кабель_основная.Activdoc.ModelSpace.InsertBlock(config, "Пикетаж_дорога", 1, 1, 1, 0)
                                                            Catch ex As Exception
                                                                Try
                                                                    Кабель_основная.InsertBlock1()
                                                                    ds2 = Кабель_основная.Activdoc.ModelSpace.InsertBlock(config, "Пикетаж_дорога", 1, 1, 1, 0)
                                                                Catch
                                                                    Try
                                                                        ds2 = Кабель_основная.Activdoc.ModelSpace.InsertBlock(config, "Пикетаж_дорога", 1, 1, 1, 0)
                                                                    Catch
                                                                        MsgBox("Нет доступа к шаблону блоков, вставь блок в файл вручную!!!", vbSystemModal + vbCritical, "Ошибка")
                                                                        GoTo Выход
                                                                    End Try

                                                                End Try

                                                            End Try
                                                            ds2.layer = "Кабель_Пикетаж дороги"
                                                            Dim dg As Object = ds2.GetAttributes
                                                            Dim labelProps As Object = ds2.GetDynamicBlockProperties

                                                            ' The arc length from the start vertex to p0 comes
                                                            ' from the chord r11 by the law of cosines, cos θ =
                                                            ' (2r1² − r11²)/(2r1²); e.g. r1 10 and chord 10 give
                                                            ' θ = π/3, about 10.47 added to pp1.
                                                            Dim r11 As Double = Math.Sqrt(((p0(0) - p1(0)) ^ 2 + (p0(1) - p1(1)) ^ 2))
                                                            Dim ra1 = r1
                                                            Dim ra2 = r1
                                                            Dim ra3 As Double = Math.Acos((ra1 * ra1 + ra2 * ra2 - r11 * r11) / (2 * ra1 * ra2))
                                                            Dim lo As Double = (r1 * ra3) + pp1

                                                            lno = Int(lo / Кабель_основная.PICKETL)
                                                            lnV = lo - (lno * Кабель_основная.PICKETL)
                                                            ' Same carry of a remainder that rounds to a full
                                                            ' spacing as for lines.
                                                            If CDbl(Format(lnV, "00")) = CDbl(Кабель_основная.PICKETL) Then
                                                                lno = lno + 1
                                                                lnV = 0
                                                            End If

                                                            dg(0).Textstring = Кабель_основная.TEKST & CStr(lno) & "+" & Format(lnV, Первоначальная.OKRUGLENIE)

                                                            ' The new label is oriented from the foot on the arc
                                                            ' to the point, as for lines.
                                                            Dim ang5 As Double = Кабель_основная.Activdoc.Utility.AngleFromXAxis(p0, config)
                                                            labelProps(0).value = 20.0
                                                            labelProps(1).value = ang5
                                                        Else
                                                            ' An existing label on an arc only gets its text
                                                            ' recomputed.
                                                            Dim dg As Object = ds2.GetAttributes
                                                            Dim r11 As Double = Math.Sqrt(((p0(0) - p1(0)) ^ 2 + (p0(1) - p1(1)) ^ 2))
                                                            Dim ra1 = r1
                                                            Dim ra2 = r1
                                                            Dim ra3 As Double = Math.Acos((ra1 * ra1 + ra2 * ra2 - r11 * r11) / (2 * ra1 * ra2))
                                                            Dim lo As Double = (r1 * ra3) + pp1

                                                            lno = Int(lo / Кабель_основная.PICKETL)
                                                            lnV = lo - (lno * Кабель_основная.PICKETL)
                                                            If CDbl(Format(lnV, "00")) = CDbl(Кабель_основная.PICKETL) Then
                                                                lno = lno + 1
                                                                lnV = 0
                                                            End If

                                                            dg(0).Textstring = Кабель_основная.TEKST & CStr(lno) & "+" & Format(lnV, Первоначальная.OKRUGLENIE)
                                                        End If

                                                        ' The arc has labelled the block, so no later
                                                        ' segment is tried.
                                                        Exit For
                                                    End If

                                                End If
                                                ' Only reached when the arc did not take the label;
                                                ' its arc length extends the chainage.
                                                pp1 = pp1 + roadSegments(i7, 1)
                                            End If
                                        Next

                                    End If

                                End If
                            Next

                            q = 1
                        End If
                    Else
                        MsgBox("Выбрать можно только блок!!!", vbInformation + vbSystemModal, "Сообщение")
                        GoTo Выход
                    End If
                Next
                ' Only under AutoCAD is the application redrawn at the end; an error there is
                ' ignored.
                If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                    Try
                        Кабель_основная.AcadApp.Update()
                    Catch ex As Exception

                    End Try
                End If
                Dim ip As Integer
                ' Extra steps push the bar to its maximum before Form4 closes; PerformStep stops
                ' at Maximum, so surplus calls change nothing.
                For ip = 0 To 200
                    Form4.ProgressBar1.PerformStep()
                Next
                Try
                    Form4.Close()
                Catch ex As Exception

                End Try
                Try
                    ' A short toast reports success; a failure showing it is ignored.
                    Dim f As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!") With {.Height = rng.Next(100, 100)}
                    f.Show()
                Catch ex As Exception
                End Try
            Else
                MsgBox("Полилиния должна состоять из отрезков или дуг!!!", vbSystemModal + vbCritical, "Ошибка")
            End If

        Catch ex As Exception
            ' Errors not handled inside show their message and then fall through to Выход.
            MsgBox(ex.Message, vbSystemModal + vbCritical, "Ошибка")
        End Try
Выход:
        ' Form4 is closed on every path that reaches Выход, guarded so a failure to close does not
        ' escape the handler.
        Try
            Form4.Close()
        Catch ex As Exception

        End Try
    End Sub

End Class
