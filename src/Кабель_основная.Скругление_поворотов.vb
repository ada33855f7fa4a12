' Rounds the corners of a cable drawn as two dynamic blocks that follow one another. It adds one
' fillet arc for each conductor line that the cable type string in property 8 selects. SOPR reads
' point properties from both property arrays and moves them into drawing coordinates. It then
' intersects each pair of line segments to find the corner and derives the tangent length and the
' arc centre from a bend radius. It writes back into both arrays the straight length that remains
' once the tangent length is taken off, so each line ends where its arc starts. Each arc is drawn
' in both directions, the shorter one is kept, and its handle is appended to the caller's
' DugaHandle string.
Imports System.Management
Imports System.Security.Permissions
Imports System.CodeDom.Compiler
Imports System.Data.SqlServerCe
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Data.SQLite
Imports Newtonsoft.Json
Imports Microsoft.VisualBasic.ApplicationServices

Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form


#Region "Рисование на чертеже"


    ''' <summary>
    ''' The first array (vardynamicblockproperties) and the second array
    ''' (vardynamicblockpropertiespr) are both read and written through their .value members. T2 is
    ''' added to every point read from either array. T3 is taken off the corner only when the second
    ''' array's length is measured. sloy is the layer for the non-fibre lines. DugaHandle is only
    ''' ever extended, never cleared, so a caller can collect the arcs of several corners in one
    ''' string by calling this once per corner.
    ''' </summary>
    Public Sub SOPR(ByRef vardynamicblockproperties As Object, ByRef vardynamicblockpropertiespr As Object, ByVal radius As Double, ByVal T2() As Double, ByVal T3() As Double, ByVal sloy As String, ByRef DugaHandle As String)
        ' When the host is "NanoCAD.Application" nothing happens: no lengths are written, no arcs
        ' are drawn and DugaHandle is returned unchanged.
        If progIDstr <> "NanoCAD.Application" Then
            ' Any exception ends the method and its message is shown. Arcs already drawn, handles
            ' already appended and lengths already written all stay as they are.
            Try
                Dim xab As Double = 0
                Dim xap As Double = 0
                Dim xac As Double = 0
                Dim yac As Double = 0
                Dim xad As Double = 0
                Dim yda As Double = 0
                Dim fifthpoint As Double = 0
                Dim sixthpoint As Double = 0
                Dim Rad, Rap, Rbp, Rcp, Rdp, Rep As Double
                Dim B(2) As Double
                Dim C(2) As Double
                Dim QPoint(2) As Double
                Dim PPoint(2) As Double
                Dim Point(2) As Double
                Dim pointtangcd1(2) As Double
                Dim pointtangcd2(2) As Double
                Dim ptsed(2) As Double
                Dim rq(2) As Double
                ' These are declared as Object, so the CAD entities and their Angle, ArcLength,
                ' Handle and Layer members are reached through late binding. The numeric values
                ' stored in them are Doubles.
                Dim v3y1, ugoldp, Rtang, v2y1, v4y1, ArcLine1, ArcLine11, ObjArc, ObjArc1, v2x1, v3x1, v4x1, zn1, zn As Object
                Dim pointtangbc2(2) As Double
                Dim pointtangbc1(2) As Double
                Dim rt(2) As Double
                Dim qq(2) As Double

                ' Property 4 of each array is read as an angle in radians and turned into degrees,
                ' so 1.5708 becomes about 90. Only the four-case test on these two numbers uses
                ' them. That test picks which line keeps the base radius when the radii are
                ' offset.
                fifthpoint = Val((vardynamicblockpropertiespr(4).value * 180) / Math.PI)
                sixthpoint = Val((vardynamicblockproperties(4).value * 180) / Math.PI)

                ' All six radii start at the base radius and keep it unless one of the two offset
                ' blocks below runs. Each one serves one section further down: Rbp for properties
                ' 43/45, Rcp for DISTANCE/12, Rdp for 17/19, Rad for 21/23, Rep for 29/31 and Rap
                ' for 35/37.
                Rad = radius
                Rap = radius
                Rbp = radius
                Rcp = radius
                Rdp = radius
                Rep = radius
                ' The first of two identical offset computations. It runs for ComboBox1 index 2 on
                ' tab 0. The one below runs for CheckBox27 on tab 2. A tab index cannot be 0 and 2
                ' at once, so at most one of them changes the radii.
                If ComboBox1.SelectedIndex = 2 And Me.TabControl1.SelectedIndex = 0 Then


                    ' Each offset is the planar length of an (x, y) point value from the second
                    ' array, that is, its distance from (0, 0) in block coordinates. A value of
                    ' (3, 4) gives 5.
                    xab = Math.Sqrt((vardynamicblockpropertiespr(21).value(0)) ^ 2 + (vardynamicblockpropertiespr(21).value(1)) ^ 2)
                    ' xap, yac and yda are signed. Each becomes negative when its flag in the
                    ' first array (41, 15 or 40 respectively) equals 1, which moves that line to
                    ' the other side of the reference line.
                    If vardynamicblockproperties(41).value = 1 Then
                        xap = -Math.Sqrt((vardynamicblockpropertiespr(35).value(0)) ^ 2 + (vardynamicblockpropertiespr(35).value(1)) ^ 2)
                    Else
                        xap = Math.Sqrt((vardynamicblockpropertiespr(35).value(0)) ^ 2 + (vardynamicblockpropertiespr(35).value(1)) ^ 2)
                    End If

                    xac = Math.Sqrt((vardynamicblockpropertiespr(5).value(0)) ^ 2 + (vardynamicblockpropertiespr(5).value(1)) ^ 2)
                    If vardynamicblockproperties(15).value = 1 Then
                        yac = -Math.Sqrt((vardynamicblockpropertiespr(DISTANCE).value(0)) ^ 2 + (vardynamicblockpropertiespr(DISTANCE).value(1)) ^ 2)
                    Else
                        yac = Math.Sqrt((vardynamicblockpropertiespr(DISTANCE).value(0)) ^ 2 + (vardynamicblockpropertiespr(DISTANCE).value(1)) ^ 2)
                    End If

                    xad = Math.Sqrt((vardynamicblockpropertiespr(17).value(0)) ^ 2 + (vardynamicblockpropertiespr(17).value(1)) ^ 2)
                    If vardynamicblockproperties(40).value = 1 Then
                        yda = -Math.Sqrt((vardynamicblockpropertiespr(29).value(0)) ^ 2 + (vardynamicblockpropertiespr(29).value(1)) ^ 2)
                    Else
                        yda = Math.Sqrt((vardynamicblockpropertiespr(29).value(0)) ^ 2 + (vardynamicblockpropertiespr(29).value(1)) ^ 2)
                    End If
                    ' Four cases on the two angles in degrees. With fifth 120 and sixth 60 the
                    ' first case holds and the first branch runs. With fifth 60 and sixth 120,
                    ' every case that needs fifth > sixth fails, and the only other case needs
                    ' sixth >= 270. So the else branch runs.
                    If (fifthpoint > sixthpoint And fifthpoint <= 180 And sixthpoint < 180) Or (fifthpoint < sixthpoint And fifthpoint < 180 And sixthpoint >= 270) Or (fifthpoint > sixthpoint And fifthpoint > 180 And sixthpoint >= 180) Or (fifthpoint > sixthpoint And fifthpoint > 180 And sixthpoint > 90 And sixthpoint < 180) Then
                        ' The single-line types reach only the sections that use Rbp and Rcp. Rbp
                        ' keeps the base radius and Rcp is shifted by the signed yac. With radius
                        ' 100 and yac 3, Rcp is 103 here and 97 in the else branch.
                        If vardynamicblockproperties(8).value = "1) 1 Линия" Or vardynamicblockproperties(8).value = "2) 1 Линия с ВОЛС" Then
                            Rbp = Rbp
                            Rcp = Rbp + yac

                        Else
                            ' In this branch Rad keeps the base radius and every other line's
                            ' radius grows by xab plus that line's own offset. With radius 100,
                            ' xab 10, xap 4, xac 5, yac 3, xad 15 and yda 6, the radii are Rap
                            ' 114, Rbp 105, Rcp 113, Rdp 125 and Rep 116.
                            Rad = Rad
                            Rap = Rad + (xab + xap)
                            Rbp = Rad + (xab - xac)
                            Rcp = Rad + (xab + yac)
                            Rdp = Rad + (xab + xad)
                            Rep = Rad + (xab + yda)
                        End If
                    Else
                        If vardynamicblockproperties(8).value = "1) 1 Линия" Or vardynamicblockproperties(8).value = "2) 1 Линия с ВОЛС" Then
                            Rbp = Rbp
                            Rcp = Rbp - yac
                        Else
                            ' In this branch Rdp keeps the base radius and the others are measured
                            ' from it through xad. Rep still holds the base radius when it is read
                            ' here, so it equals Rdp + (xad - yda). With the same numbers as above
                            ' the radii are Rep 109, Rcp 112, Rbp 110, Rap 111 and Rad 125.
                            Rep = Rep + (xad - yda)
                            Rdp = Rdp
                            Rcp = Rdp + (xad - yac)
                            Rbp = Rdp + (xad - xac)
                            Rap = Rdp + (xad - xap)
                            Rad = Rdp + (xad + xab)

                        End If
                    End If
                End If
                ' This has the same formulas as the block above, applied for the CheckBox27 case
                ' on tab 2.
                If Me.CheckBox27.Checked And Me.TabControl1.SelectedIndex = 2 Then
                    xab = Math.Sqrt((vardynamicblockpropertiespr(21).value(0)) ^ 2 + (vardynamicblockpropertiespr(21).value(1)) ^ 2)
                    If vardynamicblockproperties(41).value = 1 Then
                        xap = -Math.Sqrt((vardynamicblockpropertiespr(35).value(0)) ^ 2 + (vardynamicblockpropertiespr(35).value(1)) ^ 2)
                    Else
                        xap = Math.Sqrt((vardynamicblockpropertiespr(35).value(0)) ^ 2 + (vardynamicblockpropertiespr(35).value(1)) ^ 2)
                    End If

                    xac = Math.Sqrt((vardynamicblockpropertiespr(5).value(0)) ^ 2 + (vardynamicblockpropertiespr(5).value(1)) ^ 2)
                    If vardynamicblockproperties(15).value = 1 Then
                        yac = -Math.Sqrt((vardynamicblockpropertiespr(DISTANCE).value(0)) ^ 2 + (vardynamicblockpropertiespr(DISTANCE).value(1)) ^ 2)
                    Else
                        yac = Math.Sqrt((vardynamicblockpropertiespr(DISTANCE).value(0)) ^ 2 + (vardynamicblockpropertiespr(DISTANCE).value(1)) ^ 2)
                    End If

                    xad = Math.Sqrt((vardynamicblockpropertiespr(17).value(0)) ^ 2 + (vardynamicblockpropertiespr(17).value(1)) ^ 2)
                    If vardynamicblockproperties(40).value = 1 Then
                        yda = -Math.Sqrt((vardynamicblockpropertiespr(29).value(0)) ^ 2 + (vardynamicblockpropertiespr(29).value(1)) ^ 2)
                    Else
                        yda = Math.Sqrt((vardynamicblockpropertiespr(29).value(0)) ^ 2 + (vardynamicblockpropertiespr(29).value(1)) ^ 2)
                    End If
                    If (fifthpoint > sixthpoint And fifthpoint <= 180 And sixthpoint < 180) Or (fifthpoint < sixthpoint And fifthpoint < 180 And sixthpoint >= 270) Or (fifthpoint > sixthpoint And fifthpoint > 180 And sixthpoint >= 180) Or (fifthpoint > sixthpoint And fifthpoint > 180 And sixthpoint > 90 And sixthpoint < 180) Then
                        If vardynamicblockproperties(8).value = "1) 1 Линия" Or vardynamicblockproperties(8).value = "2) 1 Линия с ВОЛС" Then
                            Rbp = Rbp
                            Rcp = Rbp + yac

                        Else
                            Rad = Rad
                            Rap = Rad + (xab + xap)
                            Rbp = Rad + (xab - xac)
                            Rcp = Rad + (xab + yac)
                            Rdp = Rad + (xab + xad)
                            Rep = Rad + (xab + yda)
                        End If
                    Else
                        If vardynamicblockproperties(8).value = "1) 1 Линия" Or vardynamicblockproperties(8).value = "2) 1 Линия с ВОЛС" Then
                            Rbp = Rbp
                            Rcp = Rbp - yac
                        Else
                            Rep = Rep + (xad - yda)
                            Rdp = Rdp
                            Rcp = Rdp + (xad - yac)
                            Rbp = Rdp + (xad - xac)
                            Rap = Rdp + (xad - xap)
                            Rad = Rdp + (xad + xab)

                        End If
                    End If
                End If

                ' This line runs for types 1, 2 and 7 to 14 with radius Rbp and layer sloy. The
                ' five sections after it repeat the same steps, each with its own property
                ' indices, radius and layer, so the notes on the steps are given here once.
                If vardynamicblockproperties(8).value = "1) 1 Линия" Or vardynamicblockproperties(8).value = "2) 1 Линия с ВОЛС" Or vardynamicblockproperties(8).value = "7) 3 Линии" Or vardynamicblockproperties(8).value = "8) 3 Линии с ВОЛС" Or vardynamicblockproperties(8).value = "9) 3 Линии с ВОЛС (1 шт. в)" Or vardynamicblockproperties(8).value = "10) 3 Линии с ВОЛС (1 шт. ср)" Or vardynamicblockproperties(8).value = "11) 3 Линии с ВОЛС (1 шт. н)" Or vardynamicblockproperties(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)" Or vardynamicblockproperties(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or vardynamicblockproperties(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)" Then
                    ' Q (property 43) and P (property 45) of the first array are the two ends of
                    ' its segment. The length written to property 44 below is measured from P.
                    QPoint = vardynamicblockproperties(43).value
                    PPoint = vardynamicblockproperties(45).value
                    ' A second array with more than 91 entries has its points for this line at 47
                    ' and 78, and its length goes to 46. A shorter array uses 43 and 45 and writes
                    ' to 42.
                    If vardynamicblockpropertiespr.Length > 90 Then
                        B = vardynamicblockpropertiespr(47).value
                        C = vardynamicblockpropertiespr(78).value
                    Else
                        B = vardynamicblockpropertiespr(43).value
                        C = vardynamicblockpropertiespr(45).value
                    End If
                    ' The first line runs through Point (Q) and pointtangcd1 (P), and the second
                    ' through pointtangcd2 (B) and ptsed (C). All four are shifted by T2. Z is
                    ' forced to 0 so that the corner and the arc lie in the XY plane.
                    Point(0) = QPoint(0) + T2(0)
                    Point(1) = QPoint(1) + T2(1)
                    Point(2) = 0
                    pointtangcd1(0) = PPoint(0) + T2(0)
                    pointtangcd1(1) = PPoint(1) + T2(1)
                    pointtangcd1(2) = 0

                    pointtangcd2(0) = B(0) + T2(0)
                    pointtangcd2(1) = B(1) + T2(1)
                    pointtangcd2(2) = 0


                    ptsed(0) = C(0) + T2(0)
                    ptsed(1) = C(1) + T2(1)
                    ptsed(2) = 0

                    ' Each arctangent of dx/dy gives a line's angle from the Y axis in (-π/2,
                    ' π/2), ignoring which way the segment runs. A horizontal segment has dy = 0,
                    ' so the Double division gives ±Infinity and the angle is ±π/2. The difference
                    ' is the angle between the two lines.
                    ugoldp = Math.Atan((Point(0) - pointtangcd1(0)) / (Point(1) - pointtangcd1(1))) - Math.Atan((pointtangcd2(0) - ptsed(0)) / (pointtangcd2(1) - ptsed(1)))

                    ' Only the line angle is known, not the segment direction, so the code always
                    ' works with the obtuse angle between the lines. A difference of 30° (π/6)
                    ' becomes 150°, and one of -30° becomes 210°. Both give the same tangent
                    ' length after Abs.
                    If Math.Abs(ugoldp) < (Math.PI / 2) Then
                        ugoldp = Math.PI - ugoldp
                    End If

                    ' Rtang is the tangent length, the distance from the corner to each point
                    ' where the arc touches a line. With R = 100 and lines at 90°, tan(45°) = 1,
                    ' so Rtang = 100. For the 150° case, tan(75°) ≈ 3.732, so Rtang ≈ 26.8. With
                    ' parallel lines the angle is π, and Rtang comes out as practically 0.
                    Rtang = Math.Abs(Rbp / Math.Tan(ugoldp / 2))

                    ' v2x1 is the 2D cross product of the two line directions, so it is 0 exactly
                    ' when the lines are parallel. v3x1 crosses the vector from B to Q with the
                    ' second direction, and together they fix where the lines meet.
                    v2x1 = (Point(0) - pointtangcd1(0)) * (ptsed(1) - pointtangcd2(1)) - (Point(1) - pointtangcd1(1)) * (ptsed(0) - pointtangcd2(0))
                    v3x1 = (Point(0) - pointtangcd2(0)) * (ptsed(1) - pointtangcd2(1)) - (Point(1) - pointtangcd2(1)) * (ptsed(0) - pointtangcd2(0))
                    v4x1 = (Point(0) - pointtangcd1(0)) * (Point(1) - pointtangcd2(1)) - (Point(1) - pointtangcd1(1)) * (Point(0) - pointtangcd2(0))

                    If v2x1 <> 0 Then
                        ' zn1 is the parameter of the intersection along the first line from Q
                        ' towards P. With Q (10,0), P (0,0), B (20,5) and C (20,15), v2x1 = 100
                        ' and v3x1 = -100, so zn1 = -1 and rq = (20,0), the corner where y = 0
                        ' meets x = 20.
                        zn1 = v3x1 / v2x1
                        zn = v4x1 / v2x1


                        rq(0) = Point(0) + zn1 * (pointtangcd1(0) - Point(0))
                        rq(1) = Point(1) + zn1 * (pointtangcd1(1) - Point(1))


                        ' The first array's length is the distance from P to the corner in block
                        ' coordinates, minus the tangent length, so the straight part stops where
                        ' the arc begins. In the example above with T2 = 0 and Rtang = 3, this
                        ' gives 20 - 3 = 17.
                        vardynamicblockproperties(44).value = Math.Sqrt(((PPoint(0) - (rq(0) - T2(0))) * (PPoint(0) - (rq(0) - T2(0))) + (PPoint(1) - (rq(1) - T2(1))) * (PPoint(1) - (rq(1) - T2(1))))) - Rtang

                        ' The second array's length is measured from B to the corner with T3
                        ' removed. In the same example with T3 = 0, |(20,5) - (20,0)| = 5, so 5 -
                        ' 3 = 2 is written.
                        If vardynamicblockpropertiespr.Length > 90 Then
                            vardynamicblockpropertiespr(46).value = Math.Sqrt(((B(0) - (rq(0) - T3(0))) * (B(0) - (rq(0) - T3(0))) + (B(1) - (rq(1) - T3(1))) * (B(1) - (rq(1) - T3(1))))) - Rtang
                        Else
                            vardynamicblockpropertiespr(42).value = Math.Sqrt(((B(0) - (rq(0) - T3(0))) * (B(0) - (rq(0) - T3(0))) + (B(1) - (rq(1) - T3(1))) * (B(1) - (rq(1) - T3(1))))) - Rtang
                        End If
                    Else
                        ' For parallel segments there is no corner, so zn1 = 0 puts rq on Point
                        ' itself, and no arc is drawn.
                        zn1 = 0
                        zn = 0

                        rq(0) = Point(0) + zn1 * (pointtangcd1(0) - Point(0))
                        rq(1) = Point(1) + zn1 * (pointtangcd1(1) - Point(1))

                        ' With no corner, rq - T2 is Q itself and Rtang is almost 0, so the first
                        ' length is the whole distance from P to Q.
                        vardynamicblockproperties(44).value = Math.Sqrt(((PPoint(0) - (rq(0) - T2(0))) * (PPoint(0) - (rq(0) - T2(0))) + (PPoint(1) - (rq(1) - T2(1))) * (PPoint(1) - (rq(1) - T2(1))))) - Rtang
                        If vardynamicblockpropertiespr.Length > 90 Then
                            vardynamicblockpropertiespr(46).value = Math.Sqrt(((B(0) - (rq(0) - T3(0))) * (B(0) - (rq(0) - T3(0))) + (B(1) - (rq(1) - T3(1))) * (B(1) - (rq(1) - T3(1))))) - Rtang
                        Else
                            vardynamicblockpropertiespr(42).value = Math.Sqrt(((B(0) - (rq(0) - T3(0))) * (B(0) - (rq(0) - T3(0))) + (B(1) - (rq(1) - T3(1))) * (B(1) - (rq(1) - T3(1))))) - Rtang
                        End If
                    End If

                    ' The parallel test is repeated, so only a real corner gets tangent points and
                    ' an arc. For parallel lines DugaHandle gets no entry for this line.
                    If v2x1 <> 0 Then
                    v3y1 = Math.Sqrt((rq(0) - pointtangcd1(0)) * (rq(0) - pointtangcd1(0)) + (rq(1) - pointtangcd1(1)) * (rq(1) - pointtangcd1(1)))
                    ' This tangent point lies on the first line at distance Rtang from the corner,
                    ' on P's side. In the example with Rtang 3 it is (17,0).
                    pointtangbc2(0) = rq(0) - (Rtang * (rq(0) - pointtangcd1(0))) / v3y1
                    pointtangbc2(1) = rq(1) - (Rtang * (rq(1) - pointtangcd1(1))) / v3y1
                    pointtangbc2(2) = 0

                    v3y1 = Math.Sqrt((rq(0) - ptsed(0)) * (rq(0) - ptsed(0)) + (rq(1) - ptsed(1)) * (rq(1) - ptsed(1)))
                    ' This tangent point lies on the second line at distance Rtang from the
                    ' corner, on the side away from C. In the example, C (20,15) gives (20,-3).
                    pointtangbc1(0) = rq(0) + (Rtang * (rq(0) - ptsed(0))) / v3y1
                    pointtangbc1(1) = rq(1) + (Rtang * (rq(1) - ptsed(1))) / v3y1
                    pointtangbc1(2) = 0

                    ' rt is the midpoint between the two tangent points. The direction from the
                    ' corner to rt is the bisector of the corner, and the arc centre lies on it.
                    rt(0) = (pointtangbc2(0) - pointtangbc1(0)) / 2 + pointtangbc1(0)
                    rt(1) = (pointtangbc2(1) - pointtangbc1(1)) / 2 + pointtangbc1(1)


                    ' The corner, a tangent point and the arc centre form a right triangle with
                    ' legs R and Rtang, so the centre lies sqrt(R² + Rtang²) from the corner. With
                    ' R = Rtang = 3 this is about 4.24.
                    v2y1 = Math.Sqrt(Rbp * Rbp + Rtang * Rtang)

                    v4y1 = Math.Sqrt((rq(0) - rt(0)) * (rq(0) - rt(0)) + (rq(1) - rt(1)) * (rq(1) - rt(1)))
                    ' qq is found by stepping from the corner towards rt by that distance and is
                    ' the centre of the arc. In the example rt is (18.5,-1.5), and qq comes out as
                    ' (17,-3), which is 3 from both tangent points.
                    qq(0) = rq(0) - ((v2y1 * (rq(0) - rt(0))) / v4y1)
                    qq(1) = rq(1) - ((v2y1 * (rq(1) - rt(1))) / v4y1)

                    ' These invisible helper lines run from the centre to each tangent point. Only
                    ' their Angle values are used, as the start and end angles of the arc, and
                    ' both lines are deleted once the arc is kept.
                    ArcLine1 = Activdoc.ModelSpace.AddLine(qq, pointtangbc2)
                    ArcLine1.Visible = False


                    ArcLine11 = Activdoc.ModelSpace.AddLine(qq, pointtangbc1)
                    ArcLine11.Visible = False


                    ' Two arcs are drawn with the same centre and radius but with the angles
                    ' swapped. Together they cover the full circle, and exactly one of them is the
                    ' fillet between the tangent points.
                    ObjArc = Activdoc.ModelSpace.AddArc(qq, Rbp, ArcLine1.Angle, ArcLine11.Angle)
                    ObjArc.Layer = sloy

                    ObjArc1 = Activdoc.ModelSpace.AddArc(qq, Rbp, ArcLine11.Angle, ArcLine1.Angle)
                    ObjArc1.Layer = sloy

                    ' The shorter arc is the fillet and is kept, and the other is deleted. When
                    ' both are equal, as with a half circle, ObjArc1 is deleted and ObjArc is
                    ' kept.
                    If ObjArc.ArcLength > ObjArc1.ArcLength Then
                        ObjArc.Delete()
                        ' Handles are joined with "^" and the first one has no leading separator.
                        ' With two arcs, for example, the string reads "A1^A2".
                        If DugaHandle = "" Then
                            DugaHandle = ObjArc1.Handle
                        Else
                            DugaHandle = DugaHandle + "^" + ObjArc1.Handle
                        End If
                    Else
                        ObjArc1.Delete()
                        If DugaHandle = "" Then
                            DugaHandle = ObjArc.Handle
                        Else
                            DugaHandle = DugaHandle + "^" + ObjArc.Handle
                        End If
                    End If

                    ' These deletes are reached only after the kept arc's handle has been
                    ' recorded. An exception before this point leaves the helper lines in the
                    ' drawing, hidden.
                    ArcLine1.Delete()
                    ArcLine11.Delete()
                    End If

                End If


                ' This runs only for the types with fibre on this line (2, 8, 10, 12 and 14). It
                ' uses radius Rcp, the DISTANCE/12 points of the first array and layer
                ' "Кабель_ВОЛС". It writes lengths 11 and 9.
                If vardynamicblockproperties(8).value = "2) 1 Линия с ВОЛС" Or vardynamicblockproperties(8).value = "8) 3 Линии с ВОЛС" Or vardynamicblockproperties(8).value = "10) 3 Линии с ВОЛС (1 шт. ср)" Or vardynamicblockproperties(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)" Or vardynamicblockproperties(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)" Then
                    QPoint = vardynamicblockproperties(DISTANCE).value
                    PPoint = vardynamicblockproperties(12).value

                    Point(0) = QPoint(0) + T2(0)
                    Point(1) = QPoint(1) + T2(1)
                    Point(2) = 0
                    pointtangcd1(0) = PPoint(0) + T2(0)
                    pointtangcd1(1) = PPoint(1) + T2(1)
                    pointtangcd1(2) = 0

                    ' Unlike the first section, the second array uses the same indices as the
                    ' first here, whatever its length.
                    B = vardynamicblockpropertiespr(DISTANCE).value
                    C = vardynamicblockpropertiespr(12).value

                    pointtangcd2(0) = B(0) + T2(0)
                    pointtangcd2(1) = B(1) + T2(1)
                    pointtangcd2(2) = 0

                    ptsed(0) = C(0) + T2(0)
                    ptsed(1) = C(1) + T2(1)
                    ptsed(2) = 0

                    ugoldp = Math.Atan((Point(0) - pointtangcd1(0)) / (Point(1) - pointtangcd1(1))) - Math.Atan((pointtangcd2(0) - ptsed(0)) / (pointtangcd2(1) - ptsed(1)))

                    If Math.Abs(ugoldp) < (Math.PI / 2) Then
                        ugoldp = Math.PI - ugoldp
                    End If

                    ' Rcp carries the yac offset, which is signed by flag 15 of the first array.
                    Rtang = Math.Abs(Rcp / Math.Tan(ugoldp / 2))

                    v2x1 = (Point(0) - pointtangcd1(0)) * (ptsed(1) - pointtangcd2(1)) - (Point(1) - pointtangcd1(1)) * (ptsed(0) - pointtangcd2(0))
                    v3x1 = (Point(0) - pointtangcd2(0)) * (ptsed(1) - pointtangcd2(1)) - (Point(1) - pointtangcd2(1)) * (ptsed(0) - pointtangcd2(0))
                    v4x1 = (Point(0) - pointtangcd1(0)) * (Point(1) - pointtangcd2(1)) - (Point(1) - pointtangcd1(1)) * (Point(0) - pointtangcd2(0))

                    If v2x1 <> 0 Then
                        zn1 = v3x1 / v2x1
                        zn = v4x1 / v2x1


                        rq(0) = Point(0) + zn1 * (pointtangcd1(0) - Point(0))
                        rq(1) = Point(1) + zn1 * (pointtangcd1(1) - Point(1))


                        vardynamicblockproperties(11).value = Math.Sqrt(((PPoint(0) - (rq(0) - T2(0))) * (PPoint(0) - (rq(0) - T2(0))) + (PPoint(1) - (rq(1) - T2(1))) * (PPoint(1) - (rq(1) - T2(1))))) - Rtang
                        vardynamicblockpropertiespr(9).value = Math.Sqrt(((B(0) - (rq(0) - T3(0))) * (B(0) - (rq(0) - T3(0))) + (B(1) - (rq(1) - T3(1))) * (B(1) - (rq(1) - T3(1))))) - Rtang
                    Else
                        zn1 = 0
                        zn = 0

                        rq(0) = Point(0) + zn1 * (pointtangcd1(0) - Point(0))
                        rq(1) = Point(1) + zn1 * (pointtangcd1(1) - Point(1))

                        vardynamicblockproperties(11).value = Math.Sqrt(((PPoint(0) - (rq(0) - T2(0))) * (PPoint(0) - (rq(0) - T2(0))) + (PPoint(1) - (rq(1) - T2(1))) * (PPoint(1) - (rq(1) - T2(1))))) - Rtang
                        vardynamicblockpropertiespr(9).value = Math.Sqrt(((B(0) - (rq(0) - T3(0))) * (B(0) - (rq(0) - T3(0))) + (B(1) - (rq(1) - T3(1))) * (B(1) - (rq(1) - T3(1))))) - Rtang
                    End If

                    If v2x1 <> 0 Then
                    v3y1 = Math.Sqrt((rq(0) - pointtangcd1(0)) * (rq(0) - pointtangcd1(0)) + (rq(1) - pointtangcd1(1)) * (rq(1) - pointtangcd1(1)))
                    pointtangbc2(0) = rq(0) - (Rtang * (rq(0) - pointtangcd1(0))) / v3y1
                    pointtangbc2(1) = rq(1) - (Rtang * (rq(1) - pointtangcd1(1))) / v3y1
                    pointtangbc2(2) = 0

                    v3y1 = Math.Sqrt((rq(0) - ptsed(0)) * (rq(0) - ptsed(0)) + (rq(1) - ptsed(1)) * (rq(1) - ptsed(1)))
                    pointtangbc1(0) = rq(0) + (Rtang * (rq(0) - ptsed(0))) / v3y1
                    pointtangbc1(1) = rq(1) + (Rtang * (rq(1) - ptsed(1))) / v3y1
                    pointtangbc1(2) = 0

                    rt(0) = (pointtangbc2(0) - pointtangbc1(0)) / 2 + pointtangbc1(0)
                    rt(1) = (pointtangbc2(1) - pointtangbc1(1)) / 2 + pointtangbc1(1)


                    v2y1 = Math.Sqrt(Rcp * Rcp + Rtang * Rtang)

                    v4y1 = Math.Sqrt((rq(0) - rt(0)) * (rq(0) - rt(0)) + (rq(1) - rt(1)) * (rq(1) - rt(1)))
                    qq(0) = rq(0) - ((v2y1 * (rq(0) - rt(0))) / v4y1)
                    qq(1) = rq(1) - ((v2y1 * (rq(1) - rt(1))) / v4y1)

                    ArcLine1 = Activdoc.ModelSpace.AddLine(qq, pointtangbc2)
                    ArcLine1.Visible = False


                    ArcLine11 = Activdoc.ModelSpace.AddLine(qq, pointtangbc1)
                    ArcLine11.Visible = False

                    ObjArc = Activdoc.ModelSpace.AddArc(qq, Rcp, ArcLine1.Angle, ArcLine11.Angle)
                    ' A failure to set the fibre layer is ignored, so the arc stays on whatever
                    ' layer it was created on. A failing sloy assignment in the other sections
                    ' instead ends the whole method.
                    Try
                        ObjArc.Layer = "Кабель_ВОЛС"
                    Catch ex As Exception
                    End Try

                    ObjArc1 = Activdoc.ModelSpace.AddArc(qq, Rcp, ArcLine11.Angle, ArcLine1.Angle)
                    Try
                        ObjArc1.Layer = "Кабель_ВОЛС"
                    Catch ex As Exception
                    End Try

                    If ObjArc.ArcLength > ObjArc1.ArcLength Then
                        ObjArc.Delete()
                        If DugaHandle = "" Then
                            DugaHandle = ObjArc1.Handle
                        Else
                            DugaHandle = DugaHandle + "^" + ObjArc1.Handle
                        End If
                    Else
                        ObjArc1.Delete()
                        If DugaHandle = "" Then
                            DugaHandle = ObjArc.Handle
                        Else
                            DugaHandle = DugaHandle + "^" + ObjArc.Handle
                        End If
                    End If

                    ArcLine1.Delete()
                    ArcLine11.Delete()
                    End If

                End If


                ' This runs for every type from 3 to 14. It uses radius Rdp, points 17/19 of both
                ' arrays and layer sloy, and writes lengths 18 and 16.
                If vardynamicblockproperties(8).value = "3) 2 Линии" Or vardynamicblockproperties(8).value = "4) 2 Линии с ВОЛС (2 шт.)" Or vardynamicblockproperties(8).value = "5) 2 Линии с ВОЛС (1 шт.в)" Or vardynamicblockproperties(8).value = "6) 2 Линии с ВОЛС (1 шт.н)" Or vardynamicblockproperties(8).value = "7) 3 Линии" Or vardynamicblockproperties(8).value = "8) 3 Линии с ВОЛС" Or vardynamicblockproperties(8).value = "9) 3 Линии с ВОЛС (1 шт. в)" Or vardynamicblockproperties(8).value = "10) 3 Линии с ВОЛС (1 шт. ср)" Or vardynamicblockproperties(8).value = "11) 3 Линии с ВОЛС (1 шт. н)" Or vardynamicblockproperties(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)" Or vardynamicblockproperties(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or vardynamicblockproperties(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)" Then
                    QPoint = vardynamicblockproperties(17).value
                    PPoint = vardynamicblockproperties(19).value

                    Point(0) = QPoint(0) + T2(0)
                    Point(1) = QPoint(1) + T2(1)
                    Point(2) = 0
                    pointtangcd1(0) = PPoint(0) + T2(0)
                    pointtangcd1(1) = PPoint(1) + T2(1)
                    pointtangcd1(2) = 0

                    B = vardynamicblockpropertiespr(17).value
                    C = vardynamicblockpropertiespr(19).value

                    pointtangcd2(0) = B(0) + T2(0)
                    pointtangcd2(1) = B(1) + T2(1)
                    pointtangcd2(2) = 0

                    ptsed(0) = C(0) + T2(0)
                    ptsed(1) = C(1) + T2(1)
                    ptsed(2) = 0

                    ugoldp = Math.Atan((Point(0) - pointtangcd1(0)) / (Point(1) - pointtangcd1(1))) - Math.Atan((pointtangcd2(0) - ptsed(0)) / (pointtangcd2(1) - ptsed(1)))

                    If Math.Abs(ugoldp) < (Math.PI / 2) Then
                        ugoldp = Math.PI - ugoldp
                    End If

                    ' Rdp is the radius that keeps the base value in the else branch of the offset
                    ' choice.
                    Rtang = Math.Abs(Rdp / Math.Tan(ugoldp / 2))

                    v2x1 = (Point(0) - pointtangcd1(0)) * (ptsed(1) - pointtangcd2(1)) - (Point(1) - pointtangcd1(1)) * (ptsed(0) - pointtangcd2(0))
                    v3x1 = (Point(0) - pointtangcd2(0)) * (ptsed(1) - pointtangcd2(1)) - (Point(1) - pointtangcd2(1)) * (ptsed(0) - pointtangcd2(0))
                    v4x1 = (Point(0) - pointtangcd1(0)) * (Point(1) - pointtangcd2(1)) - (Point(1) - pointtangcd1(1)) * (Point(0) - pointtangcd2(0))

                    If v2x1 <> 0 Then
                        zn1 = v3x1 / v2x1
                        zn = v4x1 / v2x1


                        rq(0) = Point(0) + zn1 * (pointtangcd1(0) - Point(0))
                        rq(1) = Point(1) + zn1 * (pointtangcd1(1) - Point(1))


                        vardynamicblockproperties(18).value = Math.Sqrt(((PPoint(0) - (rq(0) - T2(0))) * (PPoint(0) - (rq(0) - T2(0))) + (PPoint(1) - (rq(1) - T2(1))) * (PPoint(1) - (rq(1) - T2(1))))) - Rtang
                        vardynamicblockpropertiespr(16).value = Math.Sqrt(((B(0) - (rq(0) - T3(0))) * (B(0) - (rq(0) - T3(0))) + (B(1) - (rq(1) - T3(1))) * (B(1) - (rq(1) - T3(1))))) - Rtang
                    Else
                        zn1 = 0
                        zn = 0

                        rq(0) = Point(0) + zn1 * (pointtangcd1(0) - Point(0))
                        rq(1) = Point(1) + zn1 * (pointtangcd1(1) - Point(1))

                        vardynamicblockproperties(18).value = Math.Sqrt(((PPoint(0) - (rq(0) - T2(0))) * (PPoint(0) - (rq(0) - T2(0))) + (PPoint(1) - (rq(1) - T2(1))) * (PPoint(1) - (rq(1) - T2(1))))) - Rtang
                        vardynamicblockpropertiespr(16).value = Math.Sqrt(((B(0) - (rq(0) - T3(0))) * (B(0) - (rq(0) - T3(0))) + (B(1) - (rq(1) - T3(1))) * (B(1) - (rq(1) - T3(1))))) - Rtang
                    End If

                    If v2x1 <> 0 Then
                    v3y1 = Math.Sqrt((rq(0) - pointtangcd1(0)) * (rq(0) - pointtangcd1(0)) + (rq(1) - pointtangcd1(1)) * (rq(1) - pointtangcd1(1)))
                    pointtangbc2(0) = rq(0) - (Rtang * (rq(0) - pointtangcd1(0))) / v3y1
                    pointtangbc2(1) = rq(1) - (Rtang * (rq(1) - pointtangcd1(1))) / v3y1
                    pointtangbc2(2) = 0

                    v3y1 = Math.Sqrt((rq(0) - ptsed(0)) * (rq(0) - ptsed(0)) + (rq(1) - ptsed(1)) * (rq(1) - ptsed(1)))
                    pointtangbc1(0) = rq(0) + (Rtang * (rq(0) - ptsed(0))) / v3y1
                    pointtangbc1(1) = rq(1) + (Rtang * (rq(1) - ptsed(1))) / v3y1
                    pointtangbc1(2) = 0

                    rt(0) = (pointtangbc2(0) - pointtangbc1(0)) / 2 + pointtangbc1(0)
                    rt(1) = (pointtangbc2(1) - pointtangbc1(1)) / 2 + pointtangbc1(1)


                    v2y1 = Math.Sqrt(Rdp * Rdp + Rtang * Rtang)

                    v4y1 = Math.Sqrt((rq(0) - rt(0)) * (rq(0) - rt(0)) + (rq(1) - rt(1)) * (rq(1) - rt(1)))
                    qq(0) = rq(0) - ((v2y1 * (rq(0) - rt(0))) / v4y1)
                    qq(1) = rq(1) - ((v2y1 * (rq(1) - rt(1))) / v4y1)

                    ArcLine1 = Activdoc.ModelSpace.AddLine(qq, pointtangbc2)
                    ArcLine1.Visible = False


                    ArcLine11 = Activdoc.ModelSpace.AddLine(qq, pointtangbc1)
                    ArcLine11.Visible = False

                    ObjArc = Activdoc.ModelSpace.AddArc(qq, Rdp, ArcLine1.Angle, ArcLine11.Angle)
                    ObjArc.Layer = sloy

                    ObjArc1 = Activdoc.ModelSpace.AddArc(qq, Rdp, ArcLine11.Angle, ArcLine1.Angle)
                    ObjArc1.Layer = sloy

                    If ObjArc.ArcLength > ObjArc1.ArcLength Then
                        ObjArc.Delete()
                        If DugaHandle = "" Then
                            DugaHandle = ObjArc1.Handle
                        Else
                            DugaHandle = DugaHandle + "^" + ObjArc1.Handle
                        End If
                    Else
                        ObjArc1.Delete()
                        If DugaHandle = "" Then
                            DugaHandle = ObjArc.Handle
                        Else
                            DugaHandle = DugaHandle + "^" + ObjArc.Handle
                        End If
                    End If

                    ArcLine1.Delete()
                    ArcLine11.Delete()
                    End If

                End If


                ' This runs for the same types as the previous section. It uses radius Rad, points
                ' 21/23 of both arrays and layer sloy, and writes lengths 22 and 20.
                If vardynamicblockproperties(8).value = "3) 2 Линии" Or vardynamicblockproperties(8).value = "4) 2 Линии с ВОЛС (2 шт.)" Or vardynamicblockproperties(8).value = "5) 2 Линии с ВОЛС (1 шт.в)" Or vardynamicblockproperties(8).value = "6) 2 Линии с ВОЛС (1 шт.н)" Or vardynamicblockproperties(8).value = "7) 3 Линии" Or vardynamicblockproperties(8).value = "8) 3 Линии с ВОЛС" Or vardynamicblockproperties(8).value = "9) 3 Линии с ВОЛС (1 шт. в)" Or vardynamicblockproperties(8).value = "10) 3 Линии с ВОЛС (1 шт. ср)" Or vardynamicblockproperties(8).value = "11) 3 Линии с ВОЛС (1 шт. н)" Or vardynamicblockproperties(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)" Or vardynamicblockproperties(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or vardynamicblockproperties(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)" Then
                    QPoint = vardynamicblockproperties(21).value
                    PPoint = vardynamicblockproperties(23).value

                    Point(0) = QPoint(0) + T2(0)
                    Point(1) = QPoint(1) + T2(1)
                    Point(2) = 0
                    pointtangcd1(0) = PPoint(0) + T2(0)
                    pointtangcd1(1) = PPoint(1) + T2(1)
                    pointtangcd1(2) = 0

                    B = vardynamicblockpropertiespr(21).value
                    C = vardynamicblockpropertiespr(23).value

                    pointtangcd2(0) = B(0) + T2(0)
                    pointtangcd2(1) = B(1) + T2(1)
                    pointtangcd2(2) = 0

                    ptsed(0) = C(0) + T2(0)
                    ptsed(1) = C(1) + T2(1)
                    ptsed(2) = 0

                    ugoldp = Math.Atan((Point(0) - pointtangcd1(0)) / (Point(1) - pointtangcd1(1))) - Math.Atan((pointtangcd2(0) - ptsed(0)) / (pointtangcd2(1) - ptsed(1)))

                    If Math.Abs(ugoldp) < (Math.PI / 2) Then
                        ugoldp = Math.PI - ugoldp
                    End If

                    ' Rad keeps the base radius in the first branch of the offset choice. xab, the
                    ' length of point 21 of the second array, is the offset added to every other
                    ' line.
                    Rtang = Math.Abs(Rad / Math.Tan(ugoldp / 2))

                    v2x1 = (Point(0) - pointtangcd1(0)) * (ptsed(1) - pointtangcd2(1)) - (Point(1) - pointtangcd1(1)) * (ptsed(0) - pointtangcd2(0))
                    v3x1 = (Point(0) - pointtangcd2(0)) * (ptsed(1) - pointtangcd2(1)) - (Point(1) - pointtangcd2(1)) * (ptsed(0) - pointtangcd2(0))
                    v4x1 = (Point(0) - pointtangcd1(0)) * (Point(1) - pointtangcd2(1)) - (Point(1) - pointtangcd1(1)) * (Point(0) - pointtangcd2(0))

                    If v2x1 <> 0 Then
                        zn1 = v3x1 / v2x1
                        zn = v4x1 / v2x1


                        rq(0) = Point(0) + zn1 * (pointtangcd1(0) - Point(0))
                        rq(1) = Point(1) + zn1 * (pointtangcd1(1) - Point(1))


                        vardynamicblockproperties(22).value = Math.Sqrt(((PPoint(0) - (rq(0) - T2(0))) * (PPoint(0) - (rq(0) - T2(0))) + (PPoint(1) - (rq(1) - T2(1))) * (PPoint(1) - (rq(1) - T2(1))))) - Rtang
                        vardynamicblockpropertiespr(20).value = Math.Sqrt(((B(0) - (rq(0) - T3(0))) * (B(0) - (rq(0) - T3(0))) + (B(1) - (rq(1) - T3(1))) * (B(1) - (rq(1) - T3(1))))) - Rtang
                    Else
                        zn1 = 0
                        zn = 0

                        rq(0) = Point(0) + zn1 * (pointtangcd1(0) - Point(0))
                        rq(1) = Point(1) + zn1 * (pointtangcd1(1) - Point(1))

                        vardynamicblockproperties(22).value = Math.Sqrt(((PPoint(0) - (rq(0) - T2(0))) * (PPoint(0) - (rq(0) - T2(0))) + (PPoint(1) - (rq(1) - T2(1))) * (PPoint(1) - (rq(1) - T2(1))))) - Rtang
                        vardynamicblockpropertiespr(20).value = Math.Sqrt(((B(0) - (rq(0) - T3(0))) * (B(0) - (rq(0) - T3(0))) + (B(1) - (rq(1) - T3(1))) * (B(1) - (rq(1) - T3(1))))) - Rtang
                    End If

                    If v2x1 <> 0 Then
                    v3y1 = Math.Sqrt((rq(0) - pointtangcd1(0)) * (rq(0) - pointtangcd1(0)) + (rq(1) - pointtangcd1(1)) * (rq(1) - pointtangcd1(1)))
                    pointtangbc2(0) = rq(0) - (Rtang * (rq(0) - pointtangcd1(0))) / v3y1
                    pointtangbc2(1) = rq(1) - (Rtang * (rq(1) - pointtangcd1(1))) / v3y1
                    pointtangbc2(2) = 0

                    v3y1 = Math.Sqrt((rq(0) - ptsed(0)) * (rq(0) - ptsed(0)) + (rq(1) - ptsed(1)) * (rq(1) - ptsed(1)))
                    pointtangbc1(0) = rq(0) + (Rtang * (rq(0) - ptsed(0))) / v3y1
                    pointtangbc1(1) = rq(1) + (Rtang * (rq(1) - ptsed(1))) / v3y1
                    pointtangbc1(2) = 0

                    rt(0) = (pointtangbc2(0) - pointtangbc1(0)) / 2 + pointtangbc1(0)
                    rt(1) = (pointtangbc2(1) - pointtangbc1(1)) / 2 + pointtangbc1(1)


                    v2y1 = Math.Sqrt(Rad * Rad + Rtang * Rtang)

                    v4y1 = Math.Sqrt((rq(0) - rt(0)) * (rq(0) - rt(0)) + (rq(1) - rt(1)) * (rq(1) - rt(1)))
                    qq(0) = rq(0) - ((v2y1 * (rq(0) - rt(0))) / v4y1)
                    qq(1) = rq(1) - ((v2y1 * (rq(1) - rt(1))) / v4y1)

                    ArcLine1 = Activdoc.ModelSpace.AddLine(qq, pointtangbc2)
                    ArcLine1.Visible = False


                    ArcLine11 = Activdoc.ModelSpace.AddLine(qq, pointtangbc1)
                    ArcLine11.Visible = False

                    ObjArc = Activdoc.ModelSpace.AddArc(qq, Rad, ArcLine1.Angle, ArcLine11.Angle)
                    ObjArc.Layer = sloy

                    ObjArc1 = Activdoc.ModelSpace.AddArc(qq, Rad, ArcLine11.Angle, ArcLine1.Angle)
                    ObjArc1.Layer = sloy

                    If ObjArc.ArcLength > ObjArc1.ArcLength Then
                        ObjArc.Delete()
                        If DugaHandle = "" Then
                            DugaHandle = ObjArc1.Handle
                        Else
                            DugaHandle = DugaHandle + "^" + ObjArc1.Handle
                        End If
                    Else
                        ObjArc1.Delete()
                        If DugaHandle = "" Then
                            DugaHandle = ObjArc.Handle
                        Else
                            DugaHandle = DugaHandle + "^" + ObjArc.Handle
                        End If
                    End If

                    ArcLine1.Delete()
                    ArcLine11.Delete()
                    End If

                End If

                ' This runs for types 4, 5, 8, 9, 13 and 14. It uses radius Rep, points 29/31 of
                ' both arrays and layer "Кабель_ВОЛС", and writes lengths 30 and 28.
                If vardynamicblockproperties(8).value = "4) 2 Линии с ВОЛС (2 шт.)" Or vardynamicblockproperties(8).value = "5) 2 Линии с ВОЛС (1 шт.в)" Or vardynamicblockproperties(8).value = "8) 3 Линии с ВОЛС" Or vardynamicblockproperties(8).value = "9) 3 Линии с ВОЛС (1 шт. в)" Or vardynamicblockproperties(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or vardynamicblockproperties(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)" Then
                    QPoint = vardynamicblockproperties(29).value
                    PPoint = vardynamicblockproperties(31).value

                    Point(0) = QPoint(0) + T2(0)
                    Point(1) = QPoint(1) + T2(1)
                    Point(2) = 0
                    pointtangcd1(0) = PPoint(0) + T2(0)
                    pointtangcd1(1) = PPoint(1) + T2(1)
                    pointtangcd1(2) = 0

                    B = vardynamicblockpropertiespr(29).value
                    C = vardynamicblockpropertiespr(31).value

                    pointtangcd2(0) = B(0) + T2(0)
                    pointtangcd2(1) = B(1) + T2(1)
                    pointtangcd2(2) = 0

                    ptsed(0) = C(0) + T2(0)
                    ptsed(1) = C(1) + T2(1)
                    ptsed(2) = 0

                    ugoldp = Math.Atan((Point(0) - pointtangcd1(0)) / (Point(1) - pointtangcd1(1))) - Math.Atan((pointtangcd2(0) - ptsed(0)) / (pointtangcd2(1) - ptsed(1)))

                    If Math.Abs(ugoldp) < (Math.PI / 2) Then
                        ugoldp = Math.PI - ugoldp
                    End If

                    ' Rep carries yda, the length of point 29 of the second array, signed by flag
                    ' 40 of the first array.
                    Rtang = Math.Abs(Rep / Math.Tan(ugoldp / 2))

                    v2x1 = (Point(0) - pointtangcd1(0)) * (ptsed(1) - pointtangcd2(1)) - (Point(1) - pointtangcd1(1)) * (ptsed(0) - pointtangcd2(0))
                    v3x1 = (Point(0) - pointtangcd2(0)) * (ptsed(1) - pointtangcd2(1)) - (Point(1) - pointtangcd2(1)) * (ptsed(0) - pointtangcd2(0))
                    v4x1 = (Point(0) - pointtangcd1(0)) * (Point(1) - pointtangcd2(1)) - (Point(1) - pointtangcd1(1)) * (Point(0) - pointtangcd2(0))

                    If v2x1 <> 0 Then
                        zn1 = v3x1 / v2x1
                        zn = v4x1 / v2x1


                        rq(0) = Point(0) + zn1 * (pointtangcd1(0) - Point(0))
                        rq(1) = Point(1) + zn1 * (pointtangcd1(1) - Point(1))


                        vardynamicblockproperties(30).value = Math.Sqrt(((PPoint(0) - (rq(0) - T2(0))) * (PPoint(0) - (rq(0) - T2(0))) + (PPoint(1) - (rq(1) - T2(1))) * (PPoint(1) - (rq(1) - T2(1))))) - Rtang
                        vardynamicblockpropertiespr(28).value = Math.Sqrt(((B(0) - (rq(0) - T3(0))) * (B(0) - (rq(0) - T3(0))) + (B(1) - (rq(1) - T3(1))) * (B(1) - (rq(1) - T3(1))))) - Rtang
                    Else
                        zn1 = 0
                        zn = 0

                        rq(0) = Point(0) + zn1 * (pointtangcd1(0) - Point(0))
                        rq(1) = Point(1) + zn1 * (pointtangcd1(1) - Point(1))

                        vardynamicblockproperties(30).value = Math.Sqrt(((PPoint(0) - (rq(0) - T2(0))) * (PPoint(0) - (rq(0) - T2(0))) + (PPoint(1) - (rq(1) - T2(1))) * (PPoint(1) - (rq(1) - T2(1))))) - Rtang
                        vardynamicblockpropertiespr(28).value = Math.Sqrt(((B(0) - (rq(0) - T3(0))) * (B(0) - (rq(0) - T3(0))) + (B(1) - (rq(1) - T3(1))) * (B(1) - (rq(1) - T3(1))))) - Rtang
                    End If

                    If v2x1 <> 0 Then
                    v3y1 = Math.Sqrt((rq(0) - pointtangcd1(0)) * (rq(0) - pointtangcd1(0)) + (rq(1) - pointtangcd1(1)) * (rq(1) - pointtangcd1(1)))
                    pointtangbc2(0) = rq(0) - (Rtang * (rq(0) - pointtangcd1(0))) / v3y1
                    pointtangbc2(1) = rq(1) - (Rtang * (rq(1) - pointtangcd1(1))) / v3y1
                    pointtangbc2(2) = 0

                    v3y1 = Math.Sqrt((rq(0) - ptsed(0)) * (rq(0) - ptsed(0)) + (rq(1) - ptsed(1)) * (rq(1) - ptsed(1)))
                    pointtangbc1(0) = rq(0) + (Rtang * (rq(0) - ptsed(0))) / v3y1
                    pointtangbc1(1) = rq(1) + (Rtang * (rq(1) - ptsed(1))) / v3y1
                    pointtangbc1(2) = 0

                    rt(0) = (pointtangbc2(0) - pointtangbc1(0)) / 2 + pointtangbc1(0)
                    rt(1) = (pointtangbc2(1) - pointtangbc1(1)) / 2 + pointtangbc1(1)


                    v2y1 = Math.Sqrt(Rep * Rep + Rtang * Rtang)

                    v4y1 = Math.Sqrt((rq(0) - rt(0)) * (rq(0) - rt(0)) + (rq(1) - rt(1)) * (rq(1) - rt(1)))
                    qq(0) = rq(0) - ((v2y1 * (rq(0) - rt(0))) / v4y1)
                    qq(1) = rq(1) - ((v2y1 * (rq(1) - rt(1))) / v4y1)

                    ArcLine1 = Activdoc.ModelSpace.AddLine(qq, pointtangbc2)
                    ArcLine1.Visible = False


                    ArcLine11 = Activdoc.ModelSpace.AddLine(qq, pointtangbc1)
                    ArcLine11.Visible = False

                    ObjArc = Activdoc.ModelSpace.AddArc(qq, Rep, ArcLine1.Angle, ArcLine11.Angle)
                    ' As for the fibre above, a layer that cannot be set leaves the arc on its
                    ' default layer and drawing goes on.
                    Try
                        ObjArc.Layer = "Кабель_ВОЛС"
                    Catch ex As Exception
                    End Try

                    ObjArc1 = Activdoc.ModelSpace.AddArc(qq, Rep, ArcLine11.Angle, ArcLine1.Angle)
                    Try
                        ObjArc1.Layer = "Кабель_ВОЛС"
                    Catch ex As Exception
                    End Try

                    If ObjArc.ArcLength > ObjArc1.ArcLength Then
                        ObjArc.Delete()
                        If DugaHandle = "" Then
                            DugaHandle = ObjArc1.Handle
                        Else
                            DugaHandle = DugaHandle + "^" + ObjArc1.Handle
                        End If
                    Else
                        ObjArc1.Delete()
                        If DugaHandle = "" Then
                            DugaHandle = ObjArc.Handle
                        Else
                            DugaHandle = DugaHandle + "^" + ObjArc.Handle
                        End If
                    End If

                    ArcLine1.Delete()
                    ArcLine11.Delete()
                    End If

                End If

                ' This runs for types 4, 6, 8, 11, 12 and 13. It uses radius Rap, points 35/37 of
                ' both arrays and layer "Кабель_ВОЛС", and writes lengths 36 and 34.
                If vardynamicblockproperties(8).value = "4) 2 Линии с ВОЛС (2 шт.)" Or vardynamicblockproperties(8).value = "6) 2 Линии с ВОЛС (1 шт.н)" Or vardynamicblockproperties(8).value = "8) 3 Линии с ВОЛС" Or vardynamicblockproperties(8).value = "11) 3 Линии с ВОЛС (1 шт. н)" Or vardynamicblockproperties(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or vardynamicblockproperties(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)" Then
                    QPoint = vardynamicblockproperties(35).value
                    PPoint = vardynamicblockproperties(37).value

                    Point(0) = QPoint(0) + T2(0)
                    Point(1) = QPoint(1) + T2(1)
                    Point(2) = 0
                    pointtangcd1(0) = PPoint(0) + T2(0)
                    pointtangcd1(1) = PPoint(1) + T2(1)
                    pointtangcd1(2) = 0

                    B = vardynamicblockpropertiespr(35).value
                    C = vardynamicblockpropertiespr(37).value

                    pointtangcd2(0) = B(0) + T2(0)
                    pointtangcd2(1) = B(1) + T2(1)
                    pointtangcd2(2) = 0

                    ptsed(0) = C(0) + T2(0)
                    ptsed(1) = C(1) + T2(1)
                    ptsed(2) = 0

                    ugoldp = Math.Atan((Point(0) - pointtangcd1(0)) / (Point(1) - pointtangcd1(1))) - Math.Atan((pointtangcd2(0) - ptsed(0)) / (pointtangcd2(1) - ptsed(1)))

                    If Math.Abs(ugoldp) < (Math.PI / 2) Then
                        ugoldp = Math.PI - ugoldp
                    End If

                    ' Rap carries xap, the length of point 35 of the second array, signed by flag
                    ' 41 of the first array.
                    Rtang = Math.Abs(Rap / Math.Tan(ugoldp / 2))

                    v2x1 = (Point(0) - pointtangcd1(0)) * (ptsed(1) - pointtangcd2(1)) - (Point(1) - pointtangcd1(1)) * (ptsed(0) - pointtangcd2(0))
                    v3x1 = (Point(0) - pointtangcd2(0)) * (ptsed(1) - pointtangcd2(1)) - (Point(1) - pointtangcd2(1)) * (ptsed(0) - pointtangcd2(0))
                    v4x1 = (Point(0) - pointtangcd1(0)) * (Point(1) - pointtangcd2(1)) - (Point(1) - pointtangcd1(1)) * (Point(0) - pointtangcd2(0))

                    If v2x1 <> 0 Then
                        zn1 = v3x1 / v2x1
                        zn = v4x1 / v2x1


                        rq(0) = Point(0) + zn1 * (pointtangcd1(0) - Point(0))
                        rq(1) = Point(1) + zn1 * (pointtangcd1(1) - Point(1))


                        vardynamicblockproperties(36).value = Math.Sqrt(((PPoint(0) - (rq(0) - T2(0))) * (PPoint(0) - (rq(0) - T2(0))) + (PPoint(1) - (rq(1) - T2(1))) * (PPoint(1) - (rq(1) - T2(1))))) - Rtang
                        vardynamicblockpropertiespr(34).value = Math.Sqrt(((B(0) - (rq(0) - T3(0))) * (B(0) - (rq(0) - T3(0))) + (B(1) - (rq(1) - T3(1))) * (B(1) - (rq(1) - T3(1))))) - Rtang
                    Else
                        zn1 = 0
                        zn = 0

                        rq(0) = Point(0) + zn1 * (pointtangcd1(0) - Point(0))
                        rq(1) = Point(1) + zn1 * (pointtangcd1(1) - Point(1))

                        vardynamicblockproperties(36).value = Math.Sqrt(((PPoint(0) - (rq(0) - T2(0))) * (PPoint(0) - (rq(0) - T2(0))) + (PPoint(1) - (rq(1) - T2(1))) * (PPoint(1) - (rq(1) - T2(1))))) - Rtang
                        vardynamicblockpropertiespr(34).value = Math.Sqrt(((B(0) - (rq(0) - T3(0))) * (B(0) - (rq(0) - T3(0))) + (B(1) - (rq(1) - T3(1))) * (B(1) - (rq(1) - T3(1))))) - Rtang
                    End If

                    If v2x1 <> 0 Then
                    v3y1 = Math.Sqrt((rq(0) - pointtangcd1(0)) * (rq(0) - pointtangcd1(0)) + (rq(1) - pointtangcd1(1)) * (rq(1) - pointtangcd1(1)))
                    pointtangbc2(0) = rq(0) - (Rtang * (rq(0) - pointtangcd1(0))) / v3y1
                    pointtangbc2(1) = rq(1) - (Rtang * (rq(1) - pointtangcd1(1))) / v3y1
                    pointtangbc2(2) = 0

                    v3y1 = Math.Sqrt((rq(0) - ptsed(0)) * (rq(0) - ptsed(0)) + (rq(1) - ptsed(1)) * (rq(1) - ptsed(1)))
                    pointtangbc1(0) = rq(0) + (Rtang * (rq(0) - ptsed(0))) / v3y1
                    pointtangbc1(1) = rq(1) + (Rtang * (rq(1) - ptsed(1))) / v3y1
                    pointtangbc1(2) = 0

                    rt(0) = (pointtangbc2(0) - pointtangbc1(0)) / 2 + pointtangbc1(0)
                    rt(1) = (pointtangbc2(1) - pointtangbc1(1)) / 2 + pointtangbc1(1)


                    v2y1 = Math.Sqrt(Rap * Rap + Rtang * Rtang)

                    v4y1 = Math.Sqrt((rq(0) - rt(0)) * (rq(0) - rt(0)) + (rq(1) - rt(1)) * (rq(1) - rt(1)))
                    qq(0) = rq(0) - ((v2y1 * (rq(0) - rt(0))) / v4y1)
                    qq(1) = rq(1) - ((v2y1 * (rq(1) - rt(1))) / v4y1)

                    ArcLine1 = Activdoc.ModelSpace.AddLine(qq, pointtangbc2)
                    ArcLine1.Visible = False


                    ArcLine11 = Activdoc.ModelSpace.AddLine(qq, pointtangbc1)
                    ArcLine11.Visible = False

                    ObjArc = Activdoc.ModelSpace.AddArc(qq, Rap, ArcLine1.Angle, ArcLine11.Angle)
                    Try
                        ObjArc.Layer = "Кабель_ВОЛС"
                    Catch ex As Exception
                    End Try

                    ObjArc1 = Activdoc.ModelSpace.AddArc(qq, Rap, ArcLine11.Angle, ArcLine1.Angle)
                    Try
                        ObjArc1.Layer = "Кабель_ВОЛС"
                    Catch ex As Exception
                    End Try

                    If ObjArc.ArcLength > ObjArc1.ArcLength Then
                        ObjArc.Delete()
                        If DugaHandle = "" Then
                            DugaHandle = ObjArc1.Handle
                        Else
                            DugaHandle = DugaHandle + "^" + ObjArc1.Handle
                        End If
                    Else
                        ObjArc1.Delete()
                        If DugaHandle = "" Then
                            DugaHandle = ObjArc.Handle
                        Else
                            DugaHandle = DugaHandle + "^" + ObjArc.Handle
                        End If
                    End If

                    ArcLine1.Delete()
                    ArcLine11.Delete()
                    End If

                End If


            Catch ex As Exception
                MsgBox(ex.Message, vbSystemModal + vbCritical, "Ошибка")
            End Try
        End If
    End Sub

#End Region

End Class
