' Fits tangent arcs of a chosen radius into the corners where matching line segments of two
' dynamic block references meet. It also shortens each segment's length property so the segment
' ends where its arc begins. SOPR first derives six radii, l1 to l6, from the base radius and from
' offset vectors read from the second property set, choosing between two formulas by comparing the
' angles both sets store at index 4. The type string at index 8 of the first set then decides
' which of six segment pairs are processed, always in the same order. Each pair goes through the
' same steps: intersect the lines, write the trimmed lengths, find the centre, draw two
' complementary arcs in Activdoc's model space, keep the shorter one and append its handle to
' DugaHandle. Activdoc must hold a document before SOPR runs, and DugaHandle is only ever set or
' appended to, so it can collect handles across calls.
Imports System.Runtime.InteropServices
Imports System.IO.File

Partial Public Class Привязка
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Document whose ModelSpace receives the temporary lines and the arcs. It is typed Object, so
    ''' AddLine, AddArc, Angle, ArcLength and Handle are bound at run time. A member the object
    ''' lacks fails only when it is reached, and SOPR's catch then shows the message.
    ''' </summary>
    Public Activdoc As Object
    ''' <summary>
    ''' Used only as the property index 10. It supplies the rasst4 offset vector and the start point
    ''' of the segment pair whose lengths are written to index 11 of the first set and index 9 of
    ''' the second.
    ''' </summary>
    Private Const DISTANCE As Integer = 10

    ''' <summary>
    ''' Both property sets are indexed collections whose items expose value, and lengths are written
    ''' back through value, so the blocks change in place while the ByRef arrays themselves are
    ''' never reassigned. Point properties supply X and Y at positions 0 and 1. T2 is added to the
    ''' points of both sets before intersecting and is subtracted again for the first set's lengths;
    ''' T3 is subtracted for the second set's lengths. sloy is the layer for the pairs 43/45, 17/19
    ''' and 21/23, while the pairs DISTANCE/12, 29/31 and 35/37 try the fixed layer Кабель_ВОЛС.
    ''' </summary>
    Public Sub SOPR(ByRef vardynamicblockproperties As Object, ByRef vardynamicblockpropertiespr As Object, ByVal radius As Double, ByVal T2() As Double, ByVal T3() As Double, ByVal sloy As String, ByRef DugaHandle As String)
        ' Any error ends the method and its message is shown. Lengths already written, arcs already
        ' added and handles already appended to DugaHandle are all kept; nothing is undone.
        Try
            ' Each offset is the length of a second-set vector. rasst1, rasst3 and rasst5 are
            ' never negative, while rasst2, rasst4 and rasst6 can be made negative by a flag. Five
            ' of these vectors, at 21, 35, DISTANCE, 17 and 29, are also start points of segment
            ' pairs below; index 5 is not.
            Dim rasst1, rasst2, rasst3 As Double
            Dim rasst4 As Double = 0
            Dim rasst5 As Double = 0
            Dim rasst6 As Double = 0
            Dim ugol As Double = 0
            Dim ugol2 As Double = 0
            ' All six start at radius and are changed only by the branch below. Each radius
            ' belongs to one segment pair: l3 to 43/45, l4 to DISTANCE/12, l5 to 17/19, l1 to
            ' 21/23, l6 to 29/31 and l2 to 35/37.
            Dim l1, l2, l3, l4, l5, l6 As Double
            Dim P201(2), P202(2), P301(2), P302(2), P1(2), P2(2), P101(2), P102(2), PP1(2) As Double
            ' These are Object-typed, so arithmetic on them runs late-bound on the Double values
            ' they receive. dop holds two different distances in turn within one pair, and every
            ' pair overwrites all of them.
            Dim dop, dlin, ost, dop1, ygl1, liniya1, liniya2, duga1, duga2, Ua, Ub, Uc, ua1, ub1 As Object
            Dim P20(2), P21(2), P22(2), PP2(2) As Double

            ' Index 4 of each set is read as radians and turned into degrees for the comparison
            ' below. For example, π/2 gives 90 and 3π/2 gives 270. Val makes the result a Double.
            ugol = Val((vardynamicblockpropertiespr(4).value * 180) / Math.PI)
            ugol2 = Val((vardynamicblockproperties(4).value * 180) / Math.PI)
            l1 = radius
            l2 = radius
            l3 = radius
            l4 = radius
            l5 = radius
            l6 = radius
            ' Only X and Y count, so a vector (3, 4) at index 21 gives rasst1 = 5.
            rasst1 = Math.Sqrt(Math.Pow(vardynamicblockpropertiespr(21).value(0), 2) + Math.Pow(vardynamicblockpropertiespr(21).value(1), 2))
            ' The sign flag comes from the first set at index 41, while the vector comes from the
            ' second set at index 35. A flag of 1 makes rasst2 negative, so in the first branch
            ' below l2 is reduced by the offset instead of increased. Index 15 does the same for
            ' rasst4, and index 40 does it for rasst6.
            If vardynamicblockproperties(41).value = 1S Then
                rasst2 = -Math.Sqrt(Math.Pow(vardynamicblockpropertiespr(35).value(0), 2) + Math.Pow(vardynamicblockpropertiespr(35).value(1), 2))
            Else
                rasst2 = Math.Sqrt(Math.Pow(vardynamicblockpropertiespr(35).value(0), 2) + Math.Pow(vardynamicblockpropertiespr(35).value(1), 2))
            End If
            rasst3 = Math.Sqrt(Math.Pow(vardynamicblockpropertiespr(5).value(0), 2) + Math.Pow(vardynamicblockpropertiespr(5).value(1), 2))
            If vardynamicblockproperties(15).value = 1S Then
                rasst4 = -Math.Sqrt(Math.Pow(vardynamicblockpropertiespr(DISTANCE).value(0), 2) + Math.Pow(vardynamicblockpropertiespr(DISTANCE).value(1), 2))
            Else
                rasst4 = Math.Sqrt(Math.Pow(vardynamicblockpropertiespr(DISTANCE).value(0), 2) + Math.Pow(vardynamicblockpropertiespr(DISTANCE).value(1), 2))
            End If
            ' rasst5, from index 17, is the shared base that the else branch below adds to l5.
            rasst5 = Math.Sqrt(Math.Pow(vardynamicblockpropertiespr(17).value(0), 2) + Math.Pow(vardynamicblockpropertiespr(17).value(1), 2))
            If vardynamicblockproperties(40).value = 1S Then
                rasst6 = -Math.Sqrt(Math.Pow(vardynamicblockpropertiespr(29).value(0), 2) + Math.Pow(vardynamicblockpropertiespr(29).value(1), 2))
            Else
                rasst6 = Math.Sqrt(Math.Pow(vardynamicblockpropertiespr(29).value(0), 2) + Math.Pow(vardynamicblockpropertiespr(29).value(1), 2))
            End If
            ' Chooses which radius formula applies. With ugol 120 and ugol2 60 the first test
            ' holds, so the radii grow from l1. With ugol 60 and ugol2 120 no test holds, because
            ' the second test needs ugol2 to be at least 270, so the else branch measures from l5.
            ' With ugol 30 and ugol2 300 the second test holds.
            If (ugol > ugol2 And ugol <= 180 And ugol2 < 180) _
                Or (ugol < ugol2 And ugol < 180 And ugol2 >= 270) _
                Or (ugol > ugol2 And ugol > 180 And ugol2 >= 180) _
                Or (ugol > ugol2 And ugol > 180 And 90 < ugol2 And ugol2 < 180) Then
                ' Types 1 and 2 draw only the l3 arc and, for type 2, the l4 arc, so only l4 is
                ' moved here, by the signed rasst4.
                If vardynamicblockproperties(8).value = "1) 1 Линия" Or vardynamicblockproperties(8).value = "2) 1 Линия с ВОЛС" Then

                    l3 = l3 'всегда меняет
                    l4 = l3 + rasst4 'расстояние 3
                Else
                    l1 = l1
                    ' Radii grow from l1 = radius by the lateral distances. Example: radius 10,
                    ' rasst1 = 3 and rasst2 = 1.5 give l2 = 14.5. l3 adds rasst3 in the same
                    ' way.
                    l2 = l1 + (rasst1 + rasst2) 'всегда меняет расстояние 1
                    l3 = l1 + (rasst1 + rasst3) 'расстояние 2
                    l4 = l1 + (rasst1 + rasst4) 'расстояние 3
                    l5 = l1 + (rasst1 + rasst5) 'расстояние 4
                    ' l1 keeps the base radius in this branch, so the 21/23 arc is drawn at
                    ' exactly radius.
                    l6 = l1 + (rasst1 + rasst6) 'расстояние 5
                End If
            Else
                If vardynamicblockproperties(8).value = "1) 1 Линия" Or vardynamicblockproperties(8).value = "2) 1 Линия с ВОЛС" Then

                    l3 = l3
                    ' For the single-line types this branch subtracts instead of adding. With
                    ' radius 10 and rasst4 = 3, l4 becomes 7; with the index 15 flag set, rasst4
                    ' is -3 and l4 becomes 13.
                    l4 = l3 - rasst4
                Else
                    ' Here l5 keeps the base radius, and every other radius starts from l5 +
                    ' rasst5 and subtracts its own offset, except l1, which adds rasst1. Example:
                    ' with radius 10 and rasst5 = 4, rasst3 = 1 gives l3 = 13, rasst1 = 2 gives l1
                    ' = 16, and rasst6 = 4 gives l6 = 10.
                    l6 = l6 + (rasst5 - rasst6)
                    l5 = l5
                    l4 = l5 + (rasst5 - rasst4)
                    l3 = l5 + (rasst5 - rasst3)
                    l2 = l5 + (rasst5 - rasst2)
                    l1 = l5 + (rasst5 + rasst1)

                End If
            End If

            ' First pair: types 1, 2 and 7 to 14 fit an l3 arc between points 43 and 45 of the
            ' first set and the same indexes of the second. The trimmed lengths are written to
            ' index 44 of the first set and index 42 of the second. A type string found in none of
            ' the six lists draws nothing and writes no length.
            If vardynamicblockproperties(8).value = "1) 1 Линия" Or vardynamicblockproperties(8).value = "2) 1 Линия с ВОЛС" Or vardynamicblockproperties(8).value = "7) 3 Линии" Or vardynamicblockproperties(8).value = "8) 3 Линии с ВОЛС" Or
                vardynamicblockproperties(8).value = "9) 3 Линии с ВОЛС (1 шт. в)" Or vardynamicblockproperties(8).value = "10) 3 Линии с ВОЛС (1 шт. ср)" Or vardynamicblockproperties(8).value = "11) 3 Линии с ВОЛС (1 шт. н)" Or
                vardynamicblockproperties(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)" Or vardynamicblockproperties(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or vardynamicblockproperties(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)" Then
                ' The value arrays are taken as Double() coordinates. P1 and P2 shift them by T2,
                ' and Z is forced to 0 so the intersection and the arcs lie in the XY plane.
                P201 = vardynamicblockproperties(43).value
                P202 = vardynamicblockproperties(45).value
                P301 = vardynamicblockpropertiespr(43).value
                P302 = vardynamicblockpropertiespr(45).value
                P1(0) = P201(0) + T2(0)
                P1(1) = P201(1) + T2(1)
                P1(2) = 0
                P2(0) = P202(0) + T2(0)
                P2(1) = P202(1) + T2(1)
                P2(2) = 0
                ' The second set's points are shifted by T2 as well, so both segments are
                ' intersected in the same frame.
                P101(0) = P301(0) + T2(0)
                P101(1) = P301(1) + T2(1)
                P101(2) = 0
                P102(0) = P302(0) + T2(0)
                P102(1) = P302(1) + T2(1)
                P102(2) = 0

                ' Each Atan gives a segment's direction measured from the Y axis, in the range
                ' -π/2 to π/2. A horizontal segment divides by zero, giving ±Infinity and
                ' therefore ±π/2, and a vertical segment gives 0. dlin is the difference between
                ' the two directions.
                dlin = Math.Atan((P1(0) - P2(0)) / (P1(1) - P2(1))) - Math.Atan((P101(0) - P102(0)) / (P101(1) - P102(1)))
                ' Turns a difference below 90° into the corner angle π − dlin. For example,
                ' directions 0.5 rad apart give dlin ≈ 2.64, while a difference of exactly 90° is
                ' left at π/2.
                If Math.Abs(dlin) < 1.5707963267948966 Then dlin = Math.PI - dlin
                ' Tangent length from the corner to each tangent point of a circle of radius l3
                ' set inside the angle dlin. dlin = π/2 with l3 = 10 gives ost = 10, and dlin ≈
                ' 2.64 gives ost ≈ 2.55.
                ost = Math.Abs(l3 / Math.Tan(dlin / 2))

                ' Cramer's rule for the two infinite lines. Ua is the signed cross product of
                ' their directions and is 0 exactly when they are parallel, and Ub/Ua is the
                ' parameter of the crossing along P1→P2.
                Ua = (P1(0) - P2(0)) * (P102(1) - P101(1)) - (P1(1) - P2(1)) * (P102(0) - P101(0))
                Ub = (P1(0) - P101(0)) * (P102(1) - P101(1)) - (P1(1) - P101(1)) * (P102(0) - P101(0))
                Uc = (P1(0) - P2(0)) * (P1(1) - P101(1)) - (P1(1) - P2(1)) * (P1(0) - P101(0))
                ' The test is exact, so nearly parallel segments pass it, and their crossing can
                ' lie far from both of them.
                If Ua <> 0 Then
                    ' PP1 = P1 + ua1·(P2 − P1): ua1 = 0 is P1, 1 is P2 and 0.5 is the midpoint,
                    ' while values above 1 lie beyond P2.
                    ua1 = Ub / Ua
                    ub1 = Uc / Ua
                    PP1(0) = P1(0) + ua1 * (P2(0) - P1(0))
                    PP1(1) = P1(1) + ua1 * (P2(1) - P1(1))

                    ' PP1 is moved back by T2 into the frame of P202, and ost is subtracted, so
                    ' the first set's length at index 44 stops where the arc starts. For example,
                    ' if PP1 − T2 is (30, 0), P202 is (0, 0) and ost is 10, the length becomes 20.
                    vardynamicblockproperties(44).value = Math.Sqrt((P202(0) - (PP1(0) - T2(0))) * (P202(0) - (PP1(0) - T2(0))) + (P202(1) - (PP1(1) - T2(1))) * (P202(1) - (PP1(1) - T2(1)))) - ost
                    ' The second set measures from its first point P301 instead, and removes T3
                    ' rather than T2 from PP1.
                    vardynamicblockpropertiespr(42).value = Math.Sqrt((P301(0) - (PP1(0) - T3(0))) * (P301(0) - (PP1(0) - T3(0))) + (P301(1) - (PP1(1) - T3(1))) * (P301(1) - (PP1(1) - T3(1)))) - ost
                Else
                    ' For parallel segments PP1 falls back to P1, and the lengths are still
                    ' written from that point. The arc step below is skipped, so DugaHandle gains
                    ' nothing for this pair.
                    ua1 = 0
                    ub1 = 0
                    PP1(0) = P1(0) + ua1 * (P2(0) - P1(0))
                    PP1(1) = P1(1) + ua1 * (P2(1) - P1(1))

                    vardynamicblockproperties(44).value = Math.Sqrt((P202(0) - (PP1(0) - T2(0))) * (P202(0) - (PP1(0) - T2(0))) + (P202(1) - (PP1(1) - T2(1))) * (P202(1) - (PP1(1) - T2(1)))) - ost
                    vardynamicblockpropertiespr(42).value = Math.Sqrt((P301(0) - (PP1(0) - T3(0))) * (P301(0) - (PP1(0) - T3(0))) + (P301(1) - (PP1(1) - T3(1))) * (P301(1) - (PP1(1) - T3(1)))) - ost
                End If
                If Ua <> 0 Then
                ' P20 is the tangent point on the first line, at distance ost from the corner in
                ' the direction of P2.
                dop = Math.Sqrt((PP1(0) - P2(0)) * (PP1(0) - P2(0)) + (PP1(1) - P2(1)) * (PP1(1) - P2(1)))
                P20(0) = PP1(0) - ((ost * (PP1(0) - P2(0))) / dop)
                P20(1) = PP1(1) - ((ost * (PP1(1) - P2(1))) / dop)
                P20(2) = 0
                ' P21 is the tangent point on the second line, at distance ost from the corner on
                ' the side facing away from P102.
                dop = Math.Sqrt((PP1(0) - P102(0)) * (PP1(0) - P102(0)) + (PP1(1) - P102(1)) * (PP1(1) - P102(1)))
                P21(0) = PP1(0) + ((ost * (PP1(0) - P102(0))) / dop)
                P21(1) = PP1(1) + ((ost * (PP1(1) - P102(1))) / dop)
                P21(2) = 0
                ' P22 is the midpoint of the two tangent points, so the direction PP1→P22 runs
                ' along the bisector of the corner.
                P22(0) = (P20(0) - P21(0)) / 2 + P21(0) 'm1
                P22(1) = (P20(1) - P21(1)) / 2 + P21(1) 'm2
                ' Distance from the corner to the arc centre, the hypotenuse of legs l3 and ost.
                ' For a right corner with l3 = 10, ost is 10 and dop1 ≈ 14.14. With the corner at
                ' (0, 0) and tangent points (10, 0) and (0, 10), the midpoint is (5, 5) and the
                ' centre is (10, 10).
                dop1 = Math.Sqrt(l3 * l3 + ost * ost)
                ygl1 = Math.Sqrt((PP1(0) - P22(0)) * (PP1(0) - P22(0)) + (PP1(1) - P22(1)) * (PP1(1) - P22(1)))
                ' PP2, the arc centre, lies at distance dop1 from PP1 in the direction of P22.
                PP2(0) = PP1(0) - ((dop1 * (PP1(0) - P22(0))) / ygl1)
                PP2(1) = PP1(1) - ((dop1 * (PP1(1) - P22(1))) / ygl1)

                ' Two hidden helper lines from the centre to the tangent points exist only so
                ' their Angle values can serve as the arc's end angles. They are deleted after the
                ' kept arc is chosen.
                liniya1 = Activdoc.ModelSpace.AddLine(PP2, P20)

                liniya1.Visible = False

                liniya2 = Activdoc.ModelSpace.AddLine(PP2, P21)

                liniya2.Visible = False

                ' AddArc runs counterclockwise from the start angle to the end angle. With the
                ' angles swapped, the two calls give two arcs that together make up the whole
                ' circle. The longer one is deleted; at equal lengths duga1 is kept.
                duga1 = Activdoc.ModelSpace.AddArc(PP2, l3, liniya1.Angle, liniya2.Angle)

                duga1.Layer = sloy
                duga2 = Activdoc.ModelSpace.AddArc(PP2, l3, liniya2.Angle, liniya1.Angle)

                duga2.Layer = sloy
                ' DugaHandle joins the kept handles with "^": while empty it becomes the first
                ' handle, say A, and the next kept arc makes it A^B.
                If duga1.ArcLength > duga2.ArcLength Then
                    duga1.Delete()
                    If DugaHandle = "" Then
                        DugaHandle = duga2.Handle
                    Else
                        DugaHandle = DugaHandle + "^" + duga2.Handle
                    End If
                Else
                    duga2.Delete()
                    If DugaHandle = "" Then
                        DugaHandle = duga1.Handle
                    Else
                        DugaHandle = DugaHandle + "^" + duga1.Handle
                    End If
                End If
                liniya1.Delete()
                liniya2.Delete()
                End If
            End If


            ' Second pair: types 2, 8, 10, 12 and 14 fit an l4 arc between points DISTANCE and 12,
            ' and write lengths to index 11 of the first set and index 9 of the second. The P
            ' arrays and every intermediate value left by the pair above are overwritten here.
            If vardynamicblockproperties(8).value = "2) 1 Линия с ВОЛС" Or vardynamicblockproperties(8).value = "8) 3 Линии с ВОЛС" Or vardynamicblockproperties(8).value = "10) 3 Линии с ВОЛС (1 шт. ср)" Or
                vardynamicblockproperties(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)" Or vardynamicblockproperties(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)" Then
                P201 = vardynamicblockproperties(DISTANCE).value
                P202 = vardynamicblockproperties(12).value
                P1(0) = P201(0) + T2(0)
                P1(1) = P201(1) + T2(1)
                P1(2) = 0
                P2(0) = P202(0) + T2(0)
                P2(1) = P202(1) + T2(1)
                P2(2) = 0

                P301 = vardynamicblockpropertiespr(DISTANCE).value
                P302 = vardynamicblockpropertiespr(12).value
                P101(0) = P301(0) + T2(0)
                P101(1) = P301(1) + T2(1)
                P101(2) = 0
                P102(0) = P302(0) + T2(0)
                P102(1) = P302(1) + T2(1)
                P102(2) = 0

                dlin = Math.Atan((P1(0) - P2(0)) / (P1(1) - P2(1))) - Math.Atan((P101(0) - P102(0)) / (P101(1) - P102(1)))
                If Math.Abs(dlin) < 1.5707963267948966 Then dlin = Math.PI - dlin
                ' The corner geometry is the same as for the first pair, with l4 as the radius.
                ost = Math.Abs(l4 / Math.Tan(dlin / 2))

                Ua = (P1(0) - P2(0)) * (P102(1) - P101(1)) - (P1(1) - P2(1)) * (P102(0) - P101(0))
                Ub = (P1(0) - P101(0)) * (P102(1) - P101(1)) - (P1(1) - P101(1)) * (P102(0) - P101(0))
                Uc = (P1(0) - P2(0)) * (P1(1) - P101(1)) - (P1(1) - P2(1)) * (P1(0) - P101(0))
                If Ua <> 0 Then
                    ua1 = Ub / Ua
                    ub1 = Uc / Ua
                    PP1(0) = P1(0) + ua1 * (P2(0) - P1(0))
                    PP1(1) = P1(1) + ua1 * (P2(1) - P1(1))
                    vardynamicblockproperties(11).value = Math.Sqrt((P202(0) - (PP1(0) - T2(0))) * (P202(0) - (PP1(0) - T2(0))) + (P202(1) - (PP1(1) - T2(1))) * (P202(1) - (PP1(1) - T2(1)))) - ost
                    vardynamicblockpropertiespr(9).value = Math.Sqrt((P301(0) - (PP1(0) - T3(0))) * (P301(0) - (PP1(0) - T3(0))) + (P301(1) - (PP1(1) - T3(1))) * (P301(1) - (PP1(1) - T3(1)))) - ost
                Else
                    ua1 = 0
                    ub1 = 0
                    PP1(0) = P1(0) + ua1 * (P2(0) - P1(0))
                    PP1(1) = P1(1) + ua1 * (P2(1) - P1(1))
                    vardynamicblockproperties(11).value = Math.Sqrt((P202(0) - (PP1(0) - T2(0))) * (P202(0) - (PP1(0) - T2(0))) + (P202(1) - (PP1(1) - T2(1))) * (P202(1) - (PP1(1) - T2(1)))) - ost
                    vardynamicblockpropertiespr(9).value = Math.Sqrt((P301(0) - (PP1(0) - T3(0))) * (P301(0) - (PP1(0) - T3(0))) + (P301(1) - (PP1(1) - T3(1))) * (P301(1) - (PP1(1) - T3(1)))) - ost
                End If


                If Ua <> 0 Then
                dop = Math.Sqrt((PP1(0) - P2(0)) * (PP1(0) - P2(0)) + (PP1(1) - P2(1)) * (PP1(1) - P2(1)))
                P20(0) = PP1(0) - ((ost * (PP1(0) - P2(0))) / dop)
                P20(1) = PP1(1) - ((ost * (PP1(1) - P2(1))) / dop)
                P20(2) = 0
                dop = Math.Sqrt((PP1(0) - P102(0)) * (PP1(0) - P102(0)) + (PP1(1) - P102(1)) * (PP1(1) - P102(1)))
                P21(0) = PP1(0) + ((ost * (PP1(0) - P102(0))) / dop)
                P21(1) = PP1(1) + ((ost * (PP1(1) - P102(1))) / dop)
                P21(2) = 0
                P22(0) = (P20(0) - P21(0)) / 2 + P21(0) 'm1
                P22(1) = (P20(1) - P21(1)) / 2 + P21(1) 'm2
                dop1 = Math.Sqrt(l4 * l4 + ost * ost)
                ygl1 = Math.Sqrt((PP1(0) - P22(0)) * (PP1(0) - P22(0)) + (PP1(1) - P22(1)) * (PP1(1) - P22(1)))
                PP2(0) = PP1(0) - ((dop1 * (PP1(0) - P22(0))) / ygl1)
                PP2(1) = PP1(1) - ((dop1 * (PP1(1) - P22(1))) / ygl1)

                liniya1 = Activdoc.ModelSpace.AddLine(PP2, P20)

                liniya1.Visible = False

                liniya2 = Activdoc.ModelSpace.AddLine(PP2, P21)

                liniya2.Visible = False

                duga1 = Activdoc.ModelSpace.AddArc(PP2, l4, liniya1.Angle, liniya2.Angle)

                ' Failures here are swallowed, unlike the sloy assignments, whose errors end the
                ' whole method through the outer catch.
                Try
                    duga1.Layer = "Кабель_ВОЛС"
                Catch ex As Exception
                End Try
                duga2 = Activdoc.ModelSpace.AddArc(PP2, l4, liniya2.Angle, liniya1.Angle)

                Try
                    duga2.Layer = "Кабель_ВОЛС"
                Catch ex As Exception
                End Try
                ' Handles are appended pair by pair in source order, so DugaHandle lists them from
                ' the first pair to the sixth and skips pairs that were not drawn.
                If duga1.ArcLength > duga2.ArcLength Then
                    duga1.Delete()
                    If DugaHandle = "" Then
                        DugaHandle = duga2.Handle
                    Else
                        DugaHandle = DugaHandle + "^" + duga2.Handle
                    End If
                Else
                    duga2.Delete()
                    If DugaHandle = "" Then
                        DugaHandle = duga1.Handle
                    Else
                        DugaHandle = DugaHandle + "^" + duga1.Handle
                    End If
                End If
                liniya1.Delete()
                liniya2.Delete()
                End If
            End If


            ' Third pair: types 3 to 14 fit an l5 arc between points 17 and 19, and write lengths
            ' to index 18 of the first set and index 16 of the second. Its arcs go to sloy.
            If vardynamicblockproperties(8).value = "3) 2 Линии" Or vardynamicblockproperties(8).value = "4) 2 Линии с ВОЛС (2 шт.)" Or vardynamicblockproperties(8).value = "5) 2 Линии с ВОЛС (1 шт.в)" Or
                vardynamicblockproperties(8).value = "6) 2 Линии с ВОЛС (1 шт.н)" Or vardynamicblockproperties(8).value = "7) 3 Линии" Or vardynamicblockproperties(8).value = "8) 3 Линии с ВОЛС" Or
                vardynamicblockproperties(8).value = "9) 3 Линии с ВОЛС (1 шт. в)" Or vardynamicblockproperties(8).value = "10) 3 Линии с ВОЛС (1 шт. ср)" Or vardynamicblockproperties(8).value = "11) 3 Линии с ВОЛС (1 шт. н)" Or
                vardynamicblockproperties(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)" Or vardynamicblockproperties(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or vardynamicblockproperties(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)" Then

                P201 = vardynamicblockproperties(17).value
                P202 = vardynamicblockproperties(19).value
                P1(0) = P201(0) + T2(0)
                P1(1) = P201(1) + T2(1)
                P1(2) = 0
                P2(0) = P202(0) + T2(0)
                P2(1) = P202(1) + T2(1)
                P2(2) = 0

                P301 = vardynamicblockpropertiespr(17).value
                P302 = vardynamicblockpropertiespr(19).value
                P101(0) = P301(0) + T2(0)
                P101(1) = P301(1) + T2(1)
                P101(2) = 0
                P102(0) = P302(0) + T2(0)
                P102(1) = P302(1) + T2(1)
                P102(2) = 0

                dlin = Math.Atan((P1(0) - P2(0)) / (P1(1) - P2(1))) - Math.Atan((P101(0) - P102(0)) / (P101(1) - P102(1)))
                If Math.Abs(dlin) < 1.5707963267948966 Then dlin = Math.PI - dlin
                ' ost here and dop1 below use l5, the radius that the else branch above keeps at
                ' the base value.
                ost = Math.Abs(l5 / Math.Tan(dlin / 2))

                Ua = (P1(0) - P2(0)) * (P102(1) - P101(1)) - (P1(1) - P2(1)) * (P102(0) - P101(0))
                Ub = (P1(0) - P101(0)) * (P102(1) - P101(1)) - (P1(1) - P101(1)) * (P102(0) - P101(0))
                Uc = (P1(0) - P2(0)) * (P1(1) - P101(1)) - (P1(1) - P2(1)) * (P1(0) - P101(0))
                If Ua <> 0 Then
                    ua1 = Ub / Ua
                    ub1 = Uc / Ua
                    PP1(0) = P1(0) + ua1 * (P2(0) - P1(0))
                    PP1(1) = P1(1) + ua1 * (P2(1) - P1(1))
                    vardynamicblockproperties(18).value = Math.Sqrt((P202(0) - (PP1(0) - T2(0))) * (P202(0) - (PP1(0) - T2(0))) + (P202(1) - (PP1(1) - T2(1))) * (P202(1) - (PP1(1) - T2(1)))) - ost
                    vardynamicblockpropertiespr(16).value = Math.Sqrt((P301(0) - (PP1(0) - T3(0))) * (P301(0) - (PP1(0) - T3(0))) + (P301(1) - (PP1(1) - T3(1))) * (P301(1) - (PP1(1) - T3(1)))) - ost
                Else
                    ua1 = 0
                    ub1 = 0
                    PP1(0) = P1(0) + ua1 * (P2(0) - P1(0))
                    PP1(1) = P1(1) + ua1 * (P2(1) - P1(1))
                    vardynamicblockproperties(18).value = Math.Sqrt((P202(0) - (PP1(0) - T2(0))) * (P202(0) - (PP1(0) - T2(0))) + (P202(1) - (PP1(1) - T2(1))) * (P202(1) - (PP1(1) - T2(1)))) - ost
                    vardynamicblockpropertiespr(16).value = Math.Sqrt((P301(0) - (PP1(0) - T3(0))) * (P301(0) - (PP1(0) - T3(0))) + (P301(1) - (PP1(1) - T3(1))) * (P301(1) - (PP1(1) - T3(1)))) - ost
                End If
                If Ua <> 0 Then
                dop = Math.Sqrt((PP1(0) - P2(0)) * (PP1(0) - P2(0)) + (PP1(1) - P2(1)) * (PP1(1) - P2(1)))
                P20(0) = PP1(0) - ((ost * (PP1(0) - P2(0))) / dop)
                P20(1) = PP1(1) - ((ost * (PP1(1) - P2(1))) / dop)
                P20(2) = 0
                dop = Math.Sqrt((PP1(0) - P102(0)) * (PP1(0) - P102(0)) + (PP1(1) - P102(1)) * (PP1(1) - P102(1)))
                P21(0) = PP1(0) + ((ost * (PP1(0) - P102(0))) / dop)
                P21(1) = PP1(1) + ((ost * (PP1(1) - P102(1))) / dop)
                P21(2) = 0
                P22(0) = (P20(0) - P21(0)) / 2 + P21(0) 'm1
                P22(1) = (P20(1) - P21(1)) / 2 + P21(1) 'm2
                dop1 = Math.Sqrt(l5 * l5 + ost * ost)
                ygl1 = Math.Sqrt((PP1(0) - P22(0)) * (PP1(0) - P22(0)) + (PP1(1) - P22(1)) * (PP1(1) - P22(1)))
                PP2(0) = PP1(0) - ((dop1 * (PP1(0) - P22(0))) / ygl1)
                PP2(1) = PP1(1) - ((dop1 * (PP1(1) - P22(1))) / ygl1)

                liniya1 = Activdoc.ModelSpace.AddLine(PP2, P20)

                liniya1.Visible = False

                liniya2 = Activdoc.ModelSpace.AddLine(PP2, P21)

                liniya2.Visible = False

                duga1 = Activdoc.ModelSpace.AddArc(PP2, l5,
                    liniya1.Angle, liniya2.Angle)
                duga1.Layer = sloy
                duga2 = Activdoc.ModelSpace.AddArc(PP2, l5,
                    liniya2.Angle, liniya1.Angle)
                duga2.Layer = sloy
                If duga1.ArcLength > duga2.ArcLength Then
                    duga1.Delete()
                    If DugaHandle = "" Then
                        DugaHandle = duga2.Handle
                    Else
                        DugaHandle = DugaHandle + "^" + duga2.Handle
                    End If
                Else
                    duga2.Delete()
                    If DugaHandle = "" Then
                        DugaHandle = duga1.Handle
                    Else
                        DugaHandle = DugaHandle + "^" + duga1.Handle
                    End If
                End If
                liniya1.Delete()
                liniya2.Delete()
                End If
            End If

            ' Fourth pair: it uses the same type list as the third pair and fits an l1 arc between
            ' points 21 and 23. Lengths go to index 22 of the first set and index 20 of the
            ' second, and the arcs go to sloy.
            If vardynamicblockproperties(8).value = "3) 2 Линии" Or vardynamicblockproperties(8).value = "4) 2 Линии с ВОЛС (2 шт.)" Or vardynamicblockproperties(8).value = "5) 2 Линии с ВОЛС (1 шт.в)" Or
                vardynamicblockproperties(8).value = "6) 2 Линии с ВОЛС (1 шт.н)" Or vardynamicblockproperties(8).value = "7) 3 Линии" Or vardynamicblockproperties(8).value = "8) 3 Линии с ВОЛС" Or
                vardynamicblockproperties(8).value = "9) 3 Линии с ВОЛС (1 шт. в)" Or vardynamicblockproperties(8).value = "10) 3 Линии с ВОЛС (1 шт. ср)" Or vardynamicblockproperties(8).value = "11) 3 Линии с ВОЛС (1 шт. н)" Or
                vardynamicblockproperties(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)" Or vardynamicblockproperties(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or vardynamicblockproperties(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)" Then

                P201 = vardynamicblockproperties(21).value
                P202 = vardynamicblockproperties(23).value
                P1(0) = P201(0) + T2(0)
                P1(1) = P201(1) + T2(1)
                P1(2) = 0
                P2(0) = P202(0) + T2(0)
                P2(1) = P202(1) + T2(1)
                P2(2) = 0

                P301 = vardynamicblockpropertiespr(21).value
                P302 = vardynamicblockpropertiespr(23).value
                P101(0) = P301(0) + T2(0)
                P101(1) = P301(1) + T2(1)
                P101(2) = 0
                P102(0) = P302(0) + T2(0)
                P102(1) = P302(1) + T2(1)
                P102(2) = 0

                dlin = Math.Atan((P1(0) - P2(0)) / (P1(1) - P2(1))) - Math.Atan((P101(0) - P102(0)) / (P101(1) - P102(1)))
                If Math.Abs(dlin) < 1.5707963267948966 Then dlin = Math.PI - dlin
                ' l1 equals radius in the first branch above and radius + rasst5 + rasst1 in the
                ' else branch.
                ost = Math.Abs(l1 / Math.Tan(dlin / 2))

                Ua = (P1(0) - P2(0)) * (P102(1) - P101(1)) - (P1(1) - P2(1)) * (P102(0) - P101(0))
                Ub = (P1(0) - P101(0)) * (P102(1) - P101(1)) - (P1(1) - P101(1)) * (P102(0) - P101(0))
                Uc = (P1(0) - P2(0)) * (P1(1) - P101(1)) - (P1(1) - P2(1)) * (P1(0) - P101(0))
                If Ua <> 0 Then
                    ua1 = Ub / Ua
                    ub1 = Uc / Ua
                    PP1(0) = P1(0) + ua1 * (P2(0) - P1(0))
                    PP1(1) = P1(1) + ua1 * (P2(1) - P1(1))
                    vardynamicblockproperties(22).value = Math.Sqrt((P202(0) - (PP1(0) - T2(0))) * (P202(0) - (PP1(0) - T2(0))) + (P202(1) - (PP1(1) - T2(1))) * (P202(1) - (PP1(1) - T2(1)))) - ost
                    vardynamicblockpropertiespr(20).value = Math.Sqrt((P301(0) - (PP1(0) - T3(0))) * (P301(0) - (PP1(0) - T3(0))) + (P301(1) - (PP1(1) - T3(1))) * (P301(1) - (PP1(1) - T3(1)))) - ost
                Else
                    ua1 = 0
                    ub1 = 0
                    PP1(0) = P1(0) + ua1 * (P2(0) - P1(0))
                    PP1(1) = P1(1) + ua1 * (P2(1) - P1(1))
                    vardynamicblockproperties(22).value = Math.Sqrt((P202(0) - (PP1(0) - T2(0))) * (P202(0) - (PP1(0) - T2(0))) + (P202(1) - (PP1(1) - T2(1))) * (P202(1) - (PP1(1) - T2(1)))) - ost
                    vardynamicblockpropertiespr(20).value = Math.Sqrt((P301(0) - (PP1(0) - T3(0))) * (P301(0) - (PP1(0) - T3(0))) + (P301(1) - (PP1(1) - T3(1))) * (P301(1) - (PP1(1) - T3(1)))) - ost
                End If

                If Ua <> 0 Then
                dop = Math.Sqrt((PP1(0) - P2(0)) * (PP1(0) - P2(0)) + (PP1(1) - P2(1)) * (PP1(1) - P2(1)))
                P20(0) = PP1(0) - ((ost * (PP1(0) - P2(0))) / dop)
                P20(1) = PP1(1) - ((ost * (PP1(1) - P2(1))) / dop)
                P20(2) = 0
                dop = Math.Sqrt((PP1(0) - P102(0)) * (PP1(0) - P102(0)) + (PP1(1) - P102(1)) * (PP1(1) - P102(1)))
                P21(0) = PP1(0) + ((ost * (PP1(0) - P102(0))) / dop)
                P21(1) = PP1(1) + ((ost * (PP1(1) - P102(1))) / dop)
                P21(2) = 0
                P22(0) = (P20(0) - P21(0)) / 2 + P21(0) 'm1
                P22(1) = (P20(1) - P21(1)) / 2 + P21(1) 'm2
                dop1 = Math.Sqrt(l1 * l1 + ost * ost)
                ygl1 = Math.Sqrt((PP1(0) - P22(0)) * (PP1(0) - P22(0)) + (PP1(1) - P22(1)) * (PP1(1) - P22(1)))
                PP2(0) = PP1(0) - ((dop1 * (PP1(0) - P22(0))) / ygl1)
                PP2(1) = PP1(1) - ((dop1 * (PP1(1) - P22(1))) / ygl1)

                liniya1 = Activdoc.ModelSpace.AddLine(PP2, P20)

                liniya1.Visible = False

                liniya2 = Activdoc.ModelSpace.AddLine(PP2, P21)

                liniya2.Visible = False

                duga1 = Activdoc.ModelSpace.AddArc(PP2, l1, liniya1.Angle, liniya2.Angle)

                duga1.Layer = sloy
                duga2 = Activdoc.ModelSpace.AddArc(PP2, l1, liniya2.Angle, liniya1.Angle)

                duga2.Layer = sloy
                If duga1.ArcLength > duga2.ArcLength Then
                    duga1.Delete()
                    If DugaHandle = "" Then
                        DugaHandle = duga2.Handle
                    Else
                        DugaHandle = DugaHandle + "^" + duga2.Handle
                    End If
                Else
                    duga2.Delete()
                    If DugaHandle = "" Then
                        DugaHandle = duga1.Handle
                    Else
                        DugaHandle = DugaHandle + "^" + duga1.Handle
                    End If
                End If
                liniya1.Delete()
                liniya2.Delete()
                End If

            End If

            ' Fifth pair: types 4, 5, 8, 9, 13 and 14 fit an l6 arc between points 29 and 31.
            ' Lengths go to index 30 of the first set and index 28 of the second, and the arcs go
            ' to Кабель_ВОЛС.
            If vardynamicblockproperties(8).value = "4) 2 Линии с ВОЛС (2 шт.)" Or vardynamicblockproperties(8).value = "5) 2 Линии с ВОЛС (1 шт.в)" Or
                vardynamicblockproperties(8).value = "8) 3 Линии с ВОЛС" Or vardynamicblockproperties(8).value = "9) 3 Линии с ВОЛС (1 шт. в)" Or
                vardynamicblockproperties(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or vardynamicblockproperties(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)" Then

                P201 = vardynamicblockproperties(29).value
                P202 = vardynamicblockproperties(31).value
                P1(0) = P201(0) + T2(0)
                P1(1) = P201(1) + T2(1)
                P1(2) = 0
                P2(0) = P202(0) + T2(0)
                P2(1) = P202(1) + T2(1)
                P2(2) = 0

                P301 = vardynamicblockpropertiespr(29).value
                P302 = vardynamicblockpropertiespr(31).value
                P101(0) = P301(0) + T2(0)
                P101(1) = P301(1) + T2(1)
                P101(2) = 0
                P102(0) = P302(0) + T2(0)
                P102(1) = P302(1) + T2(1)
                P102(2) = 0

                dlin = Math.Atan((P1(0) - P2(0)) / (P1(1) - P2(1))) - Math.Atan((P101(0) - P102(0)) / (P101(1) - P102(1)))
                If Math.Abs(dlin) < 1.5707963267948966 Then dlin = Math.PI - dlin
                ' Same tangent length as before, now for radius l6.
                ost = Math.Abs(l6 / Math.Tan(dlin / 2))

                Ua = (P1(0) - P2(0)) * (P102(1) - P101(1)) - (P1(1) - P2(1)) * (P102(0) - P101(0))
                Ub = (P1(0) - P101(0)) * (P102(1) - P101(1)) - (P1(1) - P101(1)) * (P102(0) - P101(0))
                Uc = (P1(0) - P2(0)) * (P1(1) - P101(1)) - (P1(1) - P2(1)) * (P1(0) - P101(0))
                If Ua <> 0 Then
                    ua1 = Ub / Ua
                    ub1 = Uc / Ua
                    PP1(0) = P1(0) + ua1 * (P2(0) - P1(0))
                    PP1(1) = P1(1) + ua1 * (P2(1) - P1(1))
                    vardynamicblockproperties(30).value = Math.Sqrt((P202(0) - (PP1(0) - T2(0))) * (P202(0) - (PP1(0) - T2(0))) + (P202(1) - (PP1(1) - T2(1))) * (P202(1) - (PP1(1) - T2(1)))) - ost
                    vardynamicblockpropertiespr(28).value = Math.Sqrt((P301(0) - (PP1(0) - T3(0))) * (P301(0) - (PP1(0) - T3(0))) + (P301(1) - (PP1(1) - T3(1))) * (P301(1) - (PP1(1) - T3(1)))) - ost
                Else
                    ua1 = 0
                    ub1 = 0
                    PP1(0) = P1(0) + ua1 * (P2(0) - P1(0))
                    PP1(1) = P1(1) + ua1 * (P2(1) - P1(1))
                    vardynamicblockproperties(30).value = Math.Sqrt((P202(0) - (PP1(0) - T2(0))) * (P202(0) - (PP1(0) - T2(0))) + (P202(1) - (PP1(1) - T2(1))) * (P202(1) - (PP1(1) - T2(1)))) - ost
                    vardynamicblockpropertiespr(28).value = Math.Sqrt((P301(0) - (PP1(0) - T3(0))) * (P301(0) - (PP1(0) - T3(0))) + (P301(1) - (PP1(1) - T3(1))) * (P301(1) - (PP1(1) - T3(1)))) - ost
                End If

                If Ua <> 0 Then
                dop = Math.Sqrt((PP1(0) - P2(0)) * (PP1(0) - P2(0)) + (PP1(1) - P2(1)) * (PP1(1) - P2(1)))
                P20(0) = PP1(0) - ((ost * (PP1(0) - P2(0))) / dop)
                P20(1) = PP1(1) - ((ost * (PP1(1) - P2(1))) / dop)
                P20(2) = 0
                dop = Math.Sqrt((PP1(0) - P102(0)) * (PP1(0) - P102(0)) + (PP1(1) - P102(1)) * (PP1(1) - P102(1)))
                P21(0) = PP1(0) + ((ost * (PP1(0) - P102(0))) / dop)
                P21(1) = PP1(1) + ((ost * (PP1(1) - P102(1))) / dop)
                P21(2) = 0
                P22(0) = (P20(0) - P21(0)) / 2 + P21(0) 'm1
                P22(1) = (P20(1) - P21(1)) / 2 + P21(1) 'm2
                dop1 = Math.Sqrt(l6 * l6 + ost * ost)
                ygl1 = Math.Sqrt((PP1(0) - P22(0)) * (PP1(0) - P22(0)) + (PP1(1) - P22(1)) * (PP1(1) - P22(1)))
                PP2(0) = PP1(0) - ((dop1 * (PP1(0) - P22(0))) / ygl1)
                PP2(1) = PP1(1) - ((dop1 * (PP1(1) - P22(1))) / ygl1)

                liniya1 = Activdoc.ModelSpace.AddLine(PP2, P20)

                liniya1.Visible = False

                liniya2 = Activdoc.ModelSpace.AddLine(PP2, P21)

                liniya2.Visible = False

                duga1 = Activdoc.ModelSpace.AddArc(PP2, l6,
                    liniya1.Angle, liniya2.Angle)
                ' As for the DISTANCE/12 cable, a layer that cannot be set leaves the arc on the
                ' layer it was created on.
                Try
                    duga1.Layer = "Кабель_ВОЛС"
                Catch ex As Exception
                End Try
                duga2 = Activdoc.ModelSpace.AddArc(PP2, l6,
                    liniya2.Angle, liniya1.Angle)
                Try
                    duga2.Layer = "Кабель_ВОЛС"
                Catch ex As Exception
                End Try
                If duga1.ArcLength > duga2.ArcLength Then
                    duga1.Delete()
                    If DugaHandle = "" Then
                        DugaHandle = duga2.Handle
                    Else
                        DugaHandle = DugaHandle + "^" + duga2.Handle
                    End If
                Else
                    duga2.Delete()
                    If DugaHandle = "" Then
                        DugaHandle = duga1.Handle
                    Else
                        DugaHandle = DugaHandle + "^" + duga1.Handle
                    End If
                End If
                liniya1.Delete()
                liniya2.Delete()
                End If

            End If

            ' Sixth pair: types 4, 6, 8, 11, 12 and 13 fit an l2 arc between points 35 and 37.
            ' Lengths go to index 36 of the first set and index 34 of the second, and the arcs go
            ' to Кабель_ВОЛС. The second set's point 35 is also the vector behind rasst2.
            If vardynamicblockproperties(8).value = "4) 2 Линии с ВОЛС (2 шт.)" Or vardynamicblockproperties(8).value = "6) 2 Линии с ВОЛС (1 шт.н)" Or
                vardynamicblockproperties(8).value = "8) 3 Линии с ВОЛС" Or vardynamicblockproperties(8).value = "11) 3 Линии с ВОЛС (1 шт. н)" Or
                vardynamicblockproperties(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or vardynamicblockproperties(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)" Then

                P201 = vardynamicblockproperties(35).value
                P202 = vardynamicblockproperties(37).value
                P1(0) = P201(0) + T2(0)
                P1(1) = P201(1) + T2(1)
                P1(2) = 0
                P2(0) = P202(0) + T2(0)
                P2(1) = P202(1) + T2(1)
                P2(2) = 0

                P301 = vardynamicblockpropertiespr(35).value
                P302 = vardynamicblockpropertiespr(37).value
                P101(0) = P301(0) + T2(0)
                P101(1) = P301(1) + T2(1)
                P101(2) = 0
                P102(0) = P302(0) + T2(0)
                P102(1) = P302(1) + T2(1)
                P102(2) = 0

                dlin = Math.Atan((P1(0) - P2(0)) / (P1(1) - P2(1))) - Math.Atan((P101(0) - P102(0)) / (P101(1) - P102(1)))
                If Math.Abs(dlin) < 1.5707963267948966 Then dlin = Math.PI - dlin
                ' Same tangent length as before, now for radius l2.
                ost = Math.Abs(l2 / Math.Tan(dlin / 2))

                Ua = (P1(0) - P2(0)) * (P102(1) - P101(1)) - (P1(1) - P2(1)) * (P102(0) - P101(0))
                Ub = (P1(0) - P101(0)) * (P102(1) - P101(1)) - (P1(1) - P101(1)) * (P102(0) - P101(0))
                Uc = (P1(0) - P2(0)) * (P1(1) - P101(1)) - (P1(1) - P2(1)) * (P1(0) - P101(0))
                If Ua <> 0 Then
                    ua1 = Ub / Ua
                    ub1 = Uc / Ua
                    PP1(0) = P1(0) + ua1 * (P2(0) - P1(0))
                    PP1(1) = P1(1) + ua1 * (P2(1) - P1(1))
                    vardynamicblockproperties(36).value = Math.Sqrt((P202(0) - (PP1(0) - T2(0))) * (P202(0) - (PP1(0) - T2(0))) + (P202(1) - (PP1(1) - T2(1))) * (P202(1) - (PP1(1) - T2(1)))) - ost
                    vardynamicblockpropertiespr(34).value = Math.Sqrt((P301(0) - (PP1(0) - T3(0))) * (P301(0) - (PP1(0) - T3(0))) + (P301(1) - (PP1(1) - T3(1))) * (P301(1) - (PP1(1) - T3(1)))) - ost
                Else
                    ua1 = 0
                    ub1 = 0
                    PP1(0) = P1(0) + ua1 * (P2(0) - P1(0))
                    PP1(1) = P1(1) + ua1 * (P2(1) - P1(1))
                    vardynamicblockproperties(36).value = Math.Sqrt((P202(0) - (PP1(0) - T2(0))) * (P202(0) - (PP1(0) - T2(0))) + (P202(1) - (PP1(1) - T2(1))) * (P202(1) - (PP1(1) - T2(1)))) - ost
                    vardynamicblockpropertiespr(34).value = Math.Sqrt((P301(0) - (PP1(0) - T3(0))) * (P301(0) - (PP1(0) - T3(0))) + (P301(1) - (PP1(1) - T3(1))) * (P301(1) - (PP1(1) - T3(1)))) - ost
                End If

                If Ua <> 0 Then
                dop = Math.Sqrt((PP1(0) - P2(0)) * (PP1(0) - P2(0)) + (PP1(1) - P2(1)) * (PP1(1) - P2(1)))
                P20(0) = PP1(0) - ((ost * (PP1(0) - P2(0))) / dop)
                P20(1) = PP1(1) - ((ost * (PP1(1) - P2(1))) / dop)
                P20(2) = 0
                dop = Math.Sqrt((PP1(0) - P102(0)) * (PP1(0) - P102(0)) + (PP1(1) - P102(1)) * (PP1(1) - P102(1)))
                P21(0) = PP1(0) + ((ost * (PP1(0) - P102(0))) / dop)
                P21(1) = PP1(1) + ((ost * (PP1(1) - P102(1))) / dop)
                P21(2) = 0
                P22(0) = (P20(0) - P21(0)) / 2 + P21(0) 'm1
                P22(1) = (P20(1) - P21(1)) / 2 + P21(1) 'm2
                dop1 = Math.Sqrt(l2 * l2 + ost * ost)
                ygl1 = Math.Sqrt((PP1(0) - P22(0)) * (PP1(0) - P22(0)) + (PP1(1) - P22(1)) * (PP1(1) - P22(1)))
                PP2(0) = PP1(0) - ((dop1 * (PP1(0) - P22(0))) / ygl1)
                PP2(1) = PP1(1) - ((dop1 * (PP1(1) - P22(1))) / ygl1)

                liniya1 = Activdoc.ModelSpace.AddLine(PP2, P20)

                liniya1.Visible = False

                liniya2 = Activdoc.ModelSpace.AddLine(PP2, P21)

                liniya2.Visible = False

                duga1 = Activdoc.ModelSpace.AddArc(PP2, l2,
                    liniya1.Angle, liniya2.Angle)
                Try
                    duga1.Layer = "Кабель_ВОЛС"
                Catch ex As Exception
                End Try
                duga2 = Activdoc.ModelSpace.AddArc(PP2, l2,
                    liniya2.Angle, liniya1.Angle)
                Try
                    duga2.Layer = "Кабель_ВОЛС"
                Catch ex As Exception
                End Try
                If duga1.ArcLength > duga2.ArcLength Then
                    duga1.Delete()
                    If DugaHandle = "" Then
                        DugaHandle = duga2.Handle
                    Else
                        DugaHandle = DugaHandle + "^" + duga2.Handle
                    End If
                Else
                    duga2.Delete()
                    If DugaHandle = "" Then
                        DugaHandle = duga1.Handle
                    Else
                        DugaHandle = DugaHandle + "^" + duga1.Handle
                    End If
                End If
                liniya1.Delete()
                liniya2.Delete()
                End If

            End If

        Catch ex As Exception
            ' Only the message is shown. Handles appended by earlier pairs stay in DugaHandle and
            ' reach the caller through ByRef.
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
