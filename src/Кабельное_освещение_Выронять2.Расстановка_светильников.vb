' Moves the drawing objects whose handles are stored in Кабельное_освещение.DataGridView2 along
' the polyline held in Кабельное_освещение.POLY. The largest shift goes to the row picked in
' ComboBox1, and smaller shifts go to the rows on either side, shrinking in equal steps. The
' polyline is exploded into a table of line and arc records (massparPOINT_MS), and the exploded
' pieces are deleted at once. For each object, the code finds the record it lies on and walks
' forward through the records to a point at the wanted distance, then moves the object there. A
' first pass handles the picked row and the rows after it; the table is then rebuilt, and a second
' pass handles the rows before it. When ToolStripComboBox1 asks for it, distance labels are added,
' and they are kept in masRAZM/masRAZMkol so the next run can erase them first.
Imports System.Reflection ' Для работы с методами и классами.

Partial Public Class Кабельное_освещение_Выронять2
    Inherits Form

    ''' <summary>
    ''' Click handler that does the whole job in one call. It stops early if FunCADminus reports 1,
    ''' if the stored document can no longer be activated, or if the picked row is row 0 or the last
    ''' grid row. ToolStripTextBox1 gives the step by which the shift falls from row to row.
    ''' TextBox1 gives the shift of the picked row. Both are lengths in drawing units, compared
    ''' against segment lengths and point distances below.
    ''' </summary>
    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click

        ' Any exception not caught nearer lands in the empty handler at the very end. A failure
        ' anywhere therefore ends the click without a message, and moves already made in the
        ' drawing stay as they are.
        Try
            Dim ret1% = 0
            Кабель_основная.FunCADminus(ret1, Кабельное_освещение.AcadApp)
            ' Кабель_основная.FunCADminus fills ret1 by reference. A value of 1 ends the handler
            ' before the drawing or the grid is read.
            If ret1% = 1 Then
                Exit Sub
            End If

            ' Activate throws when the document stored in Кабельное_освещение.Activdoc has been
            ' closed. That case gets a critical message naming the stored file and stops the
            ' handler.
            Try
                Кабельное_освещение.Activdoc.Activate()
            Catch ex As Exception
                MsgBox("Файл: " & Кабельное_освещение.ActName & " - ЗАКРЫТ!!!", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Ошибка")
                Exit Sub
            End Try

            ' ComboBox1.SelectedIndex is used directly as a row index of DataGridView2, so both
            ' lists must be in the same order. Row 0 and row RowCount - 1 are refused here.
            ' Neither pass below ever moves those two rows, so they act as the fixed ends of the
            ' shift ramp.
            If ComboBox1.SelectedIndex = 0 Or ComboBox1.SelectedIndex = Кабельное_освещение.DataGridView2.RowCount - 1 Then
                Exit Sub
            End If

            ' Record table with room for 1001 pieces. Column 0 is the kind (0 line, 1 arc), 1 and
            ' 2 are the start and end points, and 3 is the arc radius. Column 4 is the line
            ' length, later overwritten with the length left ahead of an object. Column 5 is the
            ' arc centre. The array is untyped, so each cell holds whatever the CAD call returned.
            Dim massparPOINT_MS(1000, 5)

            ' kolel_MS counts the filled records and bounds every later scan of the table.
            Dim kolel_MS = 0
            ' Repeats until one explode of POLY is read without error. Each failure asks the user
            ' to pick a polyline and tries again with it. A cancelled or non-polyline pick leaves
            ' the handler without changes.
            Do
                Dim resexpSTYLE As Object = Nothing
                ' Reset on every attempt, so records from a failed, half-read attempt are
                ' overwritten rather than counted.
                kolel_MS = 0
                Try
                    ' Explode returns new, separate line and arc objects and keeps the polyline
                    ' itself. These copies are read only for their geometry and are deleted right
                    ' after.
                    resexpSTYLE = Кабельное_освещение.POLY.Explode
                    For perexpSTYLE = 0 To resexpSTYLE.length - 1
                        ' Line pieces give their own start, end and length, stored as returned.
                        If resexpSTYLE(perexpSTYLE).ObjectName = "AcDbLine" Then
                            massparPOINT_MS(kolel_MS, 0) = 0 ' Тип объекта
                            massparPOINT_MS(kolel_MS, 1) = resexpSTYLE(perexpSTYLE).StartPoint  ' Координаты начала 
                            massparPOINT_MS(kolel_MS, 2) = resexpSTYLE(perexpSTYLE).EndPoint  ' Координаты конца 
                            massparPOINT_MS(kolel_MS, 4) = resexpSTYLE(perexpSTYLE).Length ' Длина участка линии
                            kolel_MS = kolel_MS + 1
                        End If
                        ' Arc end points are taken from the polyline's vertices rather than from
                        ' the arc object, so the record runs in the polyline's direction. This
                        ' requires that piece number perexpSTYLE is the segment starting at vertex
                        ' perexpSTYLE, i.e. that Explode returns pieces in segment order.
                        If resexpSTYLE(perexpSTYLE).ObjectName = "AcDbArc" Then
                            massparPOINT_MS(kolel_MS, 0) = 1 ' Тип объекта
                            Dim DXF10_MS(2) As Double
                            DXF10_MS = Кабельное_освещение.POLY.Coordinate(perexpSTYLE)  ' Координаты начала 
                            Dim DXF11_MS(2) As Double
                            ' The end vertex wraps to 0 after the last one. Coordinates is a flat
                            ' x,y list, so (UBound + 1) \ 2 is the vertex count. With 4 vertices,
                            ' UBound is 7 and the count is 4, so the segment from vertex 3 ends at
                            ' (3 + 1) Mod 4 = 0, the closing segment of a closed polyline.
                            DXF11_MS = Кабельное_освещение.POLY.Coordinate(((perexpSTYLE) + 1) Mod ((UBound(Кабельное_освещение.POLY.Coordinates) + 1) \ 2))  ' Координаты конца 
                            ' New three-element arrays whose third entry stays 0. Arc end points
                            ' thus have the same x, y, z shape as the line records' points, with z
                            ' = 0.
                            Dim DXF10_MS_2D(2) As Double
                            Dim DXF11_MS_2D(2) As Double
                            DXF10_MS_2D(0) = DXF10_MS(0)
                            DXF10_MS_2D(1) = DXF10_MS(1)
                            DXF11_MS_2D(0) = DXF11_MS(0)
                            DXF11_MS_2D(1) = DXF11_MS(1)
                            massparPOINT_MS(kolel_MS, 1) = DXF10_MS_2D
                            massparPOINT_MS(kolel_MS, 2) = DXF11_MS_2D

                            ' Columns 3 and 5 are filled only for arc records. The walk below uses
                            ' them for the circle-circle step.
                            massparPOINT_MS(kolel_MS, 3) = resexpSTYLE(perexpSTYLE).Radius  ' Радиус арки 
                            massparPOINT_MS(kolel_MS, 5) = resexpSTYLE(perexpSTYLE).Center  ' Центр арки 
                            kolel_MS = kolel_MS + 1
                        End If
                    Next perexpSTYLE
                    ' Every exploded piece is deleted again, so the drawing keeps only the
                    ' original polyline and the table keeps the geometry.
                    For peresob_MS = resexpSTYLE.length - 1 To 0 Step -1
                        resexpSTYLE(peresob_MS).Delete()
                    Next peresob_MS
                    ' The only way out of the retry loop other than leaving the method: all pieces
                    ' were read and deleted without an exception.
                    Exit Do
                Catch exPOLY_MS As Exception
                    ' Pieces already created before the failure are passed to DeletePieces before
                    ' the user is asked for another polyline.
                    If resexpSTYLE IsNot Nothing Then DeletePieces(resexpSTYLE)
                    Dim masKO_MS(2) As Double
                    ' Receives the picked entity. Its ObjectName decides below whether the retry
                    ' goes ahead.
                    Dim obAcadSelSet_MS = New Object
                    Try
                        ' The pick call depends on the host named in Кабель_основная.progIDstr.
                        ' With any other value no branch runs, and the ObjectName test below is
                        ' made on a plain Object. That throws out of this Catch block into the
                        ' outer handler.
                        If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                            Dim stPoint_MS = Nothing
                            Кабельное_освещение.Activdoc.Utility.GetEntity(obAcadSelSet_MS, stPoint_MS, "Выберите полилинию!")
                            masKO_MS = stPoint_MS
                        End If
                        ' For the NanoCAD.Application host, any current selection is first cleared
                        ' with the UnSelectAll command, and a failure there is ignored. GetEntity
                        ' then fills selObj_MS, which is copied into obAcadSelSet_MS.
                        If Кабель_основная.progIDstr = "NanoCAD.Application" Then
                            Try
                                Кабельное_освещение.Activdoc.SendCommand("UnSelectAll" & vbCr)
                            Catch
                            End Try
                            Dim selObj_MS = Nothing
                            masKO_MS = Nothing
                            Кабельное_освещение.Activdoc.Utility.GetEntity(selObj_MS, masKO_MS, "Выберите полилинию!")
                            obAcadSelSet_MS = selObj_MS
                        End If
                        If Кабель_основная.progIDstr = "BricscadApp.AcadApplication" Then
                            Dim stPoint_MS = Nothing
                            Кабельное_освещение.Activdoc.Utility.GetEntity(obAcadSelSet_MS, stPoint_MS, "Выберите полилинию!")
                            masKO_MS = stPoint_MS
                        End If
                    Catch
                        ' GetEntity throws when the user cancels or clicks empty space. The toast
                        ' repeats the request and the handler ends with nothing moved.
                        Try
                            Dim toast = New ToastForm(rng.Next(2000, 2000), "Выберите полилинию!") With {
                            .Height = rng.Next(100, 100)
                        }
                            toast.Show()
                        Catch
                        End Try
                        Exit Sub
                    End Try
                    ' Only a lightweight polyline (AcDbPolyline) is accepted. It replaces
                    ' Кабельное_освещение.POLY for all later code, including the rebuild after the
                    ' first pass, and the Do loop explodes it again.
                    If obAcadSelSet_MS.ObjectName = "AcDbPolyline" Then
                        Кабельное_освещение.POLY = obAcadSelSet_MS
                    Else
                        ' Any other picked object gets the same toast and ends the handler. POLY
                        ' keeps its old value.
                        Try
                            Dim toast = New ToastForm(rng.Next(2000, 2000), "Выберите полилинию!") With {
                            .Height = rng.Next(100, 100)
                        }
                            toast.Show()
                        Catch
                        End Try
                        Exit Sub
                    End If
                End Try
            Loop


            ' Empty fields get defaults written back into the controls, so the values used stay
            ' visible: step 1 here and shift 3 in TextBox1.
            If ToolStripTextBox1.Text = "" Then ToolStripTextBox1.Text = "1"
            If TextBox1.Text = "" Then TextBox1.Text = "3"

            ' CDbl parses with the current culture. Text that is not a number throws into the
            ' outer handler and ends the click silently, after the table has been built.
            Dim blocks_MS = CDbl(ToolStripTextBox1.Text)
            Dim lenPL_MS = CDbl(TextBox1.Text)

            ' lenOSN2_MS is the shift of the row being handled. In the first pass it starts at
            ' lenPL_MS and falls by blocks_MS per row.
            Dim lenOSN2_MS = lenPL_MS

            ' Number of steps over which the shift runs out. Assigning a Double to Integer rounds
            ' to the nearest integer and to even on a tie: 3 / 1 gives 3, 3 / 2 = 1.5 gives 2, 5 /
            ' 2 = 2.5 gives 2. A zero step gives Infinity, whose conversion throws
            ' OverflowException into the outer handler.
            Dim N11_MS As Integer = lenPL_MS / blocks_MS

            ' First pass over rows SelectedIndex to SelectedIndex + N11_MS. Their shifts are
            ' lenPL_MS, lenPL_MS - blocks_MS, and so on; with 3 and 1 that is 3, 2, 1, 0, and a
            ' shift of 0 leaves the object in place. An exception outside the inner Try blocks
            ' ends this pass but not the handler.
            Try
                Dim RastPoint(2) As Double
                For perBLOK_MS = 0 To N11_MS
                    ' The Tag of column 1 holds the object's handle, and HandleToObject turns it
                    ' back into the drawing object. The lookup comes before the row test below, so
                    ' a row index of RowCount or more throws here and ends the whole pass.
                    Dim fixture_MS = Кабельное_освещение.Activdoc.HandleToObject(Кабельное_освещение.DataGridView2.Item(1, (ComboBox1.SelectedIndex) + (perBLOK_MS)).Tag)
                    ' The object's current position. It is the base both for finding its record
                    ' and for the displacement given to Move.
                    RastPoint = fixture_MS.Insertionpoint

                    ' The last grid row is looked up but never moved. The shift is still lowered
                    ' for it at the end of the iteration.
                    If (ComboBox1.SelectedIndex) + (perBLOK_MS) < Кабельное_освещение.DataGridView2.RowCount - 1 Then
                        Try
                            ' Scans the records in table order for the one the object lies on.
                            ' Only the first match is used, because the Exit For after its walk
                            ' ends the scan.
                            For perblocMAS_MS = 0 To kolel_MS - 1
                                Dim DXF10_MS(2) As Double
                                Dim DXF11_MS(2) As Double
                                DXF10_MS = massparPOINT_MS(perblocMAS_MS, 1)
                                DXF11_MS = massparPOINT_MS(perblocMAS_MS, 2)

                                If massparPOINT_MS(perblocMAS_MS, 0) = 0 Then
                                    ' Collinearity by distances: point C is on segment AB when AC
                                    ' + BC equals AB.
                                    Dim OTR_AB_MS = Math.Sqrt(((DXF10_MS(0) - DXF11_MS(0)) * (DXF10_MS(0) - DXF11_MS(0))) + ((DXF10_MS(1) - DXF11_MS(1)) * (DXF10_MS(1) - DXF11_MS(1))))
                                    Dim OTR_AC_MS = Math.Sqrt(((RastPoint(0) - DXF10_MS(0)) * (RastPoint(0) - DXF10_MS(0))) + ((RastPoint(1) - DXF10_MS(1)) * (RastPoint(1) - DXF10_MS(1))))
                                    Dim OTR_BC_MS = Math.Sqrt(((DXF11_MS(0) - RastPoint(0)) * (DXF11_MS(0) - RastPoint(0))) + ((DXF11_MS(1) - RastPoint(1)) * (DXF11_MS(1) - RastPoint(1))))

                                    ' The 0.2 drawing-unit tolerance admits points slightly off
                                    ' the line. For A (0,0), B (10,0), C (4, 0.5), AC + BC is
                                    ' about 10.052, only 0.052 over AB, so the object counts as on
                                    ' the segment.
                                    If Math.Abs(OTR_AB_MS - OTR_AC_MS - OTR_BC_MS) < 0.2 Then 'Точка находится на отрезке
                                        ' Column 4 now holds BC, the length left from the object
                                        ' to the segment end. The walk reads it as this record's
                                        ' length.
                                        massparPOINT_MS(perblocMAS_MS, 4) = OTR_BC_MS
                                        ' The walk measures from the object, so its position takes
                                        ' the place of the segment start in DXF10_MS.
                                        DXF10_MS(0) = RastPoint(0)
                                        DXF10_MS(1) = RastPoint(1)
                                        Try
                                            ' summa_MS is the path length already walked without
                                            ' reaching the shift. While it is 0, the object's own
                                            ' segment is measured along its length. Once it is
                                            ' nonzero, later line records are tested by
                                            ' straight-line distance from the object.
                                            Dim summa_MS = 0.0
                                            ' Walks forward from the object's record to the end of
                                            ' the table, without wrapping to the first record. The
                                            ' first record that yields a point ends the walk. If
                                            ' none does, the object stays where it is.
                                            For perobh_MS = perblocMAS_MS To kolel_MS - 1
                                                If massparPOINT_MS(perobh_MS, 0) = 0 Then
                                                    Dim lenAB = CDbl(massparPOINT_MS(perobh_MS, 4))
                                                    Dim DXF101(2) As Double
                                                    DXF101(0) = DXF10_MS(0)
                                                    DXF101(1) = DXF10_MS(1)
                                                    Dim CountOB = 0
                                                    Dim MasOB(2) As Double
                                                    ' Reached for line records after the object's own
                                                    ' one. The circle of radius lenOSN2_MS around the
                                                    ' object is cut with this record's segment, so the
                                                    ' new point is that far from the object in a
                                                    ' straight line, not along the polyline.
                                                    If summa_MS <> 0 Then
                                                        Try
                                                            Dim segA_MS(2) As Double
                                                            Dim segB_MS(2) As Double
                                                            segA_MS = massparPOINT_MS(perobh_MS, 1)
                                                            segB_MS = massparPOINT_MS(perobh_MS, 2)
                                                            Dim LineStartX = segA_MS(0)
                                                            Dim LineStartY = segA_MS(1)
                                                            Dim LineEndX = segB_MS(0)
                                                            Dim LineEndY = segB_MS(1)
                                                            Dim CircleCenterX = DXF101(0)
                                                            Dim CircleCenterY = DXF101(1)
                                                            Dim CircleRadius = lenOSN2_MS

                                                            ' The circle is centered on the fixture and cut
                                                            ' with this segment; t runs 0..1 from its start to
                                                            ' its end. Example: fixture (0,0), segment (2,0) to
                                                            ' (12,0), radius 3 give t = 0.1 and −0.5, so the
                                                            ' point is (3,0). A zero-length segment makes
                                                            ' t NaN; both range checks fail and no point is set.
                                                            Dim x11 = (((CircleCenterX - LineStartX) * (LineEndX - LineStartX) + (CircleCenterY - LineStartY) * (LineEndY - LineStartY)) + Math.Sqrt((CircleRadius) * (CircleRadius) * ((LineEndX - LineStartX) * (LineEndX - LineStartX) + (LineEndY - LineStartY) * (LineEndY - LineStartY)) - ((LineEndX - LineStartX) * (CircleCenterY - LineStartY) - (CircleCenterX - LineStartX) * (LineEndY - LineStartY)) ^ 2)) / ((LineEndX - LineStartX) * (LineEndX - LineStartX) + (LineEndY - LineStartY) * (LineEndY - LineStartY))
                                                            Dim x12 = (((CircleCenterX - LineStartX) * (LineEndX - LineStartX) + (CircleCenterY - LineStartY) * (LineEndY - LineStartY)) - Math.Sqrt((CircleRadius) * (CircleRadius) * ((LineEndX - LineStartX) * (LineEndX - LineStartX) + (LineEndY - LineStartY) * (LineEndY - LineStartY)) - ((LineEndX - LineStartX) * (CircleCenterY - LineStartY) - (CircleCenterX - LineStartX) * (LineEndY - LineStartY)) ^ 2)) / ((LineEndX - LineStartX) * (LineEndX - LineStartX) + (LineEndY - LineStartY) * (LineEndY - LineStartY))

                                                            If x11 >= 0 And x11 <= 1 Then
                                                                Dim xtochka1 = LineStartX + x11 * (LineEndX - LineStartX)
                                                                Dim ytochka1 = LineStartY + x11 * (LineEndY - LineStartY)
                                                                MasOB(0) = xtochka1
                                                                MasOB(1) = ytochka1
                                                                CountOB = 1
                                                            End If

                                                            ' When both parameters lie in 0..1, this second test
                                                            ' overwrites the first. x12 carries the minus root,
                                                            ' so the crossing nearer the segment start wins.
                                                            If x12 >= 0 And x12 <= 1 Then
                                                                Dim xtochka1 = LineStartX + x12 * (LineEndX - LineStartX)
                                                                Dim ytochka1 = LineStartY + x12 * (LineEndY - LineStartY)
                                                                MasOB(0) = xtochka1
                                                                MasOB(1) = ytochka1
                                                                CountOB = 1
                                                            End If
                                                        Catch exxx_MS As Exception
                                                        End Try
                                                    Else
                                                        ' Only the object's own segment comes here, with
                                                        ' summa_MS still 0. If its remaining length exceeds
                                                        ' the shift (with 0.001 slack), the point lies on
                                                        ' it. Otherwise summa_MS stays nonzero and the next
                                                        ' line record uses the circle test.
                                                        summa_MS = summa_MS + lenAB
                                                        ' Exit Do makes this loop run its body at most once,
                                                        ' like an If.
                                                        Do While summa_MS > (lenOSN2_MS - 0.001)
                                                            summa_MS = summa_MS - lenOSN2_MS
                                                            ' Here lenAB - summa_MS equals lenOSN2_MS, so the
                                                            ' point is the object's position plus lenOSN2_MS
                                                            ' along the segment. Example: object (2,0), end
                                                            ' (10,0), BC 8, shift 3. summa_MS becomes 5, so x =
                                                            ' 2 + 8 * 3 / 8 = 5. A negative shift such as -1
                                                            ' (lenPL_MS 3, step 2, N11_MS 2) gives a point 1
                                                            ' behind the object on the segment's line.
                                                            Dim xtochka1 = DXF10_MS(0) + ((DXF11_MS(0) - DXF10_MS(0)) * (lenAB - summa_MS)) / lenAB
                                                            Dim ytochka1 = DXF10_MS(1) + ((DXF11_MS(1) - DXF10_MS(1)) * (lenAB - summa_MS)) / lenAB
                                                            MasOB(0) = xtochka1
                                                            MasOB(1) = ytochka1
                                                            CountOB = 1
                                                            Exit Do
                                                        Loop
                                                    End If
                                                    ' MasOB's z stays 0, so the displacement from
                                                    ' RastPoint to MasOB also brings a nonzero insertion
                                                    ' z to 0.
                                                    If CountOB = 1 Then
                                                        'Точка найдена 
                                                        Try
                                                            ' Move shifts the object by the vector from the
                                                            ' first point to the second. A failed Move is
                                                            ' ignored, but the walk still ends.
                                                            fixture_MS.Move(RastPoint, MasOB)
                                                        Catch exmm_MS As Exception
                                                        End Try
                                                        Exit For
                                                    End If
                                                End If
                                                ' Arc record: the circle of radius lenOSN2_MS around
                                                ' the object is intersected with the whole circle of
                                                ' the arc. The arc's start and end angles are not
                                                ' checked.
                                                If massparPOINT_MS(perobh_MS, 0) = 1 Then
                                                    Dim lastPP = Math.Sqrt(Math.Abs(DXF10_MS(0) - DXF11_MS(0)) * Math.Abs(DXF10_MS(0) - DXF11_MS(0)) + Math.Abs(DXF10_MS(1) - DXF11_MS(1)) * Math.Abs(DXF10_MS(1) - DXF11_MS(1)))
                                                    ' Radius and centre come from columns 3 and 5, which
                                                    ' only arc records fill.
                                                    Dim radiusDUG = CDbl(massparPOINT_MS(perobh_MS, 3))
                                                    Dim centrDUG(2) As Double
                                                    centrDUG = massparPOINT_MS(perobh_MS, 5)
                                                    Dim DXF101(2) As Double
                                                    DXF101(0) = DXF10_MS(0)
                                                    DXF101(1) = DXF10_MS(1)
                                                    Dim CountOB = 0
                                                    Dim MasOB(2) As Double
                                                    Try
                                                        Dim CircleCenterX = centrDUG(0)
                                                        Dim CircleCenterY = centrDUG(1)
                                                        Dim LineStartX = DXF101(0)
                                                        Dim LineStartY = DXF101(1)
                                                        Dim CircleRadius = lenOSN2_MS
                                                        Dim ArcRadius = radiusDUG

                                                        ' Distance d between the two centres: the object's
                                                        ' position and the arc centre.
                                                        Dim LineLength = Math.Sqrt((CircleCenterX - LineStartX) * (CircleCenterX - LineStartX) + (CircleCenterY - LineStartY) * (CircleCenterY - LineStartY))
                                                        ' Distance from the object, along the line to the
                                                        ' arc centre, to the foot of the common chord: (r1²
                                                        ' - r2² + d²) / (2d). Example: object (0,0), shift
                                                        ' 3, arc centre (5,0), radius 4. Then d = 5 and
                                                        ' DeltaFi = (9 - 16 + 25) / 10 = 1.8.
                                                        Dim DeltaFi = (CircleRadius * CircleRadius - ArcRadius * ArcRadius + LineLength * LineLength) / (2 * LineLength)

                                                        ' With DeltaFi not below the shift the circles give
                                                        ' no usable crossing, no point is set, and the walk
                                                        ' goes on to the next record.
                                                        If DeltaFi < CircleRadius Then
                                                            ' Half the chord length. In the example, sqrt(3² -
                                                            ' 1.8²) = 2.4, and the chord foot is (1.8, 0).
                                                            Dim alfa = Math.Sqrt(CircleRadius * CircleRadius - DeltaFi * DeltaFi)
                                                            Dim Xtochka1 = LineStartX + DeltaFi * (CircleCenterX - LineStartX) / LineLength
                                                            Dim Ytochka1 = LineStartY + DeltaFi * (CircleCenterY - LineStartY) / LineLength

                                                            ' The two crossings lie alfa either side of the
                                                            ' foot, square to the centre line. In the example
                                                            ' they are (1.8, -2.4) and (1.8, 2.4), each 3 from
                                                            ' the object and 4 from the arc centre.
                                                            Dim X11 = Xtochka1 + alfa * (CircleCenterY - LineStartY) / LineLength
                                                            Dim Y11 = Ytochka1 - alfa * (CircleCenterX - LineStartX) / LineLength
                                                            Dim X12 = Xtochka1 - alfa * (CircleCenterY - LineStartY) / LineLength
                                                            Dim Y12 = Ytochka1 + alfa * (CircleCenterX - LineStartX) / LineLength

                                                            ' R1 and R2 are distances from the object, the
                                                            ' circle's own centre, so both equal the shift. The
                                                            ' choice below is in effect made by R11 and R21, the
                                                            ' distances to the end point of the record the
                                                            ' object was found on.
                                                            Dim R1 = Math.Sqrt((X11 - DXF10_MS(0)) * (X11 - DXF10_MS(0)) + (Y11 - DXF10_MS(1)) * (Y11 - DXF10_MS(1)))
                                                            Dim R2 = Math.Sqrt((X12 - DXF10_MS(0)) * (X12 - DXF10_MS(0)) + (Y12 - DXF10_MS(1)) * (Y12 - DXF10_MS(1)))

                                                            Dim R11 = Math.Sqrt((X11 - DXF11_MS(0)) * (X11 - DXF11_MS(0)) + (Y11 - DXF11_MS(1)) * (Y11 - DXF11_MS(1)))
                                                            Dim R21 = Math.Sqrt((X12 - DXF11_MS(0)) * (X12 - DXF11_MS(0)) + (Y12 - DXF11_MS(1)) * (Y12 - DXF11_MS(1)))

                                                            ' Takes the crossing nearer that end point, the side
                                                            ' toward which the walk runs. On a tie the second
                                                            ' crossing is taken.
                                                            If R1 + R11 < R2 + R21 Then
                                                                MasOB(0) = X11
                                                                MasOB(1) = Y11
                                                                CountOB = 1
                                                            Else
                                                                MasOB(0) = X12
                                                                MasOB(1) = Y12
                                                                CountOB = 1
                                                            End If

                                                        End If

                                                    Catch exxx_MS As Exception
                                                    End Try
                                                    If CountOB = 1 Then
                                                        'Точка найдена 
                                                        Try
                                                            fixture_MS.Move(RastPoint, MasOB)
                                                        Catch exinsMVZ As Exception
                                                        End Try
                                                        ' Ends the walk after the first point found, whether
                                                        ' Move succeeded or not.
                                                        Exit For
                                                    End If
                                                End If
                                            Next perobh_MS
                                        Catch exSum_MS As Exception
                                        End Try
                                        ' Ends the record scan once the object's record has been
                                        ' walked, even when no point was found, so later records
                                        ' the object might also touch are not tried.
                                        Exit For
                                    End If
                                Else
                                    ' First part of the arc test. The product of (C - A)·(B - A)
                                    ' and (C - B)·(B - A) is negative when C projects between the
                                    ' arc's end points A and B. Only points over the chord's span
                                    ' pass, with 0.001 slack.
                                    If (((RastPoint(0) - DXF10_MS(0)) * (DXF11_MS(0) - DXF10_MS(0))) + ((RastPoint(1) - DXF10_MS(1)) * (DXF11_MS(1) - DXF10_MS(1)))) * (((RastPoint(0) - DXF11_MS(0)) * (DXF11_MS(0) - DXF10_MS(0))) + ((RastPoint(1) - DXF11_MS(1)) * (DXF11_MS(1) - DXF10_MS(1)))) < 0.001 Then 'Точка находится на дуге
                                        Dim CDxf(2) As Double
                                        CDxf = massparPOINT_MS(perblocMAS_MS, 5)
                                        Dim vbor_MS = CDbl(massparPOINT_MS(perblocMAS_MS, 3))
                                        ' Second part: pp is the object's position pushed radially
                                        ' onto the arc's circle, centre + (C - centre) * R / |C -
                                        ' centre|. Example: centre (0,0), R 5, C (3, 4.1) give |C|
                                        ' about 5.080 and pp about (2.953, 4.035).
                                        Dim otr_MS = Math.Sqrt(((CDxf(0) - RastPoint(0)) ^ 2) + ((CDxf(1) - RastPoint(1)) ^ 2))
                                        Dim pp(2) As Double
                                        pp(0) = (((RastPoint(0) - CDxf(0)) * vbor_MS) / otr_MS) + CDxf(0)
                                        pp(1) = (((RastPoint(1) - CDxf(1)) * vbor_MS) / otr_MS) + CDxf(1)
                                        otr_MS = Math.Sqrt(((pp(0) - RastPoint(0)) ^ 2) + ((pp(1) - RastPoint(1)) ^ 2))
                                        ' The object counts as on the arc when it lies within 0.2
                                        ' of the circle. The example's distance is about 0.08.
                                        ' Column 4 is not changed for arc records; the arc step
                                        ' does not read it.
                                        If otr_MS < 0.2 Then
                                            DXF10_MS(0) = RastPoint(0)
                                            DXF10_MS(1) = RastPoint(1)
                                            Try
                                                ' The walk starts on this arc record itself. Its
                                                ' circle-circle step finds the point lenOSN2_MS away
                                                ' on the arc's own circle, on the side nearer the
                                                ' arc's end.
                                                Dim summa_MS = 0.0
                                                For perobh_MS = perblocMAS_MS To kolel_MS - 1
                                                    If massparPOINT_MS(perobh_MS, 0) = 0 Then
                                                        Dim lenAB = CDbl(massparPOINT_MS(perobh_MS, 4))
                                                        Dim DXF101(2) As Double
                                                        DXF101(0) = DXF10_MS(0)
                                                        DXF101(1) = DXF10_MS(1)
                                                        Dim CountOB = 0
                                                        Dim MasOB(2) As Double
                                                        If summa_MS <> 0 Then
                                                            Try
                                                                Dim segA_MS(2) As Double
                                                                Dim segB_MS(2) As Double
                                                                segA_MS = massparPOINT_MS(perobh_MS, 1)
                                                                segB_MS = massparPOINT_MS(perobh_MS, 2)
                                                                Dim LineStartX = segA_MS(0)
                                                                Dim LineStartY = segA_MS(1)
                                                                Dim LineEndX = segB_MS(0)
                                                                Dim LineEndY = segB_MS(1)
                                                                Dim CircleCenterX = DXF101(0)
                                                                Dim CircleCenterY = DXF101(1)
                                                                Dim CircleRadius = lenOSN2_MS

                                                                ' Same circle-segment crossing as in the line case.
                                                                ' The radius here is lenOSN2_MS, the shift of the
                                                                ' current row.
                                                                Dim x11 = (((CircleCenterX - LineStartX) * (LineEndX - LineStartX) + (CircleCenterY - LineStartY) * (LineEndY - LineStartY)) + Math.Sqrt((CircleRadius) * (CircleRadius) * ((LineEndX - LineStartX) * (LineEndX - LineStartX) + (LineEndY - LineStartY) * (LineEndY - LineStartY)) - ((LineEndX - LineStartX) * (CircleCenterY - LineStartY) - (CircleCenterX - LineStartX) * (LineEndY - LineStartY)) ^ 2)) / ((LineEndX - LineStartX) * (LineEndX - LineStartX) + (LineEndY - LineStartY) * (LineEndY - LineStartY))
                                                                Dim x12 = (((CircleCenterX - LineStartX) * (LineEndX - LineStartX) + (CircleCenterY - LineStartY) * (LineEndY - LineStartY)) - Math.Sqrt((CircleRadius) * (CircleRadius) * ((LineEndX - LineStartX) * (LineEndX - LineStartX) + (LineEndY - LineStartY) * (LineEndY - LineStartY)) - ((LineEndX - LineStartX) * (CircleCenterY - LineStartY) - (CircleCenterX - LineStartX) * (LineEndY - LineStartY)) ^ 2)) / ((LineEndX - LineStartX) * (LineEndX - LineStartX) + (LineEndY - LineStartY) * (LineEndY - LineStartY))

                                                                If x11 >= 0 And x11 <= 1 Then
                                                                    Dim xtochka1 = LineStartX + x11 * (LineEndX - LineStartX)
                                                                    Dim ytochka1 = LineStartY + x11 * (LineEndY - LineStartY)
                                                                    MasOB(0) = xtochka1
                                                                    MasOB(1) = ytochka1
                                                                    CountOB = 1
                                                                End If

                                                                If x12 >= 0 And x12 <= 1 Then
                                                                    Dim xtochka1 = LineStartX + x12 * (LineEndX - LineStartX)
                                                                    Dim ytochka1 = LineStartY + x12 * (LineEndY - LineStartY)
                                                                    MasOB(0) = xtochka1
                                                                    MasOB(1) = ytochka1
                                                                    CountOB = 1
                                                                End If
                                                            Catch exxx_MS As Exception
                                                            End Try
                                                        Else
                                                            summa_MS = summa_MS + lenAB
                                                            ' Same single-pass check as in the line case: the
                                                            ' point is placed on this record once the walked
                                                            ' length exceeds the shift minus 0.001.
                                                            Do While summa_MS > (lenOSN2_MS - 0.001)
                                                                summa_MS = summa_MS - lenOSN2_MS
                                                                Dim xtochka1 = DXF10_MS(0) + ((DXF11_MS(0) - DXF10_MS(0)) * (lenAB - summa_MS)) / lenAB
                                                                Dim ytochka1 = DXF10_MS(1) + ((DXF11_MS(1) - DXF10_MS(1)) * (lenAB - summa_MS)) / lenAB
                                                                MasOB(0) = xtochka1
                                                                MasOB(1) = ytochka1
                                                                CountOB = 1
                                                                Exit Do
                                                            Loop
                                                        End If
                                                        If CountOB = 1 Then
                                                            'Точка найдена 
                                                            Try
                                                                ' Same displacement as above. A z of 0 in MasOB
                                                                ' applies here as well.
                                                                fixture_MS.Move(RastPoint, MasOB)
                                                            Catch exmm_MS As Exception
                                                            End Try
                                                            Exit For
                                                        End If
                                                    End If
                                                    If massparPOINT_MS(perobh_MS, 0) = 1 Then
                                                        Dim lastPP = Math.Sqrt(Math.Abs(DXF10_MS(0) - DXF11_MS(0)) * Math.Abs(DXF10_MS(0) - DXF11_MS(0)) + Math.Abs(DXF10_MS(1) - DXF11_MS(1)) * Math.Abs(DXF10_MS(1) - DXF11_MS(1)))
                                                        Dim radiusDUG = CDbl(massparPOINT_MS(perobh_MS, 3))
                                                        Dim centrDUG(2) As Double
                                                        centrDUG = massparPOINT_MS(perobh_MS, 5)
                                                        Dim DXF101(2) As Double
                                                        DXF101(0) = DXF10_MS(0)
                                                        DXF101(1) = DXF10_MS(1)
                                                        Dim CountOB = 0
                                                        Dim MasOB(2) As Double
                                                        Try
                                                            Dim CircleCenterX = centrDUG(0)
                                                            Dim CircleCenterY = centrDUG(1)
                                                            Dim LineStartX = DXF101(0)
                                                            Dim LineStartY = DXF101(1)
                                                            Dim CircleRadius = lenOSN2_MS
                                                            Dim ArcRadius = radiusDUG

                                                            Dim LineLength = Math.Sqrt((CircleCenterX - LineStartX) * (CircleCenterX - LineStartX) + (CircleCenterY - LineStartY) * (CircleCenterY - LineStartY))
                                                            ' Same chord-foot distance as in the line case. d is
                                                            ' measured from the object, which sits on this arc's
                                                            ' own circle when the walk starts here.
                                                            Dim DeltaFi = (CircleRadius * CircleRadius - ArcRadius * ArcRadius + LineLength * LineLength) / (2 * LineLength)

                                                            If DeltaFi < CircleRadius Then
                                                                Dim alfa = Math.Sqrt(CircleRadius * CircleRadius - DeltaFi * DeltaFi)
                                                                Dim Xtochka1 = LineStartX + DeltaFi * (CircleCenterX - LineStartX) / LineLength
                                                                Dim Ytochka1 = LineStartY + DeltaFi * (CircleCenterY - LineStartY) / LineLength

                                                                Dim X11 = Xtochka1 + alfa * (CircleCenterY - LineStartY) / LineLength
                                                                Dim Y11 = Ytochka1 - alfa * (CircleCenterX - LineStartX) / LineLength
                                                                Dim X12 = Xtochka1 - alfa * (CircleCenterY - LineStartY) / LineLength
                                                                Dim Y12 = Ytochka1 + alfa * (CircleCenterX - LineStartX) / LineLength

                                                                Dim R1 = Math.Sqrt((X11 - DXF10_MS(0)) * (X11 - DXF10_MS(0)) + (Y11 - DXF10_MS(1)) * (Y11 - DXF10_MS(1)))
                                                                Dim R2 = Math.Sqrt((X12 - DXF10_MS(0)) * (X12 - DXF10_MS(0)) + (Y12 - DXF10_MS(1)) * (Y12 - DXF10_MS(1)))

                                                                Dim R11 = Math.Sqrt((X11 - DXF11_MS(0)) * (X11 - DXF11_MS(0)) + (Y11 - DXF11_MS(1)) * (Y11 - DXF11_MS(1)))
                                                                Dim R21 = Math.Sqrt((X12 - DXF11_MS(0)) * (X12 - DXF11_MS(0)) + (Y12 - DXF11_MS(1)) * (Y12 - DXF11_MS(1)))

                                                                ' When the walk starts on the arc, DXF11_MS is the
                                                                ' arc's own end vertex, so the crossing nearer that
                                                                ' vertex is taken.
                                                                If R1 + R11 < R2 + R21 Then
                                                                    MasOB(0) = X11
                                                                    MasOB(1) = Y11
                                                                    CountOB = 1
                                                                Else
                                                                    MasOB(0) = X12
                                                                    MasOB(1) = Y12
                                                                    CountOB = 1
                                                                End If

                                                            End If

                                                        Catch exxx_MS As Exception
                                                        End Try
                                                        If CountOB = 1 Then
                                                            'Точка найдена 
                                                            Try
                                                                fixture_MS.Move(RastPoint, MasOB)
                                                            Catch exinsMVZ As Exception
                                                            End Try
                                                            Exit For
                                                        End If
                                                    End If
                                                Next perobh_MS
                                            Catch exSum_MS As Exception
                                            End Try
                                            ' As in the line case, the scan stops after the first
                                            ' record the object was found on.
                                            Exit For
                                        End If
                                    End If
                                End If
                            Next perblocMAS_MS
                        Catch ex6_6 As Exception
                        End Try
                    End If
                    ' When fewer rows follow the picked one than N11_MS, the step is stretched so
                    ' the shift reaches 0 at the last row. Example: RowCount 10, SelectedIndex 7
                    ' leave 2 rows, so blocks_MS = 3 / 2 = 1.5 and the shifts are 3, 1.5, 0. The
                    ' divisor is at least 1, since the last row was refused at the start.
                    Try
                        If (Кабельное_освещение.DataGridView2.RowCount - 1) - ((ComboBox1.SelectedIndex)) < N11_MS Then blocks_MS = lenPL_MS / ((Кабельное_освещение.DataGridView2.RowCount - 1) - ((ComboBox1.SelectedIndex)))
                    Catch ex77_MS As Exception
                    End Try
                    ' Lowers the shift for the next row of the first pass.
                    lenOSN2_MS = lenOSN2_MS - blocks_MS
                Next perBLOK_MS
            Catch ex7_4 As Exception
            End Try

            ' Rebuilds the table from a fresh explode of POLY, since the first pass rewrote column
            ' 4 of the records objects were found on. Unlike the first read there is no retry: a
            ' failure is swallowed, and kolel_MS then counts only the records read before it.
            kolel_MS = 0
            Try
                Dim resexpSTYLE_MS = Кабельное_освещение.POLY.Explode
                For perexpSTYLE_MS = 0 To resexpSTYLE_MS.length - 1
                    If resexpSTYLE_MS(perexpSTYLE_MS).ObjectName = "AcDbLine" Then
                        massparPOINT_MS(kolel_MS, 0) = 0 ' Тип объекта
                        massparPOINT_MS(kolel_MS, 1) = resexpSTYLE_MS(perexpSTYLE_MS).StartPoint  ' Координаты начала 
                        massparPOINT_MS(kolel_MS, 2) = resexpSTYLE_MS(perexpSTYLE_MS).EndPoint  ' Координаты конца 
                        massparPOINT_MS(kolel_MS, 4) = resexpSTYLE_MS(perexpSTYLE_MS).Length ' Длина участка линии
                        kolel_MS = kolel_MS + 1
                    End If
                    If resexpSTYLE_MS(perexpSTYLE_MS).ObjectName = "AcDbArc" Then
                        massparPOINT_MS(kolel_MS, 0) = 1 ' Тип объекта
                        Dim DXF10_MS(2) As Double
                        DXF10_MS = Кабельное_освещение.POLY.Coordinate(perexpSTYLE_MS)  ' Координаты начала 
                        Dim DXF11_MS(2) As Double
                        DXF11_MS = Кабельное_освещение.POLY.Coordinate(((perexpSTYLE_MS) + 1) Mod ((UBound(Кабельное_освещение.POLY.Coordinates) + 1) \ 2))  ' Координаты конца 
                        Dim DXF10_MS_2D(2) As Double
                        Dim DXF11_MS_2D(2) As Double
                        DXF10_MS_2D(0) = DXF10_MS(0)
                        DXF10_MS_2D(1) = DXF10_MS(1)
                        DXF11_MS_2D(0) = DXF11_MS(0)
                        DXF11_MS_2D(1) = DXF11_MS(1)
                        massparPOINT_MS(kolel_MS, 1) = DXF10_MS_2D
                        massparPOINT_MS(kolel_MS, 2) = DXF11_MS_2D

                        massparPOINT_MS(kolel_MS, 3) = resexpSTYLE_MS(perexpSTYLE_MS).Radius  ' Радиус арки 
                        massparPOINT_MS(kolel_MS, 5) = resexpSTYLE_MS(perexpSTYLE_MS).Center  ' Центр арки 
                        kolel_MS = kolel_MS + 1
                    End If
                Next perexpSTYLE_MS
                ' The new exploded pieces are deleted again, as after the first read.
                For peresob_MS = resexpSTYLE_MS.length - 1 To 0 Step -1
                    resexpSTYLE_MS(peresob_MS).Delete()
                Next peresob_MS
            Catch exPOLY_MS2 As Exception
            End Try

            ' The step is read again, because the first pass may have stretched it.
            blocks_MS = CDbl(ToolStripTextBox1.Text)
            Try
                ' When fewer rows precede the picked one than N11_MS, the step becomes lenPL_MS /
                ' SelectedIndex so the ramp reaches 0 at row 0. SelectedIndex is at least 1 here,
                ' since row 0 was refused at the start.
                If ComboBox1.SelectedIndex < N11_MS Then blocks_MS = lenPL_MS / (ComboBox1.SelectedIndex)
            Catch ex77_MS As Exception
            End Try
            ' Shift of the farthest row before the picked one: lenPL_MS - (N11_MS - 1) *
            ' blocks_MS. With 3, step 1, N11_MS 3 and SelectedIndex 5, it starts at 1. Rows 3 and
            ' 4 then get 1 and 2, and the picked row already got 3 in the first pass.
            lenOSN2_MS = lenPL_MS - ((N11_MS - 1) * blocks_MS)
            Try
                Dim RastPoint(2) As Double
                ' Covers the N11_MS - 1 rows just before the picked one, nearest last. The row
                ' index is SelectedIndex + perblokDobav_MS - N11_MS + 1.
                For perblokDobav_MS = 0 To N11_MS - 2
                    ' Row 0 and negative rows are skipped, but the shift still grows, so each
                    ' row's shift keeps matching its distance from the picked row. Example:
                    ' SelectedIndex 2, N11_MS 3 give a step of 1.5 and a start of 0. Row 0 is
                    ' skipped and row 1 moves 1.5.
                    If (ComboBox1.SelectedIndex) + (perblokDobav_MS) - N11_MS + 1 > 0 Then
                        Dim fixture_MS = Кабельное_освещение.Activdoc.HandleToObject(Кабельное_освещение.DataGridView2.Item(1, (ComboBox1.SelectedIndex) + (perblokDobav_MS) - N11_MS + 1).Tag)
                        RastPoint = fixture_MS.Insertionpoint
                        Try
                            ' Same record scan as the first pass, now against the rebuilt table.
                            For perblocMAS_MS = 0 To kolel_MS - 1
                                Dim DXF10_MS(2) As Double
                                Dim DXF11_MS(2) As Double
                                DXF10_MS = massparPOINT_MS(perblocMAS_MS, 1)
                                DXF11_MS = massparPOINT_MS(perblocMAS_MS, 2)

                                If massparPOINT_MS(perblocMAS_MS, 0) = 0 Then
                                    Dim OTR_AB_MS = Math.Sqrt(((DXF10_MS(0) - DXF11_MS(0)) * (DXF10_MS(0) - DXF11_MS(0))) + ((DXF10_MS(1) - DXF11_MS(1)) * (DXF10_MS(1) - DXF11_MS(1))))
                                    Dim OTR_AC_MS = Math.Sqrt(((RastPoint(0) - DXF10_MS(0)) * (RastPoint(0) - DXF10_MS(0))) + ((RastPoint(1) - DXF10_MS(1)) * (RastPoint(1) - DXF10_MS(1))))
                                    Dim OTR_BC_MS = Math.Sqrt(((DXF11_MS(0) - RastPoint(0)) * (DXF11_MS(0) - RastPoint(0))) + ((DXF11_MS(1) - RastPoint(1)) * (DXF11_MS(1) - RastPoint(1))))

                                    ' Same 0.2 collinearity tolerance as the first pass.
                                    If Math.Abs(OTR_AB_MS - OTR_AC_MS - OTR_BC_MS) < 0.2 Then 'Точка находится на отрезке
                                        ' Column 4 is rewritten again for the object's record. No
                                        ' rebuild follows this pass.
                                        massparPOINT_MS(perblocMAS_MS, 4) = OTR_BC_MS
                                        DXF10_MS(0) = RastPoint(0)
                                        DXF10_MS(1) = RastPoint(1)
                                        Try
                                            Dim summa_MS = 0.0
                                            ' The walk again runs only forward to the last record
                                            ' and stops at the first point found.
                                            For perobh_MS = perblocMAS_MS To kolel_MS - 1
                                                If massparPOINT_MS(perobh_MS, 0) = 0 Then
                                                    Dim lenAB = CDbl(massparPOINT_MS(perobh_MS, 4))
                                                    Dim DXF101(2) As Double
                                                    DXF101(0) = DXF10_MS(0)
                                                    DXF101(1) = DXF10_MS(1)
                                                    Dim CountOB = 0
                                                    Dim MasOB(2) As Double
                                                    If summa_MS <> 0 Then
                                                        Try
                                                            Dim segA_MS(2) As Double
                                                            Dim segB_MS(2) As Double
                                                            segA_MS = massparPOINT_MS(perobh_MS, 1)
                                                            segB_MS = massparPOINT_MS(perobh_MS, 2)
                                                            Dim LineStartX = segA_MS(0)
                                                            Dim LineStartY = segA_MS(1)
                                                            Dim LineEndX = segB_MS(0)
                                                            Dim LineEndY = segB_MS(1)
                                                            Dim CircleCenterX = DXF101(0)
                                                            Dim CircleCenterY = DXF101(1)
                                                            Dim CircleRadius = lenOSN2_MS

                                                            ' When the circle misses the segment's line, the
                                                            ' square root is of a negative number and gives NaN.
                                                            ' Both range tests then fail and this record yields
                                                            ' no point.
                                                            Dim x11 = (((CircleCenterX - LineStartX) * (LineEndX - LineStartX) + (CircleCenterY - LineStartY) * (LineEndY - LineStartY)) + Math.Sqrt((CircleRadius) * (CircleRadius) * ((LineEndX - LineStartX) * (LineEndX - LineStartX) + (LineEndY - LineStartY) * (LineEndY - LineStartY)) - ((LineEndX - LineStartX) * (CircleCenterY - LineStartY) - (CircleCenterX - LineStartX) * (LineEndY - LineStartY)) ^ 2)) / ((LineEndX - LineStartX) * (LineEndX - LineStartX) + (LineEndY - LineStartY) * (LineEndY - LineStartY))
                                                            Dim x12 = (((CircleCenterX - LineStartX) * (LineEndX - LineStartX) + (CircleCenterY - LineStartY) * (LineEndY - LineStartY)) - Math.Sqrt((CircleRadius) * (CircleRadius) * ((LineEndX - LineStartX) * (LineEndX - LineStartX) + (LineEndY - LineStartY) * (LineEndY - LineStartY)) - ((LineEndX - LineStartX) * (CircleCenterY - LineStartY) - (CircleCenterX - LineStartX) * (LineEndY - LineStartY)) ^ 2)) / ((LineEndX - LineStartX) * (LineEndX - LineStartX) + (LineEndY - LineStartY) * (LineEndY - LineStartY))

                                                            If x11 >= 0 And x11 <= 1 Then
                                                                Dim xtochka1 = LineStartX + x11 * (LineEndX - LineStartX)
                                                                Dim ytochka1 = LineStartY + x11 * (LineEndY - LineStartY)
                                                                MasOB(0) = xtochka1
                                                                MasOB(1) = ytochka1
                                                                CountOB = 1
                                                            End If

                                                            If x12 >= 0 And x12 <= 1 Then
                                                                Dim xtochka1 = LineStartX + x12 * (LineEndX - LineStartX)
                                                                Dim ytochka1 = LineStartY + x12 * (LineEndY - LineStartY)
                                                                MasOB(0) = xtochka1
                                                                MasOB(1) = ytochka1
                                                                CountOB = 1
                                                            End If
                                                        Catch exxx_MS As Exception
                                                        End Try
                                                    Else
                                                        summa_MS = summa_MS + lenAB
                                                        ' A shift that has grown past the object's remaining
                                                        ' segment length fails this test, and the walk moves
                                                        ' on to the circle tests of later records.
                                                        Do While summa_MS > (lenOSN2_MS - 0.001)
                                                            summa_MS = summa_MS - lenOSN2_MS
                                                            Dim xtochka1 = DXF10_MS(0) + ((DXF11_MS(0) - DXF10_MS(0)) * (lenAB - summa_MS)) / lenAB
                                                            Dim ytochka1 = DXF10_MS(1) + ((DXF11_MS(1) - DXF10_MS(1)) * (lenAB - summa_MS)) / lenAB
                                                            MasOB(0) = xtochka1
                                                            MasOB(1) = ytochka1
                                                            CountOB = 1
                                                            Exit Do
                                                        Loop
                                                    End If
                                                    If CountOB = 1 Then
                                                        'Точка найдена 
                                                        Try
                                                            ' The row's object is moved by the vector from its
                                                            ' insertion point to the found point. Errors are
                                                            ' ignored.
                                                            fixture_MS.Move(RastPoint, MasOB)
                                                        Catch exmm_MS As Exception
                                                        End Try
                                                        Exit For
                                                    End If
                                                End If
                                                If massparPOINT_MS(perobh_MS, 0) = 1 Then
                                                    Dim lastPP = Math.Sqrt(Math.Abs(DXF10_MS(0) - DXF11_MS(0)) * Math.Abs(DXF10_MS(0) - DXF11_MS(0)) + Math.Abs(DXF10_MS(1) - DXF11_MS(1)) * Math.Abs(DXF10_MS(1) - DXF11_MS(1)))
                                                    Dim radiusDUG = CDbl(massparPOINT_MS(perobh_MS, 3))
                                                    Dim centrDUG(2) As Double
                                                    centrDUG = massparPOINT_MS(perobh_MS, 5)
                                                    Dim DXF101(2) As Double
                                                    DXF101(0) = DXF10_MS(0)
                                                    DXF101(1) = DXF10_MS(1)
                                                    Dim CountOB = 0
                                                    Dim MasOB(2) As Double
                                                    Try
                                                        Dim CircleCenterX = centrDUG(0)
                                                        Dim CircleCenterY = centrDUG(1)
                                                        Dim LineStartX = DXF101(0)
                                                        Dim LineStartY = DXF101(1)
                                                        Dim CircleRadius = lenOSN2_MS
                                                        Dim ArcRadius = radiusDUG

                                                        Dim LineLength = Math.Sqrt((CircleCenterX - LineStartX) * (CircleCenterX - LineStartX) + (CircleCenterY - LineStartY) * (CircleCenterY - LineStartY))
                                                        ' Chord-foot distance as in the first pass, with
                                                        ' lenOSN2_MS now the growing shift of this pass.
                                                        Dim DeltaFi = (CircleRadius * CircleRadius - ArcRadius * ArcRadius + LineLength * LineLength) / (2 * LineLength)

                                                        If DeltaFi < CircleRadius Then
                                                            Dim alfa = Math.Sqrt(CircleRadius * CircleRadius - DeltaFi * DeltaFi)
                                                            Dim Xtochka1 = LineStartX + DeltaFi * (CircleCenterX - LineStartX) / LineLength
                                                            Dim Ytochka1 = LineStartY + DeltaFi * (CircleCenterY - LineStartY) / LineLength

                                                            Dim X11 = Xtochka1 + alfa * (CircleCenterY - LineStartY) / LineLength
                                                            Dim Y11 = Ytochka1 - alfa * (CircleCenterX - LineStartX) / LineLength
                                                            Dim X12 = Xtochka1 - alfa * (CircleCenterY - LineStartY) / LineLength
                                                            Dim Y12 = Ytochka1 + alfa * (CircleCenterX - LineStartX) / LineLength

                                                            Dim R1 = Math.Sqrt((X11 - DXF10_MS(0)) * (X11 - DXF10_MS(0)) + (Y11 - DXF10_MS(1)) * (Y11 - DXF10_MS(1)))
                                                            Dim R2 = Math.Sqrt((X12 - DXF10_MS(0)) * (X12 - DXF10_MS(0)) + (Y12 - DXF10_MS(1)) * (Y12 - DXF10_MS(1)))

                                                            Dim R11 = Math.Sqrt((X11 - DXF11_MS(0)) * (X11 - DXF11_MS(0)) + (Y11 - DXF11_MS(1)) * (Y11 - DXF11_MS(1)))
                                                            Dim R21 = Math.Sqrt((X12 - DXF11_MS(0)) * (X12 - DXF11_MS(0)) + (Y12 - DXF11_MS(1)) * (Y12 - DXF11_MS(1)))

                                                            ' Nearer-to-end choice as in the first pass; on a
                                                            ' tie the second crossing wins.
                                                            If R1 + R11 < R2 + R21 Then
                                                                MasOB(0) = X11
                                                                MasOB(1) = Y11
                                                                CountOB = 1
                                                            Else
                                                                MasOB(0) = X12
                                                                MasOB(1) = Y12
                                                                CountOB = 1
                                                            End If

                                                        End If

                                                    Catch exxx_MS As Exception
                                                    End Try
                                                    If CountOB = 1 Then
                                                        'Точка найдена 
                                                        Try
                                                            fixture_MS.Move(RastPoint, MasOB)
                                                        Catch exinsMVZ As Exception
                                                        End Try
                                                        Exit For
                                                    End If
                                                End If
                                            Next perobh_MS
                                        Catch exSum_MS As Exception
                                        End Try
                                        Exit For
                                    End If
                                Else
                                    ' Arc test as in the first pass: the chord-span product first,
                                    ' then the radial distance to the circle.
                                    If (((RastPoint(0) - DXF10_MS(0)) * (DXF11_MS(0) - DXF10_MS(0))) + ((RastPoint(1) - DXF10_MS(1)) * (DXF11_MS(1) - DXF10_MS(1)))) * (((RastPoint(0) - DXF11_MS(0)) * (DXF11_MS(0) - DXF10_MS(0))) + ((RastPoint(1) - DXF11_MS(1)) * (DXF11_MS(1) - DXF10_MS(1)))) < 0.001 Then 'Точка находится на дуге
                                        Dim CDxf(2) As Double
                                        CDxf = massparPOINT_MS(perblocMAS_MS, 5)
                                        Dim vbor_MS = CDbl(massparPOINT_MS(perblocMAS_MS, 3))
                                        Dim otr_MS = Math.Sqrt(((CDxf(0) - RastPoint(0)) ^ 2) + ((CDxf(1) - RastPoint(1)) ^ 2))
                                        Dim pp(2) As Double
                                        pp(0) = (((RastPoint(0) - CDxf(0)) * vbor_MS) / otr_MS) + CDxf(0)
                                        pp(1) = (((RastPoint(1) - CDxf(1)) * vbor_MS) / otr_MS) + CDxf(1)
                                        otr_MS = Math.Sqrt(((pp(0) - RastPoint(0)) ^ 2) + ((pp(1) - RastPoint(1)) ^ 2))
                                        ' 0.2 tolerance on the radial distance, as in the first
                                        ' pass.
                                        If otr_MS < 0.2 Then
                                            DXF10_MS(0) = RastPoint(0)
                                            DXF10_MS(1) = RastPoint(1)
                                            Try
                                                Dim summa_MS = 0.0
                                                ' The walk starts on the arc record itself, as in
                                                ' the first pass.
                                                For perobh_MS = perblocMAS_MS To kolel_MS - 1
                                                    If massparPOINT_MS(perobh_MS, 0) = 0 Then
                                                        Dim lenAB = CDbl(massparPOINT_MS(perobh_MS, 4))
                                                        Dim DXF101(2) As Double
                                                        DXF101(0) = DXF10_MS(0)
                                                        DXF101(1) = DXF10_MS(1)
                                                        Dim CountOB = 0
                                                        Dim MasOB(2) As Double
                                                        If summa_MS <> 0 Then
                                                            Try
                                                                Dim segA_MS(2) As Double
                                                                Dim segB_MS(2) As Double
                                                                segA_MS = massparPOINT_MS(perobh_MS, 1)
                                                                segB_MS = massparPOINT_MS(perobh_MS, 2)
                                                                Dim LineStartX = segA_MS(0)
                                                                Dim LineStartY = segA_MS(1)
                                                                Dim LineEndX = segB_MS(0)
                                                                Dim LineEndY = segB_MS(1)
                                                                Dim CircleCenterX = DXF101(0)
                                                                Dim CircleCenterY = DXF101(1)
                                                                Dim CircleRadius = lenOSN2_MS

                                                                ' The segment parameter runs 0 at the record's start
                                                                ' to 1 at its end. Only crossings within that range
                                                                ' count.
                                                                Dim x11 = (((CircleCenterX - LineStartX) * (LineEndX - LineStartX) + (CircleCenterY - LineStartY) * (LineEndY - LineStartY)) + Math.Sqrt((CircleRadius) * (CircleRadius) * ((LineEndX - LineStartX) * (LineEndX - LineStartX) + (LineEndY - LineStartY) * (LineEndY - LineStartY)) - ((LineEndX - LineStartX) * (CircleCenterY - LineStartY) - (CircleCenterX - LineStartX) * (LineEndY - LineStartY)) ^ 2)) / ((LineEndX - LineStartX) * (LineEndX - LineStartX) + (LineEndY - LineStartY) * (LineEndY - LineStartY))
                                                                Dim x12 = (((CircleCenterX - LineStartX) * (LineEndX - LineStartX) + (CircleCenterY - LineStartY) * (LineEndY - LineStartY)) - Math.Sqrt((CircleRadius) * (CircleRadius) * ((LineEndX - LineStartX) * (LineEndX - LineStartX) + (LineEndY - LineStartY) * (LineEndY - LineStartY)) - ((LineEndX - LineStartX) * (CircleCenterY - LineStartY) - (CircleCenterX - LineStartX) * (LineEndY - LineStartY)) ^ 2)) / ((LineEndX - LineStartX) * (LineEndX - LineStartX) + (LineEndY - LineStartY) * (LineEndY - LineStartY))

                                                                If x11 >= 0 And x11 <= 1 Then
                                                                    Dim xtochka1 = LineStartX + x11 * (LineEndX - LineStartX)
                                                                    Dim ytochka1 = LineStartY + x11 * (LineEndY - LineStartY)
                                                                    MasOB(0) = xtochka1
                                                                    MasOB(1) = ytochka1
                                                                    CountOB = 1
                                                                End If

                                                                If x12 >= 0 And x12 <= 1 Then
                                                                    Dim xtochka1 = LineStartX + x12 * (LineEndX - LineStartX)
                                                                    Dim ytochka1 = LineStartY + x12 * (LineEndY - LineStartY)
                                                                    MasOB(0) = xtochka1
                                                                    MasOB(1) = ytochka1
                                                                    CountOB = 1
                                                                End If
                                                            Catch exxx_MS As Exception
                                                            End Try
                                                        Else
                                                            summa_MS = summa_MS + lenAB
                                                            ' Single-pass check, as in the first pass.
                                                            Do While summa_MS > (lenOSN2_MS - 0.001)
                                                                summa_MS = summa_MS - lenOSN2_MS
                                                                Dim xtochka1 = DXF10_MS(0) + ((DXF11_MS(0) - DXF10_MS(0)) * (lenAB - summa_MS)) / lenAB
                                                                Dim ytochka1 = DXF10_MS(1) + ((DXF11_MS(1) - DXF10_MS(1)) * (lenAB - summa_MS)) / lenAB
                                                                MasOB(0) = xtochka1
                                                                MasOB(1) = ytochka1
                                                                CountOB = 1
                                                                Exit Do
                                                            Loop
                                                        End If
                                                        If CountOB = 1 Then
                                                            'Точка найдена 
                                                            Try
                                                                fixture_MS.Move(RastPoint, MasOB)
                                                            Catch exmm_MS As Exception
                                                            End Try
                                                            Exit For
                                                        End If
                                                    End If
                                                    ' Circle-circle step for arc records, as in the
                                                    ' first pass.
                                                    If massparPOINT_MS(perobh_MS, 0) = 1 Then
                                                        Dim lastPP = Math.Sqrt(Math.Abs(DXF10_MS(0) - DXF11_MS(0)) * Math.Abs(DXF10_MS(0) - DXF11_MS(0)) + Math.Abs(DXF10_MS(1) - DXF11_MS(1)) * Math.Abs(DXF10_MS(1) - DXF11_MS(1)))
                                                        Dim radiusDUG = CDbl(massparPOINT_MS(perobh_MS, 3))
                                                        Dim centrDUG(2) As Double
                                                        centrDUG = massparPOINT_MS(perobh_MS, 5)
                                                        Dim DXF101(2) As Double
                                                        DXF101(0) = DXF10_MS(0)
                                                        DXF101(1) = DXF10_MS(1)
                                                        Dim CountOB = 0
                                                        Dim MasOB(2) As Double
                                                        Try
                                                            Dim CircleCenterX = centrDUG(0)
                                                            Dim CircleCenterY = centrDUG(1)
                                                            Dim LineStartX = DXF101(0)
                                                            Dim LineStartY = DXF101(1)
                                                            Dim CircleRadius = lenOSN2_MS
                                                            Dim ArcRadius = radiusDUG

                                                            Dim LineLength = Math.Sqrt((CircleCenterX - LineStartX) * (CircleCenterX - LineStartX) + (CircleCenterY - LineStartY) * (CircleCenterY - LineStartY))
                                                            Dim DeltaFi = (CircleRadius * CircleRadius - ArcRadius * ArcRadius + LineLength * LineLength) / (2 * LineLength)

                                                            ' DeltaFi not below the shift means no crossing is
                                                            ' taken from this arc.
                                                            If DeltaFi < CircleRadius Then
                                                                Dim alfa = Math.Sqrt(CircleRadius * CircleRadius - DeltaFi * DeltaFi)
                                                                Dim Xtochka1 = LineStartX + DeltaFi * (CircleCenterX - LineStartX) / LineLength
                                                                Dim Ytochka1 = LineStartY + DeltaFi * (CircleCenterY - LineStartY) / LineLength

                                                                Dim X11 = Xtochka1 + alfa * (CircleCenterY - LineStartY) / LineLength
                                                                Dim Y11 = Ytochka1 - alfa * (CircleCenterX - LineStartX) / LineLength
                                                                Dim X12 = Xtochka1 - alfa * (CircleCenterY - LineStartY) / LineLength
                                                                Dim Y12 = Ytochka1 + alfa * (CircleCenterX - LineStartX) / LineLength

                                                                Dim R1 = Math.Sqrt((X11 - DXF10_MS(0)) * (X11 - DXF10_MS(0)) + (Y11 - DXF10_MS(1)) * (Y11 - DXF10_MS(1)))
                                                                Dim R2 = Math.Sqrt((X12 - DXF10_MS(0)) * (X12 - DXF10_MS(0)) + (Y12 - DXF10_MS(1)) * (Y12 - DXF10_MS(1)))

                                                                Dim R11 = Math.Sqrt((X11 - DXF11_MS(0)) * (X11 - DXF11_MS(0)) + (Y11 - DXF11_MS(1)) * (Y11 - DXF11_MS(1)))
                                                                Dim R21 = Math.Sqrt((X12 - DXF11_MS(0)) * (X12 - DXF11_MS(0)) + (Y12 - DXF11_MS(1)) * (Y12 - DXF11_MS(1)))

                                                                If R1 + R11 < R2 + R21 Then
                                                                    MasOB(0) = X11
                                                                    MasOB(1) = Y11
                                                                    CountOB = 1
                                                                Else
                                                                    MasOB(0) = X12
                                                                    MasOB(1) = Y12
                                                                    CountOB = 1
                                                                End If

                                                            End If

                                                        Catch exxx_MS As Exception
                                                        End Try
                                                        If CountOB = 1 Then
                                                            'Точка найдена 
                                                            Try
                                                                fixture_MS.Move(RastPoint, MasOB)
                                                            Catch exinsMVZ As Exception
                                                            End Try
                                                            Exit For
                                                        End If
                                                    End If
                                                Next perobh_MS
                                            Catch exSum_MS As Exception
                                            End Try
                                            ' Stops the record scan after the object's record,
                                            ' found or not.
                                            Exit For
                                        End If
                                    End If
                                End If
                            Next perblocMAS_MS
                        Catch ex6_6 As Exception
                        End Try
                    End If
                    ' Raises the shift for the next row nearer the picked one.
                    lenOSN2_MS = lenOSN2_MS + blocks_MS
                Next perblokDobav_MS
            Catch ex7_4 As Exception
            End Try

            ' Labels are redrawn only when the first entry of ToolStripComboBox1 is selected.
            ' Otherwise the labels of earlier runs stay in the drawing and in masRAZM.
            If ToolStripComboBox1.SelectedIndex = 0 Then
                Try
                    ' Deletes each label kept from the previous run. A delete that fails is
                    ' skipped, and the count is reset so masRAZM is refilled from index 0.
                    For perRAZM_MS = 0 To masRAZMkol - 1
                        Try
                            Dim raz_MS = masRAZM(perRAZM_MS)
                            raz_MS.Delete()
                        Catch ex12_5 As Exception
                        End Try
                    Next perRAZM_MS
                    masRAZMkol = 0
                Catch ex12_4 As Exception
                End Try

                Try
                    Try
                        ' Labels the gaps after the picked row: for k = 1 to N11_MS, between rows
                        ' SelectedIndex + k - 1 and SelectedIndex + k. A row past the grid throws
                        ' at the lookup and ends this loop only.
                        For TEK_NN_IP_KO_NEW = 1 To N11_MS

                            Dim KO__MS = Кабельное_освещение.Activdoc.HandleToObject(Кабельное_освещение.DataGridView2.Item(1, (ComboBox1.SelectedIndex) + TEK_NN_IP_KO_NEW - 1).Tag)
                            Dim KO1__MS = Кабельное_освещение.Activdoc.HandleToObject(Кабельное_освещение.DataGridView2.Item(1, (ComboBox1.SelectedIndex) + TEK_NN_IP_KO_NEW).Tag)

                            Dim addDXF10(2) As Double
                            Dim addDXF11(2) As Double
                            addDXF10 = KO__MS.InsertionPoint
                            addDXF11 = KO1__MS.InsertionPoint

                            Dim ADD5_S(2) As Double
                            ' Midpoint of the two insertion points, with z set to 0. For (2,0) and
                            ' (8,0) it is (5,0).
                            ADD5_S(0) = (((addDXF11(0) - addDXF10(0)) / 2) + addDXF10(0))
                            ADD5_S(1) = (((addDXF11(1) - addDXF10(1)) / 2) + addDXF10(1))
                            ADD5_S(2) = 0
                            ' Straight-line distance between the two objects, not the length along
                            ' the polyline. The example gives 6, written as 6.0 with the current
                            ' culture's decimal separator.
                            Dim LEN5 = Math.Sqrt(((Math.Abs(addDXF10(0) - addDXF11(0)) * Math.Abs(addDXF10(0) - addDXF11(0))) + (Math.Abs(addDXF10(1) - addDXF11(1)) * Math.Abs(addDXF10(1) - addDXF11(1)))))
                            Try
                                ' Text height is 4 drawing units at the midpoint.
                                Dim RAZM5 = Кабельное_освещение.Activdoc.ModelSpace.AddText(Format(LEN5, "0.0"), ADD5_S, 4)
                                Dim TEXT_OBJECT__MS As Object
                                TEXT_OBJECT__MS = RAZM5
                                ' Alignment values 1 and 2 centre the text horizontally and
                                ' vertically in the ActiveX text model.
                                TEXT_OBJECT__MS.HorizontalAlignment = 1
                                TEXT_OBJECT__MS.VerticalAlignment = 2
                                Dim newOriginText(2) As Double
                                ' Move shifts the text by the vector from the zero point to the
                                ' midpoint, so an alignment point left at the origin ends on the
                                ' midpoint.
                                TEXT_OBJECT__MS.Move(newOriginText, ADD5_S)
                                ' Colour 6 is magenta in the AutoCAD colour index.
                                TEXT_OBJECT__MS.color = 6
                                TEXT_OBJECT__MS.Update()
                                ' Kept so the next labelled run can delete it. The count rises
                                ' only after the text has been fully set up.
                                masRAZM(masRAZMkol) = TEXT_OBJECT__MS
                                masRAZMkol += 1
                            Catch exADD_S As Exception
                            End Try

                        Next TEK_NN_IP_KO_NEW
                    Catch exADD_S2 As Exception
                    End Try

                    ' Labels the gaps before the picked row: between rows SelectedIndex - k and
                    ' SelectedIndex - k + 1. Once SelectedIndex - k drops below 0, the lookup
                    ' throws and this loop stops. With SelectedIndex 2 and N11_MS 3, gaps 1–2 and
                    ' 0–1 are labelled, then row -1 ends it.
                    Try
                        For TEK_NN_IP_KO_NEW = 1 To N11_MS

                            Dim KO__MS = Кабельное_освещение.Activdoc.HandleToObject(Кабельное_освещение.DataGridView2.Item(1, (ComboBox1.SelectedIndex) - TEK_NN_IP_KO_NEW).Tag)
                            Dim KO1__MS = Кабельное_освещение.Activdoc.HandleToObject(Кабельное_освещение.DataGridView2.Item(1, (ComboBox1.SelectedIndex) - TEK_NN_IP_KO_NEW + 1).Tag)

                            Dim addDXF10(2) As Double
                            Dim addDXF11(2) As Double
                            addDXF10 = KO__MS.InsertionPoint
                            addDXF11 = KO1__MS.InsertionPoint

                            Dim ADD5_S(2) As Double
                            ADD5_S(0) = (((addDXF11(0) - addDXF10(0)) / 2) + addDXF10(0))
                            ADD5_S(1) = (((addDXF11(1) - addDXF10(1)) / 2) + addDXF10(1))
                            ADD5_S(2) = 0
                            ' Same straight-line distance as in the loop above, rounded to one
                            ' decimal.
                            Dim LEN5 = Math.Sqrt(((Math.Abs(addDXF10(0) - addDXF11(0)) * Math.Abs(addDXF10(0) - addDXF11(0))) + (Math.Abs(addDXF10(1) - addDXF11(1)) * Math.Abs(addDXF10(1) - addDXF11(1)))))
                            Try
                                Dim RAZM5 = Кабельное_освещение.Activdoc.ModelSpace.AddText(Format(LEN5, "0.0"), ADD5_S, 4)
                                Dim TEXT_OBJECT__MS As Object
                                TEXT_OBJECT__MS = RAZM5
                                TEXT_OBJECT__MS.HorizontalAlignment = 1
                                TEXT_OBJECT__MS.VerticalAlignment = 2
                                Dim newOriginText(2) As Double
                                TEXT_OBJECT__MS.Move(newOriginText, ADD5_S)
                                TEXT_OBJECT__MS.color = 6
                                TEXT_OBJECT__MS.Update()
                                ' Appended after the labels of the loop above, so one delete loop
                                ' at the next run clears both sets.
                                masRAZM(masRAZMkol) = TEXT_OBJECT__MS
                                masRAZMkol += 1
                            Catch exADD_S As Exception
                            End Try

                        Next TEK_NN_IP_KO_NEW
                    Catch exADD_S2 As Exception
                    End Try

                    Кабельное_освещение.AcadApp.Update()
                Catch exUpd_MS As Exception
                End Try
            End If

            Кабельное_освещение.DataGridView2.CurrentCell = Nothing

            ' Shown whenever the handler gets this far, even when a pass stopped early on a
            ' swallowed exception.
            Try
                Dim toastForm = New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!") With {
                .Height = rng.Next(100, 100)
            }
                toastForm.Show()
            Catch
            End Try


        Catch ex11_4 As Exception
        End Try

    End Sub

End Class
