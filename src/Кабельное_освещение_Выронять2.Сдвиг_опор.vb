' Moves the drawing objects whose handles sit in a grid (called poles here) along a chosen
' polyline, so the selected pole is pushed a set distance and its neighbours on each side follow
' by amounts that shrink step by step. The click handler explodes the shared polyline into a table
' of line and arc rows that trace the polyline backwards. It then finds the segment each pole lies
' on and moves the pole to the point on the path at the required straight-line distance. A first
' pass handles the selected row and the rows above it; the table is rebuilt, and a second pass
' handles the rows below it. Optionally, distance labels are drawn between neighbouring poles,
' replacing the labels from the previous run, which are kept in class-level state.
Imports System.Data.SqlServerCe
Imports System.Data.SQLite
Imports System.Net
Imports Newtonsoft.Json
Imports System.Windows
Imports System.Data.SqlClient

Partial Public Class Кабельное_освещение_Выронять2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads and writes state held elsewhere: the polyline, document and grid of
    ''' Кабельное_освещение, and the class fields masRAZM, masRAZMkol and rng. The order of steps
    ''' matters. The polyline table must be built before either pass, and it is rebuilt between them
    ''' because the first pass overwrites parts of it. Any exception that no inner block catches
    ''' lands in the final empty Catch, so the command then ends without a message.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Try
            Dim ret_CADminus As Integer = 0
            Кабель_основная.FunCADminus(ret_CADminus, Кабельное_освещение.AcadApp)
            ' A value of 1 in ret_CADminus stops the command before anything is read.
            If ret_CADminus = 1 Then Exit Sub

            ' Activating the stored document throws when that document is no longer open. That
            ' case shows a message naming the file from ActName and stops before any geometry is
            ' read or moved.
            Try
                Кабельное_освещение.Activdoc.Activate()
            Catch ex As Exception
                MsgBox("Файл: " & Кабельное_освещение.ActName & " - ЗАКРЫТ!!!", vbSystemModal + vbCritical, "Ошибка")
                Exit Sub
            End Try


            ' Row 0 and the row at RowCount - 1 are rejected. The selected row therefore always
            ' has a row above it for the first pass, and it lies below RowCount - 1 for the second
            ' pass.
            If ComboBox1.SelectedIndex = 0 Or ComboBox1.SelectedIndex = Кабельное_освещение.DataGridView2.RowCount - 1 Then Exit Sub


            ' Each row of mas describes one exploded piece. Columns 3 and 5 are filled only for
            ' arcs, and column 4 only for lines. The array has 1001 rows, so a polyline with more
            ' pieces throws inside the Try below and ends up in the reselection branch.
            Dim mas(1000, 5) '0-тип, 1-точка1, 2-точка2,3-радиус, 4-длинна , 5-Центр кривой
            ' After the loop, i holds the number of filled rows, and it bounds every later scan of
            ' mas.
            Dim i As Integer = 0
            ' The loop repeats until Explode and the table fill succeed on the shared polyline.
            ' Each failure asks the user for a new polyline, and only a successful pass leaves
            ' through Exit Do.
            Do
                Dim rpoly As Object = Nothing
                i = 0
                Try
                    ' An exception from Explode, or from filling the table, sends control to the
                    ' Catch below.
                    rpoly = Кабельное_освещение.POLY.Explode
                    ' Pieces are read from last to first, so row 0 is the final piece and the rows
                    ' trace the polyline backwards.
                    For I1 = rpoly.length - 1 To 0 Step -1
                        If rpoly.item(I1).ObjectName = "AcDbLine" Then
                            mas(i, 0) = 0
                            ' Column 2 takes the start point and column 1 the end point. For every
                            ' row the walk therefore runs from column 1 to column 2, and column 2
                            ' of one row meets column 1 of the next.
                            mas(i, 2) = rpoly.item(I1).StartPoint
                            mas(i, 1) = rpoly.item(I1).EndPoint
                            mas(i, 4) = rpoly.item(I1).Length
                            i = i + 1
                        End If
                        If rpoly.item(I1).ObjectName = "AcDbArc" Then
                            mas(i, 0) = 1
                            Dim startco(2) As Double
                            ' Arc end points come from the polyline's own vertices: the one at the
                            ' piece index and the one after it, wrapping to vertex 0 after the
                            ' last. The vertex count is half the Coordinates length. With 8
                            ' coordinates, UBound is 7 and (7 + 1) \ 2 = 4, so piece 3 ends at
                            ' vertex (3 + 1) Mod 4 = 0.
                            startco = Кабельное_освещение.POLY.Coordinate(I1)
                            Dim endco(2) As Double
                            endco = Кабельное_освещение.POLY.Coordinate((I1 + 1) Mod ((UBound(Кабельное_освещение.POLY.Coordinates) + 1) \ 2))
                            Dim startpoi(2) As Double
                            Dim endpoi(2) As Double

                            ' Only X and Y are copied, so index 2 of both stored points stays 0.
                            startpoi(0) = startco(0)
                            startpoi(1) = startco(1)

                            endpoi(0) = endco(0)
                            endpoi(1) = endco(1)
                            mas(i, 2) = startpoi
                            mas(i, 1) = endpoi
                            ' Radius and centre go into columns 3 and 5 for the circle
                            ' intersection used later; the arc's length is not stored.
                            mas(i, 3) = rpoly.Item(I1).Radius
                            mas(i, 5) = rpoly.Item(I1).Center
                            i = i + 1
                        End If

                    Next

                    ' The exploded pieces are deleted once their data is in mas, so they do not
                    ' stay in the drawing next to the polyline.
                    For I1 = rpoly.length - 1 To 0 Step -1
                        rpoly.item(I1).Delete()
                    Next

                    Exit Do
                Catch ex As Exception
                    ' Pieces that were produced before the failure go to DeletePieces, and then
                    ' the user is asked to pick a polyline.
                    If rpoly IsNot Nothing Then DeletePieces(rpoly)
                    Dim pickPoint(2) As Double
                    Dim obj As New Object
                    Try
                        ' Each host is recognised by its ProgID string. For the AutoCAD and
                        ' Bricscad ProgIDs, GetEntity fills obj with the entity and the second
                        ' argument with the pick point. If progIDstr matches none of the three,
                        ' obj stays a plain Object, and reading its ObjectName below throws into
                        ' the outermost Catch.
                        If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                            Dim obj1 As Object = Nothing
                            Кабельное_освещение.Activdoc.Utility.GetEntity(obj, obj1, "Выберите полилинию!")
                            pickPoint = obj1
                        End If

                        If Кабель_основная.progIDstr = "NanoCAD.Application" Then
                            ' The current selection is cleared first. A failure of SendCommand is
                            ' ignored, and the pick still goes ahead.
                            Try
                                Кабельное_освещение.Activdoc.SendCommand("UnSelectAll" & vbCr)
                            Catch


                            End Try
                            ' For this host the entity and the point go into fresh variables, and
                            ' the entity is then assigned to obj for the type check below.
                            Dim objPicked As Object = Nothing
                            pickPoint = Nothing

                            Кабельное_освещение.Activdoc.Utility.GetEntity(objPicked, pickPoint, "Выберите полилинию!")
                            obj = objPicked

                        End If
                        If Кабель_основная.progIDstr = "BricscadApp.AcadApplication" Then
                            Dim obj2 As Object = Nothing
                            Кабельное_освещение.Activdoc.Utility.GetEntity(obj, obj2, "Выберите полилинию!")

                            pickPoint = obj2
                        End If


                    Catch
                        ' A failed pick, for example a cancelled one, shows a toast and ends the
                        ' command. If the toast cannot be created, the inner Catch still ends the
                        ' command.
                        Try
                            Dim toast As New ToastForm(rng.Next(2000, 2000), "Выберите полилинию!") With {.Height = rng.Next(100, 100)}
                            toast.Show()
                            Exit Sub
                        Catch
                            Exit Sub
                        End Try


                    End Try

                    ' Only an entity that reports AcDbPolyline is accepted. It replaces the shared
                    ' POLY, so the next pass of the Do loop explodes it, and later clicks reuse
                    ' it. Anything else shows a toast and ends the command.
                    If obj.ObjectName = "AcDbPolyline" Then
                        Кабельное_освещение.POLY = obj
                    Else
                        Try
                            Dim toast As New ToastForm(rng.Next(2000, 2000), "Выберите полилинию!") With {.Height = rng.Next(100, 100)}
                            toast.Show()
                        Catch
                        End Try
                        Exit Sub
                    End If
                End Try
            Loop


            ' Empty fields are filled with the defaults, 1 for the step and 3 for the total shift,
            ' before they are read, so the form shows the values actually used.
            If ToolStripTextBox1.Text = "" Then ToolStripTextBox1.Text = "1"
            If TextBox1.Text = "" Then TextBox1.Text = "3"
            ' The text is converted to Double implicitly using the current culture. Non-numeric
            ' input throws, and the outermost Catch ends the command without a message.
            Dim shag As Double = ToolStripTextBox1.Text 'шаг отрубания
            Dim vector As Double = TextBox1.Text 'длинна вектора
            Dim rvector As Double = vector 'оставшаяся длинна вектора
            ' Assigning the quotient to an Integer rounds to the nearest whole number, with halves
            ' going to the even one. For example, 3 / 1 gives 3, 3 / 1.2 = 2.5 gives 2, and 3 /
            ' 0.8 = 3.75 gives 4. A step of 0 produces Infinity, whose conversion throws and ends
            ' the command.
            Dim icount As Integer = vector / shag 'количество шагов
            Dim tobj As Object
            Dim spoint(2) As Double


            Try
                ' First pass: ico 0 is the selected row, and each further ico goes one row up the
                ' grid with the shift reduced by shag. Example: with shift 3, step 1 and selected
                ' row 2, row 2 moves 3 and the step becomes 1.5. Row 1 then moves 1.5, row 0 is
                ' skipped, and reading row -1 throws, which the Catch after the loop turns into
                ' the end of the pass.
                For ico = 0 To icount 'подставка точек
                    ' The Tag of column 1 in each grid row holds an entity handle. HandleToObject
                    ' turns it into the drawing object, whose insertion point is the position
                    ' tested against the polyline.
                    tobj = Кабельное_освещение.Activdoc.HandleToObject(Кабельное_освещение.DataGridView2.Item(1, ComboBox1.SelectedIndex - ico).Tag)
                    spoint = tobj.Insertionpoint
                    ' Row 0 is read, but this pass never moves it.
                    If ComboBox1.SelectedIndex - ico > 0 Then
                        Try
                            ' Segments are scanned in table order, and the pole is handled by the
                            ' first segment it lies on; the Exit For after each handled case stops
                            ' the scan. A pole that lies on no segment stays where it is.
                            For imas = 0 To i - 1 'разрезаем
                                Dim point1(2) As Double
                                Dim point2(2) As Double
                                ' point1 and point2 refer to the arrays stored in mas rather than
                                ' to copies. Setting point1's coordinates later therefore also
                                ' changes column 1 of that row.
                                point1 = mas(imas, 1)
                                point2 = mas(imas, 2)
                                If mas(imas, 0) = 0 Then
                                    ' Lengths use X and Y only, so a difference in Z does not
                                    ' affect the on-segment test.
                                    Dim dlinasegm As Double = Math.Sqrt((point1(0) - point2(0)) * (point1(0) - point2(0)) + (point1(1) - point2(1)) * (point1(1) - point2(1)))
                                    Dim dlinasegm1 As Double = Math.Sqrt((spoint(0) - point1(0)) * (spoint(0) - point1(0)) + (spoint(1) - point1(1)) * (spoint(1) - point1(1)))
                                    Dim dlinasegm2 As Double = Math.Sqrt((point2(0) - spoint(0)) * (point2(0) - spoint(0)) + (point2(1) - spoint(1)) * (point2(1) - spoint(1)))
                                    ' The pole counts as lying on the line when its distances to
                                    ' the two ends add up to the segment length within 0.2.
                                    ' Example: for ends (0,0) and (10,0), a pole at (4,0.5) gives
                                    ' 4.031 + 6.021 = 10.052, which is off by 0.052 and is
                                    ' accepted. A pole at (4,2) gives 4.472 + 6.325 = 10.797 and
                                    ' is rejected.
                                    If Math.Abs(dlinasegm - dlinasegm1 - dlinasegm2) < 0.2 Then 'FIX-эта точка находится на Сегменте линии

                                        ' Column 4 of this row becomes the distance from the pole
                                        ' to point2, and point1 moves onto the pole, so the
                                        ' segment now starts at the pole. Through the shared array
                                        ' this also rewrites the stored row, so later poles in the
                                        ' same pass see the shortened segment. The table is read
                                        ' again from the polyline before the second pass.
                                        mas(imas, 4) = dlinasegm2
                                        point1(0) = spoint(0)
                                        point1(1) = spoint(1)

                                        Try
                                            Dim ostatok As Double = 0


                                            ' The walk starts on the pole's own segment and
                                            ' continues through the following rows until one of
                                            ' them yields a target point. ostatok records whether
                                            ' the first line row has already been used.
                                            For imas1 = imas To i - 1

                                                If mas(imas1, 0) = 0 Then

                                                    ' Radius is read from the pole's own row imas, not
                                                    ' from imas1. It is therefore the remaining length
                                                    ' computed above, whichever row the walk has
                                                    ' reached.
                                                    Dim Radius As Double = mas(imas, 4)
                                                    Dim point11(2) As Double
                                                    point11(0) = point1(0)
                                                    point11(1) = point1(1)


                                                    ' tochkaNaidena marks that tochkaSdviga has been
                                                    ' filled, and it is reset for every row the walk
                                                    ' visits.
                                                    Dim tochkaNaidena As Integer = 0

                                                    Dim tochkaSdviga(2) As Double

                                                    ' On the first segment the target lies rvector along
                                                    ' the line from the pole toward the start point. The
                                                    ' While runs at most once because of Exit While.
                                                    ' Example: pole (0,0), start point (10,0), rvector 3
                                                    ' gives ostatok 7 and target (3,0). The 0.001 slack
                                                    ' lets a shift equal to the remaining length land on
                                                    ' the start point itself. A shorter remaining length
                                                    ' leaves tochkaNaidena at 0 and ostatok nonzero, so the next
                                                    ' segment takes the intersection branch.
                                                    If ostatok = 0 Then
                                                        ostatok = ostatok + Radius
                                                        While ostatok > rvector - 0.001
                                                            ostatok = ostatok - rvector
                                                            tochkaSdviga(0) = point1(0) + (point2(0) - point1(0)) * (Radius - ostatok) / Radius
                                                            tochkaSdviga(1) = point1(1) + (point2(1) - point1(1)) * (Radius - ostatok) / Radius
                                                            tochkaNaidena = 1
                                                            Exit While
                                                        End While
                                                    Else

                                                        Try

                                                            Dim x0 As Double = mas(imas1, 1)(0)
                                                            Dim y0 As Double = mas(imas1, 1)(1)

                                                            Dim x1 As Double = mas(imas1, 2)(0)
                                                            Dim y1 As Double = mas(imas1, 2)(1)

                                                            Dim xA As Double = point11(0)
                                                            Dim yA As Double = point11(1)

                                                            Dim xi, yi, xi1, yi1 As Double


                                                            ' Circle–line intersection with P = (x0, y0), D = (x1, y1) − P
                                                            ' and A = point11. The formula t = ((A − P)·D ±
                                                            ' √(rvector²·|D|² − (D × (A − P))²)) / |D|²
                                                            ' gives the points at distance rvector from A as
                                                            ' fractions of the segment. A negative root term
                                                            ' makes Math.Sqrt return NaN, so both tests below
                                                            ' fail and the pole is not moved on this segment.
                                                            xi = ((xA - x0) * (x1 - x0) + (yA - y0) * (y1 - y0) + Math.Sqrt(rvector * rvector * ((x1 - x0) * (x1 - x0) + (y1 - y0) * (y1 - y0)) - ((x1 - x0) * (yA - y0) - (xA - x0) * (y1 - y0)) ^ 2)) / ((x1 - x0) * (x1 - x0) + (y1 - y0) * (y1 - y0))
                                                            xi1 = ((xA - x0) * (x1 - x0) + (yA - y0) * (y1 - y0) - Math.Sqrt(rvector * rvector * ((x1 - x0) * (x1 - x0) + (y1 - y0) * (y1 - y0)) - ((x1 - x0) * (yA - y0) - (xA - x0) * (y1 - y0)) ^ 2)) / ((x1 - x0) * (x1 - x0) + (y1 - y0) * (y1 - y0))


                                                            ' A t value in [0, 1] lies on the segment. If both
                                                            ' values do, the xi1 assignment below runs last and
                                                            ' wins. It uses the minus root, so it gives the
                                                            ' point nearer column 1, where the walk enters the
                                                            ' segment. Example: segment (0,0)–(10,0), pole (2,0)
                                                            ' and rvector 5 give |D|² = 100, dot 20, cross 0 and
                                                            ' root 50. So t = 0.7 or -0.3, and only (7,0) is
                                                            ' taken.
                                                            If xi >= 0 And xi <= 1 Then 'есть пересечение с линией
                                                                yi = y0 + xi * (y1 - y0)
                                                                xi = x0 + xi * (x1 - x0)
                                                                tochkaSdviga(0) = xi
                                                                tochkaSdviga(1) = yi
                                                                tochkaNaidena = 1
                                                            End If

                                                            If xi1 >= 0 And xi1 <= 1 Then 'есть пересечение с линией
                                                                yi1 = y0 + xi1 * (y1 - y0)
                                                                xi1 = x0 + xi1 * (x1 - x0)
                                                                tochkaSdviga(0) = xi1
                                                                tochkaSdviga(1) = yi1
                                                                tochkaNaidena = 1
                                                            End If
                                                        Catch ex3 As Exception
                                                        End Try

                                                    End If

                                                    If tochkaNaidena = 1 Then
                                                        Try
                                                            ' tochkaSdviga keeps Z at 0, so the move also brings the
                                                            ' pole to Z 0. A failed move is ignored, and the
                                                            ' walk still stops.
                                                            tobj.Move(spoint, tochkaSdviga)
                                                        Catch ex11 As Exception
                                                        End Try
                                                        ' Exit For ends the walk as soon as a target was
                                                        ' found, whether or not the Move succeeded.
                                                        Exit For

                                                    End If
                                                End If

                                                ' For an arc row, the target is where a circle of
                                                ' radius rvector around the pole meets the arc's
                                                ' full circle, taken from its stored centre and
                                                ' radius.
                                                If mas(imas1, 0) = 1 Then

                                                    Dim dlinabuldi As Double = Math.Sqrt(Math.Abs(point1(0) - point2(0)) * Math.Abs(point1(0) - point2(0)) + Math.Abs(point1(1) - point2(1)) * Math.Abs(point1(1) - point2(1)))


                                                    Dim radiusdugi As Double = mas(imas1, 3)
                                                    Dim centrdugi(2) As Double
                                                    centrdugi = mas(imas1, 5)


                                                    Dim point11(2) As Double 'точка от которой проэецируем на дугу

                                                    point11(0) = point1(0)
                                                    point11(1) = point1(1)


                                                    Dim tochkaNaidena As Integer = 0

                                                    Dim tochkaSdviga(2) As Double
                                                    Try
                                                        Dim x0 As Double = centrdugi(0)
                                                        Dim y0 As Double = centrdugi(1)

                                                        Dim x1 As Double = point11(0)
                                                        Dim y1 As Double = point11(1)

                                                        ' With d as the distance between the pole and the
                                                        ' arc centre, d1 is how far from the pole, along the
                                                        ' line to the centre, the common chord of the two
                                                        ' circles lies, and h below is half that chord.
                                                        ' Example: centre (0,0), radius 5, pole (8,0) and
                                                        ' rvector 5 give d = 8, d1 = (25 − 25 + 64) / 16 = 4
                                                        ' and h = 3. The foot point is (4,0), and the
                                                        ' candidates are (4,3) and (4,−3).
                                                        Dim dlinavectora As Double = Math.Sqrt((x0 - x1) * (x0 - x1) + (y0 - y1) * (y0 - y1))
                                                        Dim d1 As Double = (rvector * rvector - radiusdugi * radiusdugi + dlinavectora * dlinavectora) / (2 * dlinavectora)
                                                        ' When d1 is not below rvector, tochkaNaidena stays 0 and the
                                                        ' walk goes on to the next segment.
                                                        If d1 < rvector Then
                                                            Dim h As Double = Math.Sqrt(rvector * rvector - d1 * d1)
                                                            Dim xh As Double = x1 + d1 * (x0 - x1) / dlinavectora
                                                            Dim yh As Double = y1 + d1 * (y0 - y1) / dlinavectora

                                                            Dim xc1, xc2, yc1, yc2 As Double

                                                            ' The two candidates lie h away from the foot point
                                                            ' on either side of the pole-to-centre line, along
                                                            ' the perpendicular of the unit direction.
                                                            xc1 = xh + h * (y0 - y1) / dlinavectora
                                                            yc1 = yh - h * (x0 - x1) / dlinavectora
                                                            xc2 = xh - h * (y0 - y1) / dlinavectora
                                                            yc2 = yh + h * (x0 - x1) / dlinavectora


                                                            Dim dl11 As Double = Math.Sqrt((xc1 - point1(0)) * (xc1 - point1(0)) + (yc1 - point1(1)) * (yc1 - point1(1)))
                                                            Dim dl12 As Double = Math.Sqrt((xc2 - point1(0)) * (xc2 - point1(0)) + (yc2 - point1(1)) * (yc2 - point1(1)))
                                                            Dim dl21 As Double = Math.Sqrt((xc1 - point2(0)) * (xc1 - point2(0)) + (yc1 - point2(1)) * (yc1 - point2(1)))
                                                            Dim dl22 As Double = Math.Sqrt((xc2 - point2(0)) * (xc2 - point2(0)) + (yc2 - point2(1)) * (yc2 - point2(1)))

                                                            ' The candidate kept is the one whose summed
                                                            ' distance to the pole (point1) and to point2 is
                                                            ' smaller. point2 here comes from the pole's own row
                                                            ' imas, not from this arc's row.
                                                            If dl11 + dl21 < dl12 + dl22 Then
                                                                tochkaSdviga(0) = xc1
                                                                tochkaSdviga(1) = yc1
                                                                tochkaNaidena = 1
                                                            Else
                                                                tochkaSdviga(0) = xc2
                                                                tochkaSdviga(1) = yc2
                                                                tochkaNaidena = 1
                                                            End If

                                                        End If

                                                    Catch ex3 As Exception
                                                    End Try

                                                    ' As for line rows, a found target moves the pole
                                                    ' and ends the walk.
                                                    If tochkaNaidena = 1 Then
                                                        Try
                                                            tobj.Move(spoint, tochkaSdviga)
                                                        Catch ex11 As Exception
                                                        End Try
                                                        Exit For

                                                    End If

                                                End If
                                            Next imas1
                                        Catch ex23 As Exception
                                        End Try
                                        ' Once the pole's segment has been handled, the segment
                                        ' scan stops even if the walk found no target.
                                        Exit For
                                    End If


                                Else 'Дуга

                                    ' The pole is taken to lie between the arc's ends when its
                                    ' projection on the chord falls between them, which makes the
                                    ' product of the two dot products negative. Example: ends
                                    ' (0,0) and (10,0) with a pole at (4,3) give 40 × (−60) =
                                    ' −2400, which passes. A pole at (12,0) gives 120 × 20 = 2400,
                                    ' which fails.
                                    Dim uslovie As Double = ((spoint(0) - point1(0)) * (point2(0) - point1(0)) + (spoint(1) - point1(1)) * (point2(1) - point1(1))) * ((spoint(0) - point2(0)) * (point2(0) - point1(0)) + (spoint(1) - point2(1)) * (point2(1) - point1(1))) 'угол в 90 градусов - находится на линии
                                    If uslovie < 0.001 Then
                                        Dim centredugi(2) As Double
                                        centredugi = mas(imas, 5)

                                        Dim radiusdugi As Double = mas(imas, 3)
                                        ' The pole is projected radially onto the arc's circle,
                                        ' and the gap between the two is checked below. Example:
                                        ' centre (0,0), radius 5 and pole (3,4.1) put the pole
                                        ' 5.080 from the centre, so the gap is 0.080, which is
                                        ' under 0.2. A pole exactly at the centre divides 0 by 0,
                                        ' yields NaN and fails the test.
                                        Dim dlinaradiusa1 As Double = Math.Sqrt((centredugi(0) - spoint(0)) ^ 2 + (centredugi(1) - spoint(1)) ^ 2)
                                        Dim tochkaNA(2) As Double

                                        tochkaNA(0) = (spoint(0) - centredugi(0)) * radiusdugi / dlinaradiusa1 + centredugi(0)
                                        tochkaNA(1) = (spoint(1) - centredugi(1)) * radiusdugi / dlinaradiusa1 + centredugi(1)

                                        dlinaradiusa1 = Math.Sqrt((tochkaNA(0) - spoint(0)) ^ 2 + (tochkaNA(1) - spoint(1)) ^ 2)

                                        If dlinaradiusa1 < 0.2 Then

                                            ' As on lines, point1 moves onto the pole and, through
                                            ' the shared array, so does column 1 of the arc row.
                                            ' Column 4 is not changed on this path.
                                            point1(0) = spoint(0)
                                            point1(1) = spoint(1)

                                            Try

                                                Dim ostatok As Double = 0

                                                ' Row imas is the arc itself, so the walk first
                                                ' tries that arc's own circle and then moves on to
                                                ' the rows after it.
                                                For imas2 = imas To i - 1

                                                    If mas(imas2, 0) = 0 Then

                                                        Dim Radius As Double = mas(imas, 4)
                                                        Dim point11(2) As Double
                                                        point11(0) = point1(0)
                                                        point11(1) = point1(1)


                                                        Dim tochkaNaidena As Integer = 0

                                                        Dim tochkaSdviga(2) As Double

                                                        ' Row imas is an arc in this branch, so a line row
                                                        ' reached here always has imas2 greater than imas
                                                        ' and takes the intersection branch. ostatok is not
                                                        ' read on this path.
                                                        If imas2 = imas Then
                                                            ostatok = ostatok + Radius
                                                            While ostatok > rvector - 0.001
                                                                ostatok = ostatok - rvector
                                                                tochkaSdviga(0) = point1(0) + (point2(0) - point1(0)) * (Radius - ostatok) / Radius
                                                                tochkaSdviga(1) = point1(1) + (point2(1) - point1(1)) * (Radius - ostatok) / Radius
                                                                tochkaNaidena = 1
                                                                Exit While
                                                            End While
                                                        Else

                                                            Try

                                                                Dim x0 As Double = mas(imas2, 1)(0)
                                                                Dim y0 As Double = mas(imas2, 1)(1)

                                                                Dim x1 As Double = mas(imas2, 2)(0)
                                                                Dim y1 As Double = mas(imas2, 2)(1)

                                                                Dim xA As Double = point11(0)
                                                                Dim yA As Double = point11(1)

                                                                Dim xi, yi, xi1, yi1 As Double


                                                                ' This is the same circle-line intersection as in
                                                                ' the line walk above, tested against this row's end
                                                                ' points.
                                                                xi = ((xA - x0) * (x1 - x0) + (yA - y0) * (y1 - y0) + Math.Sqrt(rvector * rvector * ((x1 - x0) * (x1 - x0) + (y1 - y0) * (y1 - y0)) - ((x1 - x0) * (yA - y0) - (xA - x0) * (y1 - y0)) ^ 2)) / ((x1 - x0) * (x1 - x0) + (y1 - y0) * (y1 - y0))
                                                                xi1 = ((xA - x0) * (x1 - x0) + (yA - y0) * (y1 - y0) - Math.Sqrt(rvector * rvector * ((x1 - x0) * (x1 - x0) + (y1 - y0) * (y1 - y0)) - ((x1 - x0) * (yA - y0) - (xA - x0) * (y1 - y0)) ^ 2)) / ((x1 - x0) * (x1 - x0) + (y1 - y0) * (y1 - y0))


                                                                If xi >= 0 And xi <= 1 Then 'есть пересечение с линией
                                                                    yi = y0 + xi * (y1 - y0)
                                                                    xi = x0 + xi * (x1 - x0)
                                                                    tochkaSdviga(0) = xi
                                                                    tochkaSdviga(1) = yi
                                                                    tochkaNaidena = 1
                                                                End If

                                                                If xi1 >= 0 And xi1 <= 1 Then 'есть пересечение с линией
                                                                    yi1 = y0 + xi1 * (y1 - y0)
                                                                    xi1 = x0 + xi1 * (x1 - x0)
                                                                    tochkaSdviga(0) = xi1
                                                                    tochkaSdviga(1) = yi1
                                                                    tochkaNaidena = 1
                                                                End If
                                                            Catch ex3 As Exception
                                                            End Try

                                                        End If

                                                        ' The first row that yields a target moves the pole
                                                        ' and ends the walk.
                                                        If tochkaNaidena = 1 Then
                                                            Try
                                                                tobj.Move(spoint, tochkaSdviga)
                                                            Catch ex11 As Exception
                                                            End Try
                                                            Exit For

                                                        End If
                                                    End If

                                                    ' Arc rows, including the pole's own arc, use the
                                                    ' same circle-circle intersection as the line walk,
                                                    ' with radiusdugi1 taken from this row. The
                                                    ' candidate choice again uses point2 of row imas.
                                                    If mas(imas2, 0) = 1 Then

                                                        Dim dlinabuldi As Double = Math.Sqrt(Math.Abs(point1(0) - point2(0)) * Math.Abs(point1(0) - point2(0)) + Math.Abs(point1(1) - point2(1)) * Math.Abs(point1(1) - point2(1)))


                                                        Dim radiusdugi1 As Double = mas(imas2, 3)
                                                        Dim centrdugi(2) As Double
                                                        centrdugi = mas(imas2, 5)


                                                        Dim point11(2) As Double 'точка от которой проэецируем на дугу

                                                        point11(0) = point1(0)
                                                        point11(1) = point1(1)


                                                        Dim tochkaNaidena As Integer = 0

                                                        Dim tochkaSdviga(2) As Double
                                                        Try
                                                            Dim x0 As Double = centrdugi(0)
                                                            Dim y0 As Double = centrdugi(1)

                                                            Dim x1 As Double = point11(0)
                                                            Dim y1 As Double = point11(1)

                                                            Dim dlinavectora As Double = Math.Sqrt((x0 - x1) * (x0 - x1) + (y0 - y1) * (y0 - y1))
                                                            Dim d1 As Double = (rvector * rvector - radiusdugi1 * radiusdugi1 + dlinavectora * dlinavectora) / (2 * dlinavectora)
                                                            If d1 < rvector Then
                                                                Dim h As Double = Math.Sqrt(rvector * rvector - d1 * d1)
                                                                Dim xh As Double = x1 + d1 * (x0 - x1) / dlinavectora
                                                                Dim yh As Double = y1 + d1 * (y0 - y1) / dlinavectora

                                                                Dim xc1, xc2, yc1, yc2 As Double

                                                                xc1 = xh + h * (y0 - y1) / dlinavectora
                                                                yc1 = yh - h * (x0 - x1) / dlinavectora
                                                                xc2 = xh - h * (y0 - y1) / dlinavectora
                                                                yc2 = yh + h * (x0 - x1) / dlinavectora


                                                                Dim dl11 As Double = Math.Sqrt((xc1 - point1(0)) * (xc1 - point1(0)) + (yc1 - point1(1)) * (yc1 - point1(1)))
                                                                Dim dl12 As Double = Math.Sqrt((xc2 - point1(0)) * (xc2 - point1(0)) + (yc2 - point1(1)) * (yc2 - point1(1)))
                                                                Dim dl21 As Double = Math.Sqrt((xc1 - point2(0)) * (xc1 - point2(0)) + (yc1 - point2(1)) * (yc1 - point2(1)))
                                                                Dim dl22 As Double = Math.Sqrt((xc2 - point2(0)) * (xc2 - point2(0)) + (yc2 - point2(1)) * (yc2 - point2(1)))

                                                                If dl11 + dl21 < dl12 + dl22 Then
                                                                    tochkaSdviga(0) = xc1
                                                                    tochkaSdviga(1) = yc1
                                                                    tochkaNaidena = 1
                                                                Else
                                                                    tochkaSdviga(0) = xc2
                                                                    tochkaSdviga(1) = yc2
                                                                    tochkaNaidena = 1
                                                                End If

                                                            End If

                                                        Catch ex3 As Exception
                                                        End Try

                                                        If tochkaNaidena = 1 Then
                                                            Try
                                                                tobj.Move(spoint, tochkaSdviga)
                                                            Catch ex11 As Exception
                                                            End Try
                                                            Exit For

                                                        End If

                                                    End If
                                                Next imas2
                                            Catch ex32 As Exception
                                            End Try
                                            ' The segment scan stops here once the pole has been
                                            ' found on this arc.
                                            Exit For
                                        End If
                                    End If
                                End If
                            Next imas
                        Catch ex4 As Exception

                        End Try
                    End If

                    ' When the selected index is below icount, the step is spread evenly over the
                    ' rows left above the selected row, so the shift reaches 0 at row 0. With
                    ' shift 3 and selected row 2, the step becomes 1.5. The step is recomputed
                    ' after every pole, and it always gets the same value.
                    Try
                        If ComboBox1.SelectedIndex < icount Then
                            shag = vector / ComboBox1.SelectedIndex
                        End If
                    Catch ex5 As Exception
                    End Try

                    ' The next pole, one row up, is moved by one step less.
                    rvector = rvector - shag
                Next
            Catch ex As Exception

            End Try


            ' The table is rebuilt the same way as before the first pass, but without the
            ' reselection path, because the first pass overwrote end points and lengths in it. A
            ' failure here is ignored, and the second pass works with the rows that were read.
            i = 0
            Try
                Dim rpoly As Object = Кабельное_освещение.POLY.Explode
                For I1 = rpoly.length - 1 To 0 Step -1
                    If rpoly.item(I1).ObjectName = "AcDbLine" Then
                        mas(i, 0) = 0
                        mas(i, 2) = rpoly.item(I1).StartPoint
                        mas(i, 1) = rpoly.item(I1).EndPoint
                        mas(i, 4) = rpoly.item(I1).Length
                        i = i + 1
                    End If
                    If rpoly.item(I1).ObjectName = "AcDbArc" Then
                        mas(i, 0) = 1
                        Dim startco(2) As Double
                        startco = Кабельное_освещение.POLY.Coordinate(I1)
                        Dim endco(2) As Double
                        endco = Кабельное_освещение.POLY.Coordinate((I1 + 1) Mod ((UBound(Кабельное_освещение.POLY.Coordinates) + 1) \ 2))
                        Dim startpoi(2) As Double
                        Dim endpoi(2) As Double

                        startpoi(0) = startco(0)
                        startpoi(1) = startco(1)

                        endpoi(0) = endco(0)
                        endpoi(1) = endco(1)
                        mas(i, 2) = startpoi
                        mas(i, 1) = endpoi
                        mas(i, 3) = rpoly.Item(I1).Radius
                        mas(i, 5) = rpoly.Item(I1).Center
                        i = i + 1
                    End If
                Next

                For I1 = rpoly.length - 1 To 0 Step -1
                    rpoly.item(I1).Delete()
                Next


            Catch ex As Exception

            End Try

            ' The step is read again from the field, since the first pass may have rescaled it.
            shag = ToolStripTextBox1.Text 'шаг отрубания
            Try
                ' When fewer than icount rows lie between the selected row and row RowCount - 1,
                ' the step is spread over those rows instead.
                If Кабельное_освещение.DataGridView2.RowCount - 1 - ComboBox1.SelectedIndex < icount Then
                    shag = vector / (Кабельное_освещение.DataGridView2.RowCount - 1 - ComboBox1.SelectedIndex)
                End If
            Catch ex1 As Exception

            End Try

            ' The second pass starts at the farthest row with the smallest shift, and the shift
            ' grows by one step per row. Example: shift 3, step 1 and icount 3 give rvector 1, so
            ' row S + 2 moves 1 and row S + 1 moves 2. With RowCount 6 and S = 3, the step becomes
            ' 1.5 and rvector starts at 0 for row 5, which is skipped, so row 4 moves 1.5.
            rvector = vector - (icount - 1) * shag 'вектор)
            Try
                ' ico runs to icount - 2, covering rows S + icount - 1 down to S + 1, so the
                ' selected row is not moved a second time.
                For ico = 0 To icount - 2 'подставка точек
                    tobj = Кабельное_освещение.Activdoc.HandleToObject(Кабельное_освещение.DataGridView2.Item(1, ComboBox1.SelectedIndex - ico + icount - 1).Tag)
                    spoint = tobj.Insertionpoint

                    ' Only rows below RowCount - 1 are moved; that row itself is read but left in
                    ' place.
                    If ComboBox1.SelectedIndex - ico + icount - 1 < Кабельное_освещение.DataGridView2.RowCount - 1 Then
                        Try
                            ' The segment search and the walk repeat the first pass, working on
                            ' the rebuilt table.
                            For imas = 0 To i - 1 'разрезаем
                                Dim point1(2) As Double
                                Dim point2(2) As Double
                                point1 = mas(imas, 1)
                                point2 = mas(imas, 2)
                                If mas(imas, 0) = 0 Then
                                    Dim dlinasegm As Double = Math.Sqrt((point1(0) - point2(0)) * (point1(0) - point2(0)) + (point1(1) - point2(1)) * (point1(1) - point2(1)))
                                    Dim dlinasegm1 As Double = Math.Sqrt((spoint(0) - point1(0)) * (spoint(0) - point1(0)) + (spoint(1) - point1(1)) * (spoint(1) - point1(1)))
                                    Dim dlinasegm2 As Double = Math.Sqrt((point2(0) - spoint(0)) * (point2(0) - spoint(0)) + (point2(1) - spoint(1)) * (point2(1) - spoint(1)))
                                    ' This is the same on-segment test with tolerance 0.2 as in
                                    ' the first pass, and the pole's row is again rewritten
                                    ' through the shared arrays.
                                    If Math.Abs(dlinasegm - dlinasegm1 - dlinasegm2) < 0.2 Then 'FIX-эта точка находится на Сегменте линии

                                        mas(imas, 4) = dlinasegm2
                                        point1(0) = spoint(0)
                                        point1(1) = spoint(1)
                                        Try
                                            Dim ostatok As Double = 0

                                            For imas1 = imas To i - 1

                                                If mas(imas1, 0) = 0 Then

                                                    Dim Radius As Double = mas(imas, 4)
                                                    Dim point11(2) As Double
                                                    point11(0) = point1(0)
                                                    point11(1) = point1(1)


                                                    Dim tochkaNaidena As Integer = 0

                                                    Dim tochkaSdviga(2) As Double

                                                    If ostatok = 0 Then
                                                        ostatok = ostatok + Radius
                                                        While ostatok > rvector - 0.001
                                                            ostatok = ostatok - rvector
                                                            tochkaSdviga(0) = point1(0) + (point2(0) - point1(0)) * (Radius - ostatok) / Radius
                                                            tochkaSdviga(1) = point1(1) + (point2(1) - point1(1)) * (Radius - ostatok) / Radius
                                                            tochkaNaidena = 1
                                                            Exit While
                                                        End While
                                                    Else

                                                        Try

                                                            Dim x0 As Double = mas(imas1, 1)(0)
                                                            Dim y0 As Double = mas(imas1, 1)(1)

                                                            Dim x1 As Double = mas(imas1, 2)(0)
                                                            Dim y1 As Double = mas(imas1, 2)(1)

                                                            Dim xA As Double = point11(0)
                                                            Dim yA As Double = point11(1)

                                                            Dim xi, yi, xi1, yi1 As Double


                                                            xi = ((xA - x0) * (x1 - x0) + (yA - y0) * (y1 - y0) + Math.Sqrt(rvector * rvector * ((x1 - x0) * (x1 - x0) + (y1 - y0) * (y1 - y0)) - ((x1 - x0) * (yA - y0) - (xA - x0) * (y1 - y0)) ^ 2)) / ((x1 - x0) * (x1 - x0) + (y1 - y0) * (y1 - y0))
                                                            xi1 = ((xA - x0) * (x1 - x0) + (yA - y0) * (y1 - y0) - Math.Sqrt(rvector * rvector * ((x1 - x0) * (x1 - x0) + (y1 - y0) * (y1 - y0)) - ((x1 - x0) * (yA - y0) - (xA - x0) * (y1 - y0)) ^ 2)) / ((x1 - x0) * (x1 - x0) + (y1 - y0) * (y1 - y0))


                                                            If xi >= 0 And xi <= 1 Then 'есть пересечение с линией
                                                                yi = y0 + xi * (y1 - y0)
                                                                xi = x0 + xi * (x1 - x0)
                                                                tochkaSdviga(0) = xi
                                                                tochkaSdviga(1) = yi
                                                                tochkaNaidena = 1
                                                            End If

                                                            If xi1 >= 0 And xi1 <= 1 Then 'есть пересечение с линией
                                                                yi1 = y0 + xi1 * (y1 - y0)
                                                                xi1 = x0 + xi1 * (x1 - x0)
                                                                tochkaSdviga(0) = xi1
                                                                tochkaSdviga(1) = yi1
                                                                tochkaNaidena = 1
                                                            End If
                                                        Catch ex3 As Exception
                                                        End Try

                                                    End If

                                                    If tochkaNaidena = 1 Then
                                                        Try
                                                            tobj.Move(spoint, tochkaSdviga)
                                                        Catch ex11 As Exception
                                                        End Try
                                                        Exit For

                                                    End If
                                                End If

                                                If mas(imas1, 0) = 1 Then

                                                    Dim dlinabuldi As Double = Math.Sqrt(Math.Abs(point1(0) - point2(0)) * Math.Abs(point1(0) - point2(0)) + Math.Abs(point1(1) - point2(1)) * Math.Abs(point1(1) - point2(1)))


                                                    Dim radiusdugi As Double = mas(imas1, 3)
                                                    Dim centrdugi(2) As Double
                                                    centrdugi = mas(imas1, 5)


                                                    Dim point11(2) As Double 'точка от которой проэецируем на дугу

                                                    point11(0) = point1(0)
                                                    point11(1) = point1(1)


                                                    Dim tochkaNaidena As Integer = 0

                                                    Dim tochkaSdviga(2) As Double
                                                    Try
                                                        Dim x0 As Double = centrdugi(0)
                                                        Dim y0 As Double = centrdugi(1)

                                                        Dim x1 As Double = point11(0)
                                                        Dim y1 As Double = point11(1)

                                                        Dim dlinavectora As Double = Math.Sqrt((x0 - x1) * (x0 - x1) + (y0 - y1) * (y0 - y1))
                                                        Dim d1 As Double = (rvector * rvector - radiusdugi * radiusdugi + dlinavectora * dlinavectora) / (2 * dlinavectora)
                                                        If d1 < rvector Then
                                                            Dim h As Double = Math.Sqrt(rvector * rvector - d1 * d1)
                                                            Dim xh As Double = x1 + d1 * (x0 - x1) / dlinavectora
                                                            Dim yh As Double = y1 + d1 * (y0 - y1) / dlinavectora

                                                            Dim xc1, xc2, yc1, yc2 As Double

                                                            xc1 = xh + h * (y0 - y1) / dlinavectora
                                                            yc1 = yh - h * (x0 - x1) / dlinavectora
                                                            xc2 = xh - h * (y0 - y1) / dlinavectora
                                                            yc2 = yh + h * (x0 - x1) / dlinavectora


                                                            Dim dl11 As Double = Math.Sqrt((xc1 - point1(0)) * (xc1 - point1(0)) + (yc1 - point1(1)) * (yc1 - point1(1)))
                                                            Dim dl12 As Double = Math.Sqrt((xc2 - point1(0)) * (xc2 - point1(0)) + (yc2 - point1(1)) * (yc2 - point1(1)))
                                                            Dim dl21 As Double = Math.Sqrt((xc1 - point2(0)) * (xc1 - point2(0)) + (yc1 - point2(1)) * (yc1 - point2(1)))
                                                            Dim dl22 As Double = Math.Sqrt((xc2 - point2(0)) * (xc2 - point2(0)) + (yc2 - point2(1)) * (yc2 - point2(1)))

                                                            If dl11 + dl21 < dl12 + dl22 Then
                                                                tochkaSdviga(0) = xc1
                                                                tochkaSdviga(1) = yc1
                                                                tochkaNaidena = 1
                                                            Else
                                                                tochkaSdviga(0) = xc2
                                                                tochkaSdviga(1) = yc2
                                                                tochkaNaidena = 1
                                                            End If

                                                        End If

                                                    Catch ex3 As Exception
                                                    End Try

                                                    If tochkaNaidena = 1 Then
                                                        Try
                                                            tobj.Move(spoint, tochkaSdviga)
                                                        Catch ex11 As Exception
                                                        End Try
                                                        Exit For

                                                    End If


                                                End If
                                            Next imas1
                                        Catch ex23 As Exception

                                        End Try
                                        Exit For
                                    End If
                                Else
                                    ' This is the same arc test as in the first pass: the chord
                                    ' projection check first, then the radial gap below 0.2.
                                    Dim uslovie As Double = ((spoint(0) - point1(0)) * (point2(0) - point1(0)) + (spoint(1) - point1(1)) * (point2(1) - point1(1))) * ((spoint(0) - point2(0)) * (point2(0) - point1(0)) + (spoint(1) - point2(1)) * (point2(1) - point1(1))) 'угол в 90 градусов - находится на линии
                                    If uslovie < 0.001 Then
                                        Dim centredugi(2) As Double
                                        centredugi = mas(imas, 5)


                                        Dim radiusdugi As Double = mas(imas, 3)
                                        Dim dlinaradiusa1 As Double = Math.Sqrt((centredugi(0) - spoint(0)) ^ 2 + (centredugi(1) - spoint(1)) ^ 2)
                                        Dim tochkaNA(2) As Double

                                        tochkaNA(0) = (spoint(0) - centredugi(0)) * radiusdugi / dlinaradiusa1 + centredugi(0)
                                        tochkaNA(1) = (spoint(1) - centredugi(1)) * radiusdugi / dlinaradiusa1 + centredugi(1)

                                        dlinaradiusa1 = Math.Sqrt((tochkaNA(0) - spoint(0)) ^ 2 + (tochkaNA(1) - spoint(1)) ^ 2)

                                        If dlinaradiusa1 < 0.2 Then

                                            point1(0) = spoint(0)
                                            point1(1) = spoint(1)

                                            Try
                                                Dim ostatok As Double = 0

                                                For imas2 = imas To i - 1

                                                    If mas(imas2, 0) = 0 Then

                                                        Dim Radius As Double = mas(imas, 4)
                                                        Dim point11(2) As Double
                                                        point11(0) = point1(0)
                                                        point11(1) = point1(1)


                                                        Dim tochkaNaidena As Integer = 0

                                                        Dim tochkaSdviga(2) As Double

                                                        If imas2 = imas Then
                                                            ostatok = ostatok + Radius
                                                            While ostatok > rvector - 0.001
                                                                ostatok = ostatok - rvector
                                                                tochkaSdviga(0) = point1(0) + (point2(0) - point1(0)) * (Radius - ostatok) / Radius
                                                                tochkaSdviga(1) = point1(1) + (point2(1) - point1(1)) * (Radius - ostatok) / Radius
                                                                tochkaNaidena = 1
                                                                Exit While
                                                            End While
                                                        Else

                                                            Try

                                                                Dim x0 As Double = mas(imas2, 1)(0)
                                                                Dim y0 As Double = mas(imas2, 1)(1)

                                                                Dim x1 As Double = mas(imas2, 2)(0)
                                                                Dim y1 As Double = mas(imas2, 2)(1)

                                                                Dim xA As Double = point11(0)
                                                                Dim yA As Double = point11(1)

                                                                Dim xi, yi, xi1, yi1 As Double


                                                                xi = ((xA - x0) * (x1 - x0) + (yA - y0) * (y1 - y0) + Math.Sqrt(rvector * rvector * ((x1 - x0) * (x1 - x0) + (y1 - y0) * (y1 - y0)) - ((x1 - x0) * (yA - y0) - (xA - x0) * (y1 - y0)) ^ 2)) / ((x1 - x0) * (x1 - x0) + (y1 - y0) * (y1 - y0))
                                                                xi1 = ((xA - x0) * (x1 - x0) + (yA - y0) * (y1 - y0) - Math.Sqrt(rvector * rvector * ((x1 - x0) * (x1 - x0) + (y1 - y0) * (y1 - y0)) - ((x1 - x0) * (yA - y0) - (xA - x0) * (y1 - y0)) ^ 2)) / ((x1 - x0) * (x1 - x0) + (y1 - y0) * (y1 - y0))


                                                                If xi >= 0 And xi <= 1 Then 'есть пересечение с линией
                                                                    yi = y0 + xi * (y1 - y0)
                                                                    xi = x0 + xi * (x1 - x0)
                                                                    tochkaSdviga(0) = xi
                                                                    tochkaSdviga(1) = yi
                                                                    tochkaNaidena = 1
                                                                End If

                                                                If xi1 >= 0 And xi1 <= 1 Then 'есть пересечение с линией
                                                                    yi1 = y0 + xi1 * (y1 - y0)
                                                                    xi1 = x0 + xi1 * (x1 - x0)
                                                                    tochkaSdviga(0) = xi1
                                                                    tochkaSdviga(1) = yi1
                                                                    tochkaNaidena = 1
                                                                End If
                                                            Catch ex3 As Exception
                                                            End Try

                                                        End If

                                                        If tochkaNaidena = 1 Then
                                                            Try
                                                                tobj.Move(spoint, tochkaSdviga)
                                                            Catch ex11 As Exception
                                                            End Try
                                                            Exit For

                                                        End If
                                                    End If

                                                    If mas(imas2, 0) = 1 Then

                                                        Dim dlinabuldi As Double = Math.Sqrt(Math.Abs(point1(0) - point2(0)) * Math.Abs(point1(0) - point2(0)) + Math.Abs(point1(1) - point2(1)) * Math.Abs(point1(1) - point2(1)))


                                                        Dim radiusdugi1 As Double = mas(imas2, 3)
                                                        Dim centrdugi(2) As Double
                                                        centrdugi = mas(imas2, 5)


                                                        Dim point11(2) As Double 'точка от которой проэецируем на дугу

                                                        point11(0) = point1(0)
                                                        point11(1) = point1(1)


                                                        Dim tochkaNaidena As Integer = 0

                                                        Dim tochkaSdviga(2) As Double
                                                        Try
                                                            Dim x0 As Double = centrdugi(0)
                                                            Dim y0 As Double = centrdugi(1)

                                                            Dim x1 As Double = point11(0)
                                                            Dim y1 As Double = point11(1)

                                                            Dim dlinavectora As Double = Math.Sqrt((x0 - x1) * (x0 - x1) + (y0 - y1) * (y0 - y1))
                                                            Dim d1 As Double = (rvector * rvector - radiusdugi1 * radiusdugi1 + dlinavectora * dlinavectora) / (2 * dlinavectora)
                                                            If d1 < rvector Then
                                                                Dim h As Double = Math.Sqrt(rvector * rvector - d1 * d1)
                                                                Dim xh As Double = x1 + d1 * (x0 - x1) / dlinavectora
                                                                Dim yh As Double = y1 + d1 * (y0 - y1) / dlinavectora

                                                                Dim xc1, xc2, yc1, yc2 As Double

                                                                xc1 = xh + h * (y0 - y1) / dlinavectora
                                                                yc1 = yh - h * (x0 - x1) / dlinavectora
                                                                xc2 = xh - h * (y0 - y1) / dlinavectora
                                                                yc2 = yh + h * (x0 - x1) / dlinavectora


                                                                Dim dl11 As Double = Math.Sqrt((xc1 - point1(0)) * (xc1 - point1(0)) + (yc1 - point1(1)) * (yc1 - point1(1)))
                                                                Dim dl12 As Double = Math.Sqrt((xc2 - point1(0)) * (xc2 - point1(0)) + (yc2 - point1(1)) * (yc2 - point1(1)))
                                                                Dim dl21 As Double = Math.Sqrt((xc1 - point2(0)) * (xc1 - point2(0)) + (yc1 - point2(1)) * (yc1 - point2(1)))
                                                                Dim dl22 As Double = Math.Sqrt((xc2 - point2(0)) * (xc2 - point2(0)) + (yc2 - point2(1)) * (yc2 - point2(1)))

                                                                If dl11 + dl21 < dl12 + dl22 Then
                                                                    tochkaSdviga(0) = xc1
                                                                    tochkaSdviga(1) = yc1
                                                                    tochkaNaidena = 1
                                                                Else
                                                                    tochkaSdviga(0) = xc2
                                                                    tochkaSdviga(1) = yc2
                                                                    tochkaNaidena = 1
                                                                End If

                                                            End If

                                                        Catch ex3 As Exception
                                                        End Try

                                                        If tochkaNaidena = 1 Then
                                                            Try
                                                                tobj.Move(spoint, tochkaSdviga)
                                                            Catch ex11 As Exception
                                                            End Try
                                                            Exit For

                                                        End If


                                                    End If
                                                Next imas2
                                            Catch ex32 As Exception
                                            End Try
                                            Exit For
                                        End If
                                    End If
                                End If
                            Next imas
                        Catch ex4 As Exception

                        End Try
                    End If

                    ' The next pole, one row nearer the selected one, moves one step more.
                    rvector = rvector + shag

                Next
            Catch ex1 As Exception

            End Try

            ' Labels are drawn only when the first entry of the tool-strip combo box is chosen.
            If ToolStripComboBox1.SelectedIndex = 0 Then 'вставляем дименшены



                ' masRAZM and masRAZMkol are class fields that hold the labels from the previous
                ' run. Those labels are deleted first, so each run leaves a single set. A label
                ' that can no longer be deleted is skipped, and the count is then reset to 0.
                Try 'Удаляем созданные короткие размерные линии
                    For ismr3 = 0 To masRAZMkol - 1
                        Try
                            Dim razmObj As Object = masRAZM(ismr3)
                            razmObj.Delete()
                        Catch ex344 As Exception
                        End Try
                    Next
                    masRAZMkol = 0
                Catch ex343 As Exception
                End Try

                Try 'Добавляем размер строки 0
                    Try
                        Dim blRAZM As Object
                        Dim POINT5(2) As Double
                        Dim border(2) As Double
                        Dim point6(2) As Double
                        Dim rstoyka As Double
                        Dim tblrazm As Object

                        ' The first block labels the gaps below the selected row, between row S +
                        ' iras - 1 and row S + iras for iras 1 to icount. A row index past the
                        ' grid throws outside the inner Try, which ends this block while the
                        ' second block still runs.
                        For iras = 1 To icount 'подставка точек
                            tobj = Кабельное_освещение.Activdoc.HandleToObject(Кабельное_освещение.DataGridView2.Item(1, ComboBox1.SelectedIndex + iras - 1).Tag)
                            blRAZM = Кабельное_освещение.Activdoc.HandleToObject(Кабельное_освещение.DataGridView2.Item(1, ComboBox1.SelectedIndex + iras).Tag)
                            POINT5 = tobj.InsertionPoint
                            border = blRAZM.InsertionPoint
                            ' The label sits at the midpoint of the two insertion points and shows
                            ' their X-Y distance with one decimal. Example: poles at (0,0) and
                            ' (6,8) give the label "10.0" at (3,4).
                            point6(0) = (border(0) - POINT5(0)) / 2 + POINT5(0)
                            point6(1) = (border(1) - POINT5(1)) / 2 + POINT5(1)
                            point6(2) = 0
                            rstoyka = Math.Sqrt(Math.Abs(POINT5(0) - border(0)) * Math.Abs(POINT5(0) - border(0)) + Math.Abs(POINT5(1) - border(1)) * Math.Abs(POINT5(1) - border(1)))
                            Try
                                ' AddText uses a text height of 4; the label is then aligned,
                                ' moved into place and coloured.
                                tblrazm = Кабельное_освещение.Activdoc.ModelSpace.AddText(Format(rstoyka, "0.0"), point6, 4)
                                tblrazm.HorizontalAlignment = 1
                                tblrazm.VerticalAlignment = 2

                                Dim tochkaNol As Double() = New Double(2) {}


                                ' tochkaNol is a new array, so every element is 0 and the move
                                ' shifts the text by point6 itself.
                                tblrazm.Move(tochkaNol, point6)
                                tblrazm.color = 6
                                tblrazm.Update()

                                'Записываем линию куда следует

                                masRAZM(masRAZMkol) = tblrazm
                                masRAZMkol += 1
                            Catch ex22 As Exception
                            End Try
                        Next
                    Catch ex22 As Exception
                    End Try

                    ' The second block labels the gaps above the selected row, between rows S -
                    ' iras and S - iras + 1. If S is smaller than icount, the row index reaches
                    ' -1, and the resulting exception ends this block.
                    Try 'Добавляем размер строки 0
                        Dim blRAZM As Object
                        Dim POINT5(2) As Double
                        Dim border(2) As Double
                        Dim point6(2) As Double
                        Dim rstoyka As Double
                        Dim tblrazm As Object
                        For iras = 1 To icount 'подставка точек
                            tobj = Кабельное_освещение.Activdoc.HandleToObject(Кабельное_освещение.DataGridView2.Item(1, ComboBox1.SelectedIndex - iras).Tag)
                            blRAZM = Кабельное_освещение.Activdoc.HandleToObject(Кабельное_освещение.DataGridView2.Item(1, ComboBox1.SelectedIndex - iras + 1).Tag)
                            POINT5 = tobj.InsertionPoint
                            border = blRAZM.InsertionPoint
                            point6(0) = (border(0) - POINT5(0)) / 2 + POINT5(0)
                            point6(1) = (border(1) - POINT5(1)) / 2 + POINT5(1)
                            point6(2) = 0
                            rstoyka = Math.Sqrt(Math.Abs(POINT5(0) - border(0)) * Math.Abs(POINT5(0) - border(0)) + Math.Abs(POINT5(1) - border(1)) * Math.Abs(POINT5(1) - border(1)))
                            Try
                                tblrazm = Кабельное_освещение.Activdoc.ModelSpace.AddText(Format(rstoyka, "0.0"), point6, 4)
                                tblrazm.HorizontalAlignment = 1
                                tblrazm.VerticalAlignment = 2

                                Dim tochkaNol As Double() = New Double(2) {}


                                tblrazm.Move(tochkaNol, point6)
                                tblrazm.color = 6
                                tblrazm.Update()

                                'Записываем линию куда следует

                                masRAZM(masRAZMkol) = tblrazm
                                masRAZMkol += 1
                            Catch ex22 As Exception
                            End Try
                        Next
                    Catch ex22 As Exception
                    End Try

                    Кабельное_освещение.AcadApp.Update()
                Catch ex12 As Exception
                End Try
            End If

            Кабельное_освещение.DataGridView2.CurrentCell = Nothing

            ' The success toast appears whenever execution gets this far, including when some
            ' moves or labels were skipped by the empty Catch blocks.
            Try

                Dim toast As New ToastForm(rng.Next(2000, 2000), "Команда выполнена УСПЕШНО!!!") With {.Height = rng.Next(100, 100)}
                toast.Show()
            Catch ex6 As Exception
            End Try
        Catch ex As Exception

        End Try
    End Sub
End Class
