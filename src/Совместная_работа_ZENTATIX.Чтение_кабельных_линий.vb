' Reads the cable-route objects on one layer of the active drawing into two grids. Blocks for
' cable lines, joints and directional drilling go into DataGridView2, and polyline and multiline
' routes go into DataGridView22. One selection set is walked twice. The first pass stores the
' visible pipe blocks in the mas table. The second pass builds the grid rows and attaches each
' still-unclaimed pipe that lies on a route segment, then flags it so no later object can take it.
' Values come from XData under "KVL_proekt", block attributes and dynamic block properties, read
' by fixed index, with '#' and '^' as separators. After both grids are sorted, control passes to
' SORTIROVCA; errors are swallowed at every level, so a bad object leaves a missing or partly
' filled row.
Imports System.Net.WebRequestMethods
Imports System.Math
Imports System.Text.RegularExpressions
Partial Public Class Совместная_работа_ZENTATIX
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Imaliniy is the layer name used as the group-code-8 filter, and it is also copied into
    ''' column 4 of every block row. The method is not reentrant: it deletes and rebuilds the shared
    ''' selection set "Sokol7", and it empties both grids before refilling them.
    ''' </summary>
    Public Sub MASSIVtab(Imaliniy As String)
        Try
            Dim myobject
            Dim mysel
            Dim Mlineobject As Object
            Dim Mline2 As Object = Nothing
            Dim Dlina As String = ""
            ' Any earlier "Sokol7" set is deleted first, because adding a selection set under a
            ' name that already exists raises an error in AutoCAD.
            mysel = Activdoc.SelectionSets
            For Each myobject In mysel
                If (myobject.Name = "Sokol7") Then
                    myobject.Delete()
                    Exit For
                End If
            Next
            ' With RadioButton1 checked, every insert, lightweight polyline and multiline on the
            ' layer is selected. Otherwise only block inserts are selected, limited to the four
            ' block names.
            If RadioButton1.Checked = True Then
                Dim FilterType(5) As Short
                Dim FilterData(5)

                ' Codes -4 "<OR" and "OR>" bracket the three type alternatives (group code 0).
                ' Code 8 outside the bracket ANDs the layer test with them.
                FilterType(0) = -4 : FilterData(0) = "<OR" ' Три варианта отбора
                FilterType(1) = 0 : FilterData(1) = "insert"
                FilterType(2) = 0 : FilterData(2) = "LWPOLYLINE"
                FilterType(3) = 0 : FilterData(3) = "MLINE"
                FilterType(4) = -4 : FilterData(4) = "OR>"

                ' Only objects on the requested layer pass this filter. An empty Imaliniy does not
                ' widen the selection to other layers.
                FilterType(5) = 8 : FilterData(5) = Imaliniy


                myobject = Activdoc.SelectionSets.Add("Sokol7")
                ' Mode 5 selects across the whole drawing, not only what is on screen.
                myobject.Select(5, , , FilterType, FilterData)
            Else
                ' Without the radio button, the filter needs insert AND layer AND one of the names
                ' in the OR group (group code 2).
                Dim FilterType(7) As Short
                Dim FilterData(7)

                FilterType(0) = 0 : FilterData(0) = "insert"
                FilterType(1) = 8 : FilterData(1) = Imaliniy
                FilterType(2) = -4 : FilterData(2) = "<OR"
                ' In each name entry, "`*U*" adds anonymous block names: the backquote escapes the
                ' first asterisk. Dynamic block instances with changed properties get such names,
                ' so the filter still finds them. EffectiveName is checked later to identify them.
                FilterType(3) = 2 : FilterData(3) = "Кабельная линия,`*U*"
                FilterType(4) = 2 : FilterData(4) = "Муфта,`*U*"
                FilterType(5) = 2 : FilterData(5) = "ГНБ,`*U*"
                FilterType(6) = 2 : FilterData(6) = "Труба,`*U*"
                FilterType(7) = -4 : FilterData(7) = "OR>"

                myobject = Activdoc.SelectionSets.Add("Sokol7")
                myobject.Select(5, , , FilterType, FilterData)
            End If

            ToolStripProgressBar1.Minimum = 0
            ToolStripProgressBar1.Value = 0
            ToolStripProgressBar1.Step = 1
            ToolStripProgressBar1.Visible = True
            ' Both passes step the bar once per selected object, so the maximum is twice the
            ' count.
            ToolStripProgressBar1.Maximum = myobject.Count * 2
            ' Setting RowCount to 0 clears rows left by a previous run. Later code always writes
            ' to RowCount - 1 right after Rows.Add.
            DataGridView2.RowCount = 0
            DataGridView22.RowCount = 0


            ' The pipe table has 10001 rows, indexed 0 to 10000, and 21 columns. Column 0 is the
            ' handle, columns 1 and 2 the insertion X and Y, column 3 the kind, column 5 the
            ' length text and column 6 attribute 0. Columns 8 and 9 hold the start and end text,
            ' column DISTANCE the text after '#', column 19 the half spacing, and column 20 the
            ' claim flag ("1" = free, "0" = taken).
            Dim mas(10000, 20)

            ' iss is the number of pipe rows filled, and the matching loops scan only indices 0 to
            ' iss - 1. If a pipe failed part way, iss was not advanced, so the next pipe
            ' overwrites the half-written row.
            Dim iss As Integer = 0

            Try
                Dim MPtr(2) As Double
                Dim MPt(2) As Double
                ' In the first pass only pipes are stored, so that every route in the second pass
                ' can be compared with all pipes whatever their order in the set. A 10002nd pipe
                ' would index past the table; the outer Catch then ends this pass with the stored
                ' pipes kept.
                For Each Mlineobject In myobject
                    ToolStripProgressBar1.PerformStep()
                    If Mlineobject.ObjectName = "AcDbBlockReference" Then
                        If Mlineobject.EffectiveName = "Труба" Then
                            ' Hidden pipes are skipped entirely. They are never stored and can
                            ' never be attached to a route.
                            If Mlineobject.Visible = False Then Continue For
                            Try
                                Dim Atrs = Mlineobject.GetAttributes
                                Dim dyn = Mlineobject.GetDynamicBlockProperties
                                MPtr = Mlineobject.Insertionpoint
                                mas(iss, 0) = Mlineobject.Handle
                                mas(iss, 1) = MPtr(0)
                                mas(iss, 2) = MPtr(1)
                                ' The pipe kind is taken from dynamic property 5. Values outside
                                ' these seven leave column 3 empty, but the pipe is still stored
                                ' and can be matched.
                                If dyn(5).value = "1) На 1 ЛИНИЮ" Or dyn(5).value = "2) На 2 ЛИНИИ" Or dyn(5).value = "3) На 3 ЛИНИИ" Then mas(iss, 3) = "Трубный блок"
                                If dyn(5).value = "6) Под дорогой 1 Линия" Or dyn(5).value = "7) Под дорогой 2 Линии" Or dyn(5).value = "8) Под дорогой 3 Линии" Then mas(iss, 3) = "Труба под дорогой"
                                If dyn(5).value = "4) С футляром d710" Then mas(iss, 3) = "Труба с футляром"
                                ' Property 0 is used as the pipe length. It is formatted to two
                                ' decimals with a comma as the separator, for example 12.5 becomes
                                ' "12,50".
                                mas(iss, 5) = Format(dyn(0).value, "0.00").Replace(".", ",")
                                mas(iss, 6) = Atrs(0).TextString
                                MPtr(2) = 0
                                ' The end point is the insertion point moved by the length along
                                ' the angle in property 1, taken in radians by Cos and Sin. For
                                ' example, insertion (100, 50), length 10 and angle 0 give (110,
                                ' 50).
                                MPt(0) = MPtr(0) + dyn(0).value * Cos(dyn(1).value)
                                MPt(1) = MPtr(1) + dyn(0).value * Sin(dyn(1).value)
                                MPt(2) = 0
                                mas(iss, 8) = Format(MPtr(0), "0.0000") + "; " + Format(MPtr(1), "0.0000")
                                mas(iss, 9) = Format(MPt(0), "0.0000") + "; " + Format(MPt(1), "0.0000")
                                Try
                                    Dim mas2 As String = ""
                                    mas2 = Atrs(6).TextString
                                    ' Only the text after the first '#' is kept. If there is no
                                    ' '#', IndexOf returns -1 and Remove(0, 0) keeps the whole
                                    ' string. A missing attribute 6 leaves column DISTANCE empty
                                    ' but does not drop the pipe.
                                    mas2 = mas2.Remove(0, mas2.IndexOf("#") + 1)
                                    mas(iss, DISTANCE) = mas2
                                Catch ex As Exception

                                End Try


                                Try
                                    ' For two- and three-line pipes, column 19 stores half of the
                                    ' spacing property (19 or 21). The multiline and block
                                    ' matching use it as the allowed sideways offset. Single-line
                                    ' pipes leave it empty, which later reads as 0.
                                    If dyn(5).value = "2) На 2 ЛИНИИ" Or dyn(5).value = "7) Под дорогой 2 Линии" Then
                                        mas(iss, 19) = CDbl(dyn(19).value) / 2
                                    End If
                                    If dyn(5).value = "3) На 3 ЛИНИИ" Or dyn(5).value = "8) Под дорогой 3 Линии" Then
                                        mas(iss, 19) = CDbl(dyn(21).value) / 2
                                    End If
                                Catch ex As Exception

                                End Try

                                ' Every stored pipe starts as unclaimed. The second pass sets the
                                ' flag to "0" on the first route that contains it.
                                mas(iss, 20) = "1"
                                iss += 1
                            Catch ex As Exception

                            End Try

                        End If
                    End If
                Next
            Catch ex As Exception

            End Try

            ' The second pass runs over the same set once more and handles polylines, multilines
            ' and blocks in one loop. A pipe therefore goes to the first matching object in
            ' selection-set order, whatever the object's type.
            Try
                For Each Mlineobject In myobject
                    ToolStripProgressBar1.PerformStep()
                    If Mlineobject.ObjectName = "AcDbPolyline" Then
                        Try
                            Mline2 = Mlineobject
                            Dim aType As Object = Nothing
                            Dim aData As Object = Nothing
                            ' The XData for the "KVL_proekt" application is expected at fixed
                            ' positions. 1 is a number, 2 a "factor*addend" pair, 3 a fixed
                            ' quantity, 4 a "prefix#text" string and 5 a "tag^tag" pair. A
                            ' polyline without this XData throws here and gets no row at all.
                            Mline2.GetXData("KVL_proekt", aType, aData)

                            Dim str As String
                            str = aData(4)
                            ' Same '#' rule as for pipes: the text after the first '#', or the
                            ' whole string if there is none. It goes to column 18.
                            str = str.Remove(0, str.IndexOf("#") + 1)

                            ' From here the row exists. A later exception inside this Try leaves
                            ' it in the grid only partly filled.
                            DataGridView22.Rows.Add()
                            DataGridView22.Item(0, DataGridView22.RowCount - 1).Value = Mline2.Handle
                            DataGridView22.Item(2, DataGridView22.RowCount - 1).Value = CDbl(aData(1))
                            Dim txt2 As String() = aData(2).ToString.Split(New Char() {"*"c})
                            ' Column 8 is factor × polyline length + addend, read from the "a*b"
                            ' XData. For example, "2*5" and length 100.4 give 205.8, shown as
                            ' "205,80". Text without '*' makes txt2(1) throw, which stops this row
                            ' at column 2.
                            DataGridView22.Item(8, DataGridView22.RowCount - 1).Value = Format(txt2(0) * Mline2.Length + txt2(1), "0.00").Replace(".", ",")
                            ' A non-empty XData quantity other than "0" overrides the computed one
                            ' in column 9. Otherwise column 9 repeats the column 8 value.
                            If aData(3) <> "" And aData(3) <> "0" Then
                                DataGridView22.Item(9, DataGridView22.RowCount - 1).Value = aData(3)
                            Else
                                DataGridView22.Item(9, DataGridView22.RowCount - 1).Value = Format(txt2(0) * Mline2.Length + txt2(1), "0.00").Replace(".", ",")
                            End If
                            Dim prom2 As String = ""

                            ' The part before '#' is kept as the Tag of column 24. The pipe
                            ' matching below later fills that column's Value.
                            If aData(4).Contains("#") = True Then
                                prom2 = aData(4).Substring(0, aData(4).IndexOf("#"))
                            Else
                                prom2 = ""
                            End If
                            DataGridView22.Item(18, DataGridView22.RowCount - 1).Value = str
                            DataGridView22.Item(24, DataGridView22.RowCount - 1).Tag = prom2

                            Try
                                If aData(5) <> "" And aData(5) <> "0" Then
                                    ' The Tags of columns 2 and 3 are set only when the field
                                    ' splits into exactly two parts. With one or three parts they
                                    ' stay unset rather than being cleared.
                                    Dim mass() As String = aData(5).ToString.Split("^"c)
                                    If mass.Length = 2 Then
                                        DataGridView22.Item(2, DataGridView22.RowCount - 1).Tag = mass(0)
                                        DataGridView22.Item(3, DataGridView22.RowCount - 1).Tag = mass(1)
                                    End If
                                Else
                                    DataGridView22.Item(2, DataGridView22.RowCount - 1).Tag = ""
                                    DataGridView22.Item(3, DataGridView22.RowCount - 1).Tag = ""
                                End If
                            Catch ex As Exception

                            End Try

                            ' These four strings collect data from every matched pipe, joined by
                            ' ';' in match order. They hold the lengths, attribute 0, the DISTANCE
                            ' text and the handles, for columns 24 to 27.
                            Dim dlinyPlanTrub As String = ""
                            Dim dlinyUstanTrub As String = ""
                            Dim naimenTrub As String = ""
                            Dim handlyTrub As String = ""
                            ' laz switches from 0 to 1 at the first match, so only the second and
                            ' later pipes are prefixed with ';'.
                            Dim laz As Integer = 0
                            Try

                                ' Polyline coordinates are flat X,Y pairs, so a polyline with n
                                ' vertices has an array of length 2n.
                                Dim MCord As Double() = Mline2.Coordinates
                                Dim razmer2 As Double = Mline2.Coordinates.Length
                                Dim Mpt(2) As Double
                                Dim MPt2(2) As Double
                                Mpt(0) = MCord(0)
                                Mpt(1) = MCord(1)
                                Mpt(2) = 0
                                ' The last vertex is the final pair. Columns 12 and 13 receive the
                                ' start and end points as 3-element arrays with Z set to 0.
                                MPt2(0) = MCord(razmer2 - 2)
                                MPt2(1) = MCord(razmer2 - 1)
                                MPt2(2) = 0
                                DataGridView22.Item(12, DataGridView22.RowCount - 1).Value = Mpt
                                DataGridView22.Item(13, DataGridView22.RowCount - 1).Value = MPt2
                                ' i runs over the n-1 segments, from vertex i to vertex i+1. For
                                ' example, 4 vertices give length 8 and i from 0 to 2.
                                For i = 0 To razmer2 / 2 - 2 Step 1
                                    Dim Mpt3(2) As Double
                                    Dim MPt4(2) As Double

                                    Mpt3(0) = MCord(i * 2)
                                    Mpt3(1) = MCord(i * 2 + 1)
                                    MPt4(0) = MCord(i * 2 + 2)
                                    MPt4(1) = MCord(i * 2 + 3)
                                    ' This is the planar length of the current segment, compared
                                    ' below with the path through the pipe's insertion point.
                                    Dim dlinastoroni As Double = Sqrt(((Mpt3(0) - MPt4(0)) * (Mpt3(0) - MPt4(0)) + (Mpt3(1) - MPt4(1)) * (Mpt3(1) - MPt4(1))))
                                    For c As Integer = 0 To iss - 1 Step 1
                                        ' Pipes claimed by earlier objects, or earlier in this
                                        ' loop, are skipped. Each pipe is attached at most once.
                                        If mas(c, 20) = "1" Then
                                            Dim dlinastoroni1 As Double = Sqrt((mas(c, 1) - MPt4(0)) * (mas(c, 1) - MPt4(0)) + (mas(c, 2) - MPt4(1)) * (mas(c, 2) - MPt4(1)))
                                            Dim dlinastoroni2 As Double = Sqrt((Mpt3(0) - mas(c, 1)) * (Mpt3(0) - mas(c, 1)) + (Mpt3(1) - mas(c, 2)) * (Mpt3(1) - mas(c, 2)))
                                            ' A pipe lies on the segment when the distance A→P
                                            ' plus P→B equals A→B after rounding to 3 decimals.
                                            ' For example, A=(0,0), B=(10,0), P=(4,0) gives
                                            ' 6+4=10, a match. P=(4,0.1) gives about 10.002, which
                                            ' fails. The pipe's own spacing is ignored on
                                            ' polylines.
                                            If Format(dlinastoroni1 + dlinastoroni2, "0.000") = Format(dlinastoroni, "0.000") Then
                                                If laz = 0 Then
                                                    dlinyPlanTrub = mas(c, 5)
                                                Else
                                                    dlinyPlanTrub = dlinyPlanTrub + ";" + mas(c, 5)
                                                End If
                                                If laz = 0 Then
                                                    dlinyUstanTrub = mas(c, 6)
                                                Else
                                                    dlinyUstanTrub = dlinyUstanTrub + ";" + mas(c, 6)
                                                End If
                                                If laz = 0 Then
                                                    naimenTrub = mas(c, DISTANCE)
                                                Else
                                                    naimenTrub = naimenTrub + ";" + mas(c, DISTANCE)
                                                End If
                                                If laz = 0 Then
                                                    handlyTrub = mas(c, 0)
                                                Else
                                                    handlyTrub = handlyTrub + ";" + mas(c, 0)
                                                End If
                                                laz = 1
                                                ' Claiming the pipe inside the segment loop also
                                                ' stops a later segment of this same polyline from
                                                ' counting it again, for instance at a shared
                                                ' vertex.
                                                mas(c, 20) = "0"
                                            End If
                                        End If
                                    Next
                                Next

                                ' These columns are written even when no pipe matched, leaving
                                ' empty strings. If the vertex loop threw, the matches made before
                                ' the failure are lost, because this Catch is reached first.
                                DataGridView22.Item(24, DataGridView22.RowCount - 1).Value = dlinyPlanTrub
                                DataGridView22.Item(25, DataGridView22.RowCount - 1).Value = dlinyUstanTrub
                                DataGridView22.Item(26, DataGridView22.RowCount - 1).Value = naimenTrub
                                DataGridView22.Item(27, DataGridView22.RowCount - 1).Value = handlyTrub
                            Catch ex As Exception

                            End Try


                        Catch ex As Exception

                        End Try

                    End If
                    ' Multiline rows are built like polyline rows. The differences are 3D
                    ' coordinate triples, the summed length dlinaSum, and the pipe test, which takes
                    ' the spacing of multi-line pipes into account.
                    If Mlineobject.ObjectName = "AcDbMline" Then
                        Try
                            Mline2 = Mlineobject
                            Dim aType As Object = Nothing
                            Dim aData As Object = Nothing

                            ' A multiline without "KVL_proekt" XData throws here, and no row is
                            ' added for it.
                            Mline2.GetXData("KVL_proekt", aType, aData)
                            Dim str As String
                            str = aData(4)
                            str = str.Remove(0, str.IndexOf("#") + 1)
                            DataGridView22.Rows.Add()
                            DataGridView22.Item(0, DataGridView22.RowCount - 1).Value = Mline2.Handle
                            DataGridView22.Item(2, DataGridView22.RowCount - 1).Value = CDbl(aData(1))
                            Dim txt2 As String() = aData(2).ToString.Split(New Char() {"*"c})
                            Dim prom2 As String = ""
                            If aData(4).Contains("#") = True Then
                                prom2 = aData(4).Substring(0, aData(4).IndexOf("#"))
                            Else
                                prom2 = ""
                            End If
                            Try
                                If aData(5) <> "" And aData(5) <> "0" Then
                                    Dim mass() As String = aData(5).ToString.Split("^"c)
                                    If mass.Length = 2 Then
                                        DataGridView22.Item(2, DataGridView22.RowCount - 1).Tag = mass(0)
                                        DataGridView22.Item(3, DataGridView22.RowCount - 1).Tag = mass(1)
                                    End If
                                Else
                                    DataGridView22.Item(2, DataGridView22.RowCount - 1).Tag = ""
                                    DataGridView22.Item(3, DataGridView22.RowCount - 1).Tag = ""
                                End If
                            Catch ex As Exception

                            End Try
                            DataGridView22.Item(18, DataGridView22.RowCount - 1).Value = str

                            DataGridView22.Item(24, DataGridView22.RowCount - 1).Tag = prom2


                            Dim dlinyPlanTrub As String = ""
                            Dim dlinyUstanTrub As String = ""
                            Dim naimenTrub As String = ""
                            Dim handlyTrub As String = ""
                            Dim laz As Integer = 0
                            Dim dlinaSum As Double = 0
                            Try

                                Dim MCord As Double() = Mline2.Coordinates
                                Dim razmer2 As Double = Mline2.Coordinates.Length
                                Dim Mpt(2) As Double
                                Dim MPt2(2) As Double
                                Mpt(0) = MCord(0)
                                Mpt(1) = MCord(1)
                                Mpt(2) = MCord(2)
                                ' Multiline coordinates are X,Y,Z triples, so the end point is the
                                ' last three values. Unlike polylines, the Z values are kept in
                                ' columns 12 and 13.
                                MPt2(0) = MCord(razmer2 - 3)
                                MPt2(1) = MCord(razmer2 - 2)
                                MPt2(2) = MCord(razmer2 - 1)
                                DataGridView22.Item(12, DataGridView22.RowCount - 1).Value = Mpt
                                DataGridView22.Item(13, DataGridView22.RowCount - 1).Value = MPt2
                                ' With n vertices the array length is 3n, so i runs over the n-1
                                ' segments.
                                For i = 0 To razmer2 / 3 - 2 Step 1
                                    Dim Mpt3(2) As Double
                                    Dim MPt4(2) As Double

                                    Mpt3(0) = MCord(i * 3)
                                    Mpt3(1) = MCord(i * 3 + 1)
                                    Mpt3(2) = MCord(i * 3 + 2)
                                    MPt4(0) = MCord(i * 3 + 3)
                                    MPt4(1) = MCord(i * 3 + 4)
                                    MPt4(2) = MCord(i * 3 + 5)
                                    ' Only X and Y are used, so both the segment length and
                                    ' dlinaSum are measured in plan view.
                                    Dim dlinastoroni As Double = Sqrt(((Mpt3(0) - MPt4(0)) * (Mpt3(0) - MPt4(0)) + (Mpt3(1) - MPt4(1)) * (Mpt3(1) - MPt4(1))))
                                    ' A multiline has no Length property here, so the route length
                                    ' is built up segment by segment for the quantity formula
                                    ' below.
                                    dlinaSum += dlinastoroni
                                    Dim dlinastoroni4 As Double = 0
                                    For c As Integer = 0 To iss - 1 Step 1
                                        If mas(c, 20) = "1" Then


                                            ' Column 19 is the pipe's half spacing. Empty for
                                            ' single-line pipes, it converts to 0 and selects the
                                            ' strict on-segment test.
                                            dlinastoroni4 = mas(c, 19)

                                            ' Single-line pipes must lie exactly on the segment,
                                            ' using the same A→P + P→B = A→B test at 3 decimals as
                                            ' for polylines.
                                            If dlinastoroni4 = 0 Then
                                                Dim dlinastoroni1 As Double = Sqrt((mas(c, 1) - MPt4(0)) * (mas(c, 1) - MPt4(0)) + (mas(c, 2) - MPt4(1)) * (mas(c, 2) - MPt4(1)))
                                                Dim dlinastoroni2 As Double = Sqrt((Mpt3(0) - mas(c, 1)) * (Mpt3(0) - mas(c, 1)) + (Mpt3(1) - mas(c, 2)) * (Mpt3(1) - mas(c, 2)))
                                                If Format(dlinastoroni1 + dlinastoroni2, "0.000") = Format(dlinastoroni, "0.000") Then

                                                    If laz = 0 Then
                                                        dlinyPlanTrub = mas(c, 5)
                                                    Else
                                                        dlinyPlanTrub = dlinyPlanTrub + ";" + mas(c, 5)
                                                    End If
                                                    If laz = 0 Then
                                                        dlinyUstanTrub = mas(c, 6)
                                                    Else
                                                        dlinyUstanTrub = dlinyUstanTrub + ";" + mas(c, 6)
                                                    End If
                                                    If laz = 0 Then
                                                        naimenTrub = mas(c, DISTANCE)
                                                    Else
                                                        naimenTrub = naimenTrub + ";" + mas(c, DISTANCE)
                                                    End If
                                                    If laz = 0 Then
                                                        handlyTrub = mas(c, 0)
                                                    Else
                                                        handlyTrub = handlyTrub + ";" + mas(c, 0)
                                                    End If

                                                    laz = 1
                                                    mas(c, 20) = "0"
                                                End If

                                            Else


                                                Dim dlinastoroni1 As Double = Sqrt((mas(c, 1) - MPt4(0)) * (mas(c, 1) - MPt4(0)) + (mas(c, 2) - MPt4(1)) * (mas(c, 2) - MPt4(1)))
                                                Dim dlinastoroni2 As Double = Sqrt((Mpt3(0) - mas(c, 1)) * (Mpt3(0) - mas(c, 1)) + (Mpt3(1) - mas(c, 2)) * (Mpt3(1) - mas(c, 2)))

                                                ' Heron's formula: s is the semi-perimeter of the
                                                ' triangle formed by the two segment ends and the
                                                ' pipe point.
                                                Dim dlinastoronip As Double = (dlinastoroni + dlinastoroni1 + dlinastoroni2) / 2
                                                ' Height from the pipe point to the segment = 2 ×
                                                ' area / base, where area = √(s(s−a)(s−b)(s−c)).
                                                ' Max(0, …) keeps rounding noise from giving a
                                                ' negative root for nearly collinear points. For
                                                ' A=(0,0), B=(10,0), P=(5,0.5), the height is 0.5.
                                                Dim vysotaTreug As Double = 2 * Sqrt(Max(0.0, dlinastoronip * (dlinastoronip - dlinastoroni) * (dlinastoronip - dlinastoroni1) * (dlinastoronip - dlinastoroni2))) / dlinastoroni
                                                ' A match needs the perpendicular offset, less 0.001
                                                ' and rounded to 3 decimals, to be at most the half
                                                ' spacing. The base must also be longer than both
                                                ' distances to the point, which rejects points well
                                                ' beyond either end. In the example, 0.499 ≤ 0.5
                                                ' matches. A zero-length segment never matches,
                                                ' because the base cannot exceed the distances.
                                                If Math.Round(vysotaTreug - 0.001, 3, MidpointRounding.AwayFromZero) <= Math.Round(dlinastoroni4, 3, MidpointRounding.AwayFromZero) And dlinastoroni > dlinastoroni1 And dlinastoroni > dlinastoroni2 Then
                                                    If laz = 0 Then
                                                        dlinyPlanTrub = mas(c, 5)
                                                    Else
                                                        dlinyPlanTrub = dlinyPlanTrub + ";" + mas(c, 5)
                                                    End If
                                                    If laz = 0 Then
                                                        dlinyUstanTrub = mas(c, 6)
                                                    Else
                                                        dlinyUstanTrub = dlinyUstanTrub + ";" + mas(c, 6)
                                                    End If
                                                    If laz = 0 Then
                                                        naimenTrub = mas(c, DISTANCE)
                                                    Else
                                                        naimenTrub = naimenTrub + ";" + mas(c, DISTANCE)
                                                    End If
                                                    If laz = 0 Then
                                                        handlyTrub = mas(c, 0)
                                                    Else
                                                        handlyTrub = handlyTrub + ";" + mas(c, 0)
                                                    End If

                                                    laz = 1
                                                    mas(c, 20) = "0"
                                                End If

                                            End If

                                        End If
                                    Next
                                Next

                                DataGridView22.Item(24, DataGridView22.RowCount - 1).Value = dlinyPlanTrub
                                DataGridView22.Item(25, DataGridView22.RowCount - 1).Value = dlinyUstanTrub
                                DataGridView22.Item(26, DataGridView22.RowCount - 1).Value = naimenTrub
                                DataGridView22.Item(27, DataGridView22.RowCount - 1).Value = handlyTrub


                            Catch ex As Exception

                            End Try
                            ' Length and quantity are set only after the vertex loop, because dlinaSum
                            ' is the sum of the segment lengths. If that loop threw part way, dlinaSum
                            ' holds only the segments read before the failure. The formula is the
                            ' same "a*b" rule as for polylines.
                            DataGridView22.Item(8, DataGridView22.RowCount - 1).Value = Format(txt2(0) * dlinaSum + txt2(1), "0.00").Replace(".", ",")
                            If aData(3) <> "" And aData(3) <> "0" Then
                                DataGridView22.Item(9, DataGridView22.RowCount - 1).Value = aData(3)
                            Else
                                DataGridView22.Item(9, DataGridView22.RowCount - 1).Value = Format(txt2(0) * dlinaSum + txt2(1), "0.00").Replace(".", ",")
                            End If
                        Catch ex As Exception

                        End Try

                    End If
                    ' Block rows are built only for the three named blocks. Pipe blocks also reach
                    ' this point but fail the name test, so they get no row.
                    If Mlineobject.ObjectName = "AcDbBlockReference" Then
                        Mline2 = Mlineobject
                        Dim Mpt As Double() = {0, 0, 0}
                        Dim MPt2 As Double() = {0, 0, 0}
                        Dim Attributes
                        Dim Dynamicprop
                        Dim Pnt2
                        If Mlineobject.EffectiveName = "Кабельная линия" Or Mlineobject.EffectiveName = "Муфта" Or Mlineobject.EffectiveName = "ГНБ" Then
                            ' Hidden cable, joint and drilling blocks are skipped and get no row.
                            If Mlineobject.Visible = False Then Continue For
                            Attributes = Mline2.GetAttributes
                            Dynamicprop = Mline2.GetDynamicBlockProperties
                            Pnt2 = Mline2.Insertionpoint

                            Try

                                Dim oTexts As String

                                oTexts = Attributes(0).TextString
                                Dim txt1 As String

                                txt1 = oTexts
                                ' The regex picks out the runs of digits in the label text
                                ' (attribute 0). Their count decides how the sort key is built.
                                Dim digitMatches As IEnumerable(Of Match) =
                   Regex.Matches([txt1], "[0-9]+(\[0-9]+)?").Cast(Of Match)()

                                Dim chisla_podpisi As String() =
                    digitMatches.Select(Function(M) M.Groups(0).Value).ToArray()


                                DataGridView2.Rows.Add()
                                DataGridView2.Item(0, DataGridView2.RowCount - 1).Value = Mline2.Handle
                                DataGridView2.Item(2, DataGridView2.RowCount - 1).Value = oTexts
                                ' The sort key in column 3 is first number × 10000 + second
                                ' number. For example, a label with 3 and 12 gives 30012, and one
                                ' with only 3 gives 30000. This orders rows by the first number,
                                ' then the second, while the second stays below 10000.
                                If chisla_podpisi.Length = 1 Then
                                    DataGridView2.Item(3, DataGridView2.RowCount - 1).Value = CDbl(chisla_podpisi(0)) * 10000
                                End If
                                If chisla_podpisi.Length = 2 Then
                                    DataGridView2.Item(3, DataGridView2.RowCount - 1).Value = CDbl(chisla_podpisi(0)) * 10000 + CDbl(chisla_podpisi(1))
                                End If
                                ' Labels with no number, or with three or more, are shown as
                                ' "-//-" and get key 900000000, so they sort after all numbered
                                ' rows.
                                If chisla_podpisi.Length <> 1 And chisla_podpisi.Length <> 2 Then
                                    DataGridView2.Item(2, DataGridView2.RowCount - 1).Value = "-//-"
                                    DataGridView2.Item(3, DataGridView2.Rows.Count - 1).Value = 900000000.0
                                End If


                                DataGridView2.Item(4, DataGridView2.RowCount - 1).Value = Imaliniy

                                If Mlineobject.EffectiveName = "Кабельная линия" Then

                                    DataGridView2.Item(6, DataGridView2.RowCount - 1).Value = Mlineobject.EffectiveName

                                    ' For a cable line whose property 8 is "15) Точка", the length
                                    ' is written as "0". Otherwise property 3 is written as the
                                    ' length.
                                    If Dynamicprop(8).value = "15) Точка" Then
                                        DataGridView2.Item(8, DataGridView2.RowCount - 1).Value = "0"
                                    Else

                                        DataGridView2.Item(8, DataGridView2.RowCount - 1).Value = CStr(Dynamicprop(3).value)
                                    End If
                                    DataGridView2.Item(9, DataGridView2.RowCount - 1).Value = Attributes(1).TextString
                                    DataGridView2.Item(DISTANCE, DataGridView2.RowCount - 1).Value = Attributes(3).TextString
                                    DataGridView2.Item(11, DataGridView2.RowCount - 1).Value = Attributes(4).TextString
                                    Mpt = Mline2.Insertionpoint

                                    Mpt(2) = 0
                                    ' The end point is the insertion point moved by length
                                    ' property 3 along angle property 4 (radians). The segment
                                    ' from Mpt to MPt2 is used for the pipe matching below.
                                    MPt2(0) = Mpt(0) + Dynamicprop(3).value * Cos(Dynamicprop(4).value)
                                    MPt2(1) = Mpt(1) + Dynamicprop(3).value * Sin(Dynamicprop(4).value)
                                    MPt2(2) = 0

                                    DataGridView2.Item(12, DataGridView2.RowCount - 1).Value = Mpt
                                    DataGridView2.Item(13, DataGridView2.RowCount - 1).Value = MPt2

                                    Try


                                        Dim str As String = ""
                                        ' Column 17 packs properties 8, 24, 26, 32, 13 and 38,
                                        ' with decimal points turned into commas. Three "1"/"0"
                                        ' flags for properties 40, 15 and 41 are added below. Any
                                        ' missing property throws, and this Try leaves column 17
                                        ' empty.
                                        str = CStr(Dynamicprop(8).value) & "^" & CStr(Dynamicprop(24).value).Replace(".", ",") & "^" & CStr(Dynamicprop(26).value).Replace(".", ",")
                                        str = str & "^" & CStr(Dynamicprop(32).value).Replace(".", ",") & "^" & CStr(Dynamicprop(13).value).Replace(".", ",") & "^" & CStr(Dynamicprop(38).value).Replace(".", ",")
                                        ' A flag is "1" only when its property equals 1. Every
                                        ' other value, including 0, gives "0".
                                        If Dynamicprop(40).value = 1 Then
                                            str = str & "^" & "1"
                                        Else
                                            str = str & "^" & "0"
                                        End If

                                        If Dynamicprop(15).value = 1 Then
                                            str = str & "^" & "1"
                                        Else
                                            str = str & "^" & "0"
                                        End If
                                        If Dynamicprop(41).value = 1 Then
                                            str = str & "^" & "1"
                                        Else
                                            str = str & "^" & "0"
                                        End If
                                        DataGridView2.Item(17, DataGridView2.RowCount - 1).Value = str
                                    Catch ex As Exception

                                    End Try
                                    Dim strr As String = ""
                                    Dim strr2 As String = ""
                                    strr = Attributes(5).TextString
                                    ' The attribute 5 text after '#' goes to column 18, and the
                                    ' part before '#' goes to the Tag of column 24. This is the
                                    ' same split as the XData string of the route rows.
                                    strr = strr.Remove(0, strr.IndexOf("#") + 1)
                                    If Attributes(5).TextString.ToString.Contains("#") = True Then
                                        strr2 = Attributes(5).TextString.Substring(0, Attributes(5).TextString.IndexOf("#"))
                                    Else
                                        strr2 = ""
                                    End If

                                    DataGridView2.Item(18, DataGridView2.RowCount - 1).Value = strr
                                    DataGridView2.Item(24, DataGridView2.RowCount - 1).Tag = strr2


                                End If
                                If Mlineobject.EffectiveName = "Муфта" Then

                                    DataGridView2.Item(6, DataGridView2.RowCount - 1).Value = Mlineobject.EffectiveName


                                    ' A joint uses the same length property 3 and angle property 4
                                    ' as a cable line, with no "Точка" exception. Attribute 5 is
                                    ' shown as-is in column 14.
                                    DataGridView2.Item(8, DataGridView2.RowCount - 1).Value = CStr(Dynamicprop(3).value)
                                    DataGridView2.Item(9, DataGridView2.RowCount - 1).Value = Attributes(1).TextString
                                    DataGridView2.Item(DISTANCE, DataGridView2.RowCount - 1).Value = Attributes(3).TextString
                                    DataGridView2.Item(11, DataGridView2.RowCount - 1).Value = Attributes(4).TextString
                                    Mpt = Mline2.Insertionpoint

                                    Mpt(2) = 0
                                    MPt2(0) = Mpt(0) + Dynamicprop(3).value * Cos(Dynamicprop(4).value)
                                    MPt2(1) = Mpt(1) + Dynamicprop(3).value * Sin(Dynamicprop(4).value)
                                    MPt2(2) = 0

                                    DataGridView2.Item(12, DataGridView2.RowCount - 1).Value = Mpt
                                    DataGridView2.Item(13, DataGridView2.RowCount - 1).Value = MPt2

                                    DataGridView2.Item(14, DataGridView2.RowCount - 1).Value = Attributes(5).TextString


                                    Try


                                        Dim str As String = ""
                                        str = CStr(Dynamicprop(8).value) & "^" & CStr(Dynamicprop(24).value).Replace(".", ",") & "^" & CStr(Dynamicprop(26).value).Replace(".", ",")
                                        str = str & "^" & CStr(Dynamicprop(32).value).Replace(".", ",") & "^" & CStr(Dynamicprop(13).value).Replace(".", ",") & "^" & CStr(Dynamicprop(38).value).Replace(".", ",")
                                        If Dynamicprop(40).value = 1 Then
                                            str = str & "^" & "1"
                                        Else
                                            str = str & "^" & "0"
                                        End If

                                        If Dynamicprop(15).value = 1 Then
                                            str = str & "^" & "1"
                                        Else
                                            str = str & "^" & "0"
                                        End If
                                        If Dynamicprop(41).value = 1 Then
                                            str = str & "^" & "1"
                                        Else
                                            str = str & "^" & "0"
                                        End If
                                        DataGridView2.Item(17, DataGridView2.RowCount - 1).Value = str
                                    Catch ex As Exception

                                    End Try
                                    Dim strr2 As String = ""
                                    Dim strr3 As String = ""
                                    Dim strr4 As String = ""

                                    ' Attribute 20 is split at '#' like attribute 5 of a cable
                                    ' line. Its part before '#' is split again below at '^' into
                                    ' two Tags.
                                    strr2 = Attributes(20).TextString
                                    strr2 = strr2.Remove(0, strr2.IndexOf("#") + 1)
                                    If Attributes(20).TextString.ToString.Contains("#") = True Then
                                        strr3 = Attributes(20).TextString.Substring(0, Attributes(20).TextString.IndexOf("#"))
                                    Else
                                        strr3 = ""
                                    End If
                                    ' Attribute 20 must contain a '^' before its '#'. Otherwise
                                    ' chasti(1) throws, and the rest of this joint's row, including
                                    ' pipe matching, is skipped.
                                    Dim chasti() As String = strr3.Split("^")
                                    strr3 = chasti(0)
                                    strr4 = chasti(1)

                                    DataGridView2.Item(18, DataGridView2.RowCount - 1).Value = strr2
                                    DataGridView2.Item(24, DataGridView2.RowCount - 1).Tag = strr3
                                    DataGridView2.Item(25, DataGridView2.RowCount - 1).Tag = strr4
                                    ' Column 23 joins the listed joint attributes with '^' in a
                                    ' fixed order. Readers of this cell rely on that position
                                    ' order.
                                    DataGridView2.Item(23, DataGridView2.RowCount - 1).Value = Attributes(6).TextString + "^" + Attributes(7).TextString + "^" + Attributes(8).TextString + "^" + Attributes(9).TextString + "^" + Attributes(DISTANCE).TextString + "^" + Attributes(11).TextString + "^" + Attributes(12).TextString + "^" + Attributes(13).TextString + "^" + Attributes(14).TextString + "^" + Attributes(15).TextString + "^" + Attributes(16).TextString + "^" + Attributes(17).TextString

                                    ' Column 15 is set to True only for the "С колодцем" value of
                                    ' property 58. Otherwise it is left as it was after Rows.Add.
                                    If Dynamicprop(58).value = "С колодцем" Then
                                        DataGridView2.Item(15, DataGridView2.RowCount - 1).Value = True
                                    End If

                                End If
                                If Mlineobject.EffectiveName = "ГНБ" Then

                                    DataGridView2.Item(6, DataGridView2.RowCount - 1).Value = Mlineobject.EffectiveName


                                    ' Drilling blocks take their length from property 4 and their
                                    ' angle from property 5, one index later than cable lines and
                                    ' joints.
                                    DataGridView2.Item(8, DataGridView2.RowCount - 1).Value = CStr(Dynamicprop(4).value)
                                    DataGridView2.Item(9, DataGridView2.RowCount - 1).Value = Attributes(1).TextString
                                    DataGridView2.Item(DISTANCE, DataGridView2.RowCount - 1).Value = Attributes(3).TextString
                                    DataGridView2.Item(11, DataGridView2.RowCount - 1).Value = Attributes(4).TextString
                                    Mpt = Mline2.Insertionpoint

                                    Mpt(2) = 0
                                    MPt2(0) = Mpt(0) + Dynamicprop(4).value * Cos(Dynamicprop(5).value)
                                    MPt2(1) = Mpt(1) + Dynamicprop(4).value * Sin(Dynamicprop(5).value)
                                    MPt2(2) = 0

                                    DataGridView2.Item(12, DataGridView2.RowCount - 1).Value = Mpt
                                    DataGridView2.Item(13, DataGridView2.RowCount - 1).Value = MPt2
                                    DataGridView2.Item(15, DataGridView2.RowCount - 1).Value = ""


                                    Try


                                        Dim str As String = ""
                                        str = CStr(Dynamicprop(13).value) & "^" & CStr(Dynamicprop(32).value) & "^" & CStr(Dynamicprop(34).value)
                                        ' The last three values are properties 26, 28 and 30 ×
                                        ' 1000, rounded to whole numbers. For example, 0.225
                                        ' becomes 225.
                                        str = str & "^" & CStr(Math.Round(Dynamicprop(26).value * 1000)) & "^" & CStr(Math.Round(Dynamicprop(28).value * 1000)) & "^" & CStr(Math.Round(Dynamicprop(30).value * 1000))
                                        DataGridView2.Item(17, DataGridView2.RowCount - 1).Value = str
                                    Catch ex As Exception

                                    End Try
                                    Dim strr As String = ""
                                    Dim strr2 As String = ""

                                    strr = Attributes(7).TextString
                                    strr = strr.Remove(0, strr.IndexOf("#") + 1)
                                    If Attributes(7).TextString.ToString.Contains("#") = True Then
                                        strr2 = Attributes(7).TextString.Substring(0, Attributes(7).TextString.IndexOf("#"))
                                    Else
                                        strr2 = ""
                                    End If


                                    DataGridView2.Item(18, DataGridView2.RowCount - 1).Value = strr
                                    DataGridView2.Item(24, DataGridView2.RowCount - 1).Tag = strr2
                                    If Dynamicprop(13).value = "7) Кривое ГНБ" Then
                                        ' For "7) Кривое ГНБ" the description comes from attribute
                                        ' 5 with MText codes stripped. The width code "\W0.8000;"
                                        ' is removed, and "\P" paragraph breaks become line
                                        ' breaks. Other drilling blocks use attribute 6 as-is.
                                        DataGridView2.Item(14, DataGridView2.RowCount - 1).Value = Attributes(5).TextString.ToString.Replace("\W0.8000;", "").Replace("\P", vbNewLine)
                                    Else
                                        DataGridView2.Item(14, DataGridView2.RowCount - 1).Value = Attributes(6).TextString
                                    End If


                                End If

                                ' These strings stay empty for drilling blocks, because only cable
                                ' lines and joints are matched against pipes below.
                                Dim dlinyPlanTrub As String = ""
                                Dim dlinyUstanTrub As String = ""
                                Dim naimenTrub As String = ""
                                Dim handlyTrub As String = ""

                                Try

                                    If Mlineobject.EffectiveName = "Кабельная линия" Or Mlineobject.EffectiveName = "Муфта" Then

                                        Dim dlinastoroni As Double
                                        Dim dlinastoroni1 As Double
                                        Dim dlinastoroni2 As Double
                                        Dim dlinastoronip As Double
                                        Dim vysotaTreug As Double


                                        Dim laz As Integer = 0
                                        ' Single-line variants of property 8 use the strict
                                        ' on-segment test. Every other variant uses the offset
                                        ' test, with property 24 as the tolerance.
                                        If Dynamicprop(8).value = "1) 1 Линия" Or Dynamicprop(8).value = "2) 1 Линия с ВОЛС" Then
                                            dlinastoroni = Sqrt((Mpt(0) - MPt2(0)) * (Mpt(0) - MPt2(0)) + (Mpt(1) - MPt2(1)) * (Mpt(1) - MPt2(1)))


                                            ' Each block is treated as one straight segment from
                                            ' the insertion point to the computed end point. Only
                                            ' pipes not already claimed by an earlier object are
                                            ' checked.
                                            For c As Integer = 0 To iss - 1 Step 1
                                                If mas(c, 20) = "1" Then
                                                    dlinastoroni1 = Sqrt((mas(c, 1) - MPt2(0)) * (mas(c, 1) - MPt2(0)) + (mas(c, 2) - MPt2(1)) * (mas(c, 2) - MPt2(1)))
                                                    dlinastoroni2 = Sqrt((Mpt(0) - mas(c, 1)) * (Mpt(0) - mas(c, 1)) + (Mpt(1) - mas(c, 2)) * (Mpt(1) - mas(c, 2)))
                                                    ' Same rounding rule as for polylines: the pipe must
                                                    ' lie on the segment within 3-decimal rounding.
                                                    If Format(dlinastoroni1 + dlinastoroni2, "0.000") = Format(dlinastoroni, "0.000") Then
                                                        If laz = 0 Then
                                                            dlinyPlanTrub = mas(c, 5)
                                                        Else
                                                            dlinyPlanTrub = dlinyPlanTrub + ";" + mas(c, 5)
                                                        End If

                                                        If laz = 0 Then
                                                            dlinyUstanTrub = mas(c, 6)
                                                        Else
                                                            dlinyUstanTrub = dlinyUstanTrub + ";" + mas(c, 6)
                                                        End If
                                                        If laz = 0 Then
                                                            naimenTrub = mas(c, DISTANCE)
                                                        Else
                                                            naimenTrub = naimenTrub + ";" + mas(c, DISTANCE)
                                                        End If
                                                        If laz = 0 Then
                                                            handlyTrub = mas(c, 0)
                                                        Else
                                                            handlyTrub = handlyTrub + ";" + mas(c, 0)
                                                        End If
                                                        laz = 1
                                                        mas(c, 20) = "0"
                                                    End If
                                                End If
                                            Next
                                        Else
                                            dlinastoroni = Sqrt((Mpt(0) - MPt2(0)) * (Mpt(0) - MPt2(0)) + (Mpt(1) - MPt2(1)) * (Mpt(1) - MPt2(1)))


                                            For c As Integer = 0 To iss - 1 Step 1
                                                If mas(c, 20) = "1" Then
                                                    dlinastoroni1 = Sqrt((mas(c, 1) - MPt2(0)) * (mas(c, 1) - MPt2(0)) + (mas(c, 2) - MPt2(1)) * (mas(c, 2) - MPt2(1)))
                                                    dlinastoroni2 = Sqrt((Mpt(0) - mas(c, 1)) * (Mpt(0) - mas(c, 1)) + (Mpt(1) - mas(c, 2)) * (Mpt(1) - mas(c, 2)))
                                                    dlinastoronip = (dlinastoroni + dlinastoroni1 + dlinastoroni2) / 2
                                                    ' Heron height of the pipe point above the block's
                                                    ' segment, as for multilines. A zero-length block
                                                    ' (length 0) gives NaN, and NaN never passes the
                                                    ' test.
                                                    vysotaTreug = 2 * Sqrt(Max(0.0, dlinastoronip * (dlinastoronip - dlinastoroni) * (dlinastoronip - dlinastoroni1) * (dlinastoronip - dlinastoroni2))) / dlinastoroni
                                                    ' Unlike multilines, the allowed offset is the
                                                    ' block's own property 24, not the pipe's half
                                                    ' spacing. The base must also exceed both distances
                                                    ' to the point.
                                                    If Math.Round(vysotaTreug - 0.001, 3, MidpointRounding.AwayFromZero) <= Math.Round(CDbl(Dynamicprop(24).value), 3, MidpointRounding.AwayFromZero) And dlinastoroni > dlinastoroni1 And dlinastoroni > dlinastoroni2 Then
                                                        If laz = 0 Then
                                                            dlinyPlanTrub = mas(c, 5)
                                                        Else
                                                            dlinyPlanTrub = dlinyPlanTrub + ";" + mas(c, 5)
                                                        End If

                                                        If laz = 0 Then
                                                            dlinyUstanTrub = mas(c, 6)
                                                        Else
                                                            dlinyUstanTrub = dlinyUstanTrub + ";" + mas(c, 6)
                                                        End If
                                                        If laz = 0 Then
                                                            naimenTrub = mas(c, DISTANCE)
                                                        Else
                                                            naimenTrub = naimenTrub + ";" + mas(c, DISTANCE)
                                                        End If
                                                        If laz = 0 Then
                                                            handlyTrub = mas(c, 0)
                                                        Else
                                                            handlyTrub = handlyTrub + ";" + mas(c, 0)
                                                        End If
                                                        laz = 1
                                                        mas(c, 20) = "0"
                                                    End If
                                                End If
                                            Next

                                        End If
                                    End If

                                Catch ex As Exception

                                End Try
                                ' Columns 24 to 27 are written even after a failure above. They
                                ' then hold whatever matches were collected before it, or empty
                                ' strings.
                                DataGridView2.Item(24, DataGridView2.RowCount - 1).Value = dlinyPlanTrub
                                DataGridView2.Item(25, DataGridView2.RowCount - 1).Value = dlinyUstanTrub
                                DataGridView2.Item(26, DataGridView2.RowCount - 1).Value = naimenTrub
                                DataGridView2.Item(27, DataGridView2.RowCount - 1).Value = handlyTrub
                                ' Columns 28 and 29 keep the attribute array and the dynamic
                                ' property array of the block, so later code can reach the block
                                ' data without reading it again.
                                DataGridView2.Item(28, DataGridView2.RowCount - 1).Value = Attributes
                                DataGridView2.Item(29, DataGridView2.RowCount - 1).Value = Dynamicprop
                            Catch ex As Exception

                            End Try


                        End If


                    End If
                Next
            Catch ex As Exception

            End Try
            Try

                ' DataGridView2 is sorted by the numeric label key from column 3, so cable lines,
                ' joints and drilling blocks appear in label order. A sort failure is ignored, so
                ' SORTIROVCA still runs.
                DataGridView2.Sort(DataGridView2.Columns(3), System.ComponentModel.ListSortDirection.Ascending)
                DataGridView22.Sort(DataGridView22.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
            Catch ex As Exception

            End Try

            ' SORTIROVCA is called only after both grids are filled and sorted.
            SORTIROVCA()
        Catch ex As Exception

        End Try

    End Sub

End Class
