' Collects the blocks picked in the active drawing into a route table keyed by line and segment
' number, and attaches to each "Кабельная линия" or "Муфта" entry the "Труба" blocks that lie
' along it. MASSIVvib makes two passes over the same pickfirst selection. The first copies each
' visible pipe block into a local working array with its position, length, attribute text and an
' unassigned flag. The second reads the numbered "Кабельная линия", "Муфта" and "ГНБ" blocks on
' the requested layer into trassa, and for the first two kinds claims matching pipes from that
' array, so the first pass must finish before the second starts. Labels that hit an already filled
' slot are listed in Sovpadenie instead of overwriting it, and maxx is raised to the highest line
' number seen.
Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' trassa is used as a three-index array. The first index is the line number taken from the
    ''' block label. The second is the segment number, or 200 for a label with only one number. The
    ''' third selects a field: 0 handle, 1 insertion point, 2 attributes, 3 block name, 4 and 5
    ''' attribute text, 6 to 8 and 12 joined pipe data, 9 a dynamic property, 11 attribute 1 text,
    ''' 13 dynamic properties. Exceptions are caught and dropped at several levels, so a failure
    ''' leaves entries unfilled rather than reaching the caller.
    ''' </summary>
    Public Sub MASSIVvib(ByRef trassa As Object, ByVal Imaliniy As String, ByRef maxx As Integer, ByRef Sovpadenie As Object)
        Try


            Dim o As Object = Nothing
            Dim ent As Object = Nothing

            Dim maxxx As Integer = 0

            Dim blk As String = ""
            Dim bi As Integer

            ' The maximum is the whole selection count, but the bar steps only for visible pipes
            ' in the first pass and for matching route blocks in the second, so where it ends
            ' depends on those counts.
            ToolStripProgressBar1.Minimum = 0
            ToolStripProgressBar1.Maximum = Activdoc.PickfirstSelectionSet.Count
            ToolStripProgressBar1.Value = 0
            ToolStripProgressBar1.Step = 1

            ' Every tool-strip item is hidden, then only the progress bar is shown again; this
            ' method does not restore the other items.
            For bi = 0 To ToolStrip1.Items.Count - 1
                ToolStrip1.Items.Item(bi).Visible = False
            Next


            ToolStripProgressBar1.Visible = True

            ' Working table for pipes, 10001 rows by 21 Object columns. Column 0 is the handle, 1
            ' and 2 the insertion X and Y, 3 the category, and 5 the length text. Column 6 is the
            ' attribute 0 text, 8 and 9 the two end points as text, DISTANCE the attribute 6 text
            ' after '#', and 20 is "1" while the pipe is unassigned. DISTANCE must therefore be a
            ' column from 0 to 20.
            Dim massiv(10000, 20)
            ' index counts filled rows; the second pass scans only rows 0 to index - 1.
            Dim index As Integer = 0

            Try

                Dim gnb_start(2) As Double
                Dim gnb_end(2) As Double


                'Проверяем в цикле все объекты на чертеже
                For cn = 0 To Activdoc.PickfirstSelectionSet.Count - 1

                    ' First pass: pipes are taken from the whole selection regardless of layer,
                    ' and any object that is not a "Труба" block reference is skipped.
                    o = Activdoc.PickfirstSelectionSet.Item(cn)
                    ent = o

                    If ent.ObjectName = "AcDbBlockReference" Then
                        If ent.EffectiveName = "Труба" Then
                            Try
                                ' Hidden pipes are skipped before they take a row, so no segment
                                ' can claim them.
                                If ent.Visible = False Then
                                    Continue For
                                End If

                                ToolStripProgressBar1.PerformStep()
                                Dim acAttColl As Object = ent.GetAttributes
                                Dim lDynBlkProps As Object = ent.GetDynamicBlockProperties
                                Dim insertionPointAx As Double() = ent.Insertionpoint
                                ' Only X and Y are kept; all matching below works in the plane and
                                ' ignores Z.
                                massiv(index, 0) = ent.Handle
                                massiv(index, 1) = insertionPointAx(0)
                                massiv(index, 2) = insertionPointAx(1)

                                ' Dynamic property 5 picks the category. The three tests check
                                ' distinct values, so at most one assigns, and any other value
                                ' leaves column 3 empty.
                                If lDynBlkProps(5).value = "1) На 1 ЛИНИЮ" Or lDynBlkProps(5).value = "2) На 2 ЛИНИИ" Or lDynBlkProps(5).value = "3) На 3 ЛИНИИ" Then
                                    massiv(index, 3) = "Трубный блок"
                                End If

                                If lDynBlkProps(5).value = "6) Под дорогой 1 Линия" Or lDynBlkProps(5).value = "7) Под дорогой 2 Линии" Or lDynBlkProps(5).value = "8) Под дорогой 3 Линии" Then
                                    massiv(index, 3) = "Труба под дорогой"
                                End If

                                If lDynBlkProps(5).value = "4) С футляром d710" Then
                                    massiv(index, 3) = "Труба с футляром"
                                End If

                                ' Dynamic property 0 is written with two decimals and a comma
                                ' separator, so 12.5 becomes "12,50". This text is what later gets
                                ' joined into a segment's field 6.
                                massiv(index, 5) = Format(lDynBlkProps(0).value, "0.00").Replace(".", ",")
                                ' Attribute 0 is copied as is and ends up in the segment's field
                                ' 7.
                                massiv(index, 6) = acAttColl(0).TextString

                                insertionPointAx(2) = 0
                                ' The far end is the insertion point moved by the length in
                                ' property 0 along the angle in property 1, in radians as Math.Cos
                                ' expects. For example, insertion (100, 50), length 20 and angle 0
                                ' give (120, 50).
                                gnb_start(0) = insertionPointAx(0) + (lDynBlkProps(0).value * Math.Cos(lDynBlkProps(1).value))
                                gnb_start(1) = insertionPointAx(1) + (lDynBlkProps(0).value * Math.Sin(lDynBlkProps(1).value))
                                gnb_start(2) = 0


                                ' Both ends are kept as "X; Y" text with four decimals; the
                                ' matching below reads only the numeric columns 1 and 2.
                                massiv(index, 8) = Format(insertionPointAx(0), "0.0000") + "; " + Format(insertionPointAx(1), "0.0000")
                                massiv(index, 9) = Format(gnb_start(0), "0.0000") + "; " + Format(gnb_start(1), "0.0000")

                                ' A pipe without attribute 6 still gets its row; only the DISTANCE
                                ' column stays empty.
                                Try

                                    Dim mytext As String = ""

                                    mytext = acAttColl(6).TextString

                                    ' Keeps the text after the first '#', so "L#35" becomes "35".
                                    ' With no '#', IndexOf gives -1 and Remove(0, 0) leaves the
                                    ' text whole.
                                    mytext = mytext.Remove(0, mytext.IndexOf("#") + 1)

                                    massiv(index, DISTANCE) = mytext

                                Catch ex As System.Exception

                                End Try


                                ' Marks the row unassigned; a segment that claims the pipe sets it
                                ' to "0".
                                massiv(index, 20) = "1"

                                ' index advances only after the whole row is written, so a pipe
                                ' that throws part way leaves a row that the next pipe reuses.
                                index = index + 1

                            Catch ex As System.Exception

                            End Try
                        End If

                    End If

                Next

            Catch ex As System.Exception

            End Try

            ' Second pass over the same selection. Segments can only claim pipes already in the
            ' working table, which is why this pass comes second.
            Try


                'Проверяем в цикле все объекты на чертеже
                For cn = 0 To Activdoc.PickfirstSelectionSet.Count - 1
                  ' Per-block Try: an error in one block skips just that block. A label with no
                  ' digits is one such case, because numbers(0) then fails in the multi-number
                  ' branch.
                  Try

                    o = Activdoc.PickfirstSelectionSet.Item(cn)
                    ent = o

                    ' Unlike pipes, route blocks are filtered by layer, so only blocks on the
                    ' layer Imaliniy are collected.
                    If ent.ObjectName = "AcDbBlockReference" And ent.Layer = Imaliniy Then
                        ' Only these three block names are collected, and hidden ones are skipped
                        ' before taking a slot.
                        If ent.EffectiveName = "Кабельная линия" Or ent.EffectiveName = "Муфта" Or ent.EffectiveName = "ГНБ" Then
                            If ent.Visible = False Then
                                Continue For
                            End If

                            o = ent
                            Dim acAttColl As Object = o.GetAttributes
                            Dim lDynBlkProps As Object = o.GetDynamicBlockProperties
                            Dim insertionPointAx As Object = o.Insertionpoint

                            ' Attribute 0 is the label whose digit runs give the line and segment
                            ' numbers.
                            blk = acAttColl(0).TextString

                            Dim str_for_przd = blk
                            ' Splits the label into its runs of digits, in order: "L-3.2" gives
                            ' {"3", "2"} and "L-3" gives {"3"}.
                            Dim numbers = System.Text.RegularExpressions.Regex.Matches(str_for_przd, "[0-9]+(\[0-9]+)?").Cast(Of Object).Select(Function(M) DirectCast(M, System.Text.RegularExpressions.Match)).Select(Function(M) M.Groups(0).Value).ToArray()
                            ToolStripProgressBar1.PerformStep()

                            ' A single number stores the block in segment slot 200 of that line.
                            ' Two or more numbers store it under (first, second), and any further
                            ' numbers are ignored.
                            If numbers.Length = 1 Then

                                'Если такой номер уже есть то какая то проблема и не обрабатываем блок.
                                If trassa(CInt(numbers(0)), 200, 0) <> Nothing Then
                                    ' A slot that already holds a handle is not overwritten; the
                                    ' line number goes to Sovpadenie instead. maxxx starts at 0 on
                                    ' each call and is not passed back, so Sovpadenie fills from
                                    ' index 0 and its used length is not reported.
                                    Sovpadenie(maxxx) = numbers(0)
                                    maxxx = maxxx + 1
                                Else
                                    ' Fields 0 to 3 and 13 keep the handle, the insertion point,
                                    ' and the attribute and dynamic-property collections as
                                    ' returned, so any attribute can be read later from trassa.
                                    trassa(CInt(numbers(0)), 200, 0) = o.Handle
                                    trassa(CInt(numbers(0)), 200, 1) = insertionPointAx
                                    trassa(CInt(numbers(0)), 200, 2) = acAttColl
                                    trassa(CInt(numbers(0)), 200, 13) = lDynBlkProps
                                    trassa(CInt(numbers(0)), 200, 3) = ent.EffectiveName

                                    Dim Obem_RO As String
                                    Dim Diametr_of_truba As String
                                    Dim Vidacha_Rab_of_truba As String
                                    Dim Marka_cab As String

                                    ' Which attribute holds the '#' text and which property goes
                                    ' to field 9 depends on the block: attribute 5 and property 3
                                    ' for "Кабельная линия", attribute 20 and property 3 for
                                    ' "Муфта", attribute 7 and property 4 for "ГНБ".
                                    If ent.EffectiveName = "Кабельная линия" Then
                                        Dim mytext As String = ""

                                        mytext = acAttColl(5).TextString

                                        mytext = mytext.Remove(0, mytext.IndexOf("#") + 1)

                                        trassa(CInt(numbers(0)), 200, 4) = mytext
                                        trassa(CInt(numbers(0)), 200, 5) = ""

                                        trassa(CInt(numbers(0)), 200, 9) = lDynBlkProps(3).value

                                    End If


                                    If ent.EffectiveName = "Муфта" Then
                                        Dim mytext As String = ""

                                        mytext = acAttColl(20).TextString

                                        mytext = mytext.Remove(0, mytext.IndexOf("#") + 1)

                                        trassa(CInt(numbers(0)), 200, 4) = mytext
                                        ' Only "Муфта" fills field 5, with its attribute 5 text;
                                        ' the other two kinds set it to an empty string.
                                        trassa(CInt(numbers(0)), 200, 5) = acAttColl(5).TextString

                                        trassa(CInt(numbers(0)), 200, 9) = lDynBlkProps(3).value

                                    End If

                                    If ent.EffectiveName = "ГНБ" Then
                                        Dim mytext As String = ""

                                        mytext = acAttColl(7).TextString

                                        mytext = mytext.Remove(0, mytext.IndexOf("#") + 1)

                                        trassa(CInt(numbers(0)), 200, 4) = mytext
                                        trassa(CInt(numbers(0)), 200, 5) = ""

                                        trassa(CInt(numbers(0)), 200, 9) = lDynBlkProps(4).value

                                    End If

                                    ' Field 11 holds attribute 1 for every kind of block.
                                    trassa(CInt(numbers(0)), 200, 11) = acAttColl(1).TextString

                                    ' Reset to empty, so a block with no matching pipes, and every
                                    ' "ГНБ" block, gets empty strings in fields 6, 7, 8 and 12.
                                    Obem_RO = ""
                                    Diametr_of_truba = ""
                                    Vidacha_Rab_of_truba = ""
                                    Marka_cab = ""


                                    ' An error during matching, such as a missing dynamic
                                    ' property, stops the search. What was joined so far is kept
                                    ' and still written below.
                                    Try
                                        If ent.EffectiveName = "Кабельная линия" Or ent.EffectiveName = "Муфта" Then
                                            Dim sravniem_Insertionpoint(2) As Double
                                            sravniem_Insertionpoint(0) = insertionPointAx(0)
                                            sravniem_Insertionpoint(1) = insertionPointAx(1)

                                            Dim sravniem_gnb(2) As Double
                                            ' Segment end B is insertion point A moved by property
                                            ' 3 along the angle in property 4, so AB is the
                                            ' segment length.
                                            sravniem_gnb(0) = sravniem_Insertionpoint(0) + (lDynBlkProps(3).value * Math.Cos(lDynBlkProps(4).value))
                                            sravniem_gnb(1) = sravniem_Insertionpoint(1) + (lDynBlkProps(3).value * Math.Sin(lDynBlkProps(4).value))
                                            Dim AB, AC, AD, BE As Double
                                            Dim vivod_1_linia As Integer = 0
                                            ' Property 8 picks the test. For these two values a
                                            ' pipe must lie on the segment itself; for any other
                                            ' value it may lie within a band around it.
                                            If lDynBlkProps(8).value = "1) 1 Линия" Or lDynBlkProps(8).value = "2) 1 Линия с ВОЛС" Then
                                                AB = Math.Sqrt((sravniem_Insertionpoint(0) - sravniem_gnb(0)) * (sravniem_Insertionpoint(0) - sravniem_gnb(0)) + (sravniem_Insertionpoint(1) - sravniem_gnb(1)) * (sravniem_Insertionpoint(1) - sravniem_gnb(1)))

                                                ' Rows are scanned in table order, and only those
                                                ' still flagged "1" are checked, so a pipe claimed
                                                ' by an earlier block is not joined again.
                                                For n = 0 To index - 1 Step 1
                                                    If massiv(n, 20) = "1" Then
                                                        AD = Math.Sqrt((massiv(n, 1) - sravniem_gnb(0)) * (massiv(n, 1) - sravniem_gnb(0)) + (massiv(n, 2) - sravniem_gnb(1)) * (massiv(n, 2) - sravniem_gnb(1)))
                                                        BE = Math.Sqrt((sravniem_Insertionpoint(0) - massiv(n, 1)) * (sravniem_Insertionpoint(0) - massiv(n, 1)) + (sravniem_Insertionpoint(1) - massiv(n, 2)) * (sravniem_Insertionpoint(1) - massiv(n, 2)))


                                                        ' AD + BE equals AB only when the pipe point lies on
                                                        ' segment AB, and comparing three-decimal text
                                                        ' absorbs rounding. With A (0,0) and B (10,0), a
                                                        ' pipe at (4,0) gives 6 + 4 = "10.000" and matches.
                                                        ' A pipe at (4,0.1) gives about 10.002 and does not.
                                                        If Format(AD + BE, "0.000") = Format(AB, "0.000") Then
                                                            ' The first match sets each field and later matches
                                                            ' append with ';', so the four fields stay aligned
                                                            ' pipe by pipe.
                                                            If vivod_1_linia = 0 Then
                                                                Obem_RO = massiv(n, 5)
                                                            Else
                                                                Obem_RO = Obem_RO + ";" + massiv(n, 5)
                                                            End If

                                                            If vivod_1_linia = 0 Then
                                                                Diametr_of_truba = massiv(n, 6)
                                                            Else
                                                                Diametr_of_truba = Diametr_of_truba + ";" + massiv(n, 6)
                                                            End If

                                                            If vivod_1_linia = 0 Then
                                                                Vidacha_Rab_of_truba = massiv(n, DISTANCE)
                                                            Else
                                                                Vidacha_Rab_of_truba = Vidacha_Rab_of_truba + ";" + massiv(n, DISTANCE)
                                                            End If

                                                            If vivod_1_linia = 0 Then
                                                                ' Field 12 collects the matched pipes' handles.
                                                                Marka_cab = massiv(n, 0)
                                                            Else
                                                                Marka_cab = Marka_cab + ";" + massiv(n, 0)
                                                            End If

                                                            vivod_1_linia = 1
                                                            ' Clearing the flag gives the pipe to this segment
                                                            ' for the rest of the call.
                                                            massiv(n, 20) = "0"
                                                        End If
                                                    End If

                                                Next

                                            Else
                                                AB = Math.Sqrt((sravniem_Insertionpoint(0) - sravniem_gnb(0)) * (sravniem_Insertionpoint(0) - sravniem_gnb(0)) + (sravniem_Insertionpoint(1) - sravniem_gnb(1)) * (sravniem_Insertionpoint(1) - sravniem_gnb(1)))

                                                For n = 0 To index - 1 Step 1
                                                    If massiv(n, 20) = "1" Then
                                                        AD = Math.Sqrt((massiv(n, 1) - sravniem_gnb(0)) * (massiv(n, 1) - sravniem_gnb(0)) + (massiv(n, 2) - sravniem_gnb(1)) * (massiv(n, 2) - sravniem_gnb(1)))
                                                        BE = Math.Sqrt((sravniem_Insertionpoint(0) - massiv(n, 1)) * (sravniem_Insertionpoint(0) - massiv(n, 1)) + (sravniem_Insertionpoint(1) - massiv(n, 2)) * (sravniem_Insertionpoint(1) - massiv(n, 2)))
                                                        ' AC is the half-perimeter of the triangle A, B,
                                                        ' pipe point. HAD is twice Heron's area over base
                                                        ' AB, which is the point's distance from line AB.
                                                        ' Math.Max(0, ...) keeps rounding from producing a
                                                        ' negative root when the points are nearly
                                                        ' collinear.
                                                        AC = (AB + AD + BE) / 2
                                                        Dim HAD As Double = (2 * Math.Sqrt(Math.Max(0, AC * (AC - AB) * (AC - AD) * (AC - BE)))) / AB


                                                        ' A pipe matches when that distance minus 0.001 is
                                                        ' within property 24 and it is closer to each end
                                                        ' than the segment is long. With A (0,0), B (10,0)
                                                        ' and a pipe at (5,0.3), AD = BE ≈ 5.009 and the
                                                        ' height ≈ 0.300, so property 24 = 0.5 matches; a
                                                        ' pipe at (5,0.6) would not.
                                                        If Math.Round(HAD - 0.001, 3) <= Math.Round(CDbl(lDynBlkProps(24).value), 3) And AB > AD And AB > BE Then

                                                            If vivod_1_linia = 0 Then
                                                                Obem_RO = massiv(n, 5)
                                                            Else
                                                                Obem_RO = Obem_RO + ";" + massiv(n, 5)
                                                            End If

                                                            If vivod_1_linia = 0 Then
                                                                Diametr_of_truba = massiv(n, 6)
                                                            Else
                                                                Diametr_of_truba = Diametr_of_truba + ";" + massiv(n, 6)
                                                            End If

                                                            If vivod_1_linia = 0 Then
                                                                Vidacha_Rab_of_truba = massiv(n, DISTANCE)
                                                            Else
                                                                Vidacha_Rab_of_truba = Vidacha_Rab_of_truba + ";" + massiv(n, DISTANCE)
                                                            End If

                                                            If vivod_1_linia = 0 Then
                                                                Marka_cab = massiv(n, 0)
                                                            Else
                                                                Marka_cab = Marka_cab + ";" + massiv(n, 0)
                                                            End If

                                                            vivod_1_linia = 1
                                                            massiv(n, 20) = "0"

                                                        End If
                                                    End If

                                                Next

                                            End If

                                        End If

                                    Catch ex As System.Exception

                                    End Try

                                    ' These fields are written even when empty, so every stored
                                    ' entry has fields 6, 7, 8 and 12.
                                    trassa(CInt(numbers(0)), 200, 6) = Obem_RO
                                    trassa(CInt(numbers(0)), 200, 7) = Diametr_of_truba
                                    trassa(CInt(numbers(0)), 200, 8) = Vidacha_Rab_of_truba
                                    trassa(CInt(numbers(0)), 200, 12) = Marka_cab

                                    ' maxx only grows, so a larger starting value from the caller
                                    ' is kept.
                                    If CInt(numbers(0)) > maxx Then maxx = CInt(numbers(0))

                                End If

                            Else

                                ' Same duplicate rule as above, keyed by (line, segment).
                                If trassa(CInt(numbers(0)), CInt(numbers(1)), 0) <> Nothing Then
                                    ' The reported label starts at its first number. If that
                                    ' number is at position 0 the label is kept whole; otherwise
                                    ' every occurrence of the text before it is removed, so
                                    ' "L-3.2" gives "3.2".
                                    Sovpadenie(maxxx) = If(str_for_przd.IndexOf(numbers(0)) = 0, str_for_przd, str_for_przd.Replace(str_for_przd.Substring(0, str_for_przd.IndexOf(numbers(0))), ""))
                                    maxxx = maxxx + 1

                                Else
                                    ' Fields are filled exactly as for a single-number label; only
                                    ' the second index differs.
                                    trassa(CInt(numbers(0)), CInt(numbers(1)), 0) = o.Handle
                                    trassa(CInt(numbers(0)), CInt(numbers(1)), 1) = insertionPointAx
                                    trassa(CInt(numbers(0)), CInt(numbers(1)), 2) = acAttColl
                                    trassa(CInt(numbers(0)), CInt(numbers(1)), 13) = lDynBlkProps
                                    trassa(CInt(numbers(0)), CInt(numbers(1)), 3) = ent.EffectiveName

                                    Dim Obem_RO As String
                                    Dim Diametr_of_truba As String
                                    Dim Vidacha_Rab_of_truba As String
                                    Dim Marka_cab As String

                                    If ent.EffectiveName = "Кабельная линия" Then

                                        Dim mytext As String = ""

                                        mytext = acAttColl(5).TextString

                                        mytext = mytext.Remove(0, mytext.IndexOf("#") + 1)

                                        trassa(CInt(numbers(0)), CInt(numbers(1)), 4) = mytext
                                        trassa(CInt(numbers(0)), CInt(numbers(1)), 5) = ""

                                        trassa(CInt(numbers(0)), CInt(numbers(1)), 9) = lDynBlkProps(3).value
                                    End If

                                    If ent.EffectiveName = "Муфта" Then

                                        Dim mytext As String = ""

                                        mytext = acAttColl(20).TextString

                                        mytext = mytext.Remove(0, mytext.IndexOf("#") + 1)

                                        trassa(CInt(numbers(0)), CInt(numbers(1)), 4) = mytext
                                        trassa(CInt(numbers(0)), CInt(numbers(1)), 5) = acAttColl(5).TextString

                                        trassa(CInt(numbers(0)), CInt(numbers(1)), 9) = lDynBlkProps(3).value
                                    End If

                                    If ent.EffectiveName = "ГНБ" Then

                                        Dim mytext As String = ""

                                        mytext = acAttColl(7).TextString

                                        mytext = mytext.Remove(0, mytext.IndexOf("#") + 1)

                                        trassa(CInt(numbers(0)), CInt(numbers(1)), 4) = mytext
                                        trassa(CInt(numbers(0)), CInt(numbers(1)), 5) = ""

                                        trassa(CInt(numbers(0)), CInt(numbers(1)), 9) = lDynBlkProps(4).value
                                    End If

                                    trassa(CInt(numbers(0)), CInt(numbers(1)), 11) = acAttColl(1).TextString

                                    Obem_RO = ""
                                    Diametr_of_truba = ""
                                    Vidacha_Rab_of_truba = ""
                                    Marka_cab = ""

                                    Try
                                        ' Pipe matching repeats the single-number branch but
                                        ' writes into the (line, segment) entry. A pipe claimed by
                                        ' any earlier block of either kind is no longer available.
                                        If ent.EffectiveName = "Кабельная линия" Or ent.EffectiveName = "Муфта" Then
                                            Dim sravniem_Insertionpoint(2) As Double
                                            sravniem_Insertionpoint(0) = insertionPointAx(0)
                                            sravniem_Insertionpoint(1) = insertionPointAx(1)

                                            Dim sravniem_gnb(2) As Double
                                            sravniem_gnb(0) = sravniem_Insertionpoint(0) + (lDynBlkProps(3).value * Math.Cos(lDynBlkProps(4).value))
                                            sravniem_gnb(1) = sravniem_Insertionpoint(1) + (lDynBlkProps(3).value * Math.Sin(lDynBlkProps(4).value))
                                            Dim AB, AC, AD, BE As Double
                                            Dim vivod_1_linia As Integer = 0
                                            If lDynBlkProps(8).value = "1) 1 Линия" Or lDynBlkProps(8).value = "2) 1 Линия с ВОЛС" Then
                                                AB = Math.Sqrt((sravniem_Insertionpoint(0) - sravniem_gnb(0)) * (sravniem_Insertionpoint(0) - sravniem_gnb(0)) + (sravniem_Insertionpoint(1) - sravniem_gnb(1)) * (sravniem_Insertionpoint(1) - sravniem_gnb(1)))

                                                For n = 0 To index - 1 Step 1
                                                    If massiv(n, 20) = "1" Then
                                                        AD = Math.Sqrt((massiv(n, 1) - sravniem_gnb(0)) * (massiv(n, 1) - sravniem_gnb(0)) + (massiv(n, 2) - sravniem_gnb(1)) * (massiv(n, 2) - sravniem_gnb(1)))
                                                        BE = Math.Sqrt((sravniem_Insertionpoint(0) - massiv(n, 1)) * (sravniem_Insertionpoint(0) - massiv(n, 1)) + (sravniem_Insertionpoint(1) - massiv(n, 2)) * (sravniem_Insertionpoint(1) - massiv(n, 2)))


                                                        If Format(AD + BE, "0.000") = Format(AB, "0.000") Then
                                                            If vivod_1_linia = 0 Then
                                                                Obem_RO = massiv(n, 5)
                                                            Else
                                                                Obem_RO = Obem_RO + ";" + massiv(n, 5)
                                                            End If

                                                            If vivod_1_linia = 0 Then
                                                                Diametr_of_truba = massiv(n, 6)
                                                            Else
                                                                Diametr_of_truba = Diametr_of_truba + ";" + massiv(n, 6)
                                                            End If

                                                            If vivod_1_linia = 0 Then
                                                                Vidacha_Rab_of_truba = massiv(n, DISTANCE)
                                                            Else
                                                                Vidacha_Rab_of_truba = Vidacha_Rab_of_truba + ";" + massiv(n, DISTANCE)
                                                            End If

                                                            If vivod_1_linia = 0 Then
                                                                Marka_cab = massiv(n, 0)
                                                            Else
                                                                Marka_cab = Marka_cab + ";" + massiv(n, 0)
                                                            End If

                                                            vivod_1_linia = 1
                                                            massiv(n, 20) = "0"
                                                        End If
                                                    End If

                                                Next

                                            Else
                                                AB = Math.Sqrt((sravniem_Insertionpoint(0) - sravniem_gnb(0)) * (sravniem_Insertionpoint(0) - sravniem_gnb(0)) + (sravniem_Insertionpoint(1) - sravniem_gnb(1)) * (sravniem_Insertionpoint(1) - sravniem_gnb(1)))

                                                For n = 0 To index - 1 Step 1
                                                    If massiv(n, 20) = "1" Then
                                                        AD = Math.Sqrt((massiv(n, 1) - sravniem_gnb(0)) * (massiv(n, 1) - sravniem_gnb(0)) + (massiv(n, 2) - sravniem_gnb(1)) * (massiv(n, 2) - sravniem_gnb(1)))
                                                        BE = Math.Sqrt((sravniem_Insertionpoint(0) - massiv(n, 1)) * (sravniem_Insertionpoint(0) - massiv(n, 1)) + (sravniem_Insertionpoint(1) - massiv(n, 2)) * (sravniem_Insertionpoint(1) - massiv(n, 2)))
                                                        AC = (AB + AD + BE) / 2
                                                        Dim HAD As Double = (2 * Math.Sqrt(Math.Max(0, AC * (AC - AB) * (AC - AD) * (AC - BE)))) / AB


                                                        If Math.Round(HAD - 0.001, 3) <= Math.Round(CDbl(lDynBlkProps(24).value), 3) And AB > AD And AB > BE Then

                                                            If vivod_1_linia = 0 Then
                                                                Obem_RO = massiv(n, 5)
                                                            Else
                                                                Obem_RO = Obem_RO + ";" + massiv(n, 5)
                                                            End If

                                                            If vivod_1_linia = 0 Then
                                                                Diametr_of_truba = massiv(n, 6)
                                                            Else
                                                                Diametr_of_truba = Diametr_of_truba + ";" + massiv(n, 6)
                                                            End If

                                                            If vivod_1_linia = 0 Then
                                                                Vidacha_Rab_of_truba = massiv(n, DISTANCE)
                                                            Else
                                                                Vidacha_Rab_of_truba = Vidacha_Rab_of_truba + ";" + massiv(n, DISTANCE)
                                                            End If

                                                            If vivod_1_linia = 0 Then
                                                                Marka_cab = massiv(n, 0)
                                                            Else
                                                                Marka_cab = Marka_cab + ";" + massiv(n, 0)
                                                            End If

                                                            vivod_1_linia = 1
                                                            massiv(n, 20) = "0"

                                                        End If
                                                    End If

                                                Next

                                            End If

                                        End If

                                    Catch ex As System.Exception

                                    End Try

                                    trassa(CInt(numbers(0)), CInt(numbers(1)), 6) = Obem_RO
                                    trassa(CInt(numbers(0)), CInt(numbers(1)), 7) = Diametr_of_truba
                                    trassa(CInt(numbers(0)), CInt(numbers(1)), 8) = Vidacha_Rab_of_truba
                                    trassa(CInt(numbers(0)), CInt(numbers(1)), 12) = Marka_cab

                                    Try
                                        Dim otrezok As Integer = 1
                                        ' The first segment of a line sets the value; later ones
                                        ' replace it only when their number is larger, with the
                                        ' stored text converted to an integer for the comparison.
                                        If trassa(CInt(numbers(0)), 200, DISTANCE) = Nothing Then
                                            otrezok = CInt(numbers(1))
                                            trassa(CInt(numbers(0)), 200, DISTANCE) = numbers(1)
                                        Else
                                            otrezok = trassa(CInt(numbers(0)), 200, DISTANCE)

                                            If otrezok < CInt(numbers(1)) Then
                                                trassa(CInt(numbers(0)), 200, DISTANCE) = numbers(1)
                                            End If

                                        End If

                                    Catch ex As System.Exception

                                    End Try

                                    ' maxx is raised here too, so lines that have only numbered
                                    ' segments are counted.
                                    If CInt(numbers(0)) > maxx Then maxx = CInt(numbers(0))
                                End If
                            End If
                        End If
                    End If
                  Catch ex As System.Exception

                  End Try
                Next
            Catch ex As System.Exception

            End Try

        Catch ex As System.Exception

        End Try
    End Sub
End Class
