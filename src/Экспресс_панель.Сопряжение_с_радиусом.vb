' Fits rounded corners between the straight cable segments of a dynamic block and a neighbouring
' block and draws each corner as a circular arc in the active CAD document's model space. SOPR
' first gives each of six tracks its own radius: it starts from the base radius and adds lengths
' of vectors stored in the neighbour's properties, and the comparison of the two blocks' direction
' angles picks the offset scheme. The state text in the current block's property 8 then selects
' which of six segment pairs get an arc. For each selected pair it intersects the two segments and
' writes the shortened straight lengths back into both blocks. It then builds the arc from the
' tangent points and appends the kept arc's handle to DugaHandle, separated by '^'.
Imports System.Data.SqlServerCe
Imports System.Data.SQLite

Partial Public Class Экспресс_панель
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' vardynamicblockproperties is the current block's property list and
    ''' vardynamicblockpropertiespr the neighbour's; both are read and written through .value. T2 is
    ''' added to the local points of both blocks to put them in one frame, and T3 is subtracted from
    ''' the corner when measuring along the neighbour's segment. sloy is the layer for the non-fibre
    ''' arcs. DugaHandle is input and output: one handle is added for every arc drawn.
    ''' </summary>
    Public Sub SOPR(ByRef vardynamicblockproperties As Object, ByRef vardynamicblockpropertiespr As Object, radius As Double, T2 As Double(), T3 As Double(), sloy As String, ByRef DugaHandle As String)

        ' Any exception ends the method and its message is shown. Lengths already written and arcs
        ' already drawn stay in place, and DugaHandle keeps the handles recorded up to that point.
        Try
            ' Otrez1..Otrez6 are magnitudes of 2D vectors read from the neighbour's properties;
            ' some are negated by flags in the current block.
            Dim Otrez1, Otrez2, Otrez3, Otrez4, Otrez5, Otrez6 As Double
            Dim Angle1, Angle2 As Double
            ' pz1..pz6 are the fillet radii for the six tracks; each one starts equal to radius
            ' and may then be offset by the Otrez lengths.
            Dim pz1, pz2, pz3, pz4, pz5, pz6 As Double
            'Проверяется чтобы дуга всегда строилась между линиями кабеля
            Dim Na1(2), Na2(2), Pr1(2), Pr2(2) As Double
            Dim NaT1(2), NaT2(2), PrT1(2), PrT2(2) As Double
            ' Peresech is the corner where the two segment lines meet, Kas1/Kas2 are the tangent
            ' points, Sered is their midpoint and Centr is the arc centre.
            Dim Peresech(2), Kas1(2), Kas2(2), Sered(2), Centr(2) As Double
            ' These are declared Object, so arithmetic on them and member calls on the drawn
            ' entities are late-bound.
            Dim DlinaOtr, UglL, LDuga, LCentr, LSered As Object
            Dim Line1, Line2, Duga1, Duga2 As Object
            Dim Znam, Chisl1, Chisl2, Ua, Ub As Object

            ' Property 4 holds an angle in radians; both values are turned into degrees so the
            ' quadrant tests below can compare against 90, 180 and 270. Angle1 is the neighbour's
            ' angle and Angle2 is the current block's.
            Angle1 = Val((vardynamicblockpropertiespr(4).value * 180) / Math.PI) 'угол линии динамич блока у промежуточной точки в др. сост. на др. линии
            Angle2 = Val((vardynamicblockproperties(4).value * 180) / Math.PI) 'угол линии динамич блока у промежуточной точки

            'радиусы дуги
            pz1 = radius
            pz2 = radius
            pz3 = radius
            pz4 = radius
            pz5 = radius
            pz6 = radius

            'Переделываем линии на ВОЛС кабеля
            Otrez1 = Math.Sqrt(CDbl(vardynamicblockpropertiespr(21).value(0)) ^ 2 + CDbl(vardynamicblockpropertiespr(21).value(1)) ^ 2) 'длина 1-й линии ВОЛС кабеля на 1-м покое
            ' A value of 1 in flags 41, 15 or 40 of the current block makes Otrez2, Otrez4 or
            ' Otrez6 negative, so the offsets below shrink the radius instead of growing it.
            If vardynamicblockproperties(41).value = 1 Then 'если этой линии не было для прокладывания, то =-Otrez2
                Otrez2 = -Math.Sqrt(CDbl(vardynamicblockpropertiespr(35).value(0)) ^ 2 + CDbl(vardynamicblockpropertiespr(35).value(1)) ^ 2)
            Else
                Otrez2 = Math.Sqrt(CDbl(vardynamicblockpropertiespr(35).value(0)) ^ 2 + CDbl(vardynamicblockpropertiespr(35).value(1)) ^ 2) 'длина 1-й линии ВОЛС кабеля на 2-м покое
            End If
            Otrez3 = Math.Sqrt(CDbl(vardynamicblockpropertiespr(5).value(0)) ^ 2 + CDbl(vardynamicblockpropertiespr(5).value(1)) ^ 2) 'длина 2-й линии ВОЛС кабеля на 1-м покое
            If vardynamicblockproperties(15).value = 1 Then 'если этой линии не было для прокладывания, то =-Otrez4
                Otrez4 = -Math.Sqrt(CDbl(vardynamicblockpropertiespr(DISTANCE).value(0)) ^ 2 + CDbl(vardynamicblockpropertiespr(DISTANCE).value(1)) ^ 2)
            Else
                Otrez4 = Math.Sqrt(CDbl(vardynamicblockpropertiespr(DISTANCE).value(0)) ^ 2 + CDbl(vardynamicblockpropertiespr(DISTANCE).value(1)) ^ 2) 'длина 2-й линии ВОЛС кабеля на 2-м покое
            End If
            Otrez5 = Math.Sqrt(CDbl(vardynamicblockpropertiespr(17).value(0)) ^ 2 + CDbl(vardynamicblockpropertiespr(17).value(1)) ^ 2) 'длина 3-й линии ВОЛС кабеля на 1-м покое
            If vardynamicblockproperties(40).value = 1 Then 'если этой линии не было для прокладывания, то =-Otrez6
                Otrez6 = -Math.Sqrt(CDbl(vardynamicblockpropertiespr(29).value(0)) ^ 2 + CDbl(vardynamicblockpropertiespr(29).value(1)) ^ 2)
            Else
                Otrez6 = Math.Sqrt(CDbl(vardynamicblockpropertiespr(29).value(0)) ^ 2 + CDbl(vardynamicblockpropertiespr(29).value(1)) ^ 2) 'длина 3-й линии ВОЛС кабеля на 2-м покое
            End If

            '1-я дуга в двух положениях на 1-м покое
            If (Angle1 > Angle2 And Angle1 <= 180 And Angle2 < 180) Or (Angle1 < Angle2 And Angle1 < 180 And Angle2 >= 270) Or (Angle1 > Angle2 And Angle1 > 180 And Angle2 >= 180) Or (Angle1 > Angle2 And Angle1 > 180 And Angle2 > 90 And Angle2 < 180) Then
                ' For the one-line states, only the tracks of pz3 and pz4 are used below, so only
                ' pz4 is offset from pz3.
                If vardynamicblockproperties(8).value = "1) 1 Линия" Or vardynamicblockproperties(8).value = "2) 1 Линия с ВОЛС" Then
                    pz3 = pz3
                    pz4 = pz3 + Otrez4
                Else
                    pz1 = pz1
                    ' Here pz1 keeps the base radius and the others are measured from it. With
                    ' radius 10 and Otrez1..6 = 2, 3, 4, 1, 5, 6, this gives pz2 = 15, pz3 = 8,
                    ' pz4 = 13, pz5 = 17 and pz6 = 18.
                    pz2 = pz1 + (Otrez1 + Otrez2)
                    pz3 = pz1 + (Otrez1 - Otrez3)
                    pz4 = pz1 + (Otrez1 + Otrez4)
                    pz5 = pz1 + (Otrez1 + Otrez5)
                    pz6 = pz1 + (Otrez1 + Otrez6)
                End If
            Else
                ' The same one-line states as above, but here pz4 is offset the opposite way: with
                ' radius 10 and Otrez4 = 1, pz4 = 9.
                If vardynamicblockproperties(8).value = "1) 1 Линия" Or vardynamicblockproperties(8).value = "2) 1 Линия с ВОЛС" Then
                    pz3 = pz3
                    pz4 = pz3 - Otrez4
                Else
                    ' In this branch pz5 keeps the base radius. pz6 is computed from its own
                    ' starting value, which is also the base radius. With the numbers above, pz6 =
                    ' 10 + 5 - 6 = 9, pz4 = 14, pz3 = 11, pz2 = 12 and pz1 = 17.
                    pz6 = pz6 + (Otrez5 - Otrez6)
                    pz5 = pz5
                    pz4 = pz5 + (Otrez5 - Otrez4)
                    pz3 = pz5 + (Otrez5 - Otrez3)
                    pz2 = pz5 + (Otrez5 - Otrez2)
                    ' Unlike the other tracks, pz1 adds Otrez1 instead of subtracting it.
                    pz1 = pz5 + (Otrez5 + Otrez1)
                End If
            End If


            ' First corner: the segment between points 43 and 45 on both blocks, with radius pz3.
            ' It runs for every state except 3 to 6. State texts must match exactly; any other
            ' text skips this whole section.
            If vardynamicblockproperties(8).value = "1) 1 Линия" Or vardynamicblockproperties(8).value = "2) 1 Линия с ВОЛС" Or vardynamicblockproperties(8).value = "7) 3 Линии" Or vardynamicblockproperties(8).value = "8) 3 Линии с ВОЛС" Or vardynamicblockproperties(8).value = "9) 3 Линии с ВОЛС (1 шт. в)" Or vardynamicblockproperties(8).value = "10) 3 Линии с ВОЛС (1 шт. ср)" Or vardynamicblockproperties(8).value = "11) 3 Линии с ВОЛС (1 шт. н)" Or vardynamicblockproperties(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)" Or vardynamicblockproperties(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or vardynamicblockproperties(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)" Then

                ' Both arrays are replaced by the property values, which must hold at least two
                ' numeric coordinates.
                Na1 = vardynamicblockproperties(43).value
                Na2 = vardynamicblockproperties(45).value
                Pr1 = vardynamicblockpropertiespr(43).value
                Pr2 = vardynamicblockpropertiespr(45).value

                ' Moves all four points into one frame by adding T2, so the intersection below is
                ' computed between comparable coordinates.
                NaT1(0) = Na1(0) + T2(0)
                NaT1(1) = Na1(1) + T2(1)
                NaT1(2) = 0

                NaT2(0) = Na2(0) + T2(0)
                NaT2(1) = Na2(1) + T2(1)
                NaT2(2) = 0

                PrT1(0) = Pr1(0) + T2(0)
                PrT1(1) = Pr1(1) + T2(1)
                PrT1(2) = 0

                PrT2(0) = Pr2(0) + T2(0)
                PrT2(1) = Pr2(1) + T2(1)
                PrT2(2) = 0

                ' Each Atan of dx/dy gives a segment's direction measured from the Y axis, in the
                ' range -pi/2 to pi/2. A dy of 0 gives an infinite ratio and so an Atan of ±pi/2.
                ' Their difference is the angle between the two lines.
                UglL = Math.Atan((NaT1(0) - NaT2(0)) / (NaT1(1) - NaT2(1))) - Math.Atan((PrT1(0) - PrT2(0)) / (PrT1(1) - PrT2(1)))
                ' Folds a sharp difference into the angle between the two legs of the corner. For
                ' example, 60 degrees (pi/3) becomes 120 degrees (2pi/3), while 90 degrees stays
                ' 90.
                If Math.Abs(UglL) < (Math.PI / 2) Then UglL = Math.PI - UglL
                ' LDuga is the distance from the corner to each tangent point, r / tan(angle/2).
                ' With r = 5 and 90 degrees it is 5. With r = 10 and 120 degrees it is 10 / 1.732,
                ' about 5.77.
                LDuga = Math.Abs(pz3 / Math.Tan(UglL / 2))

                ' This is the usual two-line intersection. Znam is the cross product of the two
                ' directions, and Ua = Chisl1 / Znam is the position of the corner along NaT1 to
                ' NaT2, without clipping to the segment. Example: NaT1 = (0,0), NaT2 = (10,0),
                ' PrT1 = (20,10) and PrT2 = (20,5) give Znam = 50, Chisl1 = 100 and Ua = 2, so the
                ' corner is at (20,0).
                Znam = (NaT1(0) - NaT2(0)) * (PrT2(1) - PrT1(1)) - (NaT1(1) - NaT2(1)) * (PrT2(0) - PrT1(0))
                Chisl1 = (NaT1(0) - PrT1(0)) * (PrT2(1) - PrT1(1)) - (NaT1(1) - PrT1(1)) * (PrT2(0) - PrT1(0))
                Chisl2 = (NaT1(0) - NaT2(0)) * (NaT1(1) - PrT1(1)) - (NaT1(1) - NaT2(1)) * (NaT1(0) - PrT1(0))
                ' Only an exact zero counts as parallel; nearly parallel segments give a very
                ' large Ua and a distant corner.
                If Znam <> 0 Then
                    Ua = Chisl1 / Znam
                    Ub = Chisl2 / Znam
                    ' Peresech is the corner on the infinite line through NaT1 and NaT2.
                    Peresech(0) = NaT1(0) + Ua * (NaT2(0) - NaT1(0))
                    Peresech(1) = NaT1(1) + Ua * (NaT2(1) - NaT1(1))
                    ' Property 44 becomes the distance from Na2 to the corner in the block's local
                    ' frame, minus LDuga. With Na2 = (10,0), T2 = 0, the corner at (20,0) and
                    ' LDuga = 5, it becomes 5. No lower bound is applied, so a tangent length
                    ' larger than the distance gives a negative value.
                    vardynamicblockproperties(44).value = Math.Sqrt((Na2(0) - (Peresech(0) - T2(0))) * (Na2(0) - (Peresech(0) - T2(0))) + (Na2(1) - (Peresech(1) - T2(1))) * (Na2(1) - (Peresech(1) - T2(1)))) - LDuga
                    ' The neighbour's property 42 is measured from Pr1 to the corner after the
                    ' corner is moved back by T3 into the neighbour's local frame.
                    vardynamicblockpropertiespr(42).value = Math.Sqrt((Pr1(0) - (Peresech(0) - T3(0))) * (Pr1(0) - (Peresech(0) - T3(0))) + (Pr1(1) - (Peresech(1) - T3(1))) * (Pr1(1) - (Peresech(1) - T3(1)))) - LDuga
                Else
                    ' For parallel segments the corner falls back to NaT1, because Ua is 0. The
                    ' lengths below are still computed from that point, but no arc is drawn.
                    Ua = 0
                    Ub = 0
                    Peresech(0) = NaT1(0) + Ua * (NaT2(0) - NaT1(0))
                    Peresech(1) = NaT1(1) + Ua * (NaT2(1) - NaT1(1))
                    vardynamicblockproperties(44).value = Math.Sqrt((Na2(0) - (Peresech(0) - T2(0))) * (Na2(0) - (Peresech(0) - T2(0))) + (Na2(1) - (Peresech(1) - T2(1))) * (Na2(1) - (Peresech(1) - T2(1)))) - LDuga
                    vardynamicblockpropertiespr(42).value = Math.Sqrt((Pr1(0) - (Peresech(0) - T3(0))) * (Pr1(0) - (Peresech(0) - T3(0))) + (Pr1(1) - (Peresech(1) - T3(1))) * (Pr1(1) - (Peresech(1) - T3(1)))) - LDuga
                End If

                ' The arc itself is built only for a real intersection; the lengths above have
                ' already been written in both cases.
                If Znam <> 0 Then
                DlinaOtr = Math.Sqrt((Peresech(0) - NaT2(0)) * (Peresech(0) - NaT2(0)) + (Peresech(1) - NaT2(1)) * (Peresech(1) - NaT2(1)))
                ' Kas1 lies on the first line, LDuga from the corner towards NaT2. In the example
                ' it is (15,0).
                Kas1(0) = Peresech(0) - LDuga * (Peresech(0) - NaT2(0)) / DlinaOtr
                Kas1(1) = Peresech(1) - LDuga * (Peresech(1) - NaT2(1)) / DlinaOtr
                Kas1(2) = 0
                DlinaOtr = Math.Sqrt((Peresech(0) - PrT2(0)) * (Peresech(0) - PrT2(0)) + (Peresech(1) - PrT2(1)) * (Peresech(1) - PrT2(1)))
                ' Kas2 uses a plus sign, so it lies on the second line on the side of the corner
                ' away from PrT2. In the example (20,-5) is reached from PrT2 = (20,5).
                Kas2(0) = Peresech(0) + LDuga * (Peresech(0) - PrT2(0)) / DlinaOtr
                Kas2(1) = Peresech(1) + LDuga * (Peresech(1) - PrT2(1)) / DlinaOtr
                Kas2(2) = 0
                Sered(0) = (Kas1(0) - Kas2(0)) / 2 + Kas2(0)
                Sered(1) = (Kas1(1) - Kas2(1)) / 2 + Kas2(1)
                ' The centre lies on the bisector, at the hypotenuse distance sqrt(r^2 + LDuga^2)
                ' from the corner. In the example this is sqrt(25 + 25), about 7.07.
                LCentr = Math.Sqrt(pz3 * pz3 + LDuga * LDuga)
                LSered = Math.Sqrt((Peresech(0) - Sered(0)) * (Peresech(0) - Sered(0)) + (Peresech(1) - Sered(1)) * (Peresech(1) - Sered(1)))
                ' Moves from the corner through the chord midpoint by that distance. With Sered =
                ' (17.5,-2.5), Centr = (15,-5), which is 5 from both tangent points.
                Centr(0) = Peresech(0) - LCentr * (Peresech(0) - Sered(0)) / LSered
                Centr(1) = Peresech(1) - LCentr * (Peresech(1) - Sered(1)) / LSered

                ' Hidden helper lines from the centre to each tangent point exist only so their
                ' Angle gives the start and end angles of the arc.
                Line1 = My.Forms.Кабель_основная.Activdoc.ModelSpace.AddLine(Centr, Kas1)
                Line1.Visible = False
                Line2 = My.Forms.Кабель_основная.Activdoc.ModelSpace.AddLine(Centr, Kas2)
                Line2.Visible = False
                ' The two arcs use the same angles in opposite order, so together they cover the
                ' full circle. Both are put on layer sloy.
                Duga1 = My.Forms.Кабель_основная.Activdoc.ModelSpace.AddArc(Centr, pz3, Line1.Angle, Line2.Angle)
                Duga1.Layer = sloy
                Duga2 = My.Forms.Кабель_основная.Activdoc.ModelSpace.AddArc(Centr, pz3, Line2.Angle, Line1.Angle)
                Duga2.Layer = sloy
                ' Keeps the shorter arc, which is the one inside the corner, and deletes the
                ' other. On equal lengths Duga1 is kept.
                If Duga1.ArcLength > Duga2.ArcLength Then
                    Duga1.Delete()
                    ' Handles build up as a '^'-separated list, e.g. "" becomes "1A" and then
                    ' "1A^2B". Arcs are added in the order of the six sections here.
                    If DugaHandle = "" Then
                        DugaHandle = Duga2.Handle
                    Else
                        DugaHandle = DugaHandle + "^" + Duga2.Handle
                    End If
                Else
                    Duga2.Delete()
                    If DugaHandle = "" Then
                        DugaHandle = Duga1.Handle
                    Else
                        DugaHandle = DugaHandle + "^" + Duga1.Handle
                    End If
                End If
                ' The helper lines are removed, so the kept arc is the only new entity left from
                ' this section.
                Line1.Delete()
                Line2.Delete()
                End If
            End If

            ' Second corner, for the segment between points DISTANCE and 12, with radius pz4. Only
            ' states 2, 8, 10, 12 and 14 reach it; the other fibre states (4, 5, 6, 9, 11, 13)
            ' skip it.
            If vardynamicblockproperties(8).value = "2) 1 Линия с ВОЛС" Or vardynamicblockproperties(8).value = "8) 3 Линии с ВОЛС" Or vardynamicblockproperties(8).value = "10) 3 Линии с ВОЛС (1 шт. ср)" Or vardynamicblockproperties(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)" Or vardynamicblockproperties(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)" Then

                ' These are the same steps as in the first corner, but with a different pair of
                ' point properties.
                Na1 = vardynamicblockproperties(DISTANCE).value
                Na2 = vardynamicblockproperties(12).value

                NaT1(0) = Na1(0) + T2(0)
                NaT1(1) = Na1(1) + T2(1)
                NaT1(2) = 0

                NaT2(0) = Na2(0) + T2(0)
                NaT2(1) = Na2(1) + T2(1)
                NaT2(2) = 0

                Pr1 = vardynamicblockpropertiespr(DISTANCE).value
                Pr2 = vardynamicblockpropertiespr(12).value

                PrT1(0) = Pr1(0) + T2(0)
                PrT1(1) = Pr1(1) + T2(1)
                PrT1(2) = 0

                PrT2(0) = Pr2(0) + T2(0)
                PrT2(1) = Pr2(1) + T2(1)
                PrT2(2) = 0

                UglL = Math.Atan((NaT1(0) - NaT2(0)) / (NaT1(1) - NaT2(1))) - Math.Atan((PrT1(0) - PrT2(0)) / (PrT1(1) - PrT2(1)))
                If Math.Abs(UglL) < (Math.PI / 2) Then UglL = Math.PI - UglL
                ' The tangent length here uses pz4, so the one-line offset computed from Otrez4
                ' affects only this corner.
                LDuga = Math.Abs(pz4 / Math.Tan(UglL / 2))

                Znam = (NaT1(0) - NaT2(0)) * (PrT2(1) - PrT1(1)) - (NaT1(1) - NaT2(1)) * (PrT2(0) - PrT1(0))
                Chisl1 = (NaT1(0) - PrT1(0)) * (PrT2(1) - PrT1(1)) - (NaT1(1) - PrT1(1)) * (PrT2(0) - PrT1(0))
                Chisl2 = (NaT1(0) - NaT2(0)) * (NaT1(1) - PrT1(1)) - (NaT1(1) - NaT2(1)) * (NaT1(0) - PrT1(0))
                If Znam <> 0 Then
                    Ua = Chisl1 / Znam
                    Ub = Chisl2 / Znam
                    Peresech(0) = NaT1(0) + Ua * (NaT2(0) - NaT1(0))
                    Peresech(1) = NaT1(1) + Ua * (NaT2(1) - NaT1(1))
                    ' This section writes its trimmed lengths to the current block's property 11
                    ' and the neighbour's property 9.
                    vardynamicblockproperties(11).value = Math.Sqrt((Na2(0) - (Peresech(0) - T2(0))) * (Na2(0) - (Peresech(0) - T2(0))) + (Na2(1) - (Peresech(1) - T2(1))) * (Na2(1) - (Peresech(1) - T2(1)))) - LDuga
                    vardynamicblockpropertiespr(9).value = Math.Sqrt((Pr1(0) - (Peresech(0) - T3(0))) * (Pr1(0) - (Peresech(0) - T3(0))) + (Pr1(1) - (Peresech(1) - T3(1))) * (Pr1(1) - (Peresech(1) - T3(1)))) - LDuga
                Else
                    Ua = 0
                    Ub = 0
                    Peresech(0) = NaT1(0) + Ua * (NaT2(0) - NaT1(0))
                    Peresech(1) = NaT1(1) + Ua * (NaT2(1) - NaT1(1))
                    vardynamicblockproperties(11).value = Math.Sqrt((Na2(0) - (Peresech(0) - T2(0))) * (Na2(0) - (Peresech(0) - T2(0))) + (Na2(1) - (Peresech(1) - T2(1))) * (Na2(1) - (Peresech(1) - T2(1)))) - LDuga
                    vardynamicblockpropertiespr(9).value = Math.Sqrt((Pr1(0) - (Peresech(0) - T3(0))) * (Pr1(0) - (Peresech(0) - T3(0))) + (Pr1(1) - (Peresech(1) - T3(1))) * (Pr1(1) - (Peresech(1) - T3(1)))) - LDuga
                End If

                If Znam <> 0 Then
                DlinaOtr = Math.Sqrt((Peresech(0) - NaT2(0)) * (Peresech(0) - NaT2(0)) + (Peresech(1) - NaT2(1)) * (Peresech(1) - NaT2(1)))
                Kas1(0) = Peresech(0) - LDuga * (Peresech(0) - NaT2(0)) / DlinaOtr
                Kas1(1) = Peresech(1) - LDuga * (Peresech(1) - NaT2(1)) / DlinaOtr
                Kas1(2) = 0
                DlinaOtr = Math.Sqrt((Peresech(0) - PrT2(0)) * (Peresech(0) - PrT2(0)) + (Peresech(1) - PrT2(1)) * (Peresech(1) - PrT2(1)))
                Kas2(0) = Peresech(0) + LDuga * (Peresech(0) - PrT2(0)) / DlinaOtr
                Kas2(1) = Peresech(1) + LDuga * (Peresech(1) - PrT2(1)) / DlinaOtr
                Kas2(2) = 0
                Sered(0) = (Kas1(0) - Kas2(0)) / 2 + Kas2(0)
                Sered(1) = (Kas1(1) - Kas2(1)) / 2 + Kas2(1)
                LCentr = Math.Sqrt(pz4 * pz4 + LDuga * LDuga)
                LSered = Math.Sqrt((Peresech(0) - Sered(0)) * (Peresech(0) - Sered(0)) + (Peresech(1) - Sered(1)) * (Peresech(1) - Sered(1)))
                Centr(0) = Peresech(0) - LCentr * (Peresech(0) - Sered(0)) / LSered
                Centr(1) = Peresech(1) - LCentr * (Peresech(1) - Sered(1)) / LSered

                Line1 = My.Forms.Кабель_основная.Activdoc.ModelSpace.AddLine(Centr, Kas1)
                Line1.Visible = False
                Line2 = My.Forms.Кабель_основная.Activdoc.ModelSpace.AddLine(Centr, Kas2)
                Line2.Visible = False
                Duga1 = My.Forms.Кабель_основная.Activdoc.ModelSpace.AddArc(Centr, pz4, Line1.Angle, Line2.Angle)
                ' Fibre corners go on the fixed layer "Кабель_ВОЛС" instead of sloy. A failure to
                ' assign the layer is ignored, so the arc stays on whatever layer it was created
                ' on and the method continues.
                Try
                    Duga1.Layer = "Кабель_ВОЛС"
                Catch ex As Exception
                End Try
                Duga2 = My.Forms.Кабель_основная.Activdoc.ModelSpace.AddArc(Centr, pz4, Line2.Angle, Line1.Angle)
                Try
                    Duga2.Layer = "Кабель_ВОЛС"
                Catch ex As Exception
                End Try
                ' The shorter-arc choice and the handle recording work as in the first corner;
                ' this handle follows any handle added there.
                If Duga1.ArcLength > Duga2.ArcLength Then
                    Duga1.Delete()
                    If DugaHandle = "" Then
                        DugaHandle = Duga2.Handle
                    Else
                        DugaHandle = DugaHandle + "^" + Duga2.Handle
                    End If
                Else
                    Duga2.Delete()
                    If DugaHandle = "" Then
                        DugaHandle = Duga1.Handle
                    Else
                        DugaHandle = DugaHandle + "^" + Duga1.Handle
                    End If
                End If
                Line1.Delete()
                Line2.Delete()
                End If
            End If

            ' Third corner, for the segment between points 17 and 19, with radius pz5. It runs for
            ' every two-line and three-line state (3 to 14) and never for states 1 and 2.
            If vardynamicblockproperties(8).value = "3) 2 Линии" Or vardynamicblockproperties(8).value = "4) 2 Линии с ВОЛС (2 шт.)" Or vardynamicblockproperties(8).value = "5) 2 Линии с ВОЛС (1 шт.в)" Or vardynamicblockproperties(8).value = "6) 2 Линии с ВОЛС (1 шт.н)" Or vardynamicblockproperties(8).value = "7) 3 Линии" Or vardynamicblockproperties(8).value = "8) 3 Линии с ВОЛС" Or vardynamicblockproperties(8).value = "9) 3 Линии с ВОЛС (1 шт. в)" Or vardynamicblockproperties(8).value = "10) 3 Линии с ВОЛС (1 шт. ср)" Or vardynamicblockproperties(8).value = "11) 3 Линии с ВОЛС (1 шт. н)" Or vardynamicblockproperties(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)" Or vardynamicblockproperties(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or vardynamicblockproperties(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)" Then

                Na1 = vardynamicblockproperties(17).value
                Na2 = vardynamicblockproperties(19).value

                NaT1(0) = Na1(0) + T2(0)
                NaT1(1) = Na1(1) + T2(1)
                NaT1(2) = 0

                NaT2(0) = Na2(0) + T2(0)
                NaT2(1) = Na2(1) + T2(1)
                NaT2(2) = 0

                Pr1 = vardynamicblockpropertiespr(17).value
                Pr2 = vardynamicblockpropertiespr(19).value

                PrT1(0) = Pr1(0) + T2(0)
                PrT1(1) = Pr1(1) + T2(1)
                PrT1(2) = 0

                PrT2(0) = Pr2(0) + T2(0)
                PrT2(1) = Pr2(1) + T2(1)
                PrT2(2) = 0

                UglL = Math.Atan((NaT1(0) - NaT2(0)) / (NaT1(1) - NaT2(1))) - Math.Atan((PrT1(0) - PrT2(0)) / (PrT1(1) - PrT2(1)))
                If Math.Abs(UglL) < (Math.PI / 2) Then UglL = Math.PI - UglL
                ' pz5 is the track that keeps the base radius in the Else branch of the angle
                ' test.
                LDuga = Math.Abs(pz5 / Math.Tan(UglL / 2))

                Znam = (NaT1(0) - NaT2(0)) * (PrT2(1) - PrT1(1)) - (NaT1(1) - NaT2(1)) * (PrT2(0) - PrT1(0))
                Chisl1 = (NaT1(0) - PrT1(0)) * (PrT2(1) - PrT1(1)) - (NaT1(1) - PrT1(1)) * (PrT2(0) - PrT1(0))
                Chisl2 = (NaT1(0) - NaT2(0)) * (NaT1(1) - PrT1(1)) - (NaT1(1) - NaT2(1)) * (NaT1(0) - PrT1(0))
                If Znam <> 0 Then
                    Ua = Chisl1 / Znam
                    Ub = Chisl2 / Znam
                    Peresech(0) = NaT1(0) + Ua * (NaT2(0) - NaT1(0))
                    Peresech(1) = NaT1(1) + Ua * (NaT2(1) - NaT1(1))
                    ' The trimmed lengths go to the current block's property 18 and the
                    ' neighbour's property 16.
                    vardynamicblockproperties(18).value = Math.Sqrt((Na2(0) - (Peresech(0) - T2(0))) * (Na2(0) - (Peresech(0) - T2(0))) + (Na2(1) - (Peresech(1) - T2(1))) * (Na2(1) - (Peresech(1) - T2(1)))) - LDuga
                    vardynamicblockpropertiespr(16).value = Math.Sqrt((Pr1(0) - (Peresech(0) - T3(0))) * (Pr1(0) - (Peresech(0) - T3(0))) + (Pr1(1) - (Peresech(1) - T3(1))) * (Pr1(1) - (Peresech(1) - T3(1)))) - LDuga
                Else
                    Ua = 0
                    Ub = 0
                    Peresech(0) = NaT1(0) + Ua * (NaT2(0) - NaT1(0))
                    Peresech(1) = NaT1(1) + Ua * (NaT2(1) - NaT1(1))
                    vardynamicblockproperties(18).value = Math.Sqrt((Na2(0) - (Peresech(0) - T2(0))) * (Na2(0) - (Peresech(0) - T2(0))) + (Na2(1) - (Peresech(1) - T2(1))) * (Na2(1) - (Peresech(1) - T2(1)))) - LDuga
                    vardynamicblockpropertiespr(16).value = Math.Sqrt((Pr1(0) - (Peresech(0) - T3(0))) * (Pr1(0) - (Peresech(0) - T3(0))) + (Pr1(1) - (Peresech(1) - T3(1))) * (Pr1(1) - (Peresech(1) - T3(1)))) - LDuga
                End If

                If Znam <> 0 Then
                DlinaOtr = Math.Sqrt((Peresech(0) - NaT2(0)) * (Peresech(0) - NaT2(0)) + (Peresech(1) - NaT2(1)) * (Peresech(1) - NaT2(1)))
                Kas1(0) = Peresech(0) - LDuga * (Peresech(0) - NaT2(0)) / DlinaOtr
                Kas1(1) = Peresech(1) - LDuga * (Peresech(1) - NaT2(1)) / DlinaOtr
                Kas1(2) = 0
                DlinaOtr = Math.Sqrt((Peresech(0) - PrT2(0)) * (Peresech(0) - PrT2(0)) + (Peresech(1) - PrT2(1)) * (Peresech(1) - PrT2(1)))
                Kas2(0) = Peresech(0) + LDuga * (Peresech(0) - PrT2(0)) / DlinaOtr
                Kas2(1) = Peresech(1) + LDuga * (Peresech(1) - PrT2(1)) / DlinaOtr
                Kas2(2) = 0
                Sered(0) = (Kas1(0) - Kas2(0)) / 2 + Kas2(0)
                Sered(1) = (Kas1(1) - Kas2(1)) / 2 + Kas2(1)
                LCentr = Math.Sqrt(pz5 * pz5 + LDuga * LDuga)
                LSered = Math.Sqrt((Peresech(0) - Sered(0)) * (Peresech(0) - Sered(0)) + (Peresech(1) - Sered(1)) * (Peresech(1) - Sered(1)))
                Centr(0) = Peresech(0) - LCentr * (Peresech(0) - Sered(0)) / LSered
                Centr(1) = Peresech(1) - LCentr * (Peresech(1) - Sered(1)) / LSered

                Line1 = My.Forms.Кабель_основная.Activdoc.ModelSpace.AddLine(Centr, Kas1)
                Line1.Visible = False
                Line2 = My.Forms.Кабель_основная.Activdoc.ModelSpace.AddLine(Centr, Kas2)
                Line2.Visible = False
                Duga1 = My.Forms.Кабель_основная.Activdoc.ModelSpace.AddArc(Centr, pz5, Line1.Angle, Line2.Angle)
                ' Unlike the fibre corners, the assignment of layer sloy is not wrapped. If it
                ' fails, control jumps to the outer handler and no later corner is drawn.
                Duga1.Layer = sloy
                Duga2 = My.Forms.Кабель_основная.Activdoc.ModelSpace.AddArc(Centr, pz5, Line2.Angle, Line1.Angle)
                Duga2.Layer = sloy
                If Duga1.ArcLength > Duga2.ArcLength Then
                    Duga1.Delete()
                    If DugaHandle = "" Then
                        DugaHandle = Duga2.Handle
                    Else
                        DugaHandle = DugaHandle + "^" + Duga2.Handle
                    End If
                Else
                    Duga2.Delete()
                    If DugaHandle = "" Then
                        DugaHandle = Duga1.Handle
                    Else
                        DugaHandle = DugaHandle + "^" + Duga1.Handle
                    End If
                End If
                Line1.Delete()
                Line2.Delete()
                End If
            End If

            ' Fourth corner, for the segment between points 21 and 23, with radius pz1. It is
            ' selected by exactly the same states as the third corner, so those two are always
            ' drawn together.
            If vardynamicblockproperties(8).value = "3) 2 Линии" Or vardynamicblockproperties(8).value = "4) 2 Линии с ВОЛС (2 шт.)" Or vardynamicblockproperties(8).value = "5) 2 Линии с ВОЛС (1 шт.в)" Or vardynamicblockproperties(8).value = "6) 2 Линии с ВОЛС (1 шт.н)" Or vardynamicblockproperties(8).value = "7) 3 Линии" Or vardynamicblockproperties(8).value = "8) 3 Линии с ВОЛС" Or vardynamicblockproperties(8).value = "9) 3 Линии с ВОЛС (1 шт. в)" Or vardynamicblockproperties(8).value = "10) 3 Линии с ВОЛС (1 шт. ср)" Or vardynamicblockproperties(8).value = "11) 3 Линии с ВОЛС (1 шт. н)" Or vardynamicblockproperties(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)" Or vardynamicblockproperties(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or vardynamicblockproperties(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)" Then

                Na1 = vardynamicblockproperties(21).value
                Na2 = vardynamicblockproperties(23).value

                NaT1(0) = Na1(0) + T2(0)
                NaT1(1) = Na1(1) + T2(1)
                NaT1(2) = 0

                NaT2(0) = Na2(0) + T2(0)
                NaT2(1) = Na2(1) + T2(1)
                NaT2(2) = 0

                Pr1 = vardynamicblockpropertiespr(21).value
                Pr2 = vardynamicblockpropertiespr(23).value

                PrT1(0) = Pr1(0) + T2(0)
                PrT1(1) = Pr1(1) + T2(1)
                PrT1(2) = 0

                PrT2(0) = Pr2(0) + T2(0)
                PrT2(1) = Pr2(1) + T2(1)
                PrT2(2) = 0

                UglL = Math.Atan((NaT1(0) - NaT2(0)) / (NaT1(1) - NaT2(1))) - Math.Atan((PrT1(0) - PrT2(0)) / (PrT1(1) - PrT2(1)))
                If Math.Abs(UglL) < (Math.PI / 2) Then UglL = Math.PI - UglL
                ' pz1 is the track that keeps the base radius in the first branch of the angle
                ' test.
                LDuga = Math.Abs(pz1 / Math.Tan(UglL / 2))

                Znam = (NaT1(0) - NaT2(0)) * (PrT2(1) - PrT1(1)) - (NaT1(1) - NaT2(1)) * (PrT2(0) - PrT1(0))
                Chisl1 = (NaT1(0) - PrT1(0)) * (PrT2(1) - PrT1(1)) - (NaT1(1) - PrT1(1)) * (PrT2(0) - PrT1(0))
                Chisl2 = (NaT1(0) - NaT2(0)) * (NaT1(1) - PrT1(1)) - (NaT1(1) - NaT2(1)) * (NaT1(0) - PrT1(0))
                If Znam <> 0 Then
                    Ua = Chisl1 / Znam
                    Ub = Chisl2 / Znam
                    Peresech(0) = NaT1(0) + Ua * (NaT2(0) - NaT1(0))
                    Peresech(1) = NaT1(1) + Ua * (NaT2(1) - NaT1(1))
                    ' The trimmed lengths go to the current block's property 22 and the
                    ' neighbour's property 20.
                    vardynamicblockproperties(22).value = Math.Sqrt((Na2(0) - (Peresech(0) - T2(0))) * (Na2(0) - (Peresech(0) - T2(0))) + (Na2(1) - (Peresech(1) - T2(1))) * (Na2(1) - (Peresech(1) - T2(1)))) - LDuga
                    vardynamicblockpropertiespr(20).value = Math.Sqrt((Pr1(0) - (Peresech(0) - T3(0))) * (Pr1(0) - (Peresech(0) - T3(0))) + (Pr1(1) - (Peresech(1) - T3(1))) * (Pr1(1) - (Peresech(1) - T3(1)))) - LDuga
                Else
                    Ua = 0
                    Ub = 0
                    Peresech(0) = NaT1(0) + Ua * (NaT2(0) - NaT1(0))
                    Peresech(1) = NaT1(1) + Ua * (NaT2(1) - NaT1(1))
                    vardynamicblockproperties(22).value = Math.Sqrt((Na2(0) - (Peresech(0) - T2(0))) * (Na2(0) - (Peresech(0) - T2(0))) + (Na2(1) - (Peresech(1) - T2(1))) * (Na2(1) - (Peresech(1) - T2(1)))) - LDuga
                    vardynamicblockpropertiespr(20).value = Math.Sqrt((Pr1(0) - (Peresech(0) - T3(0))) * (Pr1(0) - (Peresech(0) - T3(0))) + (Pr1(1) - (Peresech(1) - T3(1))) * (Pr1(1) - (Peresech(1) - T3(1)))) - LDuga
                End If

                If Znam <> 0 Then
                DlinaOtr = Math.Sqrt((Peresech(0) - NaT2(0)) * (Peresech(0) - NaT2(0)) + (Peresech(1) - NaT2(1)) * (Peresech(1) - NaT2(1)))
                Kas1(0) = Peresech(0) - LDuga * (Peresech(0) - NaT2(0)) / DlinaOtr
                Kas1(1) = Peresech(1) - LDuga * (Peresech(1) - NaT2(1)) / DlinaOtr
                Kas1(2) = 0
                DlinaOtr = Math.Sqrt((Peresech(0) - PrT2(0)) * (Peresech(0) - PrT2(0)) + (Peresech(1) - PrT2(1)) * (Peresech(1) - PrT2(1)))
                Kas2(0) = Peresech(0) + LDuga * (Peresech(0) - PrT2(0)) / DlinaOtr
                Kas2(1) = Peresech(1) + LDuga * (Peresech(1) - PrT2(1)) / DlinaOtr
                Kas2(2) = 0
                Sered(0) = (Kas1(0) - Kas2(0)) / 2 + Kas2(0)
                Sered(1) = (Kas1(1) - Kas2(1)) / 2 + Kas2(1)
                LCentr = Math.Sqrt(pz1 * pz1 + LDuga * LDuga)
                LSered = Math.Sqrt((Peresech(0) - Sered(0)) * (Peresech(0) - Sered(0)) + (Peresech(1) - Sered(1)) * (Peresech(1) - Sered(1)))
                Centr(0) = Peresech(0) - LCentr * (Peresech(0) - Sered(0)) / LSered
                Centr(1) = Peresech(1) - LCentr * (Peresech(1) - Sered(1)) / LSered

                Line1 = My.Forms.Кабель_основная.Activdoc.ModelSpace.AddLine(Centr, Kas1)
                Line1.Visible = False
                Line2 = My.Forms.Кабель_основная.Activdoc.ModelSpace.AddLine(Centr, Kas2)
                Line2.Visible = False
                ' As in the first corner, the arc pair spans the full circle and the shorter arc
                ' is kept.
                Duga1 = My.Forms.Кабель_основная.Activdoc.ModelSpace.AddArc(Centr, pz1, Line1.Angle, Line2.Angle)
                Duga1.Layer = sloy
                Duga2 = My.Forms.Кабель_основная.Activdoc.ModelSpace.AddArc(Centr, pz1, Line2.Angle, Line1.Angle)
                Duga2.Layer = sloy
                If Duga1.ArcLength > Duga2.ArcLength Then
                    Duga1.Delete()
                    If DugaHandle = "" Then
                        DugaHandle = Duga2.Handle
                    Else
                        DugaHandle = DugaHandle + "^" + Duga2.Handle
                    End If
                Else
                    Duga2.Delete()
                    If DugaHandle = "" Then
                        DugaHandle = Duga1.Handle
                    Else
                        DugaHandle = DugaHandle + "^" + Duga1.Handle
                    End If
                End If
                Line1.Delete()
                Line2.Delete()
                End If
            End If

            ' Fifth corner, for the segment between points 29 and 31, with radius pz6 and the
            ' fibre layer. It runs for states 4, 5, 8, 9, 13 and 14.
            If vardynamicblockproperties(8).value = "4) 2 Линии с ВОЛС (2 шт.)" Or vardynamicblockproperties(8).value = "5) 2 Линии с ВОЛС (1 шт.в)" Or vardynamicblockproperties(8).value = "8) 3 Линии с ВОЛС" Or vardynamicblockproperties(8).value = "9) 3 Линии с ВОЛС (1 шт. в)" Or vardynamicblockproperties(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or vardynamicblockproperties(8).value = "14) 3 Линии с ВОЛС (2 шт.нет н)" Then

                Na1 = vardynamicblockproperties(29).value
                Na2 = vardynamicblockproperties(31).value

                NaT1(0) = Na1(0) + T2(0)
                NaT1(1) = Na1(1) + T2(1)
                NaT1(2) = 0

                NaT2(0) = Na2(0) + T2(0)
                NaT2(1) = Na2(1) + T2(1)
                NaT2(2) = 0

                Pr1 = vardynamicblockpropertiespr(29).value
                Pr2 = vardynamicblockpropertiespr(31).value

                PrT1(0) = Pr1(0) + T2(0)
                PrT1(1) = Pr1(1) + T2(1)
                PrT1(2) = 0

                PrT2(0) = Pr2(0) + T2(0)
                PrT2(1) = Pr2(1) + T2(1)
                PrT2(2) = 0

                UglL = Math.Atan((NaT1(0) - NaT2(0)) / (NaT1(1) - NaT2(1))) - Math.Atan((PrT1(0) - PrT2(0)) / (PrT1(1) - PrT2(1)))
                If Math.Abs(UglL) < (Math.PI / 2) Then UglL = Math.PI - UglL
                ' pz6 includes Otrez6, which flag 40 makes negative, so this corner's radius
                ' depends on that flag.
                LDuga = Math.Abs(pz6 / Math.Tan(UglL / 2))

                Znam = (NaT1(0) - NaT2(0)) * (PrT2(1) - PrT1(1)) - (NaT1(1) - NaT2(1)) * (PrT2(0) - PrT1(0))
                Chisl1 = (NaT1(0) - PrT1(0)) * (PrT2(1) - PrT1(1)) - (NaT1(1) - PrT1(1)) * (PrT2(0) - PrT1(0))
                Chisl2 = (NaT1(0) - NaT2(0)) * (NaT1(1) - PrT1(1)) - (NaT1(1) - NaT2(1)) * (NaT1(0) - PrT1(0))
                If Znam <> 0 Then
                    Ua = Chisl1 / Znam
                    Ub = Chisl2 / Znam
                    Peresech(0) = NaT1(0) + Ua * (NaT2(0) - NaT1(0))
                    Peresech(1) = NaT1(1) + Ua * (NaT2(1) - NaT1(1))
                    ' The trimmed lengths go to the current block's property 30 and the
                    ' neighbour's property 28.
                    vardynamicblockproperties(30).value = Math.Sqrt((Na2(0) - (Peresech(0) - T2(0))) * (Na2(0) - (Peresech(0) - T2(0))) + (Na2(1) - (Peresech(1) - T2(1))) * (Na2(1) - (Peresech(1) - T2(1)))) - LDuga
                    vardynamicblockpropertiespr(28).value = Math.Sqrt((Pr1(0) - (Peresech(0) - T3(0))) * (Pr1(0) - (Peresech(0) - T3(0))) + (Pr1(1) - (Peresech(1) - T3(1))) * (Pr1(1) - (Peresech(1) - T3(1)))) - LDuga
                Else
                    Ua = 0
                    Ub = 0
                    Peresech(0) = NaT1(0) + Ua * (NaT2(0) - NaT1(0))
                    Peresech(1) = NaT1(1) + Ua * (NaT2(1) - NaT1(1))
                    vardynamicblockproperties(30).value = Math.Sqrt((Na2(0) - (Peresech(0) - T2(0))) * (Na2(0) - (Peresech(0) - T2(0))) + (Na2(1) - (Peresech(1) - T2(1))) * (Na2(1) - (Peresech(1) - T2(1)))) - LDuga
                    vardynamicblockpropertiespr(28).value = Math.Sqrt((Pr1(0) - (Peresech(0) - T3(0))) * (Pr1(0) - (Peresech(0) - T3(0))) + (Pr1(1) - (Peresech(1) - T3(1))) * (Pr1(1) - (Peresech(1) - T3(1)))) - LDuga
                End If

                If Znam <> 0 Then
                DlinaOtr = Math.Sqrt((Peresech(0) - NaT2(0)) * (Peresech(0) - NaT2(0)) + (Peresech(1) - NaT2(1)) * (Peresech(1) - NaT2(1)))
                Kas1(0) = Peresech(0) - LDuga * (Peresech(0) - NaT2(0)) / DlinaOtr
                Kas1(1) = Peresech(1) - LDuga * (Peresech(1) - NaT2(1)) / DlinaOtr
                Kas1(2) = 0
                DlinaOtr = Math.Sqrt((Peresech(0) - PrT2(0)) * (Peresech(0) - PrT2(0)) + (Peresech(1) - PrT2(1)) * (Peresech(1) - PrT2(1)))
                Kas2(0) = Peresech(0) + LDuga * (Peresech(0) - PrT2(0)) / DlinaOtr
                Kas2(1) = Peresech(1) + LDuga * (Peresech(1) - PrT2(1)) / DlinaOtr
                Kas2(2) = 0
                Sered(0) = (Kas1(0) - Kas2(0)) / 2 + Kas2(0)
                Sered(1) = (Kas1(1) - Kas2(1)) / 2 + Kas2(1)
                LCentr = Math.Sqrt(pz6 * pz6 + LDuga * LDuga)
                LSered = Math.Sqrt((Peresech(0) - Sered(0)) * (Peresech(0) - Sered(0)) + (Peresech(1) - Sered(1)) * (Peresech(1) - Sered(1)))
                Centr(0) = Peresech(0) - LCentr * (Peresech(0) - Sered(0)) / LSered
                Centr(1) = Peresech(1) - LCentr * (Peresech(1) - Sered(1)) / LSered

                Line1 = My.Forms.Кабель_основная.Activdoc.ModelSpace.AddLine(Centr, Kas1)
                Line1.Visible = False
                Line2 = My.Forms.Кабель_основная.Activdoc.ModelSpace.AddLine(Centr, Kas2)
                Line2.Visible = False
                Duga1 = My.Forms.Кабель_основная.Activdoc.ModelSpace.AddArc(Centr, pz6, Line1.Angle, Line2.Angle)
                ' As above, a layer that cannot be set leaves the arc on the layer it was created on.
                Try
                    Duga1.Layer = "Кабель_ВОЛС"
                Catch ex As Exception
                End Try
                Duga2 = My.Forms.Кабель_основная.Activdoc.ModelSpace.AddArc(Centr, pz6, Line2.Angle, Line1.Angle)
                Try
                    Duga2.Layer = "Кабель_ВОЛС"
                Catch ex As Exception
                End Try
                If Duga1.ArcLength > Duga2.ArcLength Then
                    Duga1.Delete()
                    If DugaHandle = "" Then
                        DugaHandle = Duga2.Handle
                    Else
                        DugaHandle = DugaHandle + "^" + Duga2.Handle
                    End If
                Else
                    Duga2.Delete()
                    If DugaHandle = "" Then
                        DugaHandle = Duga1.Handle
                    Else
                        DugaHandle = DugaHandle + "^" + Duga1.Handle
                    End If
                End If
                Line1.Delete()
                Line2.Delete()
                End If
            End If

            ' Sixth corner, for the segment between points 35 and 37, with radius pz2 and the
            ' fibre layer. It runs for states 4, 6, 8, 11, 12 and 13. State 8 matches all six
            ' sections, so it can add six handles in one call.
            If vardynamicblockproperties(8).value = "4) 2 Линии с ВОЛС (2 шт.)" Or vardynamicblockproperties(8).value = "6) 2 Линии с ВОЛС (1 шт.н)" Or vardynamicblockproperties(8).value = "8) 3 Линии с ВОЛС" Or vardynamicblockproperties(8).value = "11) 3 Линии с ВОЛС (1 шт. н)" Or vardynamicblockproperties(8).value = "13) 3 Линии с ВОЛС (2 шт.нет ср)" Or vardynamicblockproperties(8).value = "12) 3 Линии с ВОЛС (2 шт.нет в)" Then

                Na1 = vardynamicblockproperties(35).value
                Na2 = vardynamicblockproperties(37).value

                NaT1(0) = Na1(0) + T2(0)
                NaT1(1) = Na1(1) + T2(1)
                NaT1(2) = 0

                NaT2(0) = Na2(0) + T2(0)
                NaT2(1) = Na2(1) + T2(1)
                NaT2(2) = 0

                Pr1 = vardynamicblockpropertiespr(35).value
                Pr2 = vardynamicblockpropertiespr(37).value

                PrT1(0) = Pr1(0) + T2(0)
                PrT1(1) = Pr1(1) + T2(1)
                PrT1(2) = 0

                PrT2(0) = Pr2(0) + T2(0)
                PrT2(1) = Pr2(1) + T2(1)
                PrT2(2) = 0

                UglL = Math.Atan((NaT1(0) - NaT2(0)) / (NaT1(1) - NaT2(1))) - Math.Atan((PrT1(0) - PrT2(0)) / (PrT1(1) - PrT2(1)))
                If Math.Abs(UglL) < (Math.PI / 2) Then UglL = Math.PI - UglL
                ' pz2 includes Otrez2, which flag 41 makes negative.
                LDuga = Math.Abs(pz2 / Math.Tan(UglL / 2))

                Znam = (NaT1(0) - NaT2(0)) * (PrT2(1) - PrT1(1)) - (NaT1(1) - NaT2(1)) * (PrT2(0) - PrT1(0))
                Chisl1 = (NaT1(0) - PrT1(0)) * (PrT2(1) - PrT1(1)) - (NaT1(1) - PrT1(1)) * (PrT2(0) - PrT1(0))
                Chisl2 = (NaT1(0) - NaT2(0)) * (NaT1(1) - PrT1(1)) - (NaT1(1) - NaT2(1)) * (NaT1(0) - PrT1(0))
                If Znam <> 0 Then
                    Ua = Chisl1 / Znam
                    Ub = Chisl2 / Znam
                    Peresech(0) = NaT1(0) + Ua * (NaT2(0) - NaT1(0))
                    Peresech(1) = NaT1(1) + Ua * (NaT2(1) - NaT1(1))
                    ' The trimmed lengths go to the current block's property 36 and the
                    ' neighbour's property 34.
                    vardynamicblockproperties(36).value = Math.Sqrt((Na2(0) - (Peresech(0) - T2(0))) * (Na2(0) - (Peresech(0) - T2(0))) + (Na2(1) - (Peresech(1) - T2(1))) * (Na2(1) - (Peresech(1) - T2(1)))) - LDuga
                    vardynamicblockpropertiespr(34).value = Math.Sqrt((Pr1(0) - (Peresech(0) - T3(0))) * (Pr1(0) - (Peresech(0) - T3(0))) + (Pr1(1) - (Peresech(1) - T3(1))) * (Pr1(1) - (Peresech(1) - T3(1)))) - LDuga
                Else
                    Ua = 0
                    Ub = 0
                    Peresech(0) = NaT1(0) + Ua * (NaT2(0) - NaT1(0))
                    Peresech(1) = NaT1(1) + Ua * (NaT2(1) - NaT1(1))
                    vardynamicblockproperties(36).value = Math.Sqrt((Na2(0) - (Peresech(0) - T2(0))) * (Na2(0) - (Peresech(0) - T2(0))) + (Na2(1) - (Peresech(1) - T2(1))) * (Na2(1) - (Peresech(1) - T2(1)))) - LDuga
                    vardynamicblockpropertiespr(34).value = Math.Sqrt((Pr1(0) - (Peresech(0) - T3(0))) * (Pr1(0) - (Peresech(0) - T3(0))) + (Pr1(1) - (Peresech(1) - T3(1))) * (Pr1(1) - (Peresech(1) - T3(1)))) - LDuga
                End If

                If Znam <> 0 Then
                DlinaOtr = Math.Sqrt((Peresech(0) - NaT2(0)) * (Peresech(0) - NaT2(0)) + (Peresech(1) - NaT2(1)) * (Peresech(1) - NaT2(1)))
                Kas1(0) = Peresech(0) - LDuga * (Peresech(0) - NaT2(0)) / DlinaOtr
                Kas1(1) = Peresech(1) - LDuga * (Peresech(1) - NaT2(1)) / DlinaOtr
                Kas1(2) = 0
                DlinaOtr = Math.Sqrt((Peresech(0) - PrT2(0)) * (Peresech(0) - PrT2(0)) + (Peresech(1) - PrT2(1)) * (Peresech(1) - PrT2(1)))
                Kas2(0) = Peresech(0) + LDuga * (Peresech(0) - PrT2(0)) / DlinaOtr
                Kas2(1) = Peresech(1) + LDuga * (Peresech(1) - PrT2(1)) / DlinaOtr
                Kas2(2) = 0
                Sered(0) = (Kas1(0) - Kas2(0)) / 2 + Kas2(0)
                Sered(1) = (Kas1(1) - Kas2(1)) / 2 + Kas2(1)
                LCentr = Math.Sqrt(pz2 * pz2 + LDuga * LDuga)
                LSered = Math.Sqrt((Peresech(0) - Sered(0)) * (Peresech(0) - Sered(0)) + (Peresech(1) - Sered(1)) * (Peresech(1) - Sered(1)))
                Centr(0) = Peresech(0) - LCentr * (Peresech(0) - Sered(0)) / LSered
                Centr(1) = Peresech(1) - LCentr * (Peresech(1) - Sered(1)) / LSered

                Line1 = My.Forms.Кабель_основная.Activdoc.ModelSpace.AddLine(Centr, Kas1)
                Line1.Visible = False
                Line2 = My.Forms.Кабель_основная.Activdoc.ModelSpace.AddLine(Centr, Kas2)
                Line2.Visible = False
                Duga1 = My.Forms.Кабель_основная.Activdoc.ModelSpace.AddArc(Centr, pz2, Line1.Angle, Line2.Angle)
                Try
                    Duga1.Layer = "Кабель_ВОЛС"
                Catch ex As Exception
                End Try
                Duga2 = My.Forms.Кабель_основная.Activdoc.ModelSpace.AddArc(Centr, pz2, Line2.Angle, Line1.Angle)
                Try
                    Duga2.Layer = "Кабель_ВОЛС"
                Catch ex As Exception
                End Try
                ' This is the last section, so its handle, if one is drawn, ends the DugaHandle
                ' list for this call.
                If Duga1.ArcLength > Duga2.ArcLength Then
                    Duga1.Delete()
                    If DugaHandle = "" Then
                        DugaHandle = Duga2.Handle
                    Else
                        DugaHandle = DugaHandle + "^" + Duga2.Handle
                    End If
                Else
                    Duga2.Delete()
                    If DugaHandle = "" Then
                        DugaHandle = Duga1.Handle
                    Else
                        DugaHandle = DugaHandle + "^" + Duga1.Handle
                    End If
                End If
                Line1.Delete()
                Line2.Delete()
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
End Class
