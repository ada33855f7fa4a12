' Writes, for pairs of straight segments, the distance from a segment end to the point where the
' two segments' lines cross, using two dynamic block property collections. Each section reads a
' start and an end point from the same property indices in both collections and shifts both lines
' by T2. It then intersects the two infinite lines with a determinant formula and writes the
' resulting distances into other indices of each collection. Five sections run in a fixed order.
' One of them handles two segment pairs, and one chooses its indices by the EffectiveName of obj2
' and obj1. The sections share local arrays and parameter variables, but each overwrites them
' before use, so no result passes from one section to the next.
Partial Public Class Экспресс_панель
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Results go to the first collection, measured in coordinates shifted by T2, and to the second
    ''' collection, measured in coordinates shifted by T3. obj2 selects indices in the first
    ''' collection and obj1 selects them in the second. T2 and T3 need at least two elements, and
    ''' each property read here must hold an array with at least two elements.
    ''' </summary>
    Sub SOPRB(ByRef vardynamicblockproperties As Object, ByRef vardynamicblockpropertiespr As Object, ByVal T2 As Double(), ByVal T3 As Double(), ByVal obj2 As Object, ByVal obj1 As Object)
        ' Any exception, such as a missing property index or a value that is not a point array,
        ' ends the method and its message is shown. Properties already written by earlier sections keep
        ' their new values.
        Try
            ' Each array holds x, y, z, but only x and y enter the intersection and distance
            ' formulas. The z slots set to 0.0 below do not affect any result.
            Dim Drst1lsmall(2) As Double
            Dim Dren1lsmall(2) As Double
            Dim Drst1lsallpr(2) As Double
            Dim Dren1lsmallpr(2) As Double
            Dim Drst1l(2) As Double
            Dim Dren1l(2) As Double
            Dim Drst1lpr(2) As Double
            Dim Dren1lpr(2) As Double
            Dim DRST1(2) As Double

            Dim Drst1lsmall2(2) As Double
            Dim Dren1lsmall2(2) As Double
            Dim Drst1l2(2) As Double
            Dim Dren1l2(2) As Double
            Dim Drst1lsallpr2(2) As Double
            Dim Dren1lsmallpr2(2) As Double
            Dim Drst1lpr2(2) As Double
            Dim Dren1lpr2(2) As Double
            Dim DREN1(2) As Double

            Dim Drst2small(2) As Double
            Dim Dren2small(2) As Double
            Dim Drst2smallpr(2) As Double
            Dim Dren2smallpr(2) As Double
            Dim Drst2l(2) As Double
            Dim Dren2l(2) As Double
            Dim Drst2lpr(2) As Double
            Dim Dren2lpr(2) As Double
            Dim DREN2(2) As Double

            Dim Drst3small(2) As Double
            Dim Dren3small(2) As Double
            Dim Drst3smallpr(2) As Double
            Dim Dren3smallpr(2) As Double
            Dim Drst3l(2) As Double
            Dim Dren3l(2) As Double
            Dim Drst3lpr(2) As Double
            Dim Dren3lpr(2) As Double
            Dim DREN3(2) As Double

            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            Drst1lsmall = vardynamicblockproperties(DISTANCE).value
            ' The start point comes from the DISTANCE index and the end point from index 12. Both
            ' are in the block's own coordinates, which is why T2 is added next and subtracted
            ' again when distances are measured.
            Dren1lsmall = vardynamicblockproperties(12).value

            ' For example, local start (0,0), local end (10,0) and T2 = (100,50) give a line from
            ' (100,50) to (110,50).
            Drst1l(0) = Drst1lsmall(0) + T2(0)
            Drst1l(1) = Drst1lsmall(1) + T2(1)
            Drst1l(2) = 0.0

            Dren1l(0) = Dren1lsmall(0) + T2(0)
            Dren1l(1) = Dren1lsmall(1) + T2(1)
            Dren1l(2) = 0.0

            '++++++++++++
            Drst1lsallpr = vardynamicblockpropertiespr(DISTANCE).value
            ' The second collection's segment is also shifted by T2, not T3, so both lines sit in
            ' the same frame for the intersection. For example, local (5,-5) to (5,5) becomes
            ' (105,45) to (105,55).
            Dren1lsmallpr = vardynamicblockpropertiespr(12).value

            Drst1lpr(0) = Drst1lsallpr(0) + T2(0)
            Drst1lpr(1) = Drst1lsallpr(1) + T2(1)
            Drst1lpr(2) = 0.0

            Dren1lpr(0) = Dren1lsmallpr(0) + T2(0)
            Dren1lpr(1) = Dren1lsmallpr(1) + T2(1)
            Dren1lpr(2) = 0.0
            '+++++++++++++++++++++++++++++++++++++++++++++
            Dim ud As Object = (Drst1l(0) - Dren1l(0)) * (Dren1lpr(1) - Drst1lpr(1)) - (Drst1l(1) - Dren1l(1)) * (Dren1lpr(0) - Drst1lpr(0))
            ' ue = vd / ud is the parameter along the first line: 0 gives its start, 1 gives its
            ' end, and values outside 0..1 lie beyond the segment. Only an exactly zero ud takes
            ' the fallback, so nearly parallel lines produce a very large ue.
            Dim vd As Object = (Drst1l(0) - Drst1lpr(0)) * (Dren1lpr(1) - Drst1lpr(1)) - (Drst1l(1) - Drst1lpr(1)) * (Dren1lpr(0) - Drst1lpr(0))
            Dim wd As Object = (Drst1l(0) - Dren1l(0)) * (Drst1l(1) - Drst1lpr(1)) - (Drst1l(1) - Dren1l(1)) * (Drst1l(0) - Drst1lpr(0))
            Dim ue, uf As Object
            If ud <> 0 Then
                ' With the example lines, ud = (100-110)*(55-45) - 0 = -100 and vd = (100-105)*10
                ' - (50-45)*0 = -50. That gives ue = 0.5 and a crossing at (105,50).
                ue = vd / ud
                uf = wd / ud

                DRST1(0) = Drst1l(0) + ue * (Dren1l(0) - Drst1l(0))
                DRST1(1) = Drst1l(1) + ue * (Dren1l(1) - Drst1l(1))
                ' This is the distance from the first segment's local end point to the crossing
                ' moved back by T2. In the example that is from (10,0) to (5,0), which gives 5.
                vardynamicblockproperties(11).value = Math.Sqrt((Dren1lsmall(0) - (DRST1(0) - T2(0))) * (Dren1lsmall(0) - (DRST1(0) - T2(0))) + (Dren1lsmall(1) - (DRST1(1) - T2(1))) * (Dren1lsmall(1) - (DRST1(1) - T2(1))))
                ' Here the distance is measured from the second segment's local start point to the
                ' crossing moved back by T3. With T3 = (100,50), that is from (5,-5) to (5,0),
                ' which gives 5.
                vardynamicblockpropertiespr(9).value = Math.Sqrt((Drst1lsallpr(0) - (DRST1(0) - T3(0))) * (Drst1lsallpr(0) - (DRST1(0) - T3(0))) + (Drst1lsallpr(1) - (DRST1(1) - T3(1))) * (Drst1lsallpr(1) - (DRST1(1) - T3(1))))
            Else
                ' With parallel lines the crossing is taken as the first segment's start point.
                ' Property 11 then becomes that segment's own length, for example 10 for (0,0) to
                ' (10,0).
                ue = 0
                uf = 0

                DRST1(0) = Drst1l(0) + ue * (Dren1l(0) - Drst1l(0))
                DRST1(1) = Drst1l(1) + ue * (Dren1l(1) - Drst1l(1))
                vardynamicblockproperties(11).value = Math.Sqrt((Dren1lsmall(0) - (DRST1(0) - T2(0))) * (Dren1lsmall(0) - (DRST1(0) - T2(0))) + (Dren1lsmall(1) - (DRST1(1) - T2(1))) * (Dren1lsmall(1) - (DRST1(1) - T2(1))))
                vardynamicblockpropertiespr(9).value = Math.Sqrt((Drst1lsallpr(0) - (DRST1(0) - T3(0))) * (Drst1lsallpr(0) - (DRST1(0) - T3(0))) + (Drst1lsallpr(1) - (DRST1(1) - T3(1))) * (Drst1lsallpr(1) - (DRST1(1) - T3(1))))
            End If
            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            If obj2.EffectiveName = "Муфта" Then
                ' A block whose EffectiveName is exactly "Муфта" keeps this segment at indices 47
                ' and 78, and any other name uses 43 and 45. The name test is repeated where the
                ' result is written, so the read and write indices always match.
                Drst1lsmall = vardynamicblockproperties(47).value
                Dren1lsmall = vardynamicblockproperties(78).value
            Else
                Drst1lsmall = vardynamicblockproperties(43).value
                Dren1lsmall = vardynamicblockproperties(45).value
            End If


            ' The second collection makes the same choice, but driven by obj1, so the two blocks
            ' may use different index sets.
            If obj1.EffectiveName = "Муфта" Then
                Drst1lsallpr = vardynamicblockpropertiespr(47).value
                Dren1lsmallpr = vardynamicblockpropertiespr(78).value
            Else
                Drst1lsallpr = vardynamicblockpropertiespr(43).value
                Dren1lsmallpr = vardynamicblockpropertiespr(45).value
            End If

            ' These reuse the first section's arrays. All four points are rebuilt here from the
            ' newly read values before use.
            Drst1l(0) = Drst1lsmall(0) + T2(0)
            Drst1l(1) = Drst1lsmall(1) + T2(1)
            Drst1l(2) = 0.0

            Dren1l(0) = Dren1lsmall(0) + T2(0)
            Dren1l(1) = Dren1lsmall(1) + T2(1)
            Dren1l(2) = 0.0


            '++++++++++++
            Drst1lpr(0) = Drst1lsallpr(0) + T2(0)
            Drst1lpr(1) = Drst1lsallpr(1) + T2(1)
            Drst1lpr(2) = 0.0

            Dren1lpr(0) = Dren1lsmallpr(0) + T2(0)
            Dren1lpr(1) = Dren1lsmallpr(1) + T2(1)
            Dren1lpr(2) = 0.0
            '+++++++++++++++++++++++++++++++++++++++++++++
            ud = (Drst1l(0) - Dren1l(0)) * (Dren1lpr(1) - Drst1lpr(1)) - (Drst1l(1) - Dren1l(1)) * (Dren1lpr(0) - Drst1lpr(0))
            vd = (Drst1l(0) - Drst1lpr(0)) * (Dren1lpr(1) - Drst1lpr(1)) - (Drst1l(1) - Drst1lpr(1)) * (Dren1lpr(0) - Drst1lpr(0))
            wd = (Drst1l(0) - Dren1l(0)) * (Drst1l(1) - Drst1lpr(1)) - (Drst1l(1) - Dren1l(1)) * (Drst1l(0) - Drst1lpr(0))
            If ud <> 0 Then
                ue = vd / ud
                uf = wd / ud

                DRST1(0) = Drst1l(0) + ue * (Dren1l(0) - Drst1l(0))
                DRST1(1) = Drst1l(1) + ue * (Dren1l(1) - Drst1l(1))
                ' The index written follows the same name test as the read: 77 for "Муфта",
                ' otherwise 44.
                If obj2.EffectiveName = "Муфта" Then
                    vardynamicblockproperties(77).value = Math.Sqrt((Dren1lsmall(0) - (DRST1(0) - T2(0))) * (Dren1lsmall(0) - (DRST1(0) - T2(0))) + (Dren1lsmall(1) - (DRST1(1) - T2(1))) * (Dren1lsmall(1) - (DRST1(1) - T2(1))))
                Else
                    vardynamicblockproperties(44).value = Math.Sqrt((Dren1lsmall(0) - (DRST1(0) - T2(0))) * (Dren1lsmall(0) - (DRST1(0) - T2(0))) + (Dren1lsmall(1) - (DRST1(1) - T2(1))) * (Dren1lsmall(1) - (DRST1(1) - T2(1))))
                End If
                ' The second collection gets 46 or 42 by obj1's name, measured from its start
                ' point relative to T3.
                If obj1.EffectiveName = "Муфта" Then
                    vardynamicblockpropertiespr(46).value = Math.Sqrt((Drst1lsallpr(0) - (DRST1(0) - T3(0))) * (Drst1lsallpr(0) - (DRST1(0) - T3(0))) + (Drst1lsallpr(1) - (DRST1(1) - T3(1))) * (Drst1lsallpr(1) - (DRST1(1) - T3(1))))
                Else
                    vardynamicblockpropertiespr(42).value = Math.Sqrt((Drst1lsallpr(0) - (DRST1(0) - T3(0))) * (Drst1lsallpr(0) - (DRST1(0) - T3(0))) + (Drst1lsallpr(1) - (DRST1(1) - T3(1))) * (Drst1lsallpr(1) - (DRST1(1) - T3(1))))
                End If
            Else
                ' For parallel lines both selected properties receive distances measured to the
                ' first segment's start point.
                ue = 0
                uf = 0

                DRST1(0) = Drst1l(0) + ue * (Dren1l(0) - Drst1l(0))
                DRST1(1) = Drst1l(1) + ue * (Dren1l(1) - Drst1l(1))
                If obj2.EffectiveName = "Муфта" Then
                    vardynamicblockproperties(77).value = Math.Sqrt((Dren1lsmall(0) - (DRST1(0) - T2(0))) * (Dren1lsmall(0) - (DRST1(0) - T2(0))) + (Dren1lsmall(1) - (DRST1(1) - T2(1))) * (Dren1lsmall(1) - (DRST1(1) - T2(1))))
                Else
                    vardynamicblockproperties(44).value = Math.Sqrt((Dren1lsmall(0) - (DRST1(0) - T2(0))) * (Dren1lsmall(0) - (DRST1(0) - T2(0))) + (Dren1lsmall(1) - (DRST1(1) - T2(1))) * (Dren1lsmall(1) - (DRST1(1) - T2(1))))
                End If
                If obj1.EffectiveName = "Муфта" Then
                    vardynamicblockpropertiespr(46).value = Math.Sqrt((Drst1lsallpr(0) - (DRST1(0) - T3(0))) * (Drst1lsallpr(0) - (DRST1(0) - T3(0))) + (Drst1lsallpr(1) - (DRST1(1) - T3(1))) * (Drst1lsallpr(1) - (DRST1(1) - T3(1))))
                Else
                    vardynamicblockpropertiespr(42).value = Math.Sqrt((Drst1lsallpr(0) - (DRST1(0) - T3(0))) * (Drst1lsallpr(0) - (DRST1(0) - T3(0))) + (Drst1lsallpr(1) - (DRST1(1) - T3(1))) * (Drst1lsallpr(1) - (DRST1(1) - T3(1))))
                End If
            End If
            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            Drst1lsmall = vardynamicblockproperties(17).value
            ' This section handles two independent segment pairs: indices 17 and 19 write to 18
            ' and 16, and indices 21 and 23 write to 22 and 20.
            Dren1lsmall = vardynamicblockproperties(19).value
            Drst1lsmall2 = vardynamicblockproperties(21).value
            Dren1lsmall2 = vardynamicblockproperties(23).value
            Drst1l(0) = Drst1lsmall(0) + T2(0)
            Drst1l(1) = Drst1lsmall(1) + T2(1)
            Drst1l(2) = 0.0

            Dren1l(0) = Dren1lsmall(0) + T2(0)
            Dren1l(1) = Dren1lsmall(1) + T2(1)
            Dren1l(2) = 0.0

            ' The second pair uses its own arrays, whose z slots stay at the 0.0 set when they
            ' were created.
            Drst1l2(0) = Drst1lsmall2(0) + T2(0)
            Drst1l2(1) = Drst1lsmall2(1) + T2(1)
            Drst1l(2) = 0.0

            Dren1l2(0) = Dren1lsmall2(0) + T2(0)
            Dren1l2(1) = Dren1lsmall2(1) + T2(1)
            Dren1l(2) = 0.0
            '++++++++++++
            Drst1lsallpr = vardynamicblockpropertiespr(17).value
            Dren1lsmallpr = vardynamicblockpropertiespr(19).value
            Drst1lpr(0) = Drst1lsallpr(0) + T2(0)
            Drst1lpr(1) = Drst1lsallpr(1) + T2(1)
            Drst1lpr(2) = 0.0

            Dren1lpr(0) = Dren1lsmallpr(0) + T2(0)
            Dren1lpr(1) = Dren1lsmallpr(1) + T2(1)
            Dren1lpr(2) = 0.0
            ' The second pair in the second collection is shifted by T2, the same as every other
            ' line before intersecting.
            Drst1lsallpr2 = vardynamicblockpropertiespr(21).value
            Dren1lsmallpr2 = vardynamicblockpropertiespr(23).value

            Drst1lpr2(0) = Drst1lsallpr2(0) + T2(0)
            Drst1lpr2(1) = Drst1lsallpr2(1) + T2(1)
            Drst1lpr2(2) = 0.0

            Dren1lpr2(0) = Dren1lsmallpr2(0) + T2(0)
            Dren1lpr2(1) = Dren1lsmallpr2(1) + T2(1)
            Dren1lpr2(2) = 0.0
            '+++++++++++++++++++++++++++++++++++++++++++++
            ud = (Drst1l(0) - Dren1l(0)) * (Dren1lpr(1) - Drst1lpr(1)) - (Drst1l(1) - Dren1l(1)) * (Dren1lpr(0) - Drst1lpr(0))
            vd = (Drst1l(0) - Drst1lpr(0)) * (Dren1lpr(1) - Drst1lpr(1)) - (Drst1l(1) - Drst1lpr(1)) * (Dren1lpr(0) - Drst1lpr(0))
            wd = (Drst1l(0) - Dren1l(0)) * (Drst1l(1) - Drst1lpr(1)) - (Drst1l(1) - Dren1l(1)) * (Drst1l(0) - Drst1lpr(0))
            Dim udv, vdv, wdv, uew, ufw, udu, vdu, wdu, uev, ufu As Object
            ' ueD, veD and wed play the roles of ud, vd and wd for the second pair. ue2 = veD /
            ' ueD is the parameter along that pair's first line.
            Dim ueD As Object = (Drst1l2(0) - Dren1l2(0)) * (Dren1lpr2(1) - Drst1lpr2(1)) - (Drst1l2(1) - Dren1l2(1)) * (Dren1lpr2(0) - Drst1lpr2(0))
            Dim veD As Object = (Drst1l2(0) - Drst1lpr2(0)) * (Dren1lpr2(1) - Drst1lpr2(1)) - (Drst1l2(1) - Drst1lpr2(1)) * (Dren1lpr2(0) - Drst1lpr2(0))
            Dim wed As Object = (Drst1l2(0) - Dren1l2(0)) * (Drst1l2(1) - Drst1lpr2(1)) - (Drst1l2(1) - Dren1l2(1)) * (Drst1l2(0) - Drst1lpr2(0))
            Dim ue2, uf2 As Object
            ' Both pairs are intersected only if both determinants are nonzero. If either pair is
            ' parallel, both pairs fall back to start points. And evaluates both comparisons.
            If ud <> 0 And ueD <> 0 Then
                ue = vd / ud
                uf = wd / ud

                DRST1(0) = Drst1l(0) + ue * (Dren1l(0) - Drst1l(0))
                DRST1(1) = Drst1l(1) + ue * (Dren1l(1) - Drst1l(1))
                ' Property 18 is measured from the first segment's end point and property 16 from
                ' the second segment's start point, the same pattern as in the first section.
                vardynamicblockproperties(18).value = Math.Sqrt((Dren1lsmall(0) - (DRST1(0) - T2(0))) * (Dren1lsmall(0) - (DRST1(0) - T2(0))) + (Dren1lsmall(1) - (DRST1(1) - T2(1))) * (Dren1lsmall(1) - (DRST1(1) - T2(1))))
                vardynamicblockpropertiespr(16).value = Math.Sqrt((Drst1lsallpr(0) - (DRST1(0) - T3(0))) * (Drst1lsallpr(0) - (DRST1(0) - T3(0))) + (Drst1lsallpr(1) - (DRST1(1) - T3(1))) * (Drst1lsallpr(1) - (DRST1(1) - T3(1))))

                '+++++++++++++++++++++

                ue2 = veD / ueD
                uf2 = wed / ueD

                ' The second pair's crossing is stored in DREN1 and feeds properties 22 and 20 in
                ' the same way.
                DREN1(0) = Drst1l2(0) + ue2 * (Dren1l2(0) - Drst1l2(0))
                DREN1(1) = Drst1l2(1) + ue2 * (Dren1l2(1) - Drst1l2(1))
                vardynamicblockproperties(22).value = Math.Sqrt((Dren1lsmall2(0) - (DREN1(0) - T2(0))) * (Dren1lsmall2(0) - (DREN1(0) - T2(0))) + (Dren1lsmall2(1) - (DREN1(1) - T2(1))) * (Dren1lsmall2(1) - (DREN1(1) - T2(1))))
                vardynamicblockpropertiespr(20).value = Math.Sqrt((Drst1lsallpr2(0) - (DREN1(0) - T3(0))) * (Drst1lsallpr2(0) - (DREN1(0) - T3(0))) + (Drst1lsallpr2(1) - (DREN1(1) - T3(1))) * (Drst1lsallpr2(1) - (DREN1(1) - T3(1))))
            Else
                ' This single fallback covers both pairs, so a parallel first pair also resets the
                ' second pair to its start point, even when the second pair does cross.
                ue = 0
                uf = 0

                DRST1(0) = Drst1l(0) + ue * (Dren1l(0) - Drst1l(0))
                DRST1(1) = Drst1l(1) + ue * (Dren1l(1) - Drst1l(1))
                vardynamicblockproperties(18).value = Math.Sqrt((Dren1lsmall(0) - (DRST1(0) - T2(0))) * (Dren1lsmall(0) - (DRST1(0) - T2(0))) + (Dren1lsmall(1) - (DRST1(1) - T2(1))) * (Dren1lsmall(1) - (DRST1(1) - T2(1))))
                vardynamicblockpropertiespr(16).value = Math.Sqrt((Drst1lsallpr(0) - (DRST1(0) - T3(0))) * (Drst1lsallpr(0) - (DRST1(0) - T3(0))) + (Drst1lsallpr(1) - (DRST1(1) - T3(1))) * (Drst1lsallpr(1) - (DRST1(1) - T3(1))))
                '+++++++++++++++++++++
                ue2 = 0
                uf2 = 0

                DREN1(0) = Drst1l2(0) + ue2 * (Dren1l2(0) - Drst1l2(0))
                DREN1(1) = Drst1l2(1) + ue2 * (Dren1l2(1) - Drst1l2(1))
                vardynamicblockproperties(22).value = Math.Sqrt((Dren1lsmall2(0) - (DREN1(0) - T2(0))) * (Dren1lsmall2(0) - (DREN1(0) - T2(0))) + (Dren1lsmall2(1) - (DREN1(1) - T2(1))) * (Dren1lsmall2(1) - (DREN1(1) - T2(1))))
                vardynamicblockpropertiespr(20).value = Math.Sqrt((Drst1lsallpr2(0) - (DREN1(0) - T3(0))) * (Drst1lsallpr2(0) - (DREN1(0) - T3(0))) + (Drst1lsallpr2(1) - (DREN1(1) - T3(1))) * (Drst1lsallpr2(1) - (DREN1(1) - T3(1))))
            End If

            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            Drst2small = vardynamicblockproperties(29).value
            ' Indices 29 and 31 give the segment. Results go to 30 in the first collection and 28
            ' in the second, using their own udu, vdu and uev variables.
            Dren2small = vardynamicblockproperties(31).value
            Drst2l(0) = Drst2small(0) + T2(0)
            Drst2l(1) = Drst2small(1) + T2(1)
            Drst2l(2) = 0.0

            Dren2l(0) = Dren2small(0) + T2(0)
            Dren2l(1) = Dren2small(1) + T2(1)
            Dren2l(2) = 0.0

            '++++++++++++
            Drst2smallpr = vardynamicblockpropertiespr(29).value
            Dren2smallpr = vardynamicblockpropertiespr(31).value
            Drst2lpr(0) = Drst2smallpr(0) + T2(0)
            Drst2lpr(1) = Drst2smallpr(1) + T2(1)
            Drst2lpr(2) = 0.0

            Dren2lpr(0) = Dren2smallpr(0) + T2(0)
            Dren2lpr(1) = Dren2smallpr(1) + T2(1)
            Dren2lpr(2) = 0.0
            '+++++++++++++++++++++++++++++++++++++++++++++
            udu = (Drst2l(0) - Dren2l(0)) * (Dren2lpr(1) - Drst2lpr(1)) - (Drst2l(1) - Dren2l(1)) * (Dren2lpr(0) - Drst2lpr(0))
            vdu = (Drst2l(0) - Drst2lpr(0)) * (Dren2lpr(1) - Drst2lpr(1)) - (Drst2l(1) - Drst2lpr(1)) * (Dren2lpr(0) - Drst2lpr(0))
            wdu = (Drst2l(0) - Dren2l(0)) * (Drst2l(1) - Drst2lpr(1)) - (Drst2l(1) - Dren2l(1)) * (Drst2l(0) - Drst2lpr(0))
            ' A zero udu means the lines are parallel or a segment is a point, and the else branch
            ' then uses the start point.
            If udu <> 0 Then
                uev = vdu / udu
                ufu = wdu / udu

                DREN2(0) = Drst2l(0) + uev * (Dren2l(0) - Drst2l(0))
                DREN2(1) = Drst2l(1) + uev * (Dren2l(1) - Drst2l(1))
                ' The distance from the end point goes to index 30 and the distance from the
                ' second segment's start goes to index 28, following the same formula as the first
                ' section.
                vardynamicblockproperties(30).value = Math.Sqrt((Dren2small(0) - (DREN2(0) - T2(0))) * (Dren2small(0) - (DREN2(0) - T2(0))) + (Dren2small(1) - (DREN2(1) - T2(1))) * (Dren2small(1) - (DREN2(1) - T2(1))))
                vardynamicblockpropertiespr(28).value = Math.Sqrt((Drst2smallpr(0) - (DREN2(0) - T3(0))) * (Drst2smallpr(0) - (DREN2(0) - T3(0))) + (Drst2smallpr(1) - (DREN2(1) - T3(1))) * (Drst2smallpr(1) - (DREN2(1) - T3(1))))
            Else
                ' uev = 0 puts DREN2 at the first segment's start, so index 30 receives that
                ' segment's length.
                uev = 0
                ufu = 0

                DREN2(0) = Drst2l(0) + uev * (Dren2l(0) - Drst2l(0))
                DREN2(1) = Drst2l(1) + uev * (Dren2l(1) - Drst2l(1))
                vardynamicblockproperties(30).value = Math.Sqrt((Dren2small(0) - (DREN2(0) - T2(0))) * (Dren2small(0) - (DREN2(0) - T2(0))) + (Dren2small(1) - (DREN2(1) - T2(1))) * (Dren2small(1) - (DREN2(1) - T2(1))))
                vardynamicblockpropertiespr(28).value = Math.Sqrt((Drst2smallpr(0) - (DREN2(0) - T3(0))) * (Drst2smallpr(0) - (DREN2(0) - T3(0))) + (Drst2smallpr(1) - (DREN2(1) - T3(1))) * (Drst2smallpr(1) - (DREN2(1) - T3(1))))
            End If

            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            Drst3small = vardynamicblockproperties(35).value
            ' Indices 35 and 37 give the segment. Results go to 36 and 34, using the udv, vdv and
            ' uew variables.
            Dren3small = vardynamicblockproperties(37).value
            Drst3l(0) = Drst3small(0) + T2(0)
            Drst3l(1) = Drst3small(1) + T2(1)
            Drst3l(2) = 0.0

            Dren3l(0) = Dren3small(0) + T2(0)
            Dren3l(1) = Dren3small(1) + T2(1)
            Dren3l(2) = 0.0

            '++++++++++++
            Drst3smallpr = vardynamicblockpropertiespr(35).value
            Dren3smallpr = vardynamicblockpropertiespr(37).value
            Drst3lpr(0) = Drst3smallpr(0) + T2(0)
            Drst3lpr(1) = Drst3smallpr(1) + T2(1)
            Drst3lpr(2) = 0.0

            Dren3lpr(0) = Dren3smallpr(0) + T2(0)
            Dren3lpr(1) = Dren3smallpr(1) + T2(1)
            Dren3lpr(2) = 0.0
            '+++++++++++++++++++++++++++++++++++++++++++++
            udv = (Drst3l(0) - Dren3l(0)) * (Dren3lpr(1) - Drst3lpr(1)) - (Drst3l(1) - Dren3l(1)) * (Dren3lpr(0) - Drst3lpr(0))
            vdv = (Drst3l(0) - Drst3lpr(0)) * (Dren3lpr(1) - Drst3lpr(1)) - (Drst3l(1) - Drst3lpr(1)) * (Dren3lpr(0) - Drst3lpr(0))
            wdv = (Drst3l(0) - Dren3l(0)) * (Drst3l(1) - Drst3lpr(1)) - (Drst3l(1) - Dren3l(1)) * (Drst3l(0) - Drst3lpr(0))
            ' The same zero test applies: a nonzero udv gives the true crossing, and zero uses the
            ' start point.
            If udv <> 0 Then
                uew = vdv / udv
                ufw = wdv / udv

                DREN3(0) = Drst3l(0) + uew * (Dren3l(0) - Drst3l(0))
                DREN3(1) = Drst3l(1) + uew * (Dren3l(1) - Drst3l(1))
                vardynamicblockproperties(36).value = Math.Sqrt((Dren3small(0) - (DREN3(0) - T2(0))) * (Dren3small(0) - (DREN3(0) - T2(0))) + (Dren3small(1) - (DREN3(1) - T2(1))) * (Dren3small(1) - (DREN3(1) - T2(1))))
                vardynamicblockpropertiespr(34).value = Math.Sqrt((Drst3smallpr(0) - (DREN3(0) - T3(0))) * (Drst3smallpr(0) - (DREN3(0) - T3(0))) + (Drst3smallpr(1) - (DREN3(1) - T3(1))) * (Drst3smallpr(1) - (DREN3(1) - T3(1))))
            Else
                ' In the parallel case index 36 receives the length of the first segment, and
                ' index 34 the distance from the second segment's start point to that point.
                uew = 0
                ufw = 0

                DREN3(0) = Drst3l(0) + uew * (Dren3l(0) - Drst3l(0))
                DREN3(1) = Drst3l(1) + uew * (Dren3l(1) - Drst3l(1))
                vardynamicblockproperties(36).value = Math.Sqrt((Dren3small(0) - (DREN3(0) - T2(0))) * (Dren3small(0) - (DREN3(0) - T2(0))) + (Dren3small(1) - (DREN3(1) - T2(1))) * (Dren3small(1) - (DREN3(1) - T2(1))))
                vardynamicblockpropertiespr(34).value = Math.Sqrt((Drst3smallpr(0) - (DREN3(0) - T3(0))) * (Drst3smallpr(0) - (DREN3(0) - T3(0))) + (Drst3smallpr(1) - (DREN3(1) - T3(1))) * (Drst3smallpr(1) - (DREN3(1) - T3(1))))
            End If
        Catch ex As Exception
            ' The exception is not rethrown, so the caller continues normally once the message box
            ' is closed.
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
