' Builds a per-line record of a cable route from the active drawing. A named selection set gathers
' block references of four kinds on one layer. A first pass caches every visible Труба block with
' its start point, end point and labels. A second pass files each Кабельная линия, Муфта or ГНБ
' block into trassa, indexed by the numbers in its first attribute. While filing a Кабельная линия
' or Муфта, the pipes that lie on or near it are joined into semicolon lists and marked as taken,
' so each pipe is assigned to at most one segment. For that reason the pipe pass has to run before
' the segment pass.
Imports System.Text.RegularExpressions

Partial Public Class Кабель_основная
    Inherits Form

    ''' <summary>
    ''' Fills trassa from visible blocks on layer Imaliniy, raises maxx to the highest line number,
    ''' and writes duplicate names into Sovpadenie from index 0. Every error is swallowed: a block
    ''' that throws keeps what was stored for it before the failure, and the scan goes on.
    ''' </summary>
    Sub MASSIV(ByRef trassa As Object, ByVal Imaliniy$, ByRef maxx%, ByRef Sovpadenie As Object)
        ' The outer Try means a failure in building the selection set ends the method quietly,
        ' leaving trassa, maxx and Sovpadenie as they were at that point.
        Try
            Dim r$
            Dim i%
            Dim LiniaName$ = ""
            Dim h% = 0
            Dim InsP
            Dim SSObjects, Block, BlockName, Attributes, Dynamic
            ' A set left with this name by an earlier run is removed first, because
            ' SelectionSets.Add fails when the name is already in use.
            For Each BlockName In Activdoc.SelectionSets
                If BlockName.Name = "Dordania" Then BlockName.Delete() : Exit For
            Next
            ' DXF filter pairs: code 0 limits the set to inserts, code 8 to the given layer, and
            ' the -4 brackets OR together the code 2 block names. Each name also allows "`*U*",
            ' where the backquote makes the asterisk literal, so anonymous copies of dynamic
            ' blocks are also caught.
            Dim Type1(7) As Short, Data1(7) As Object
            Type1(0) = 0 : Data1(0) = "insert"
            Type1(1) = 8 : Data1(1) = Imaliniy
            Type1(2) = -4 : Data1(2) = "<OR"
            Type1(3) = 2 : Data1(3) = "Кабельная линия,`*U*" : Type1(4) = 2 : Data1(4) = "Муфта,`*U*" : Type1(5) = 2 : Data1(5) = "ГНБ,`*U*" : Type1(6) = 2 : Data1(6) = "Труба,`*U*"
            Type1(7) = -4 : Data1(7) = "OR>"
            BlockName = Activdoc.SelectionSets.Add("Dordania")
            ' Selection mode 5 takes every entity in the drawing that passes the filter, with no
            ' user picking.
            BlockName.Select(5, , , Type1, Data1)

            ToolStripProgressBar1.Minimum = 0
            ' The maximum is the full selection count, but only the segment pass calls
            ' PerformStep, so pipe blocks never advance the bar.
            ToolStripProgressBar1.Maximum = BlockName.Count
            ToolStripProgressBar1.Value = 0
            ToolStripProgressBar1.Step = 1

            ' Every toolbar item is hidden so that only the progress bar shows while the scan
            ' runs.
            For i = 0 To ToolStrip1.Items.Count - 1
                ToolStrip1.Items.Item(i).Visible = False
            Next
            ToolStripProgressBar1.Visible = True

            ' Pipe cache with one row per visible Труба and a1 rows filled. Columns: 0 is the
            ' handle, 1 and 2 are the start X and Y, 3 is the kind text, 5 is the length text, 6
            ' is the first attribute, 8 and 9 are the start and end as text, DISTANCE is the text
            ' after '#'. Column 20 holds "1" while the pipe is still free and "0" once a segment
            ' has taken it.
            Dim MASSIV1000(10000, 20)
            Dim a1% = 0
            Try
                Dim CoorPoint(2) As Double, CorReal(2) As Double
                For Each SSObjects In BlockName
                    ' EffectiveName is tested rather than Name, because a modified dynamic block
                    ' carries an anonymous *U name while keeping its effective name.
                    If SSObjects.ObjectName = "AcDbBlockReference" Then
                        If SSObjects.EffectiveName = "Труба" Then
                            Try
                                ' Continue For inside the Try skips hidden pipes without storing a
                                ' row or advancing a1.
                                If SSObjects.Visible = False Then Continue For
                                Attributes = SSObjects.GetAttributes 'получаем значения атрибутов данного блока
                                Dynamic = SSObjects.GetDynamicBlockProperties 'получаем значения динамических атрибутов данного блока
                                CoorPoint = SSObjects.Insertionpoint
                                MASSIV1000(a1, 0) = SSObjects.Handle
                                MASSIV1000(a1, 1) = CoorPoint(0)
                                MASSIV1000(a1, 2) = CoorPoint(1)
                                ' Dynamic(5) selects the kind label. Any other option value leaves
                                ' column 3 empty for this row.
                                If Dynamic(5).value = "1) На 1 ЛИНИЮ" Or Dynamic(5).value = "2) На 2 ЛИНИИ" Or Dynamic(5).value = "3) На 3 ЛИНИИ" Then _
                                   MASSIV1000(a1, 3) = "Трубный блок"
                                If Dynamic(5).value = "6) Под дорогой 1 Линия" Or Dynamic(5).value = "7) Под дорогой 2 Линии" Or Dynamic(5).value = "8) Под дорогой 3 Линии" Then _
                                   MASSIV1000(a1, 3) = "Труба под дорогой"
                                If Dynamic(5).value = "4) С футляром d710" Then MASSIV1000(a1, 3) = "Труба с футляром"


                                ' The length is formatted to two decimals and any dot becomes a
                                ' comma; for example, 12.5 gives "12.50" and then "12,50".
                                MASSIV1000(a1, 5) = Format(Dynamic(0).value, "0.00").Replace(".", ",")
                                MASSIV1000(a1, 6) = Attributes(0).TextString

                                CoorPoint(2) = 0
                                ' The end point is the start plus the length along the angle in
                                ' Dynamic(1), taken as radians. For example, start (10, 20),
                                ' length 5 and angle 0 give (15, 20).
                                CorReal(0) = CoorPoint(0) + Dynamic(0).value * Math.Cos(Dynamic(1).value)
                                CorReal(1) = CoorPoint(1) + Dynamic(0).value * Math.Sin(Dynamic(1).value)
                                CorReal(2) = 0
                                ' Both points are also kept as text in the form "x; y" with four
                                ' decimals.
                                MASSIV1000(a1, 8) = Format(CoorPoint(0), "0.0000") + "; " +
                                                                Format(CoorPoint(1), "0.0000")
                                MASSIV1000(a1, 9) = Format(CorReal(0), "0.0000") + "; " +
                                                                Format(CorReal(1), "0.0000")
                                Try
                                    r = ""
                                    ' Keeps the text after the first '#'; for example, "N#3" gives
                                    ' "3". With no '#', IndexOf returns -1, Remove(0, 0) removes
                                    ' nothing, and the whole text is kept.
                                    r = Attributes(6).TextString : r = r.Remove(0, r.IndexOf("#") + 1)
                                    MASSIV1000(a1, DISTANCE) = r
                                Catch ex As Exception
                                End Try
                                ' The row is marked free and a1 advances only after every field
                                ' was read. If reading throws earlier, a1 stays put and the next
                                ' pipe overwrites the partial row.
                                MASSIV1000(a1, 20) = "1"
                                a1 += 1
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                Next
            Catch ex As Exception
            End Try
            ' As in the pipe pass, a segment block that throws is skipped and the loop goes on,
            ' so the lines after it are still stored.
            Try
                ' Second pass over the same selection. The pipe cache is now complete, so every
                ' segment can match against all pipes found.
                For Each SSObjects In BlockName
                    If SSObjects.ObjectName = "AcDbBlockReference" Then
                        If (SSObjects.EffectiveName = "Кабельная линия" Or
                                SSObjects.EffectiveName = "Муфта" Or SSObjects.EffectiveName = "ГНБ") Then
                          Try
                            ' Block and SSObjects refer to the same entity here; both names are
                            ' used below.
                            Block = SSObjects
                            If Block.Visible = False Then Continue For
                            Attributes = Block.GetAttributes 'получаем значения атрибутов данного блока
                            Dynamic = Block.GetDynamicBlockProperties 'получаем значения динамических атрибутов данного блока
                            InsP = Block.Insertionpoint
                            LiniaName = Attributes(0).TextString

                            ' Each run of digits in the name becomes one element of JJ; for
                            ' example, "Л12-3" gives {"12", "3"}. A name with no digits leaves JJ
                            ' empty, and the block is counted on the bar but not stored.
                            Dim coll As MatchCollection = Regex.Matches(LiniaName, "[0-9]+(\[0-9]+)?")
                            Dim JJ() As String = (From M As Match In coll Select M.Groups(0).Value).ToArray
                            ToolStripProgressBar1.PerformStep()

                            ' A single number files the block as a whole line in column 200 of its
                            ' row. Two or more numbers file it as a sub-segment at (first,
                            ' second), and any further numbers are ignored.
                            If JJ.Length = 1 Then

                                ' A filled handle slot means this line number was already taken.
                                ' The first block found keeps the slot, and later ones only add
                                ' their number to Sovpadenie. An index outside the bounds of
                                ' trassa or Sovpadenie throws, and the Catch below drops the
                                ' block.
                                If trassa(CInt(JJ(0)), 200, 0) <> Nothing Then
                                    Sovpadenie(h) = JJ(0)
                                    h = h + 1
                                Else
                                    ' Slot layout per entry: 0 is the handle, 1 the insertion
                                    ' point, 2 the attribute array, 13 the dynamic properties, 3
                                    ' the block name, 4 the text after '#' from a name-specific
                                    ' attribute, 5 an extra attribute or "", 9 the length, 11 the
                                    ' second attribute, and 6, 7, 8 and 12 the pipe lists.
                                    trassa(CInt(JJ(0)), 200, 0) = Block.Handle
                                    trassa(CInt(JJ(0)), 200, 1) = InsP
                                    trassa(CInt(JJ(0)), 200, 2) = Attributes
                                    trassa(CInt(JJ(0)), 200, 13) = Dynamic
                                    trassa(CInt(JJ(0)), 200, 3) = SSObjects.EffectiveName
                                    If SSObjects.EffectiveName = "Кабельная линия" Then
                                        Dim Point2 As String = ""
                                        Point2 = Attributes(5).TextString : Point2 = Point2.Remove(0, Point2.IndexOf("#") + 1)
                                        trassa(CInt(JJ(0)), 200, 4) = Point2
                                        trassa(CInt(JJ(0)), 200, 5) = ""
                                        ' A Кабельная линия set to "15) Точка" is stored with
                                        ' length 0 instead of its Dynamic(3) value.
                                        If Dynamic(8).value = "15) Точка" Then
                                            trassa(CInt(JJ(0)), 200, 9) = 0
                                        Else : trassa(CInt(JJ(0)), 200, 9) = Dynamic(3).value
                                        End If
                                    End If
                                    If SSObjects.EffectiveName = "Муфта" Then
                                        Dim Point2 As String = ""
                                        ' Муфта reads its '#' text from attribute 20 rather than
                                        ' 5, and it is the only kind that fills slot 5.
                                        Point2 = Attributes(20).TextString : Point2 = Point2.Remove(0, Point2.IndexOf("#") + 1)
                                        trassa(CInt(JJ(0)), 200, 4) = Point2
                                        trassa(CInt(JJ(0)), 200, 5) = Attributes(5).TextString
                                        trassa(CInt(JJ(0)), 200, 9) = Dynamic(3).value
                                    End If
                                    If SSObjects.EffectiveName = "ГНБ" Then
                                        Dim Point2 As String = ""
                                        Point2 = Attributes(7).TextString : Point2 = Point2.Remove(0, Point2.IndexOf("#") + 1)
                                        trassa(CInt(JJ(0)), 200, 4) = Point2
                                        trassa(CInt(JJ(0)), 200, 5) = ""
                                        ' For ГНБ the length comes from Dynamic(4), which for the
                                        ' other two kinds is the angle.
                                        trassa(CInt(JJ(0)), 200, 9) = Dynamic(4).value
                                    End If
                                    trassa(CInt(JJ(0)), 200, 11) = Attributes(1).TextString
                                    ' These gather, for all matched pipes, the length text, the
                                    ' first attribute, the '#' text and the handle, joined by ';'.
                                    ' They stay "" when nothing matches and for ГНБ blocks.
                                    Dim PointMuf1$ = "", PointMuf2$ = "", PointMuf3$ = "", PointMuf4$ = ""
                                    Try
                                        If SSObjects.EffectiveName = "Кабельная линия" Or
                                                SSObjects.EffectiveName = "Муфта" Then
                                            Dim CoorPoint(2) As Double, CorReal(2) As Double, DLDD%
                                            CoorPoint(0) = InsP(0) : CoorPoint(1) = InsP(1)
                                            ' The segment end is computed like the pipe end, using
                                            ' length Dynamic(3) and angle Dynamic(4).
                                            CorReal(0) = CoorPoint(0) + Dynamic(3).value * Math.Cos(Dynamic(4).value)
                                            CorReal(1) = CoorPoint(1) + Dynamic(3).value * Math.Sin(Dynamic(4).value)
                                            Dim FORMUL11, FORMUL21, FORMUL31, FORMUL41, FORMUL51 As Double
                                            DLDD = 0
                                            ' For these two Dynamic(8) options a pipe is taken
                                            ' only when its start lies on the segment: the
                                            ' distance from the start of the segment plus the
                                            ' distance to its end must equal the segment length to
                                            ' three decimals. For the segment (0,0)–(10,0), a pipe
                                            ' at (4,0) gives 4 + 6 = 10 and is taken, while one at
                                            ' (4,1) gives about 10.206 and is not.
                                            If (Dynamic(8).value = "1) 1 Линия" Or Dynamic(8).value = "2) 1 Линия с ВОЛС") Then
                                                FORMUL11 = Math.Sqrt(((CoorPoint(0) - CorReal(0)) * (CoorPoint(0) - CorReal(0)) +
                                                                      (CoorPoint(1) - CorReal(1)) * (CoorPoint(1) - CorReal(1))))
                                                ' Only free pipes are tested. A pipe claimed by an
                                                ' earlier segment in this pass is never offered
                                                ' again, so the order of the blocks decides which
                                                ' segment gets a shared pipe.
                                                For ii1 = 0 To a1 - 1
                                                    If MASSIV1000(ii1, 20) = "1" Then
                                                        FORMUL21 = Math.Sqrt(((MASSIV1000(ii1, 1) - CorReal(0)) *
                                                                               (MASSIV1000(ii1, 1) - CorReal(0)) +
                                                                             (MASSIV1000(ii1, 2) - CorReal(1)) *
                                                                               (MASSIV1000(ii1, 2) - CorReal(1))))
                                                        FORMUL31 = Math.Sqrt(((CoorPoint(0) - MASSIV1000(ii1, 1)) *
                                                                               (CoorPoint(0) - MASSIV1000(ii1, 1)) +
                                                                             (CoorPoint(1) - MASSIV1000(ii1, 2)) *
                                                                               (CoorPoint(1) - MASSIV1000(ii1, 2))))

                                                        ' The comparison is between formatted strings, so
                                                        ' the values must agree after rounding to three
                                                        ' decimals. For a zero-length segment, only a pipe
                                                        ' starting exactly at its start point matches.
                                                        If Format(FORMUL21 + FORMUL31, "0.000") = Format(FORMUL11, "0.000") Then
                                                            ' DLDD is 0 until the first match, so the first
                                                            ' value is stored without a leading ';' and later
                                                            ' values are appended after one.
                                                            If DLDD = 0 Then PointMuf1 = MASSIV1000(ii1, 5) _
                                                            Else PointMuf1 = PointMuf1 + ";" + MASSIV1000(ii1, 5)
                                                            If DLDD = 0 Then PointMuf2 = MASSIV1000(ii1, 6) _
                                                            Else PointMuf2 = PointMuf2 + ";" + MASSIV1000(ii1, 6)
                                                            If DLDD = 0 Then PointMuf3 = MASSIV1000(ii1, DISTANCE) _
                                                            Else PointMuf3 = PointMuf3 + ";" + MASSIV1000(ii1, DISTANCE)
                                                            If DLDD = 0 Then PointMuf4 = MASSIV1000(ii1, 0) _
                                                            Else PointMuf4 = PointMuf4 + ";" + MASSIV1000(ii1, 0)
                                                            DLDD = 1
                                                            ' Claiming the pipe here keeps it out of every later
                                                            ' segment's search.
                                                            MASSIV1000(ii1, 20) = "0"
                                                        End If
                                                    End If
                                                Next
                                            Else
                                                ' The other options allow an offset: the pipe start
                                                ' may sit off the segment by up to the distance held
                                                ' in Dynamic(24).
                                                FORMUL11 = Math.Sqrt(((CoorPoint(0) - CorReal(0)) * (CoorPoint(0) - CorReal(0)) +
                                                                      (CoorPoint(1) - CorReal(1)) * (CoorPoint(1) - CorReal(1))))
                                                For ii1 = 0 To a1 - 1
                                                    If MASSIV1000(ii1, 20) = "1" Then
                                                        FORMUL21 = Math.Sqrt(((MASSIV1000(ii1, 1) - CorReal(0)) *
                                                                               (MASSIV1000(ii1, 1) - CorReal(0)) +
                                                                             (MASSIV1000(ii1, 2) - CorReal(1)) *
                                                                               (MASSIV1000(ii1, 2) - CorReal(1))))
                                                        FORMUL31 = Math.Sqrt(((CoorPoint(0) - MASSIV1000(ii1, 1)) *
                                                                               (CoorPoint(0) - MASSIV1000(ii1, 1)) +
                                                                             (CoorPoint(1) - MASSIV1000(ii1, 2)) *
                                                                               (CoorPoint(1) - MASSIV1000(ii1, 2))))

                                                        ' Heron's formula: FORMUL41 is the half-perimeter of
                                                        ' the triangle formed by the segment ends and the
                                                        ' pipe start. FORMUL51 is twice the area divided by
                                                        ' the segment length, which is the pipe's
                                                        ' perpendicular distance from the line. With
                                                        ' (0,0)–(10,0) and a pipe at (4,1), the sides are
                                                        ' 10, 6.083 and 4.123, the area is 5 and the
                                                        ' distance is 1.
                                                        FORMUL41 = (FORMUL11 + FORMUL21 + FORMUL31) / 2
                                                        ' Math.Max keeps rounding from giving a slightly
                                                        ' negative product under the square root when the
                                                        ' three points are nearly collinear. When the length
                                                        ' is zero, the FORMUL11 checks below reject every
                                                        ' pipe.
                                                        FORMUL51 = 2 * Math.Sqrt(Math.Max(0, FORMUL41 * (FORMUL41 - FORMUL11) *
                                                                                 (FORMUL41 - FORMUL21) *
                                                                                 (FORMUL41 - FORMUL31))) / FORMUL11
                                                        ' A pipe is taken when its distance less 0.001 is at
                                                        ' most Dynamic(24). Both sides are compared as
                                                        ' numbers rounded to three decimals. Both end
                                                        ' distances must be shorter than the segment, which
                                                        ' drops pipes lying far past either end.
                                                        If Math.Round(FORMUL51 - 0.001, 3, MidpointRounding.AwayFromZero) <=
                                                            Math.Round(CDbl(Dynamic(24).value), 3, MidpointRounding.AwayFromZero) And
                                                            FORMUL11 > FORMUL21 And FORMUL11 > FORMUL31 Then
                                                            ' Matches are appended exactly as in the on-line
                                                            ' branch above.
                                                            If DLDD = 0 Then PointMuf1 = MASSIV1000(ii1, 5) _
                                                            Else PointMuf1 = PointMuf1 + ";" + MASSIV1000(ii1, 5)
                                                            If DLDD = 0 Then PointMuf2 = MASSIV1000(ii1, 6) _
                                                            Else PointMuf2 = PointMuf2 + ";" + MASSIV1000(ii1, 6)
                                                            If DLDD = 0 Then PointMuf3 = MASSIV1000(ii1, DISTANCE) _
                                                            Else PointMuf3 = PointMuf3 + ";" + MASSIV1000(ii1, DISTANCE)
                                                            If DLDD = 0 Then PointMuf4 = MASSIV1000(ii1, 0) _
                                                            Else PointMuf4 = PointMuf4 + ";" + MASSIV1000(ii1, 0)
                                                            DLDD = 1
                                                            MASSIV1000(ii1, 20) = "0"
                                                        End If
                                                    End If
                                                Next
                                            End If
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    ' The lists are stored even when the matching Try failed
                                    ' partway, so they may hold the pipes matched before the
                                    ' failure.
                                    trassa(CInt(JJ(0)), 200, 6) = PointMuf1
                                    trassa(CInt(JJ(0)), 200, 7) = PointMuf2
                                    trassa(CInt(JJ(0)), 200, 8) = PointMuf3
                                    trassa(CInt(JJ(0)), 200, 12) = PointMuf4
                                    ' maxx only grows, so after the call it is the largest line
                                    ' number stored by either branch, unless the caller passed in
                                    ' something larger.
                                    If CInt(JJ(0)) > maxx Then maxx = CInt(JJ(0))
                                End If
                            ElseIf JJ.Length > 1 Then
                                ' For a duplicate sub-segment, Sovpadenie gets the name with the
                                ' text before its first number removed. For example, "Л3-2" gives
                                ' "3-2". Replace drops every copy of that prefix in the name, not
                                ' only the leading one.
                                If trassa(CInt(JJ(0)), CInt(JJ(1)), 0) <> Nothing Then
                                    Sovpadenie(h) = If(LiniaName.IndexOf(JJ(0)) = 0, LiniaName, LiniaName.Replace(LiniaName.Substring(0, LiniaName.IndexOf(JJ(0))), "")) : h = h + 1
                                Else
                                    ' Same slot layout and same per-kind reads as the whole-line
                                    ' branch, stored at (line, sub) instead of (line, 200).
                                    trassa(CInt(JJ(0)), CInt(JJ(1)), 0) = Block.Handle
                                    trassa(CInt(JJ(0)), CInt(JJ(1)), 1) = InsP
                                    trassa(CInt(JJ(0)), CInt(JJ(1)), 2) = Attributes
                                    trassa(CInt(JJ(0)), CInt(JJ(1)), 13) = Dynamic
                                    trassa(CInt(JJ(0)), CInt(JJ(1)), 3) = SSObjects.EffectiveName
                                    If SSObjects.EffectiveName = "Кабельная линия" Then
                                        Dim Point2 As String = ""
                                        Point2 = Attributes(5).TextString : Point2 = Point2.Remove(0, Point2.IndexOf("#") + 1)
                                        trassa(CInt(JJ(0)), CInt(JJ(1)), 4) = Point2
                                        trassa(CInt(JJ(0)), CInt(JJ(1)), 5) = ""
                                        If Dynamic(8).value = "15) Точка" Then
                                            trassa(CInt(JJ(0)), CInt(JJ(1)), 9) = 0
                                        Else : trassa(CInt(JJ(0)), CInt(JJ(1)), 9) = Dynamic(3).value
                                        End If
                                    End If
                                    If SSObjects.EffectiveName = "Муфта" Then
                                        Dim Point2 As String = ""
                                        Point2 = Attributes(20).TextString : Point2 = Point2.Remove(0, Point2.IndexOf("#") + 1)
                                        trassa(CInt(JJ(0)), CInt(JJ(1)), 4) = Point2
                                        trassa(CInt(JJ(0)), CInt(JJ(1)), 5) = Attributes(5).TextString
                                        trassa(CInt(JJ(0)), CInt(JJ(1)), 9) = Dynamic(3).value
                                    End If
                                    If SSObjects.EffectiveName = "ГНБ" Then
                                        Dim Point2 As String = ""
                                        Point2 = Attributes(7).TextString : Point2 = Point2.Remove(0, Point2.IndexOf("#") + 1)
                                        trassa(CInt(JJ(0)), CInt(JJ(1)), 4) = Point2
                                        trassa(CInt(JJ(0)), CInt(JJ(1)), 5) = ""
                                        trassa(CInt(JJ(0)), CInt(JJ(1)), 9) = Dynamic(4).value
                                    End If
                                    trassa(CInt(JJ(0)), CInt(JJ(1)), 11) = Attributes(1).TextString
                                    ' The pipe matching below repeats the whole-line version and
                                    ' shares the same cache and the same "taken" flags.
                                    Dim PointMuf1$ = "", PointMuf2$ = "", PointMuf3$ = "", PointMuf4$ = ""
                                    Try
                                        If SSObjects.EffectiveName = "Кабельная линия" Or
                                                SSObjects.EffectiveName = "Муфта" Then
                                            Dim CoorPoint(2) As Double, CorReal(2) As Double, DLDD%
                                            CoorPoint(0) = InsP(0) : CoorPoint(1) = InsP(1)
                                            CorReal(0) = CoorPoint(0) + Dynamic(3).value * Math.Cos(Dynamic(4).value)
                                            CorReal(1) = CoorPoint(1) + Dynamic(3).value * Math.Sin(Dynamic(4).value)
                                            Dim FORMUL11, FORMUL21, FORMUL31, FORMUL41, FORMUL51 As Double
                                            DLDD = 0
                                            If (Dynamic(8).value = "1) 1 Линия" Or Dynamic(8).value = "2) 1 Линия с ВОЛС") Then
                                                FORMUL11 = Math.Sqrt(((CoorPoint(0) - CorReal(0)) * (CoorPoint(0) - CorReal(0)) +
                                                                      (CoorPoint(1) - CorReal(1)) * (CoorPoint(1) - CorReal(1))))
                                                For ii1 = 0 To a1 - 1
                                                    If MASSIV1000(ii1, 20) = "1" Then
                                                        FORMUL21 = Math.Sqrt(((MASSIV1000(ii1, 1) - CorReal(0)) *
                                                                               (MASSIV1000(ii1, 1) - CorReal(0)) +
                                                                             (MASSIV1000(ii1, 2) - CorReal(1)) *
                                                                               (MASSIV1000(ii1, 2) - CorReal(1))))
                                                        FORMUL31 = Math.Sqrt(((CoorPoint(0) - MASSIV1000(ii1, 1)) *
                                                                               (CoorPoint(0) - MASSIV1000(ii1, 1)) +
                                                                             (CoorPoint(1) - MASSIV1000(ii1, 2)) *
                                                                               (CoorPoint(1) - MASSIV1000(ii1, 2))))

                                                        ' Same three-decimal on-line test as in the
                                                        ' whole-line branch.
                                                        If Format(FORMUL21 + FORMUL31, "0.000") = Format(FORMUL11, "0.000") Then
                                                            If DLDD = 0 Then PointMuf1 = MASSIV1000(ii1, 5) _
                                                            Else PointMuf1 = PointMuf1 + ";" + MASSIV1000(ii1, 5)
                                                            If DLDD = 0 Then PointMuf2 = MASSIV1000(ii1, 6) _
                                                            Else PointMuf2 = PointMuf2 + ";" + MASSIV1000(ii1, 6)
                                                            If DLDD = 0 Then PointMuf3 = MASSIV1000(ii1, DISTANCE) _
                                                            Else PointMuf3 = PointMuf3 + ";" + MASSIV1000(ii1, DISTANCE)
                                                            If DLDD = 0 Then PointMuf4 = MASSIV1000(ii1, 0) _
                                                            Else PointMuf4 = PointMuf4 + ";" + MASSIV1000(ii1, 0)
                                                            DLDD = 1
                                                            MASSIV1000(ii1, 20) = "0"
                                                        End If
                                                    End If
                                                Next
                                            Else
                                                ' Same perpendicular-distance test as in the
                                                ' whole-line branch, again limited by Dynamic(24).
                                                FORMUL11 = Math.Sqrt(((CoorPoint(0) - CorReal(0)) * (CoorPoint(0) - CorReal(0)) +
                                                                      (CoorPoint(1) - CorReal(1)) * (CoorPoint(1) - CorReal(1))))
                                                For ii1 = 0 To a1 - 1
                                                    If MASSIV1000(ii1, 20) = "1" Then
                                                        FORMUL21 = Math.Sqrt(((MASSIV1000(ii1, 1) - CorReal(0)) *
                                                                               (MASSIV1000(ii1, 1) - CorReal(0)) +
                                                                             (MASSIV1000(ii1, 2) - CorReal(1)) *
                                                                               (MASSIV1000(ii1, 2) - CorReal(1))))
                                                        FORMUL31 = Math.Sqrt(((CoorPoint(0) - MASSIV1000(ii1, 1)) *
                                                                               (CoorPoint(0) - MASSIV1000(ii1, 1)) +
                                                                             (CoorPoint(1) - MASSIV1000(ii1, 2)) *
                                                                               (CoorPoint(1) - MASSIV1000(ii1, 2))))

                                                        ' Half-perimeter and height from Heron's formula, as
                                                        ' worked through in the whole-line branch.
                                                        FORMUL41 = (FORMUL11 + FORMUL21 + FORMUL31) / 2
                                                        FORMUL51 = 2 * Math.Sqrt(Math.Max(0, FORMUL41 * (FORMUL41 - FORMUL11) *
                                                                                 (FORMUL41 - FORMUL21) *
                                                                                 (FORMUL41 - FORMUL31))) / FORMUL11
                                                        ' Same rule as the commented test in the whole-line
                                                        ' branch: the rounded distance less 0.001 must be at
                                                        ' most Dynamic(24), and both end distances must be
                                                        ' shorter than the segment.
                                                        If Math.Round(FORMUL51 - 0.001, 3, MidpointRounding.AwayFromZero) <=
                                                            Math.Round(CDbl(Dynamic(24).value), 3, MidpointRounding.AwayFromZero) And
                                                            FORMUL11 > FORMUL21 And FORMUL11 > FORMUL31 Then
                                                            If DLDD = 0 Then PointMuf1 = MASSIV1000(ii1, 5) _
                                                            Else PointMuf1 = PointMuf1 + ";" + MASSIV1000(ii1, 5)
                                                            If DLDD = 0 Then PointMuf2 = MASSIV1000(ii1, 6) _
                                                            Else PointMuf2 = PointMuf2 + ";" + MASSIV1000(ii1, 6)
                                                            If DLDD = 0 Then PointMuf3 = MASSIV1000(ii1, DISTANCE) _
                                                            Else PointMuf3 = PointMuf3 + ";" + MASSIV1000(ii1, DISTANCE)
                                                            If DLDD = 0 Then PointMuf4 = MASSIV1000(ii1, 0) _
                                                            Else PointMuf4 = PointMuf4 + ";" + MASSIV1000(ii1, 0)
                                                            DLDD = 1
                                                            MASSIV1000(ii1, 20) = "0"
                                                        End If
                                                    End If
                                                Next
                                            End If
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    ' Stored even when empty, so every sub-segment entry has all
                                    ' four list slots set.
                                    trassa(CInt(JJ(0)), CInt(JJ(1)), 6) = PointMuf1
                                    trassa(CInt(JJ(0)), CInt(JJ(1)), 7) = PointMuf2
                                    trassa(CInt(JJ(0)), CInt(JJ(1)), 8) = PointMuf3
                                    trassa(CInt(JJ(0)), CInt(JJ(1)), 12) = PointMuf4

                                    Try
                                        ' The DISTANCE slot of the line's column-200 entry keeps
                                        ' the highest sub-number seen so far, stored as text. For
                                        ' example, sub-segments 2, 5 and 3 leave "5". It is filled
                                        ' even when no whole-line block exists, because the
                                        ' duplicate test there only looks at slot 0.
                                        Dim y% = 1
                                        If trassa(CInt(JJ(0)), 200, DISTANCE) = Nothing Then
                                            y = JJ(1) : trassa(CInt(JJ(0)), 200, DISTANCE) = JJ(1)
                                        Else
                                            y = CInt(trassa(CInt(JJ(0)), 200, DISTANCE))
                                            If y < CInt(JJ(1)) Then trassa(CInt(JJ(0)), 200, DISTANCE) = JJ(1)
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    ' maxx is raised here as well, so a line that has only
                                    ' sub-segments still counts toward the highest line number.
                                    If CInt(JJ(0)) > maxx Then maxx = CInt(JJ(0))
                                End If
                            End If
                          Catch ex As Exception
                          End Try
                        End If
                    End If
                Next
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try

    End Sub


End Class
