' Collects the cable-route objects on one layer of the active CAD drawing into rows of
' DataGridView2 and links pipe blocks to the routes that run through them. MASSIVtab selects the
' block references, lightweight polylines and multilines on layer Imaliniy into the selection set
' "Brirolio7". When Trub is 1, a first pass stores each visible "Труба" block in the local table
' masTRUB. A second pass adds a grid row for each visible cable-line, muff or HDD block and for
' each cable polyline or multiline carrying "KVL_proekt" xdata. For all but the HDD block, it also
' attaches every still-free pipe lying on that geometry and marks the pipe as taken. Pipes left
' unclaimed are appended to the class fields trVINOSKA, trDOROGA, trHANDLE and trDLINA, then the
' grid is sorted on its numeric key column and SORTIROVCA is called.
Imports System.Text.RegularExpressions

Partial Public Class Экспресс_панель
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Imaliniy is the layer name used as the selection filter, and it is also copied into column 4
    ''' of every block row. Trub = 1 turns on pipe collection and matching. Any other value leaves
    ''' masTRUB empty, so routes get empty pipe columns and no pipe reaches the leftover fields.
    ''' Failures are swallowed by the nested Try blocks and nothing is reported, so a problem shows
    ''' up only as missing or partly filled rows.
    ''' </summary>
    Public Sub MASSIVtab(Imaliniy As String, Trub As Integer)
        ' These are plain Object variables, so every member used on them (Handle, GetAttributes,
        ' Select and so on) is resolved at run time against the CAD COM objects. A member that
        ' does not exist raises an exception that the nearest enclosing Try swallows.
        Dim selBr, itemsBr, itemAtributs, itemPropert, insPoint As Object
        Try
            Dim itemBr As Object = Nothing
            Dim namebl As String = ""
            ' SelectionSets.Add fails when a set with the same name already exists, so a
            ' "Brirolio7" left from an earlier call is deleted first.
            itemsBr = My.Forms.Кабель_основная.Activdoc.SelectionSets
            For Each selBr In itemsBr
                If selBr.Name = "Brirolio7" Then
                    selBr.Delete()
                    ' Set names are unique within the collection, which is also why Add would
                    ' fail, so after the one match is deleted there is nothing more to look for.
                    Exit For
                End If
            Next
            ' The filter is a pair of parallel arrays of DXF group codes and values. Code -4 with
            ' "<OR" and "OR>" brackets an OR of three entity types under code 0: block references
            ' ("insert"), lightweight polylines and multilines. The code 8 entry lies outside the
            ' OR and is ANDed with it, so an entity must also be on layer Imaliniy to be selected.
            Dim typeBr(0 To 5) As Int16
            Dim KomBr(0 To 5) As Object
            typeBr(0) = -4
            KomBr(0) = "<OR"
            typeBr(1) = 0
            KomBr(1) = "insert"
            typeBr(2) = 0
            KomBr(2) = "LWPOLYLINE"
            typeBr(3) = 0
            KomBr(3) = "MLINE"
            typeBr(4) = -4
            KomBr(4) = "OR>"
            typeBr(5) = 8
            KomBr(5) = Imaliniy
            ' Select with mode 5 (select all) applies the filter to the whole drawing, not to a
            ' user pick. The three skipped arguments are pick points, which this mode does not
            ' use.
            selBr = My.Forms.Кабель_основная.Activdoc.SelectionSets.Add("Brirolio7")
            selBr.Select(5, , , typeBr, KomBr)

            My.Forms.Form4.Show()
            My.Forms.Form4.ProgressBar1.Minimum = 0
            My.Forms.Form4.ProgressBar1.Value = 0
            My.Forms.Form4.ProgressBar1.Step = 1
            ' Each pass steps the bar once per selected entity: the pipe pass only when Trub is 1,
            ' the route pass always. With the maximum set to three steps per entity, the bar ends
            ' at two thirds when Trub is 1 and at one third otherwise.
            My.Forms.Form4.ProgressBar1.Maximum = selBr.Count * 3
            ' Both grids are emptied first, so rows never accumulate across calls. Every write
            ' below addresses row RowCount - 1, which is the row added last for the current
            ' entity.
            DataGridView2.RowCount = 0
            DataGridView22.RowCount = 0
            ' masTRUB holds one row per pipe, up to 10001 rows. Column 0 is the handle, 1-2
            ' the insertion X/Y, 3 the pipe kind, 5 the length text and 6 attribute 0. Columns
            ' 8-9 hold start and end as text, column DISTANCE the text after '#' in attribute
            ' 6, 15 the length and 16 the rotation. Column 17 is the road value, 18 the diameter text, 19
            ' half the line spacing and 20 the "free" flag.
            Dim masTRUB(0 To 10000, 0 To 20)
            ' kolTrub is the number of masTRUB rows in use. Every later scan runs from 0 to
            ' kolTrub - 1, so when Trub is not 1 it stays 0 and those scans do nothing.
            Dim kolTrub As Integer = 0
            Try
                If Trub = 1 Then
                    Dim iinsPoint(2) As Double
                    Dim pPoint(2) As Double
                    ' All pipes must be stored before the route pass starts, because each route
                    ' scans the whole pipe table. EffectiveName gives the block definition's own
                    ' name even when a dynamic block is shown through an anonymous block, so the
                    ' name test holds for edited dynamic pipes too.
                    For Each itemTr As Object In selBr
                        My.Forms.Form4.ProgressBar1.PerformStep()
                        If itemTr.ObjectName = "AcDbBlockReference" Then
                            If itemTr.EffectiveName = "Труба" Then
                                ' Invisible pipes are skipped entirely. They get no masTRUB row,
                                ' so they can be neither claimed by a route nor listed as
                                ' leftovers.
                                If itemTr.Visible = False Then Continue For
                                Try
                                    itemAtributs = itemTr.GetAttributes
                                    itemPropert = itemTr.GetDynamicBlockProperties
                                    ' Insertionpoint comes back as a three-element X, Y, Z array.
                                    ' Only X and Y are stored, and the end point below is built
                                    ' with Z 0.
                                    iinsPoint = itemTr.Insertionpoint
                                    masTRUB(kolTrub, 0) = itemTr.Handle 'хэндл
                                    masTRUB(kolTrub, 1) = iinsPoint(0) 'координаты трубы куда вставлен блок
                                    masTRUB(kolTrub, 2) = iinsPoint(1)
                                    ' Dynamic property 5 selects the pipe variant. Only the seven
                                    ' texts tested below set column 3. Any other text leaves
                                    ' column 3 as Nothing, but the pipe is still stored and can
                                    ' still be matched.
                                    Dim variantTruby As String = itemPropert(5).value
                                    If variantTruby = "1) На 1 ЛИНИЮ" Or variantTruby = "2) На 2 ЛИНИИ" Or variantTruby = "3) На 3 ЛИНИИ" Then masTRUB(kolTrub, 3) = "Трубный блок"
                                    If variantTruby = "6) Под дорогой 1 Линия" Or variantTruby = "7) Под дорогой 2 Линии" Or variantTruby = "8) Под дорогой 3 Линии" Then masTRUB(kolTrub, 3) = "Труба под дорогой"
                                    If variantTruby = "4) С футляром d710" Then masTRUB(kolTrub, 3) = "Труба с футляром"
                                    ' Dynamic property 0 is the pipe length. Format gives two
                                    ' decimals with the current culture's separator and Replace
                                    ' forces a comma, so 12.3 becomes "12,30" under either
                                    ' culture.
                                    masTRUB(kolTrub, 5) = Format(itemPropert(0).value, "0.00").Replace(".", ",")
                                    masTRUB(kolTrub, 6) = itemAtributs(0).TextString
                                    iinsPoint(2) = 0
                                    ' The end point is the insertion point plus the length along
                                    ' the angle in dynamic property 1, which Math.Cos and Math.Sin
                                    ' take in radians. Example: insertion (100, 50), length 10 and
                                    ' angle 0 give (110, 50); angle π/2 gives about (100, 60).
                                    pPoint(0) = iinsPoint(0) + (itemPropert(0).value * Math.Cos(itemPropert(1).value))
                                    pPoint(1) = iinsPoint(1) + (itemPropert(0).value * Math.Sin(itemPropert(1).value))
                                    pPoint(2) = 0
                                    ' Columns 8 and 9 are text with four decimals in the current
                                    ' culture, joined by "; ", for example "100,0000; 50,0000"
                                    ' under a comma culture. The numeric work later uses columns
                                    ' 1, 2, 15 and 16 instead.
                                    masTRUB(kolTrub, 8) = Format(iinsPoint(0), "0.0000") & "; " & Format(iinsPoint(1), "0.0000")
                                    masTRUB(kolTrub, 9) = Format(pPoint(0), "0.0000") & "; " & Format(pPoint(1), "0.0000")
                                    Try
                                        Dim nameTr As String = ""
                                        ' The text after the first '#' of attribute 6 is kept;
                                        ' "K12#5" gives "5". Without a '#', IndexOf returns -1 and
                                        ' Remove(0, 0) keeps the whole text. A block with fewer
                                        ' than seven attributes throws here, and the Catch leaves
                                        ' only this column empty while the rest of the pipe is
                                        ' still read.
                                        nameTr = itemAtributs(6).TextString
                                        nameTr = nameTr.Remove(0, nameTr.IndexOf("#") + 1)
                                        masTRUB(kolTrub, DISTANCE) = nameTr
                                    Catch ex As Exception
                                    End Try
                                    ' Column 19 starts at 0, and the multiline pass reads 0 as a
                                    ' single-line pipe that must lie on a segment. Only the two-
                                    ' and three-line variants replace it, with half of dynamic
                                    ' property 19 or 21. Example: property 21 = 0.8 gives 0.4, the
                                    ' furthest a multiline segment may be from this pipe's
                                    ' insertion point and still claim it.
                                    masTRUB(kolTrub, 19) = 0
                                    Try
                                        If variantTruby = "2) На 2 ЛИНИИ" Or variantTruby = "7) Под дорогой 2 Линии" Then
                                            masTRUB(kolTrub, 19) = CDbl(itemPropert(19).value) / 2
                                        End If
                                        If variantTruby = "3) На 3 ЛИНИИ" Or variantTruby = "8) Под дорогой 3 Линии" Then
                                            masTRUB(kolTrub, 19) = CDbl(itemPropert(21).value) / 2
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    ' The first route that claims the pipe resets this flag to
                                    ' "0". A pipe is therefore attached to at most one route, and
                                    ' the leftover scan at the end sees only pipes no route
                                    ' claimed.
                                    masTRUB(kolTrub, 20) = "1"
                                    ' %%C is the CAD text control code for the diameter sign, so
                                    ' attribute 3 reading "%%C110" is stored as "Ø110". Replace is
                                    ' case-sensitive, so a lower-case "%%c" stays as it is.
                                    masTRUB(kolTrub, 18) = itemAtributs(3).TextString.ToString.Replace("%%C", "Ø")
                                    Try
                                        ' For the three under-road variants, a non-empty attribute
                                        ' 4 wins; otherwise dynamic property 29 is formatted like
                                        ' the length, so 6.5 becomes "6,50". All other variants
                                        ' store "0". A failure here leaves column 17 empty but
                                        ' does not drop the pipe.
                                        If variantTruby = "6) Под дорогой 1 Линия" Or variantTruby = "7) Под дорогой 2 Линии" Or variantTruby = "8) Под дорогой 3 Линии" Then
                                            If itemAtributs(4).TextString <> "" Then
                                                masTRUB(kolTrub, 17) = itemAtributs(4).TextString
                                            Else
                                                masTRUB(kolTrub, 17) = Format(itemPropert(29).value, "0.00").Replace(".", ",")
                                            End If
                                        Else
                                            masTRUB(kolTrub, 17) = "0"
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    ' Columns 15 and 16 keep the raw numeric length and angle. The
                                    ' offset arithmetic and the angle comparison in the route pass
                                    ' need these numbers, not the comma-formatted text in column
                                    ' 5.
                                    masTRUB(kolTrub, 15) = itemPropert(0).value
                                    masTRUB(kolTrub, 16) = itemPropert(1).value
                                    ' kolTrub advances only after a pipe's row has been read in
                                    ' full. A pipe that throws before this line is not
                                    ' counted, and the next pipe overwrites its partial row.
                                    ' Once kolTrub reaches 10001, every later pipe throws on its
                                    ' first write and is dropped.
                                    kolTrub = kolTrub + 1
                                Catch ex As Exception
                                End Try
                            End If
                        End If
                    Next
                End If
            Catch ex As Exception
            End Try
            Try
                ' This second pass runs over the same selection set. All kinds share one column
                ' layout: 0 handle, 2 name, 3 numeric sort key, 6 kind, 8 length, 12 and 13 start
                ' and end points, 17 a '^'-separated parameter string, 18 label text, and 24 to 27
                ' the attached pipe lists. The loop has one Try around it, so an exception that
                ' escapes an entity's own Try ends the pass for all entities after it.
                For Each itemBr In selBr
                    My.Forms.Form4.ProgressBar1.PerformStep()
                    ' ObjectName is read once and tested against three names, and block references
                    ' are then split by EffectiveName. Any other ObjectName, and any block with
                    ' another effective name, adds no row.
                    Dim selectionBr As String = itemBr.ObjectName
                    If selectionBr = "AcDbBlockReference" Then
                        ' Both arrays are declared inside the loop, so each entity starts from
                        ' zero points. Block kinds that never set them leave them at zero.
                        Dim iinsPoint(2) As Double
                        Dim pPoint(2) As Double
                        Dim blockName As String = itemBr.EffectiveName
                        If blockName = "Кабельная линия 2024" Then
                            If itemBr.Visible = False Then Continue For
                            Try
                                ' infoKL2024 is called with row number 1001, and the block's data
                                ' below is then read from row 1001 of masKABEL2024. Columns 0 and
                                ' 1 build the name; column 5 must be non-empty or the block is
                                ' skipped with no row. Column 6 is the label text, 7, 8 and 16 go
                                ' to grid columns, 12 is the line type, 13 the width and 17 a tag.
                                My.Forms.Кабель_основная.infoKL2024(itemBr, 1001)
                                If My.Forms.Кабель_основная.masKABEL2024(1001, 5) = "" Then Continue For
                                itemPropert = itemBr.GetDynamicBlockProperties
                                insPoint = itemBr.Insertionpoint
                                itemAtributs = itemBr.GetAttributes
                                ' The name is column 1 of that row followed directly by column 0,
                                ' with no separator between them.
                                namebl = My.Forms.Кабель_основная.masKABEL2024(1001, 1) + My.Forms.Кабель_основная.masKABEL2024(1001, 0)
                                ' Each regex match starts with a run of digits, and only the count
                                ' and the text of the matches are used below, to build the numeric
                                ' sort key in column 3.
                                Dim numbers As String() = Regex.Matches(namebl, "[0-9]+(\[0-9]+)?").Cast(Of Object)().Select(Function(M) CType(M, Match)).Select(Function(M) M.Groups(0).Value).ToArray()
                                DataGridView2.Rows.Add()
                                DataGridView2(0, DataGridView2.RowCount - 1).Value = itemBr.Handle
                                DataGridView2(2, DataGridView2.RowCount - 1).Value = namebl
                                ' For the sort key, one number n gives n × 10000 and two numbers n
                                ' and m give n × 10000 + m. Example: "КЛ-3/12" yields "3" and "12"
                                ' and key 30012, so it sorts after "КЛ-3" (30000) and before
                                ' "КЛ-4" (40000). The first number decides the order as long as
                                ' the second stays below 10000.
                                If numbers.Length = 1 Then
                                    DataGridView2(3, DataGridView2.RowCount - 1).Value = CDbl(numbers(0)) * 10000
                                End If
                                If numbers.Length = 2 Then
                                    DataGridView2(3, DataGridView2.RowCount - 1).Value = CDbl(numbers(0)) * 10000 + CDbl(numbers(1))
                                End If
                                ' With no digits, or with three or more numbers, the name cell is
                                ' replaced by "-//-" and the key is set to 900000000. The final
                                ' ascending sort then puts such rows after every row whose first
                                ' number is below 90000.
                                If numbers.Length <> 1 And numbers.Length <> 2 Then
                                    DataGridView2(2, DataGridView2.RowCount - 1).Value = "-//-"
                                    DataGridView2(3, DataGridView2.Rows.Count - 1).Value = 900000000.0
                                End If
                                DataGridView2(4, DataGridView2.RowCount - 1).Value = Imaliniy
                                DataGridView2(6, DataGridView2.RowCount - 1).Value = blockName
                                Dim tipKL As String = My.Forms.Кабель_основная.masKABEL2024(1001, 12)
                                iinsPoint = itemBr.Insertionpoint
                                iinsPoint(2) = 0
                                ' Dynamic properties 15 and 16 are used as the X and Y offset from
                                ' the insertion point to the route end, so the end point is a
                                ' plain vector sum. Example: insertion (100, 50) with offsets (30,
                                ' -40) gives end (130, 10).
                                pPoint(0) = itemPropert(15).value + iinsPoint(0)
                                pPoint(1) = itemPropert(16).value + iinsPoint(1)
                                pPoint(2) = 0
                                DataGridView2(9, DataGridView2.RowCount - 1).Value = My.Forms.Кабель_основная.masKABEL2024(1001, 16)
                                DataGridView2(DISTANCE, DataGridView2.RowCount - 1).Value = My.Forms.Кабель_основная.masKABEL2024(1001, 7)
                                DataGridView2(11, DataGridView2.RowCount - 1).Value = My.Forms.Кабель_основная.masKABEL2024(1001, 8)
                                ' angl is the direction from start to end in radians, measured
                                ' from the positive X axis. It is compared later with each
                                ' candidate pipe's stored angle in column 16.
                                Dim angl As Double = My.Forms.Кабель_основная.Activdoc.Utility.AngleFromXAxis(iinsPoint, pPoint)
                                Try
                                    ' Under NanoCAD the angle is read instead from a temporary
                                    ' line drawn between the same two points, and the line is
                                    ' deleted straight away, so the model space keeps no extra
                                    ' entity. If any of this throws, the AngleFromXAxis value
                                    ' stays.
                                    If My.Forms.Кабель_основная.progIDstr = "NanoCAD.Application" Then
                                        Dim lineAngl As Object = My.Forms.Кабель_основная.Activdoc.ModelSpace.AddLine(iinsPoint, pPoint)
                                        angl = lineAngl.Angle
                                        lineAngl.delete()
                                    End If
                                Catch ex As Exception
                                End Try
                                ' Columns 12 and 13 hold the Double arrays themselves rather than
                                ' text.
                                DataGridView2(12, DataGridView2.RowCount - 1).Value = iinsPoint
                                DataGridView2(13, DataGridView2.RowCount - 1).Value = pPoint
                                ' End types 7 and 8 get length "0"; every other type gets the
                                ' start-to-end distance. Example: start (100, 50) and end (130,
                                ' 10) give "50". CStr uses the current culture's decimal
                                ' separator, unlike the lengths formatted elsewhere with a forced
                                ' comma.
                                If tipKL = "7. Конец (выноска)" Or tipKL = "8. Конец (без выноски)" Then
                                    DataGridView2(8, DataGridView2.RowCount - 1).Value = "0"
                                Else
                                    DataGridView2(8, DataGridView2.RowCount - 1).Value = CStr(Math.Sqrt((pPoint(0) - iinsPoint(0)) * (pPoint(0) - iinsPoint(0)) + (pPoint(1) - iinsPoint(1)) * (pPoint(1) - iinsPoint(1))))
                                End If
                                Try
                                    Dim tem1 As String = ""
                                    ' This builds the same nine '^' fields as the older cable-line
                                    ' string further down: type, two half-widths, three empty
                                    ' fields, then three zero flags. Example: type "1. Одна линия
                                    ' (выноска)" with column 13 = 0.8 gives "1. Одна линия
                                    ' (выноска)^0,4^0,4^^^^0^0^0". A non-numeric column 13 throws
                                    ' in CDbl, leaving column 17 and its Tag unset.
                                    tem1 = tipKL + "^" + CStr(CDbl(My.Forms.Кабель_основная.masKABEL2024(1001, 13)) / 2).Replace(".", ",") + "^" + CStr(CDbl(My.Forms.Кабель_основная.masKABEL2024(1001, 13)) / 2).Replace(".", ",")
                                    tem1 = tem1 + "^" + "^" + "^"
                                    tem1 = tem1 + "^0^0^0"
                                    DataGridView2(17, DataGridView2.RowCount - 1).Value = tem1
                                    DataGridView2(17, DataGridView2.RowCount - 1).Tag = My.Forms.Кабель_основная.masKABEL2024(1001, 17)
                                Catch ex As Exception
                                End Try
                                Dim tekstPosle As String = My.Forms.Кабель_основная.masKABEL2024(1001, 6)
                                Dim prefiks As String = ""
                                ' tekstPosle is the text after the first '#', or the whole text when
                                ' there is none. prefiks is the text before it, or empty; prefiks goes
                                ' to the tag of column 24.
                                tekstPosle = tekstPosle.Remove(0, tekstPosle.IndexOf("#") + 1)
                                If My.Forms.Кабель_основная.masKABEL2024(1001, 6).Contains("#") = True Then
                                    prefiks = My.Forms.Кабель_основная.masKABEL2024(1001, 6).Substring(0, My.Forms.Кабель_основная.masKABEL2024(1001, 6).IndexOf("#"))
                                Else
                                    prefiks = ""
                                End If
                                DataGridView2(18, DataGridView2.RowCount - 1).Value = tekstPosle
                                DataGridView2(24, DataGridView2.RowCount - 1).Tag = prefiks
                                ' These strings collect the attached pipes as ';'-separated lists
                                ' in masTRUB order: length text, attribute 0, DISTANCE text,
                                ' handle, diameter text, road value and the position string. The
                                ' first six are appended together, so the k-th entry of each
                                ' describes the same pipe.
                                Dim vinosk As String = ""
                                Dim kodkontr As String = ""
                                Dim zaglush As String = ""
                                Dim kodkont As String = ""
                                Dim slojenie As String = ""
                                Dim infkoll As String = ""
                                Dim infkollGEOD As String = ""
                                Try
                                    If Trub = 1 Then
                                        If blockName = "Кабельная линия 2024" Then
                                            ' flt1 stays 0 until the first pipe is attached to
                                            ' this route. It decides whether an entry starts a
                                            ' list or is appended after a ';'.
                                            Dim flt1 As Integer = 0
                                            ' Single-line types test whether the pipe's insertion
                                            ' point lies on the route segment: the distances to
                                            ' both ends must add up to the route length, compared
                                            ' as text to three decimals. Example: for route
                                            ' (0,0)-(10,0), a pipe at (4,0) gives b1 = 4 and a1 =
                                            ' 6, summing to the length, so it matches. At (4,0.1)
                                            ' the sum is about 10.002 and it does not.
                                            If tipKL = "1. Одна линия (выноска)" Or tipKL = "4. Одна линия (без выноски)" Then
                                                Dim dlinaTrass As Double = Math.Sqrt((iinsPoint(0) - pPoint(0)) * (iinsPoint(0) - pPoint(0)) + (iinsPoint(1) - pPoint(1)) * (iinsPoint(1) - pPoint(1)))
                                                ' Only free pipes (column 20 "1") are tested, in
                                                ' masTRUB order, which is selection order. When two
                                                ' routes pass through the same pipe, the route met
                                                ' first in the selection keeps it.
                                                For ik = 0 To kolTrub - 1
                                                    If masTRUB(ik, 20) = "1" Then
                                                        Dim a1 As Double = Math.Sqrt((masTRUB(ik, 1) - pPoint(0)) * (masTRUB(ik, 1) - pPoint(0)) + (masTRUB(ik, 2) - pPoint(1)) * (masTRUB(ik, 2) - pPoint(1)))
                                                        Dim b1 As Double = Math.Sqrt((iinsPoint(0) - masTRUB(ik, 1)) * (iinsPoint(0) - masTRUB(ik, 1)) + (iinsPoint(1) - masTRUB(ik, 2)) * (iinsPoint(1) - masTRUB(ik, 2)))
                                                        If Format(a1 + b1, "0.000") = Format(dlinaTrass, "0.000") Then
                                                            If flt1 = 0 Then vinosk = masTRUB(ik, 5) Else vinosk = vinosk + ";" + masTRUB(ik, 5)
                                                            If flt1 = 0 Then kodkontr = masTRUB(ik, 6) Else kodkontr = kodkontr + ";" + masTRUB(ik, 6)
                                                            If flt1 = 0 Then zaglush = masTRUB(ik, DISTANCE) Else zaglush = zaglush + ";" + masTRUB(ik, DISTANCE)
                                                            If flt1 = 0 Then kodkont = masTRUB(ik, 0) Else kodkont = kodkont + ";" + masTRUB(ik, 0)
                                                            If flt1 = 0 Then slojenie = masTRUB(ik, 18) Else slojenie = slojenie + ";" + masTRUB(ik, 18)
                                                            If flt1 = 0 Then infkollGEOD = masTRUB(ik, 17) Else infkollGEOD = infkollGEOD + ";" + masTRUB(ik, 17)
                                                            Try
                                                                Dim infkol As String = ""
                                                                ' If the pipe rotation (column 16) and the route
                                                                ' angle differ by more than one radian, the offset
                                                                ' is b1 minus column 15, the pipe length. Otherwise b1,
                                                                ' the distance from the route start to the pipe
                                                                ' insertion point, is used as it is. Each entry
                                                                ' reads "offset^pipe length", e.g. "4^12,30".
                                                                If Math.Abs(masTRUB(ik, 16) - angl) > 1 Then
                                                                    infkol = (CStr(b1 - CDbl(masTRUB(ik, 15))) + "^") + masTRUB(ik, 5)
                                                                Else
                                                                    infkol = (CStr(b1) + "^") + masTRUB(ik, 5)
                                                                End If
                                                                If flt1 = 0 Then infkoll = infkol Else infkoll = infkoll + ";" + infkol
                                                            Catch ex As Exception
                                                            End Try
                                                            flt1 = 1
                                                            masTRUB(ik, 20) = "0"
                                                        End If
                                                    End If
                                                Next
                                            Else
                                                ' Other types test closeness to the line instead of
                                                ' lying exactly on it. hx is the height of the
                                                ' triangle formed by route start, route end and pipe
                                                ' point: twice the Heron area (√(p(p−a)(p−b)(p−c)),
                                                ' with p the half perimeter) divided by the route
                                                ' length. Math.Max(0, …) keeps rounding error from
                                                ' handing the square root a small negative number.
                                                Dim dlinaTrass As Double = Math.Sqrt((iinsPoint(0) - pPoint(0)) * (iinsPoint(0) - pPoint(0)) + (iinsPoint(1) - pPoint(1)) * (iinsPoint(1) - pPoint(1)))
                                                For ik = 0 To kolTrub - 1
                                                    If masTRUB(ik, 20) = "1" Then
                                                        Dim a1 As Double = Math.Sqrt((masTRUB(ik, 1) - pPoint(0)) * (masTRUB(ik, 1) - pPoint(0)) + (masTRUB(ik, 2) - pPoint(1)) * (masTRUB(ik, 2) - pPoint(1)))
                                                        Dim b1 As Double = Math.Sqrt((iinsPoint(0) - masTRUB(ik, 1)) * (iinsPoint(0) - masTRUB(ik, 1)) + (iinsPoint(1) - masTRUB(ik, 2)) * (iinsPoint(1) - masTRUB(ik, 2)))
                                                        Dim p = (dlinaTrass + a1 + b1) / 2
                                                        Dim hx = (2 * Math.Sqrt(Math.Max(0, p * (p - dlinaTrass) * (p - a1) * (p - b1)))) / dlinaTrass
                                                        ' A pipe matches when hx, less a 0.001 tolerance, is
                                                        ' within half of column 13 and the route is longer
                                                        ' than both a1 and b1, which keeps the point beside
                                                        ' the segment rather than beyond an end. Example:
                                                        ' route (0,0)-(10,0), pipe (4,0.3) and column 13 = 1
                                                        ' give hx = 0.3 and 0.299 ≤ 0.5; a1 ≈ 6.008 and b1 ≈
                                                        ' 4.011 are both below 10, so it matches. A
                                                        ' zero-length route gives hx = NaN, and nothing
                                                        ' matches.
                                                        If Math.Round(hx - 0.001, 3, MidpointRounding.AwayFromZero) <= Math.Round(CDbl(My.Forms.Кабель_основная.masKABEL2024(1001, 13)) / 2, 3, MidpointRounding.AwayFromZero) And dlinaTrass > a1 And dlinaTrass > b1 Then
                                                            If flt1 = 0 Then vinosk = masTRUB(ik, 5) Else vinosk = vinosk + ";" + masTRUB(ik, 5)
                                                            If flt1 = 0 Then kodkontr = masTRUB(ik, 6) Else kodkontr = kodkontr + ";" + masTRUB(ik, 6)
                                                            If flt1 = 0 Then zaglush = masTRUB(ik, DISTANCE) Else zaglush = zaglush + ";" + masTRUB(ik, DISTANCE)
                                                            If flt1 = 0 Then kodkont = masTRUB(ik, 0) Else kodkont = kodkont + ";" + masTRUB(ik, 0)
                                                            If flt1 = 0 Then slojenie = masTRUB(ik, 18) Else slojenie = slojenie + ";" + masTRUB(ik, 18)
                                                            If flt1 = 0 Then infkollGEOD = masTRUB(ik, 17) Else infkollGEOD = infkollGEOD + ";" + masTRUB(ik, 17)
                                                            Try
                                                                Dim infkol As String = ""
                                                                ' This is the same rotation rule as in the
                                                                ' single-line branch, except that the position is
                                                                ' h1, the distance along the route, not the straight
                                                                ' distance b1, since the pipe point may sit off the
                                                                ' route line here.
                                                                If Math.Abs(masTRUB(ik, 16) - angl) > 1 Then
                                                                    ' h1 is the remaining leg of the right triangle with
                                                                    ' hypotenuse b1 and height hx, which is the distance
                                                                    ' from the route start to the foot of the pipe
                                                                    ' point. In the example above, √(4.011² − 0.3²) = 4.
                                                                    Dim h1 = Math.Sqrt(b1 * b1 - hx * hx)
                                                                    infkol = (CStr(h1 - CDbl(masTRUB(ik, 15))) + "^") + masTRUB(ik, 5)
                                                                Else
                                                                    Dim h1 = Math.Sqrt(b1 * b1 - hx * hx)
                                                                    infkol = (CStr(h1) + "^") + masTRUB(ik, 5)
                                                                End If
                                                                If flt1 = 0 Then infkoll = infkol Else infkoll = infkoll + ";" + infkol
                                                            Catch ex As Exception
                                                            End Try
                                                            flt1 = 1
                                                            masTRUB(ik, 20) = "0"
                                                        End If
                                                    End If
                                                Next
                                            End If
                                        End If
                                    End If
                                Catch ex As Exception
                                End Try
                                ' Columns 24 to 27 are written even when no pipe matched, so a
                                ' route without pipes gets empty strings. Column 26 carries the
                                ' road values as its Tag, and column 27 carries the diameters as
                                ' its Tag and the positions as its ToolTipText.
                                DataGridView2(24, DataGridView2.RowCount - 1).Value = vinosk
                                DataGridView2(25, DataGridView2.RowCount - 1).Value = kodkontr
                                DataGridView2(26, DataGridView2.RowCount - 1).Value = zaglush
                                DataGridView2(26, DataGridView2.RowCount - 1).Tag = infkollGEOD
                                DataGridView2(27, DataGridView2.RowCount - 1).Value = kodkont
                                DataGridView2(27, DataGridView2.RowCount - 1).Tag = slojenie
                                DataGridView2(27, DataGridView2.RowCount - 1).ToolTipText = infkoll
                                ' Columns 28 and 29 hold the attribute array and the
                                ' dynamic-property object exactly as the block returned them, not
                                ' text.
                                DataGridView2(28, DataGridView2.RowCount - 1).Value = itemAtributs
                                DataGridView2(29, DataGridView2.RowCount - 1).Value = itemPropert
                            Catch ex As Exception
                            End Try
                        End If
                        ' The older block kinds read their data directly from attributes and
                        ' dynamic properties instead of from masKABEL2024. The three calls below
                        ' sit before the inner Try, so an exception from them is caught only by
                        ' the Try around the whole loop, which ends the pass for the remaining
                        ' entities.
                        If blockName = "Кабельная линия" Or blockName = "Муфта" Or blockName = "ГНБ" Then
                            If itemBr.Visible = False Then Continue For
                            itemAtributs = itemBr.GetAttributes
                            itemPropert = itemBr.GetDynamicBlockProperties
                            insPoint = itemBr.Insertionpoint
                            Try
                                ' The row name is attribute 0. The sort key that follows uses the
                                ' same digit rule as the 2024 block.
                                namebl = itemAtributs(0).TextString
                                Dim numbers As String() = Regex.Matches(namebl, "[0-9]+(\[0-9]+)?").Cast(Of Object)().Select(Function(M) CType(M, Match)).Select(Function(M) M.Groups(0).Value).ToArray()
                                DataGridView2.Rows.Add()
                                DataGridView2(0, DataGridView2.RowCount - 1).Value = itemBr.Handle
                                DataGridView2(2, DataGridView2.RowCount - 1).Value = namebl
                                If numbers.Length = 1 Then
                                    DataGridView2(3, DataGridView2.RowCount - 1).Value = CDbl(numbers(0)) * 10000
                                End If
                                If numbers.Length = 2 Then
                                    DataGridView2(3, DataGridView2.RowCount - 1).Value = CDbl(numbers(0)) * 10000 + CDbl(numbers(1))
                                End If
                                If numbers.Length <> 1 And numbers.Length <> 2 Then
                                    DataGridView2(2, DataGridView2.RowCount - 1).Value = "-//-"
                                    DataGridView2(3, DataGridView2.Rows.Count - 1).Value = 900000000.0
                                End If
                                DataGridView2(4, DataGridView2.RowCount - 1).Value = Imaliniy
                                ' Column 4's Tag starts empty. For cable lines only, it is later
                                ' replaced by item 3 of the block's "KVL_proekt" xdata when that
                                ' item is neither empty nor "0".
                                DataGridView2(4, DataGridView2.RowCount - 1).Tag = ""
                                If blockName = "Кабельная линия" Then
                                    DataGridView2(6, DataGridView2.RowCount - 1).Value = blockName
                                    ' A cable line of variant "15) Точка" gets length "0". For any
                                    ' other variant, dynamic property 3 is the length in column 8,
                                    ' and with property 4 as the angle it is also the vector to
                                    ' the end point.
                                    If itemPropert(8).value = "15) Точка" Then
                                        DataGridView2(8, DataGridView2.RowCount - 1).Value = "0"
                                    Else
                                        DataGridView2(8, DataGridView2.RowCount - 1).Value = CStr(itemPropert(3).value)
                                    End If
                                    DataGridView2(9, DataGridView2.RowCount - 1).Value = itemAtributs(1).TextString
                                    DataGridView2(DISTANCE, DataGridView2.RowCount - 1).Value = itemAtributs(3).TextString
                                    DataGridView2(11, DataGridView2.RowCount - 1).Value = itemAtributs(4).TextString
                                    iinsPoint = itemBr.Insertionpoint
                                    iinsPoint(2) = 0
                                    pPoint(0) = iinsPoint(0) + (itemPropert(3).value * Math.Cos(itemPropert(4).value))
                                    pPoint(1) = iinsPoint(1) + (itemPropert(3).value * Math.Sin(itemPropert(4).value))
                                    pPoint(2) = 0
                                    DataGridView2(12, DataGridView2.RowCount - 1).Value = iinsPoint
                                    DataGridView2(13, DataGridView2.RowCount - 1).Value = pPoint
                                    Try
                                        Dim infLine As String = ""
                                        ' This builds nine '^' fields: the variant, then
                                        ' properties 24, 26, 32, 13 and 38 with '.' turned into
                                        ' ',', then three flags that are "1" only when properties
                                        ' 40, 15 and 41 equal 1. Example: variant "1) 1 Линия",
                                        ' values 0.5, 0.6, 0.7, 0.3, 1.2 and flags 1, 0, 0 give
                                        ' "1) 1 Линия^0,5^0,6^0,7^0,3^1,2^1^0^0".
                                        infLine = CStr(itemPropert(8).value) + "^" + CStr(itemPropert(24).value).Replace(".", ",") + "^" + CStr(itemPropert(26).value).Replace(".", ",")
                                        infLine = infLine + "^" + CStr(itemPropert(32).value).Replace(".", ",") + "^" + CStr(itemPropert(13).value).Replace(".", ",") + "^" + CStr(itemPropert(38).value).Replace(".", ",")
                                        If itemPropert(40).value = 1 Then infLine = infLine + "^1" Else infLine = infLine + "^0"
                                        If itemPropert(15).value = 1 Then infLine = infLine + "^1" Else infLine = infLine + "^0"
                                        If itemPropert(41).value = 1 Then infLine = infLine + "^1" Else infLine = infLine + "^0"
                                        DataGridView2(17, DataGridView2.RowCount - 1).Value = infLine
                                    Catch ex As Exception
                                    End Try
                                    ' Attribute 5 is split at its first '#'. The part after it
                                    ' goes to column 18 and the part before it to the Tag of
                                    ' column 24; "A1#Щит 3" gives "Щит 3" and "A1". With no '#',
                                    ' the whole text goes to column 18 and the Tag is empty.
                                    Dim cesText As String = itemAtributs(5).TextString
                                    Dim tekstPosle As String = cesText
                                    Dim prefiks As String = ""
                                    tekstPosle = tekstPosle.Remove(0, tekstPosle.IndexOf("#") + 1)
                                    If cesText.Contains("#") = True Then
                                        prefiks = cesText.Substring(0, cesText.IndexOf("#"))
                                    Else
                                        prefiks = ""
                                    End If
                                    DataGridView2(18, DataGridView2.RowCount - 1).Value = tekstPosle
                                    DataGridView2(24, DataGridView2.RowCount - 1).Tag = prefiks
                                    Try
                                        Dim itemXdat As Object = Nothing
                                        Dim itemXtip As Object = Nothing
                                        ' GetXData with the application name "KVL_proekt" fills
                                        ' two out arrays, the types and the values. When the block
                                        ' has no such xdata, indexing itemXdat fails and the Catch
                                        ' keeps the empty Tag.
                                        itemBr.GetXData("KVL_proekt", itemXtip, itemXdat)
                                        If itemXdat(3) <> "0" And itemXdat(3) <> "" Then DataGridView2(4, DataGridView2.RowCount - 1).Tag = itemXdat(3)
                                    Catch ex As Exception
                                    End Try
                                End If
                                If blockName = "Муфта" Then
                                    DataGridView2(6, DataGridView2.RowCount - 1).Value = blockName
                                    ' A muff takes its length from dynamic property 3 with no
                                    ' "Точка" special case, and it builds its end point the same
                                    ' way as a cable line.
                                    DataGridView2(8, DataGridView2.RowCount - 1).Value = CStr(itemPropert(3).value)
                                    DataGridView2(9, DataGridView2.RowCount - 1).Value = itemAtributs(1).TextString
                                    DataGridView2(DISTANCE, DataGridView2.RowCount - 1).Value = itemAtributs(3).TextString
                                    DataGridView2(11, DataGridView2.RowCount - 1).Value = itemAtributs(4).TextString
                                    iinsPoint = itemBr.Insertionpoint
                                    iinsPoint(2) = 0
                                    pPoint(0) = iinsPoint(0) + (itemPropert(3).value * Math.Cos(itemPropert(4).value))
                                    pPoint(1) = iinsPoint(1) + (itemPropert(3).value * Math.Sin(itemPropert(4).value))
                                    pPoint(2) = 0
                                    DataGridView2(12, DataGridView2.RowCount - 1).Value = iinsPoint
                                    DataGridView2(13, DataGridView2.RowCount - 1).Value = pPoint
                                    DataGridView2(14, DataGridView2.RowCount - 1).Value = itemAtributs(5).TextString
                                    Try
                                        Dim infMuf As String = ""
                                        infMuf = CStr(itemPropert(8).value) + "^" + CStr(itemPropert(24).value).Replace(".", ",") + "^" + CStr(itemPropert(26).value).Replace(".", ",")
                                        infMuf = infMuf + "^" + CStr(itemPropert(32).value).Replace(".", ",") + "^" + CStr(itemPropert(13).value).Replace(".", ",") + "^" + CStr(itemPropert(38).value).Replace(".", ",")
                                        If itemPropert(40).value = 1 Then infMuf = infMuf + "^1" Else infMuf = infMuf + "^0"
                                        If itemPropert(15).value = 1 Then infMuf = infMuf + "^1" Else infMuf = infMuf + "^0"
                                        If itemPropert(41).value = 1 Then infMuf = infMuf + "^1" Else infMuf = infMuf + "^0"
                                        DataGridView2(17, DataGridView2.RowCount - 1).Value = infMuf
                                    Catch ex As Exception
                                    End Try
                                    Dim vinoskM As String = ""
                                    Dim kodkontrM As String = ""
                                    Dim zaglushM As String = ""
                                    ' Attribute 20 has the form "before#after". The after part
                                    ' goes to column 18, and the before part is split again at '^'
                                    ' into the Tag of column 24 and, when present, the Tag of
                                    ' column 25. Example: "K1^Z2#Муфта 5" gives "Муфта 5", "K1"
                                    ' and "Z2". With no '#', both Tags are empty, because
                                    ' splitting "" yields one empty element.
                                    vinoskM = itemAtributs(20).TextString
                                    vinoskM = vinoskM.Remove(0, vinoskM.IndexOf("#") + 1)
                                    If itemAtributs(20).TextString.ToString.Contains("#") = True Then
                                        kodkontrM = itemAtributs(20).TextString.Substring(0, itemAtributs(20).TextString.IndexOf("#"))
                                    Else
                                        kodkontrM = ""
                                    End If
                                    Dim mnojj As String() = kodkontrM.Split(New [Char]() {"^"c})
                                    kodkontrM = mnojj(0)
                                    If mnojj.Length > 1 Then zaglushM = mnojj(1)
                                    DataGridView2(18, DataGridView2.RowCount - 1).Value = vinoskM
                                    DataGridView2(24, DataGridView2.RowCount - 1).Tag = kodkontrM
                                    DataGridView2(25, DataGridView2.RowCount - 1).Tag = zaglushM
                                    ' Column 23 joins twelve attributes with '^'. A block with
                                    ' fewer attributes throws here, and because this sits inside
                                    ' the entity's Try, the row keeps only the cells filled so far
                                    ' and gets no pipe lists.
                                    DataGridView2(23, DataGridView2.RowCount - 1).Value = itemAtributs(6).TextString + "^" + itemAtributs(7).TextString + "^" + itemAtributs(8).TextString + "^" + itemAtributs(9).TextString + "^" + itemAtributs(DISTANCE).TextString + "^" + itemAtributs(11).TextString + "^" + itemAtributs(12).TextString + "^" + itemAtributs(13).TextString + "^" + itemAtributs(14).TextString + "^" + itemAtributs(15).TextString + "^" + itemAtributs(16).TextString + "^" + itemAtributs(17).TextString
                                    ' Column 15 is set to True only for "С колодцем" and is
                                    ' otherwise left unset, while HDD rows get "" in the same
                                    ' cell.
                                    If itemPropert(58).value = "С колодцем" Then
                                        DataGridView2(15, DataGridView2.RowCount - 1).Value = True
                                    End If
                                End If
                                If blockName = "ГНБ" Then
                                    DataGridView2(6, DataGridView2.RowCount - 1).Value = blockName
                                    ' HDD blocks use dynamic property 4 as the length and property
                                    ' 5 as the angle, one index later than cable lines and muffs.
                                    DataGridView2(8, DataGridView2.RowCount - 1).Value = CStr(itemPropert(4).value)
                                    DataGridView2(9, DataGridView2.RowCount - 1).Value = itemAtributs(1).TextString
                                    DataGridView2(DISTANCE, DataGridView2.RowCount - 1).Value = itemAtributs(3).TextString
                                    DataGridView2(11, DataGridView2.RowCount - 1).Value = itemAtributs(4).TextString
                                    iinsPoint = itemBr.Insertionpoint
                                    iinsPoint(2) = 0
                                    pPoint(0) = iinsPoint(0) + (itemPropert(4).value * Math.Cos(itemPropert(5).value))
                                    pPoint(1) = iinsPoint(1) + (itemPropert(4).value * Math.Sin(itemPropert(5).value))
                                    pPoint(2) = 0
                                    DataGridView2(12, DataGridView2.RowCount - 1).Value = iinsPoint
                                    DataGridView2(13, DataGridView2.RowCount - 1).Value = pPoint
                                    DataGridView2(15, DataGridView2.RowCount - 1).Value = ""
                                    Try
                                        Dim infGnb As String = ""
                                        ' This builds six '^' fields: properties 13, 32 and 34 as
                                        ' CStr text, then properties 26, 28 and 30 multiplied by
                                        ' 1000 and rounded to whole numbers, so 0.35 becomes
                                        ' "350". Unlike the cable-line string, no '.' is replaced
                                        ' here.
                                        infGnb = CStr(itemPropert(13).value) + "^" + CStr(itemPropert(32).value) + "^" + CStr(itemPropert(34).value)
                                        infGnb = infGnb + "^" + CStr(Math.Round(itemPropert(26).value * 1000)) + "^" + CStr(Math.Round(itemPropert(28).value * 1000)) + "^" + CStr(Math.Round(itemPropert(30).value * 1000))
                                        DataGridView2(17, DataGridView2.RowCount - 1).Value = infGnb
                                    Catch ex As Exception
                                    End Try
                                    Dim tekstPosle As String = ""
                                    Dim prefiks As String = ""
                                    ' Attribute 7 follows the same '#' rule as the cable line's
                                    ' attribute 5: the text after the '#' goes to column 18 and
                                    ' the text before it to the Tag of column 24.
                                    tekstPosle = itemAtributs(7).TextString
                                    tekstPosle = tekstPosle.Remove(0, tekstPosle.IndexOf("#") + 1)
                                    If itemAtributs(7).TextString.ToString.Contains("#") = True Then
                                        prefiks = itemAtributs(7).TextString.Substring(0, itemAtributs(7).TextString.IndexOf("#"))
                                    Else
                                        prefiks = ""
                                    End If
                                    DataGridView2(18, DataGridView2.RowCount - 1).Value = tekstPosle
                                    DataGridView2(24, DataGridView2.RowCount - 1).Tag = prefiks
                                    ' For the curved HDD variant, the column 14 label comes from
                                    ' attribute 5, which holds formatted MText, and is cut down to
                                    ' its first paragraph. Every other variant uses attribute 6 as
                                    ' it is.
                                    If itemPropert(13).value = "7) Кривое ГНБ" Then
                                        Dim velichina As String = itemAtributs(5).TextString
                                        Try
                                            Dim n1 As Integer
                                            Dim n2 As Integer
                                            ' VB strings have no escape sequences, so "\W" is a
                                            ' backslash followed by W, the MText width code.
                                            ' Each such code is cut out up to the next ';', or
                                            ' up to the next '}' when no ';' follows.
                                            While velichina.Contains("\W")
                                                n1 = velichina.IndexOf("\W")
                                                If velichina.IndexOf(";", n1) >= 0 Then
                                                    n2 = velichina.IndexOf(";", n1)
                                                Else
                                                    n2 = velichina.IndexOf("}", n1)
                                                End If
                                                velichina = velichina.Remove(n1, n2 - n1 + 1)
                                            End While
                                            ' The text is cut at the first "\P" (MText paragraph
                                            ' break), then "{\L" (underline on), closing braces
                                            ' and "%%U" are removed; "{\LL=120}\Pnext" gives
                                            ' "L=120". With no "\P", Substring throws, and the
                                            ' Catch leaves the text with only the \W codes
                                            ' removed.
                                            velichina = velichina.Substring(0, velichina.IndexOf("\P")).Replace("{\L", "").Replace("}", "").Replace("%%U", "")
                                        Catch ex As Exception
                                        End Try
                                        DataGridView2(14, DataGridView2.RowCount - 1).Value = velichina
                                    Else
                                        DataGridView2(14, DataGridView2.RowCount - 1).Value = itemAtributs(6).TextString
                                    End If
                                End If
                                Dim vinosk As String = ""
                                Dim kodkontr As String = ""
                                Dim zaglush As String = ""
                                Dim kodkont As String = ""
                                Dim slojenie As String = ""
                                Dim infkoll As String = ""
                                Dim infkollGEOD As String = ""
                                Try
                                    If Trub = 1 Then
                                        ' Pipe matching runs only for cable lines and muffs, never
                                        ' for HDD blocks, using the same two tests as the 2024
                                        ' block. The on-segment test is chosen by variants "1) 1
                                        ' Линия" and "2) 1 Линия с ВОЛС".
                                        If blockName = "Кабельная линия" Or blockName = "Муфта" Then
                                            Dim flt1 As Integer = 0
                                            If itemPropert(8).value = "1) 1 Линия" Or itemPropert(8).value = "2) 1 Линия с ВОЛС" Then
                                                Dim dlinaTrass As Double = Math.Sqrt((iinsPoint(0) - pPoint(0)) * (iinsPoint(0) - pPoint(0)) + (iinsPoint(1) - pPoint(1)) * (iinsPoint(1) - pPoint(1)))
                                                For ik = 0 To kolTrub - 1
                                                    If masTRUB(ik, 20) = "1" Then
                                                        Dim a1 As Double = Math.Sqrt((masTRUB(ik, 1) - pPoint(0)) * (masTRUB(ik, 1) - pPoint(0)) + (masTRUB(ik, 2) - pPoint(1)) * (masTRUB(ik, 2) - pPoint(1)))
                                                        Dim b1 As Double = Math.Sqrt((iinsPoint(0) - masTRUB(ik, 1)) * (iinsPoint(0) - masTRUB(ik, 1)) + (iinsPoint(1) - masTRUB(ik, 2)) * (iinsPoint(1) - masTRUB(ik, 2)))
                                                        If Format(a1 + b1, "0.000") = Format(dlinaTrass, "0.000") Then
                                                            If flt1 = 0 Then vinosk = masTRUB(ik, 5) Else vinosk = vinosk + ";" + masTRUB(ik, 5)
                                                            If flt1 = 0 Then kodkontr = masTRUB(ik, 6) Else kodkontr = kodkontr + ";" + masTRUB(ik, 6)
                                                            If flt1 = 0 Then zaglush = masTRUB(ik, DISTANCE) Else zaglush = zaglush + ";" + masTRUB(ik, DISTANCE)
                                                            If flt1 = 0 Then kodkont = masTRUB(ik, 0) Else kodkont = kodkont + ";" + masTRUB(ik, 0)
                                                            If flt1 = 0 Then slojenie = masTRUB(ik, 18) Else slojenie = slojenie + ";" + masTRUB(ik, 18)
                                                            If flt1 = 0 Then infkollGEOD = masTRUB(ik, 17) Else infkollGEOD = infkollGEOD + ";" + masTRUB(ik, 17)
                                                            Try
                                                                Dim infkol As String = ""
                                                                ' Here the route angle is dynamic property 4 itself,
                                                                ' not an angle measured between the computed points.
                                                                If Math.Abs(masTRUB(ik, 16) - itemPropert(4).value) > 1 Then
                                                                    infkol = (CStr(b1 - CDbl(masTRUB(ik, 15))) + "^") + masTRUB(ik, 5)
                                                                Else
                                                                    infkol = (CStr(b1) + "^") + masTRUB(ik, 5)
                                                                End If
                                                                If flt1 = 0 Then infkoll = infkol Else infkoll = infkoll + ";" + infkol
                                                            Catch ex As Exception
                                                            End Try
                                                            flt1 = 1
                                                            masTRUB(ik, 20) = "0"
                                                        End If
                                                    End If
                                                Next
                                            Else
                                                Dim dlinaTrass As Double = Math.Sqrt((iinsPoint(0) - pPoint(0)) * (iinsPoint(0) - pPoint(0)) + (iinsPoint(1) - pPoint(1)) * (iinsPoint(1) - pPoint(1)))
                                                For ik = 0 To kolTrub - 1
                                                    If masTRUB(ik, 20) = "1" Then
                                                        Dim a1 As Double = Math.Sqrt((masTRUB(ik, 1) - pPoint(0)) * (masTRUB(ik, 1) - pPoint(0)) + (masTRUB(ik, 2) - pPoint(1)) * (masTRUB(ik, 2) - pPoint(1)))
                                                        Dim b1 As Double = Math.Sqrt((iinsPoint(0) - masTRUB(ik, 1)) * (iinsPoint(0) - masTRUB(ik, 1)) + (iinsPoint(1) - masTRUB(ik, 2)) * (iinsPoint(1) - masTRUB(ik, 2)))
                                                        Dim p = (dlinaTrass + a1 + b1) / 2
                                                        Dim hx = (2 * Math.Sqrt(Math.Max(0, p * (p - dlinaTrass) * (p - a1) * (p - b1)))) / dlinaTrass
                                                        ' The width limit is dynamic property 24 taken
                                                        ' whole, whereas the 2024 block halves its column
                                                        ' 13. Example: with property 24 = 0.5, a pipe 0.3
                                                        ' off the route between its ends gives 0.299 ≤ 0.5
                                                        ' and matches.
                                                        If Math.Round(hx - 0.001, 3, MidpointRounding.AwayFromZero) <= Math.Round(CDbl(itemPropert(24).value), 3, MidpointRounding.AwayFromZero) And dlinaTrass > a1 And dlinaTrass > b1 Then
                                                            If flt1 = 0 Then vinosk = masTRUB(ik, 5) Else vinosk = vinosk + ";" + masTRUB(ik, 5)
                                                            If flt1 = 0 Then kodkontr = masTRUB(ik, 6) Else kodkontr = kodkontr + ";" + masTRUB(ik, 6)
                                                            If flt1 = 0 Then zaglush = masTRUB(ik, DISTANCE) Else zaglush = zaglush + ";" + masTRUB(ik, DISTANCE)
                                                            If flt1 = 0 Then kodkont = masTRUB(ik, 0) Else kodkont = kodkont + ";" + masTRUB(ik, 0)
                                                            If flt1 = 0 Then slojenie = masTRUB(ik, 18) Else slojenie = slojenie + ";" + masTRUB(ik, 18)
                                                            If flt1 = 0 Then infkollGEOD = masTRUB(ik, 17) Else infkollGEOD = infkollGEOD + ";" + masTRUB(ik, 17)
                                                            Try
                                                                Dim infkol As String = ""
                                                                If Math.Abs(masTRUB(ik, 16) - itemPropert(4).value) > 1 Then
                                                                    Dim h1 = Math.Sqrt(b1 * b1 - hx * hx)
                                                                    infkol = (CStr(h1 - CDbl(masTRUB(ik, 15))) + "^") + masTRUB(ik, 5)
                                                                Else
                                                                    Dim h1 = Math.Sqrt(b1 * b1 - hx * hx)
                                                                    infkol = (CStr(h1) + "^") + masTRUB(ik, 5)
                                                                End If
                                                                If flt1 = 0 Then infkoll = infkol Else infkoll = infkoll + ";" + infkol
                                                            Catch ex As Exception
                                                            End Try
                                                            flt1 = 1
                                                            masTRUB(ik, 20) = "0"
                                                        End If
                                                    End If
                                                Next
                                            End If
                                        End If
                                    End If
                                Catch ex As Exception
                                End Try
                                DataGridView2(24, DataGridView2.RowCount - 1).Value = vinosk
                                DataGridView2(25, DataGridView2.RowCount - 1).Value = kodkontr
                                DataGridView2(26, DataGridView2.RowCount - 1).Value = zaglush
                                DataGridView2(26, DataGridView2.RowCount - 1).Tag = infkollGEOD
                                DataGridView2(27, DataGridView2.RowCount - 1).Value = kodkont
                                DataGridView2(27, DataGridView2.RowCount - 1).Tag = slojenie
                                DataGridView2(27, DataGridView2.RowCount - 1).ToolTipText = infkoll
                                DataGridView2(28, DataGridView2.RowCount - 1).Value = itemAtributs
                                DataGridView2(29, DataGridView2.RowCount - 1).Value = itemPropert
                                ' Column 29's Tag starts empty. For HDD blocks only, it gets item
                                ' 3 of the "KVL_proekt" xdata when that item is neither "0" nor
                                ' empty; cable lines put the same item in column 4's Tag instead.
                                DataGridView2(29, DataGridView2.RowCount - 1).Tag = ""
                                If blockName = "ГНБ" Then
                                    Try
                                        Dim itemXdat As Object = Nothing
                                        Dim itemXtip As Object = Nothing
                                        itemBr.GetXData("KVL_proekt", itemXtip, itemXdat)
                                        If itemXdat(3) <> "0" And itemXdat(3) <> "" Then DataGridView2(29, DataGridView2.RowCount - 1).Tag = itemXdat(3)
                                    Catch ex As Exception
                                    End Try
                                End If
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                    ' Polylines count only when they carry "KVL_proekt" xdata. Value item 1 is the
                    ' name, 2 the length factor and offset as "k*b", 3 an optional length
                    ' override, 4 the label text with a '#' prefix, and 5 an optional "a^b" pair.
                    If selectionBr = "AcDbPolyline" Then
                        Try
                            Dim itemXdat As Object = Nothing
                            Dim itemXtip As Object = Nothing
                            itemBr.GetXData("KVL_proekt", itemXtip, itemXdat)
                            ' An entity without xdata for this application leaves the value array
                            ' Nothing, and Continue For skips it before any row is added.
                            If itemXdat Is Nothing Then Continue For
                            Dim tekstPosle As String = itemXdat(4)
                            tekstPosle = tekstPosle.Remove(0, tekstPosle.IndexOf("#") + 1)
                            namebl = itemXdat(1)
                            Dim numbers As String() = Regex.Matches(namebl, "[0-9]+(\[0-9]+)?").Cast(Of Object)().Select(Function(M) CType(M, Match)).Select(Function(M) M.Groups(0).Value).ToArray()
                            DataGridView2.Rows.Add()
                            DataGridView2(0, DataGridView2.RowCount - 1).Value = itemBr.Handle
                            DataGridView2(2, DataGridView2.RowCount - 1).Value = namebl
                            If numbers.Length = 1 Then
                                DataGridView2(3, DataGridView2.RowCount - 1).Value = CDbl(numbers(0)) * 10000
                            End If
                            If numbers.Length = 2 Then
                                DataGridView2(3, DataGridView2.RowCount - 1).Value = CDbl(numbers(0)) * 10000 + CDbl(numbers(1))
                            End If
                            If numbers.Length <> 1 And numbers.Length <> 2 Then
                                DataGridView2(2, DataGridView2.RowCount - 1).Value = "-//-"
                                DataGridView2(3, DataGridView2.Rows.Count - 1).Value = 900000000.0
                            End If
                            DataGridView2(6, DataGridView2.RowCount - 1).Value = "Кабельная полилиния"
                            Dim koefDliny As String() = itemXdat(2).ToString.Split("*"c)
                            ' The length is k × polyline length + b, from item 2 split at '*';
                            ' "1*2" on a 100-unit polyline gives "102,00". An item without '*'
                            ' makes koefDliny(1) throw, which ends this entity's Try after its row
                            ' was added, leaving that row partly filled.
                            DataGridView2(8, DataGridView2.RowCount - 1).Value = Format(CDbl(koefDliny(0)) * itemBr.Length + CDbl(koefDliny(1)), "0.00").Replace(".", ",")
                            ' Column 9 shows item 3 when it is set (not empty and not "0");
                            ' otherwise it repeats the computed length.
                            If itemXdat(3) <> "" And itemXdat(3) <> "0" Then
                                DataGridView2(9, DataGridView2.RowCount - 1).Value = itemXdat(3)
                            Else
                                DataGridView2(9, DataGridView2.RowCount - 1).Value = Format(CDbl(koefDliny(0)) * itemBr.Length + CDbl(koefDliny(1)), "0.00").Replace(".", ",")
                            End If
                            Dim prefiks As String = ""
                            If itemXdat(4).Contains("#") = True Then
                                prefiks = itemXdat(4).Substring(0, itemXdat(4).IndexOf("#"))
                            Else
                                prefiks = ""
                            End If
                            Dim mnojj As String()
                            Try
                                ' Item 5 fills the Tags of columns 2 and 3 only when it has
                                ' exactly two '^' parts. Any other count leaves both Tags
                                ' untouched, while an empty item or "0" sets both to "".
                                If itemXdat(5) <> "" And itemXdat(5) <> "0" Then
                                    mnojj = itemXdat(5).ToString.Split(New [Char]() {"^"c})
                                    If mnojj.Length = 2 Then
                                        DataGridView2(2, DataGridView2.RowCount - 1).Tag = mnojj(0)
                                        DataGridView2(3, DataGridView2.RowCount - 1).Tag = mnojj(1)
                                    End If
                                Else
                                    DataGridView2(2, DataGridView2.RowCount - 1).Tag = ""
                                    DataGridView2(3, DataGridView2.RowCount - 1).Tag = ""
                                End If
                            Catch ex As Exception
                            End Try
                            DataGridView2(18, DataGridView2.RowCount - 1).Value = tekstPosle
                            DataGridView2(24, DataGridView2.RowCount - 1).Tag = prefiks
                            Dim vinosk As String = ""
                            Dim kodkontr As String = ""
                            Dim zaglush As String = ""
                            Dim kodkont As String = ""
                            Dim slojenie As String = ""
                            Dim infkoll As String = ""
                            Dim infkollGEOD As String = ""
                            Dim flt1 As Integer = 0
                            Try
                                ' Column DISTANCE is 0 here and 1 for multilines.
                                ' Lightweight-polyline Coordinates is a flat array of X, Y pairs,
                                ' so the first vertex sits at 0 and 1 and the last at v − 2 and v
                                ' − 1, with Z set to 0. Column 11's Tag is the element count,
                                ' twice the vertex count.
                                DataGridView2(DISTANCE, DataGridView2.RowCount - 1).Value = 0
                                DataGridView2(11, DataGridView2.RowCount - 1).Value = itemBr.Coordinates
                                DataGridView2(11, DataGridView2.RowCount - 1).Tag = itemBr.Coordinates.Length
                                Dim dlityn() As Double = itemBr.Coordinates
                                Dim v As Double = itemBr.Coordinates.Length
                                Dim pp1(2) As Double
                                Dim pp2(2) As Double
                                pp1(0) = dlityn(0)
                                pp1(1) = dlityn(1)
                                pp1(2) = 0
                                pp2(0) = dlityn(v - 2)
                                pp2(1) = dlityn(v - 1)
                                pp2(2) = 0
                                DataGridView2(12, DataGridView2.RowCount - 1).Value = pp1
                                DataGridView2(13, DataGridView2.RowCount - 1).Value = pp2
                            Catch ex As Exception
                            End Try
                            Try
                                If Trub = 1 Then
                                    ' segments holds up to 3001 pieces, each with a kind (0 for a
                                    ' line, 1 for an arc), a length, a start and an end, plus a
                                    ' center and a radius for arcs. Explode returns new entities
                                    ' added to the drawing, so each piece is deleted as soon as it
                                    ' has been read.
                                    Dim segments(3000, 5) As Object
                                    Dim segCount As Integer = 0
                                    Dim exploded As Object = itemBr.Explode
                                    Dim j As Object
                                    For j = 0 To exploded.length - 1
                                        If exploded(j).ObjectName = "AcDbLine" Then
                                            segments(segCount, 0) = 0
                                            segments(segCount, 1) = exploded(j).Length
                                            segments(segCount, 2) = exploded(j).StartPoint
                                            segments(segCount, 3) = exploded(j).EndPoint
                                            segCount = segCount + 1
                                        End If
                                        If exploded(j).ObjectName = "AcDbArc" Then
                                            segments(segCount, 0) = 1
                                            segments(segCount, 1) = exploded(j).ArcLength
                                            ' An arc piece takes its ends from the polyline's
                                            ' vertices: vertex j and vertex j + 1, wrapping to
                                            ' vertex 0 after the last, which suits a closed
                                            ' polyline. This relies on exploded piece j belonging
                                            ' to vertex j. (UBound + 1) \ 2 is the vertex count; 8
                                            ' coordinates give 4 vertices, so vertex 3 wraps to 0.
                                            segments(segCount, 2) = itemBr.Coordinate(j)
                                            segments(segCount, 3) = itemBr.Coordinate((j + 1) Mod ((UBound(itemBr.Coordinates) + 1) \ 2))
                                            segments(segCount, 4) = exploded(j).Center
                                            segments(segCount, 5) = exploded(j).Radius
                                            segCount = segCount + 1
                                        End If
                                        exploded(j).Delete()
                                    Next
                                    ' Line pieces use the on-segment test; arc pieces use a
                                    ' chord-and-radius test. segIdx counts only these two kinds of
                                    ' piece and is added to each position entry as a third '^'
                                    ' field, so "4^12,30^2" is a pipe 4 units along piece 2.
                                    For segIdx = 0 To segCount - 1
                                        If segments(segIdx, 0) = 0 Then
                                            Dim pp1(2) As Double
                                            Dim pp2(2) As Double
                                            pp1 = segments(segIdx, 2)
                                            pp2 = segments(segIdx, 3)
                                            Dim bb2 As Double = Math.Sqrt((pp1(0) - pp2(0)) * (pp1(0) - pp2(0)) + (pp1(1) - pp2(1)) * (pp1(1) - pp2(1)))
                                            Dim a1, b1 As Double
                                            For ik = 0 To kolTrub - 1
                                                If masTRUB(ik, 20) = "1" Then
                                                    ' This is the same three-decimal sum-of-distances
                                                    ' test as for single-line routes, applied per line
                                                    ' piece, with pp1 and pp2 as the piece's ends.
                                                    a1 = Math.Sqrt((masTRUB(ik, 1) - pp2(0)) * (masTRUB(ik, 1) - pp2(0)) + (masTRUB(ik, 2) - pp2(1)) * (masTRUB(ik, 2) - pp2(1)))
                                                    b1 = Math.Sqrt((pp1(0) - masTRUB(ik, 1)) * (pp1(0) - masTRUB(ik, 1)) + (pp1(1) - masTRUB(ik, 2)) * (pp1(1) - masTRUB(ik, 2)))
                                                    If Format(a1 + b1, "0.000") = Format(bb2, "0.000") Then
                                                        If flt1 = 0 Then vinosk = masTRUB(ik, 5) Else vinosk = vinosk + ";" + masTRUB(ik, 5)
                                                        If flt1 = 0 Then kodkontr = masTRUB(ik, 6) Else kodkontr = kodkontr + ";" + masTRUB(ik, 6)
                                                        If flt1 = 0 Then zaglush = masTRUB(ik, DISTANCE) Else zaglush = zaglush + ";" + masTRUB(ik, DISTANCE)
                                                        If flt1 = 0 Then kodkont = masTRUB(ik, 0) Else kodkont = kodkont + ";" + masTRUB(ik, 0)
                                                        If flt1 = 0 Then slojenie = masTRUB(ik, 18) Else slojenie = slojenie + ";" + masTRUB(ik, 18)
                                                        If flt1 = 0 Then infkollGEOD = masTRUB(ik, 17) Else infkollGEOD = infkollGEOD + ";" + masTRUB(ik, 17)
                                                        Try
                                                            Dim infkol As String = ""
                                                            ' The angle for the rotation rule is this piece's
                                                            ' own direction from pp1 to pp2, not a direction for
                                                            ' the whole polyline.
                                                            Dim angl As Double = My.Forms.Кабель_основная.Activdoc.Utility.AngleFromXAxis(pp1, pp2)
                                                            If Math.Abs(masTRUB(ik, 16) - angl) > 1 Then
                                                                infkol = (CStr(b1 - CDbl(masTRUB(ik, 15))) + "^") + masTRUB(ik, 5) + "^" + CStr(segIdx)
                                                            Else
                                                                infkol = (CStr(b1) + "^") + masTRUB(ik, 5) + "^" + CStr(segIdx)
                                                            End If
                                                            If flt1 = 0 Then infkoll = infkol Else infkoll = infkoll + ";" + infkol
                                                        Catch ex As Exception
                                                        End Try
                                                        flt1 = 1
                                                        masTRUB(ik, 20) = "0"
                                                    End If
                                                End If
                                            Next
                                        Else
                                            Dim arcStart(2) As Double
                                            Dim arcEnd(2) As Double
                                            arcStart = segments(segIdx, 2)
                                            arcEnd = segments(segIdx, 3)
                                            For ik = 0 To kolTrub - 1
                                                If masTRUB(ik, 20) = "1" Then
                                                    Dim pt(2) As Double
                                                    pt(0) = CDbl(masTRUB(ik, 1))
                                                    pt(1) = CDbl(masTRUB(ik, 2))
                                                    ' The product of two dot products is negative when
                                                    ' the pipe point projects onto the chord between the
                                                    ' arc's ends. (pt − start)·(end − start) is positive
                                                    ' past the start, and (pt − end)·(end − start) is
                                                    ' negative before the end. The 0.001 threshold also
                                                    ' admits points whose projection lands right at an
                                                    ' end.
                                                    If ((pt(0) - arcStart(0)) * (arcEnd(0) - arcStart(0)) + (pt(1) - arcStart(1)) * (arcEnd(1) - arcStart(1))) * ((pt(0) - arcEnd(0)) * (arcEnd(0) - arcStart(0)) + (pt(1) - arcEnd(1)) * (arcEnd(1) - arcStart(1))) < 0.001 Then
                                                        Dim center(2) As Double
                                                        center = segments(segIdx, 4)
                                                        Dim radius As Double = CDbl(segments(segIdx, 5))
                                                        ' The pipe point is moved along its ray from the
                                                        ' center onto the circle, so the gap between the two
                                                        ' equals |distance to center − radius|. It matches
                                                        ' when that gap is under 0.2. Example: center (0,0),
                                                        ' radius 5 and pipe (3, 4.1) give a distance of
                                                        ' about 5.080 and a gap of about 0.080, so it
                                                        ' matches. Arc matches add no entry to infkoll.
                                                        Dim dist As Double = Math.Sqrt((center(0) - pt(0)) ^ 2 + (center(1) - pt(1)) ^ 2)
                                                        Dim proj(2) As Double
                                                        proj(0) = (pt(0) - center(0)) * radius / dist + center(0)
                                                        proj(1) = (pt(1) - center(1)) * radius / dist + center(1)
                                                        dist = Math.Sqrt((proj(0) - pt(0)) ^ 2 + (proj(1) - pt(1)) ^ 2)
                                                        If dist < 0.2 Then
                                                            If flt1 = 0 Then vinosk = masTRUB(ik, 5) Else vinosk = vinosk + ";" + masTRUB(ik, 5)
                                                            If flt1 = 0 Then kodkontr = masTRUB(ik, 6) Else kodkontr = kodkontr + ";" + masTRUB(ik, 6)
                                                            If flt1 = 0 Then zaglush = masTRUB(ik, DISTANCE) Else zaglush = zaglush + ";" + masTRUB(ik, DISTANCE)
                                                            If flt1 = 0 Then kodkont = masTRUB(ik, 0) Else kodkont = kodkont + ";" + masTRUB(ik, 0)
                                                            If flt1 = 0 Then slojenie = masTRUB(ik, 18) Else slojenie = slojenie + ";" + masTRUB(ik, 18)
                                                            If flt1 = 0 Then infkollGEOD = masTRUB(ik, 17) Else infkollGEOD = infkollGEOD + ";" + masTRUB(ik, 17)
                                                            flt1 = 1
                                                            masTRUB(ik, 20) = "0"
                                                        End If
                                                    End If
                                                End If
                                            Next
                                        End If
                                    Next
                                End If
                                ' These writes share the Try that covers exploding and matching.
                                ' If either throws, columns 24 to 27 stay unset for this polyline;
                                ' when Trub is not 1, they get empty strings.
                                DataGridView2(24, DataGridView2.RowCount - 1).Value = vinosk
                                DataGridView2(25, DataGridView2.RowCount - 1).Value = kodkontr
                                DataGridView2(26, DataGridView2.RowCount - 1).Value = zaglush
                                DataGridView2(26, DataGridView2.RowCount - 1).Tag = infkollGEOD
                                DataGridView2(27, DataGridView2.RowCount - 1).Value = kodkont
                                DataGridView2(27, DataGridView2.RowCount - 1).Tag = slojenie
                                DataGridView2(27, DataGridView2.RowCount - 1).ToolTipText = infkoll
                            Catch ex As Exception
                            End Try
                        Catch ex As Exception
                        End Try
                    End If
                    ' Multilines follow the polyline layout, but their length is summed segment by
                    ' segment inside the matching loop, so columns 8 and 9 are filled only after
                    ' that loop.
                    If selectionBr = "AcDbMline" Then
                        Try
                            Dim itemXdat As Object = Nothing
                            Dim itemXtip As Object = Nothing
                            itemBr.GetXData("KVL_proekt", itemXtip, itemXdat)
                            If itemXdat Is Nothing Then Continue For
                            Dim tekstPosle As String = itemXdat(4)
                            tekstPosle = tekstPosle.Remove(0, tekstPosle.IndexOf("#") + 1)
                            namebl = itemXdat(1)
                            Dim numbers As String() = Regex.Matches(namebl, "[0-9]+(\[0-9]+)?").Cast(Of Object)().Select(Function(M) CType(M, Match)).Select(Function(M) M.Groups(0).Value).ToArray()
                            DataGridView2.Rows.Add()
                            DataGridView2(0, DataGridView2.RowCount - 1).Value = itemBr.Handle
                            DataGridView2(2, DataGridView2.RowCount - 1).Value = namebl
                            If numbers.Length = 1 Then
                                DataGridView2(3, DataGridView2.RowCount - 1).Value = CDbl(numbers(0)) * 10000
                            End If
                            If numbers.Length = 2 Then
                                DataGridView2(3, DataGridView2.RowCount - 1).Value = CDbl(numbers(0)) * 10000 + CDbl(numbers(1))
                            End If
                            If numbers.Length <> 1 And numbers.Length <> 2 Then
                                DataGridView2(2, DataGridView2.RowCount - 1).Value = "-//-"
                                DataGridView2(3, DataGridView2.Rows.Count - 1).Value = 900000000.0
                            End If
                            DataGridView2(6, DataGridView2.RowCount - 1).Value = "Кабельная мультилиния"
                            Dim koefDliny As String() = itemXdat(2).ToString.Split("*"c)
                            Dim prefiks As String = ""
                            If itemXdat(4).Contains("#") = True Then
                                prefiks = itemXdat(4).Substring(0, itemXdat(4).IndexOf("#"))
                            Else
                                prefiks = ""
                            End If
                            Dim mnojj As String()
                            Try
                                If itemXdat(5) <> "" And itemXdat(5) <> "0" Then
                                    mnojj = itemXdat(5).ToString.Split(New [Char]() {"^"c})
                                    If mnojj.Length = 2 Then
                                        DataGridView2(2, DataGridView2.RowCount - 1).Tag = mnojj(0)
                                        DataGridView2(3, DataGridView2.RowCount - 1).Tag = mnojj(1)
                                    End If
                                Else
                                    DataGridView2(2, DataGridView2.RowCount - 1).Tag = ""
                                    DataGridView2(3, DataGridView2.RowCount - 1).Tag = ""
                                End If
                            Catch ex As Exception
                            End Try
                            DataGridView2(18, DataGridView2.RowCount - 1).Value = tekstPosle
                            DataGridView2(24, DataGridView2.RowCount - 1).Tag = prefiks
                            Dim vinosk As String = ""
                            Dim kodkontr As String = ""
                            Dim zaglush As String = ""
                            Dim kodkont As String = ""
                            Dim slojenie As String = ""
                            Dim infkoll As String = ""
                            Dim infkollGEOD As String = ""
                            Dim flt1 As Integer = 0
                            Dim poins As Double = 0
                            Try
                                DataGridView2(DISTANCE, DataGridView2.RowCount - 1).Value = 1
                                DataGridView2(11, DataGridView2.RowCount - 1).Value = itemBr.Coordinates
                                DataGridView2(11, DataGridView2.RowCount - 1).Tag = itemBr.Coordinates.Length
                            Catch ex As Exception
                            End Try
                            Try
                                ' Multiline Coordinates is a flat array of X, Y, Z triples, so the
                                ' first vertex is at 0 to 2 and the last at v − 3 to v − 1. Unlike
                                ' polylines, Z is kept in columns 12 and 13.
                                Dim dlityn() As Double = itemBr.Coordinates
                                Dim v As Double = itemBr.Coordinates.Length
                                Dim pp1(2) As Double
                                Dim pp2(2) As Double
                                pp1(0) = dlityn(0)
                                pp1(1) = dlityn(1)
                                pp1(2) = dlityn(2)
                                pp2(0) = dlityn(v - 3)
                                pp2(1) = dlityn(v - 2)
                                pp2(2) = dlityn(v - 1)
                                DataGridView2(12, DataGridView2.RowCount - 1).Value = pp1
                                DataGridView2(13, DataGridView2.RowCount - 1).Value = pp2
                                ' va is the index of the last segment: v / 3 vertices give v / 3 −
                                ' 1 segments, numbered 0 to v / 3 − 2. Example: 12 coordinates
                                ' give 4 vertices, va = 2, and segments 0, 1 and 2. The counter i
                                ' is a Double, and i * 3 + k is converted to an integer index when
                                ' used.
                                Dim va As Double = v / 3 - 2
                                For i As Double = 0 To va
                                    Dim pp3(2) As Double
                                    Dim pp4(2) As Double
                                    pp3(0) = dlityn(i * 3)
                                    pp3(1) = dlityn(i * 3 + 1)
                                    pp3(2) = dlityn(i * 3 + 2)
                                    pp4(0) = dlityn(i * 3 + 3)
                                    pp4(1) = dlityn(i * 3 + 4)
                                    pp4(2) = dlityn(i * 3 + 5)
                                    Dim bb2 As Double = Math.Sqrt((pp3(0) - pp4(0)) * (pp3(0) - pp4(0)) + (pp3(1) - pp4(1)) * (pp3(1) - pp4(1)))
                                    ' poins accumulates the 2D length of every segment, ignoring
                                    ' Z, and it feeds the length written to columns 8 and 9.
                                    poins = poins + bb2
                                    Dim l1 As Double = 0
                                    For ik = 0 To kolTrub - 1
                                        If masTRUB(ik, 20) = "1" Then
                                            ' Column 19 decides the test. A value of 0 (a
                                            ' single-line pipe) requires the pipe point to lie on
                                            ' the segment. Any other value is the allowed distance
                                            ' from the segment line, half the pipe's line spacing;
                                            ' with a spacing of 0.8, a pipe point 0.3 off a
                                            ' segment and between its ends matches.
                                            l1 = masTRUB(ik, 19)
                                            If l1 = 0 Then
                                                Dim a1 As Double = Math.Sqrt((masTRUB(ik, 1) - pp4(0)) * (masTRUB(ik, 1) - pp4(0)) + (masTRUB(ik, 2) - pp4(1)) * (masTRUB(ik, 2) - pp4(1)))
                                                Dim b1 As Double = Math.Sqrt((pp3(0) - masTRUB(ik, 1)) * (pp3(0) - masTRUB(ik, 1)) + (pp3(1) - masTRUB(ik, 2)) * (pp3(1) - masTRUB(ik, 2)))
                                                If Format(a1 + b1, "0.000") = Format(bb2, "0.000") Then
                                                    If flt1 = 0 Then vinosk = masTRUB(ik, 5) Else vinosk = vinosk + ";" + masTRUB(ik, 5)
                                                    If flt1 = 0 Then kodkontr = masTRUB(ik, 6) Else kodkontr = kodkontr + ";" + masTRUB(ik, 6)
                                                    If flt1 = 0 Then zaglush = masTRUB(ik, DISTANCE) Else zaglush = zaglush + ";" + masTRUB(ik, DISTANCE)
                                                    If flt1 = 0 Then kodkont = masTRUB(ik, 0) Else kodkont = kodkont + ";" + masTRUB(ik, 0)
                                                    If flt1 = 0 Then slojenie = masTRUB(ik, 18) Else slojenie = slojenie + ";" + masTRUB(ik, 18)
                                                    If flt1 = 0 Then infkollGEOD = masTRUB(ik, 17) Else infkollGEOD = infkollGEOD + ";" + masTRUB(ik, 17)
                                                    Try
                                                        Dim infkol As String = ""
                                                        Dim angl As Double = My.Forms.Кабель_основная.Activdoc.Utility.AngleFromXAxis(pp3, pp4)
                                                        If Math.Abs(masTRUB(ik, 16) - angl) > 1 Then
                                                            ' As with polylines, each position entry carries the
                                                            ' segment number i as a third field. The angle
                                                            ' compared is this segment's direction from pp3 to
                                                            ' pp4.
                                                            infkol = (CStr(b1 - CDbl(masTRUB(ik, 15))) + "^") + masTRUB(ik, 5) + "^" + CStr(i)
                                                        Else
                                                            infkol = (CStr(b1) + "^") + masTRUB(ik, 5) + "^" + CStr(i)
                                                        End If
                                                        If flt1 = 0 Then infkoll = infkol Else infkoll = infkoll + ";" + infkol
                                                    Catch ex As Exception
                                                    End Try
                                                    flt1 = 1
                                                    masTRUB(ik, 20) = "0"
                                                End If
                                            Else
                                                Dim a1 As Double = Math.Sqrt((masTRUB(ik, 1) - pp4(0)) * (masTRUB(ik, 1) - pp4(0)) + (masTRUB(ik, 2) - pp4(1)) * (masTRUB(ik, 2) - pp4(1)))
                                                Dim b1 As Double = Math.Sqrt((pp3(0) - masTRUB(ik, 1)) * (pp3(0) - masTRUB(ik, 1)) + (pp3(1) - masTRUB(ik, 2)) * (pp3(1) - masTRUB(ik, 2)))
                                                Dim p = (bb2 + a1 + b1) / 2
                                                Dim hx = (2 * Math.Sqrt(Math.Max(0, p * (p - bb2) * (p - a1) * (p - b1)))) / bb2
                                                If Math.Round(hx - 0.001, 3, MidpointRounding.AwayFromZero) <= Math.Round(l1, 3, MidpointRounding.AwayFromZero) And bb2 > a1 And bb2 > b1 Then
                                                    If flt1 = 0 Then vinosk = masTRUB(ik, 5) Else vinosk = vinosk + ";" + masTRUB(ik, 5)
                                                    If flt1 = 0 Then kodkontr = masTRUB(ik, 6) Else kodkontr = kodkontr + ";" + masTRUB(ik, 6)
                                                    If flt1 = 0 Then zaglush = masTRUB(ik, DISTANCE) Else zaglush = zaglush + ";" + masTRUB(ik, DISTANCE)
                                                    If flt1 = 0 Then kodkont = masTRUB(ik, 0) Else kodkont = kodkont + ";" + masTRUB(ik, 0)
                                                    If flt1 = 0 Then slojenie = masTRUB(ik, 18) Else slojenie = slojenie + ";" + masTRUB(ik, 18)
                                                    If flt1 = 0 Then infkollGEOD = masTRUB(ik, 17) Else infkollGEOD = infkollGEOD + ";" + masTRUB(ik, 17)
                                                    Try
                                                        Dim infkol As String = ""
                                                        Dim angl As Double = My.Forms.Кабель_основная.Activdoc.Utility.AngleFromXAxis(pp3, pp4)
                                                        If Math.Abs(masTRUB(ik, 16) - angl) > 1 Then
                                                            Dim h1 = Math.Sqrt(b1 * b1 - hx * hx)
                                                            infkol = (CStr(h1 - CDbl(masTRUB(ik, 15))) + "^") + masTRUB(ik, 5) + "^" + CStr(i)
                                                        Else
                                                            Dim h1 = Math.Sqrt(b1 * b1 - hx * hx)
                                                            infkol = (CStr(h1) + "^") + masTRUB(ik, 5) + "^" + CStr(i)
                                                        End If
                                                        If flt1 = 0 Then infkoll = infkol Else infkoll = infkoll + ";" + infkol
                                                    Catch ex As Exception
                                                    End Try
                                                    flt1 = 1
                                                    masTRUB(ik, 20) = "0"
                                                End If
                                            End If
                                        End If
                                    Next
                                Next
                                DataGridView2(24, DataGridView2.RowCount - 1).Value = vinosk
                                DataGridView2(25, DataGridView2.RowCount - 1).Value = kodkontr
                                DataGridView2(26, DataGridView2.RowCount - 1).Value = zaglush
                                DataGridView2(26, DataGridView2.RowCount - 1).Tag = infkollGEOD
                                DataGridView2(27, DataGridView2.RowCount - 1).Value = kodkont
                                DataGridView2(27, DataGridView2.RowCount - 1).Tag = slojenie
                                DataGridView2(27, DataGridView2.RowCount - 1).ToolTipText = infkoll
                            Catch ex As Exception
                            End Try
                            ' The length uses poins with the same "k*b" rule as polylines; "1*0"
                            ' with segments of 3 and 4 gives "7,00". This line sits outside the
                            ' loop's Try, so if the loop threw, poins holds only the segments
                            ' summed before the failure.
                            DataGridView2(8, DataGridView2.RowCount - 1).Value = Format(CDbl(koefDliny(0)) * poins + CDbl(koefDliny(1)), "0.00").Replace(".", ",")
                            If itemXdat(3) <> "" And itemXdat(3) <> "0" Then DataGridView2(9, DataGridView2.RowCount - 1).Value = itemXdat(3) Else DataGridView2(9, DataGridView2.RowCount - 1).Value = Format(CDbl(koefDliny(0)) * poins + CDbl(koefDliny(1)), "0.00").Replace(".", ",")
                        Catch ex As Exception
                        End Try
                    End If
                Next
            Catch ex As Exception
            End Try
            ' Every pipe still marked free is appended, ';'-separated and in masTRUB order, to
            ' trVINOSKA (column 18), trDOROGA (road value), trHANDLE (handle) and trDLINA. trDLINA
            ' takes attribute 0, or the formatted length when attribute 0 is empty. The fields are
            ' not cleared here, so the lists extend whatever they held before the call.
            Try
                For ii = 0 To kolTrub - 1
                    If masTRUB(ii, 20) = "1" Then
                        ' An empty trVINOSKA makes all four fields start fresh, by assignment
                        ' instead of appending.
                        If trVINOSKA = "" Then
                            trVINOSKA = masTRUB(ii, 18)
                            trDOROGA = masTRUB(ii, 17)
                            trHANDLE = masTRUB(ii, 0)
                            If masTRUB(ii, 6) <> "" Then
                                trDLINA = masTRUB(ii, 6)
                            Else
                                trDLINA = masTRUB(ii, 5)
                            End If
                        Else
                            trVINOSKA = trVINOSKA + ";" + masTRUB(ii, 18)
                            trDOROGA = trDOROGA + ";" + masTRUB(ii, 17)
                            trHANDLE = trHANDLE + ";" + masTRUB(ii, 0)
                            If masTRUB(ii, 6) <> "" Then
                                trDLINA = trDLINA + ";" + masTRUB(ii, 6)
                            Else
                                trDLINA = trDLINA + ";" + masTRUB(ii, 5)
                            End If
                        End If
                    End If
                Next
            Catch ex As Exception
            End Try
            Try
                ' Column 3 holds numeric keys, so "КЛ 2" (20000) sorts before "КЛ 10" (100000),
                ' which a text sort would not do. If Sort throws, the rows stay in the order they
                ' were added.
                DataGridView2.Sort(DataGridView2.Columns(3), System.ComponentModel.ListSortDirection.Ascending)
            Catch ex As Exception
            End Try
            ' SORTIROVCA is called after the sort, so it sees the rows in key order.
            SORTIROVCA()
        Catch ex As Exception
        End Try
    End Sub
End Class
