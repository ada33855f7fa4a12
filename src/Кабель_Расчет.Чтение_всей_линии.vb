' Builds the cable table for one drawing layer by making two passes over a selection of that
' layer's block references, lightweight polylines and multilines. The first pass copies each
' visible pipe block ("Труба") into the local array MAS: handle, insertion point, length,
' rotation, diameter, depth, half spread and a free flag. The second pass adds a row to
' DataGridView2 for visible "Кабельная линия", "Муфта" and "ГНБ" blocks and for polylines or
' multilines that carry "KVL_proekt" XData. It then attaches to that row the still-free pipes that
' lie on or beside the object and marks those pipes as taken. A pipe goes to the first matching
' object in selection order, so MAS must be complete before the second pass starts, and the rows
' are then sorted by the numeric key in column 3 before SORTIROVCA is called.
Partial Public Class Кабель_Расчет
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Imaliniy is the layer name used in the selection filter (DXF group 8), and it is also
    ''' written into column 4 of each block row. The method returns nothing and reports no errors,
    ''' because the outer Try swallows every exception. A failure outside the inner Try blocks
    ''' therefore stops the fill, leaves the grid with the rows added so far and skips the sort.
    ''' </summary>
    Public Sub MASSIVtab(ByVal Imaliniy As String)
        Try
            Dim sset As Object
            Dim Obj As Object = Nothing
            Dim k As Object
            Dim l
            Dim InsPoint As Object
            Dim n As String = ""
            Dim MAS(,)

            Dim KolVO As Integer = 0

            ' SelectionSets.Add raises an error when a set of the same name already exists, so a
            ' "Sokol7" set left from an earlier run is deleted first. The loop stops at the first
            ' match, since set names are unique within the collection.
            For Each sset In Activdoc.SelectionSets
                If sset.Name = "Sokol7" Then
                    sset.Delete()
                    Exit For
                End If
            Next
            ' The filter pairs use DXF group codes. The -4 pairs bracket an OR of entity types
            ' under group 0 (block references, lightweight polylines and multilines). The group 8
            ' pair at the top level is ANDed with that OR, so only objects on layer Imaliniy are
            ' selected. gpt and gvt must keep the same length and the same order.
            Dim gpt(5) As Short
            Dim gvt(5)

            gpt(0) = -4
            gvt(0) = "<OR"
            gpt(1) = 0
            gvt(1) = "insert"
            gpt(2) = 0
            gvt(2) = "LWPOLYLINE"
            gpt(3) = 0
            gvt(3) = "MLINE"
            gpt(4) = -4
            gvt(4) = "OR>"
            gpt(5) = 8
            gvt(5) = Imaliniy

            Dim ss1 As Object
            ss1 = Activdoc.SelectionSets.Add("Sokol7")
            ' Mode 5 selects from the whole drawing rather than from a window or a pick, so
            ' objects on the layer are found whether or not they are on screen. The filter arrays
            ' go in as the fourth and fifth arguments.
            ss1.Select(5, , , gpt, gvt)

            ' The maximum is three steps per selected object, while each of the two passes below
            ' performs one step per object.
            ProgressBar1.Minimum = 0
            ProgressBar1.Value = 0
            ProgressBar1.Step = 1
            ProgressBar1.Visible = True
            ProgressBar1.Maximum = ss1.Count * 3

            ' Both grids are emptied before filling. DataGridView22 is only cleared here, and
            ' every row this method builds goes into DataGridView2.
            DataGridView2.RowCount = 0
            DataGridView22.RowCount = 0
            ' MAS is indexed 0 to 10000 by pipe and 0 to 20 by column, so it holds at most 10001
            ' pipes. KolVO counts the rows actually filled, and it is the upper bound of every
            ' later loop over MAS.
            ReDim MAS(10000, 20) 'Ne Zabit o razmernosti

            Dim Imaliniya As String

            ' In pass one, an exception inside a single pipe is caught for that pipe only. An
            ' exception escaping the loop itself only ends pass one, and pass two still runs with
            ' the pipes gathered so far.
            Try
                Dim Iznach(2) As Double
                Dim Iznkonech(2) As Double

                ' Only block references can become pipes, so polylines and multilines in the same
                ' set are passed over in this loop.
                For Each ii As Object In ss1
                    ProgressBar1.PerformStep()

                    If ii.ObjectName = "AcDbBlockReference" Then

                        ' EffectiveName is compared rather than Name, so dynamic copies of the
                        ' pipe block are still recognised. Hidden pipes are skipped and never
                        ' enter MAS, so no cable can list them.
                        If ii.EffectiveName = "Труба" Then
                            If ii.Visible = False Then
                                Continue For
                            End If

                            Try
                                ' k holds the attribute references and l the dynamic block
                                ' properties. Both are addressed by fixed position throughout this
                                ' method, so every index depends on the attribute and property
                                ' order of the block definition.
                                k = ii.GetAttributes

                                l = ii.GetDynamicBlockProperties
                                Iznach = ii.Insertionpoint

                                ' MAS columns: 0 handle, 1 and 2 insertion X and Y, 3 pipe
                                ' kind, 5 length text, 6 attribute 0, 8 and 9 start and end as
                                ' "x; y", 10 text after '#', 15 length, 16 rotation, 17 depth, 18
                                ' diameter, 19 half spread, 20 free flag.
                                MAS(KolVO, 0) = ii.Handle
                                MAS(KolVO, 1) = Iznach(0)
                                MAS(KolVO, 2) = Iznach(1)
                                ' Property 5 holds the pipe variant. It sets the pipe kind in
                                ' column 3, and the same value later chooses the half spread and
                                ' the depth source. A variant missing from these three tests
                                ' leaves column 3 empty, but the pipe is still recorded.
                                Dim nameprop As String = l(5).value
                                If nameprop = "1) На 1 ЛИНИЮ" Or nameprop = "2) На 2 ЛИНИИ" Or nameprop = "3) На 3 ЛИНИИ" Then MAS(KolVO, 3) = "Трубный блок"
                                If nameprop = "6) Под дорогой 1 Линия" Or nameprop = "7) Под дорогой 2 Линии" Or nameprop = "8) Под дорогой 3 Линии" Then MAS(KolVO, 3) = "Труба под дорогой"
                                If nameprop = "4) С футляром d710" Then MAS(KolVO, 3) = "Труба с футляром"
                                ' The length becomes text with two decimals and a comma separator,
                                ' so 12.345 becomes "12,35". This text is what gets joined into
                                ' the cable row's column 24 list.
                                MAS(KolVO, 5) = Format(l(0).value, "0.00").Replace(".", ",")
                                MAS(KolVO, 6) = k(0).TextString

                                Iznach(2) = 0

                                ' The end point is the start plus the length times the cosine and
                                ' sine of property 1, taken in radians. For example, start (100,
                                ' 50), length 10 and angle π/2 give the end (100, 60). Z is forced
                                ' to 0, so all geometry here is planar.
                                Iznkonech(0) = Iznach(0) + l(0).value * Math.Cos(l(1).value)
                                Iznkonech(1) = Iznach(1) + l(0).value * Math.Sin(l(1).value)
                                Iznkonech(2) = 0

                                ' Columns 8 and 9 keep both points as text, with four decimals
                                ' each, joined by "; ". The matching steps below read the numeric
                                ' columns 1 and 2, not these strings.
                                MAS(KolVO, 8) = Format(Iznach(0), "0.0000") + "; " + Format(Iznach(1), "0.0000")
                                MAS(KolVO, 9) = Format(Iznkonech(0), "0.0000") + "; " + Format(Iznkonech(1), "0.0000")

                                Try
                                    Dim GG As String = ""
                                    GG = k(6).TextString
                                    ' This keeps the text after the first '#'. With no '#',
                                    ' IndexOf gives -1 and Remove(0, 0) keeps the whole string, so
                                    ' "ab#12" gives "12" and "ab" stays "ab". If attribute 6 is
                                    ' missing, the error is caught and column 10 stays empty.
                                    GG = GG.Remove(0, GG.IndexOf("#") + 1)
                                    MAS(KolVO, 10) = GG
                                Catch ex As Exception

                                End Try

                                ' Column 19 is zero for single-line variants. For two- and
                                ' three-line variants it is half of property 19 or property 21, so
                                ' 0.6 gives 0.3. Only the multiline pass reads it: zero means the
                                ' pipe must lie on a segment, and a non-zero value widens the
                                ' match to that perpendicular distance.
                                MAS(KolVO, 19) = 0
                                Try
                                    If nameprop = "2) На 2 ЛИНИИ" Or nameprop = "7) Под дорогой 2 Линии" Then
                                        MAS(KolVO, 19) = CDbl(l(19).value) / 2
                                    End If
                                    If nameprop = "3) На 3 ЛИНИИ" Or nameprop = "8) Под дорогой 3 Линии" Then
                                        MAS(KolVO, 19) = CDbl(l(21).value) / 2
                                    End If
                                Catch ex As Exception

                                End Try

                                ' The free flag is "1" while no cable object has claimed the pipe.
                                ' Every matching loop below tests it and sets it to "0" on a
                                ' match, so each pipe is attached at most once.
                                MAS(KolVO, 20) = "1"

                                ' "%%C" is the drawing's text code for the diameter sign. It is
                                ' replaced with "Ø" so the value reads correctly in the grid.
                                MAS(KolVO, 18) = k(3).TextString.ToString.Replace("%%C", "Ø")

                                Try
                                    ' For under-road variants, depth comes from attribute 4 when
                                    ' that attribute has text, and otherwise from property 29 with
                                    ' two decimals and a comma. Other variants get "0". A failure
                                    ' here leaves column 17 empty but does not drop the pipe.
                                    If nameprop = "6) Под дорогой 1 Линия" Or nameprop = "7) Под дорогой 2 Линии" Or nameprop = "8) Под дорогой 3 Линии" Then
                                        If k(4).TextString <> "" Then
                                            MAS(KolVO, 17) = k(4).TextString
                                        Else
                                            MAS(KolVO, 17) = Format(l(29).value, "0.00").Replace(".", ",")
                                        End If
                                    Else
                                        MAS(KolVO, 17) = "0"
                                    End If
                                Catch ex As Exception

                                End Try

                                ' The raw numeric length and rotation are kept beside the
                                ' formatted text. The matching steps subtract column 15 from
                                ' distances and compare column 16 with cable angles.
                                MAS(KolVO, 15) = l(0).value
                                MAS(KolVO, 16) = l(1).value

                                ' KolVO advances only after every unguarded step above has
                                ' succeeded. If an attribute or property is missing, the catch
                                ' skips this line, and the next pipe overwrites the half-filled
                                ' row at index KolVO.
                                KolVO += 1

                            Catch ex As Exception

                            End Try
                        End If
                    End If
                Next
            Catch ex As Exception

            End Try

            ' Pass two walks the same selection again, now that MAS is complete. Selection order
            ' decides which cable object claims a pipe that lies on more than one of them.
            Try
                For Each ii As Object In ss1
                    ProgressBar1.PerformStep()
                    If ii.ObjectName = "AcDbBlockReference" Then
                        Obj = ii
                        Dim Iznachalo(2) As Double
                        Dim Iznkonechalo(2) As Double
                        Imaliniya = ii.EffectiveName
                        ' Only these three block names get a row. Other blocks, pipes included,
                        ' fall through to the polyline and multiline tests below, which they do
                        ' not pass.
                        If Imaliniya = "Кабельная линия" Or Imaliniya = "Муфта" Or Imaliniya = "ГНБ" Then
                            If ii.Visible = False Then
                                Continue For
                            End If

                            k = Obj.GetAttributes

                            l = Obj.GetDynamicBlockProperties
                            InsPoint = Obj.Insertionpoint
                            Dim HA As String
                            Try

                                n = k(0).TextString
                                HA = n

                                Dim results = (From M As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(HA, "[0-9]+(\[0-9]+)?")
                                               Select M.Groups(0).Value).ToArray

                                ' The row is added first and every later write targets RowCount -
                                ' 1. Anything that throws after this point therefore leaves a
                                ' partly filled row in the grid rather than no row.
                                DataGridView2.Rows.Add()
                                DataGridView2.Item(0, DataGridView2.RowCount - 1).Value = Obj.Handle
                                DataGridView2.Item(2, DataGridView2.RowCount - 1).Value = n

                                If results.Length = 1 Then DataGridView2.Item(3, DataGridView2.RowCount - 1).Value = CDbl(results(0)) * 10000
                                If results.Length = 2 Then DataGridView2.Item(3, DataGridView2.RowCount - 1).Value = CDbl(results(0)) * 10000 + CDbl(results(1))
                                ' A name with no digit run, or with three or more runs, is shown
                                ' as "-//-" and given the key 900000000, which places it after
                                ' normal keys in the ascending sort.
                                If results.Length <> 1 And results.Length <> 2 Then
                                    DataGridView2.Item(2, DataGridView2.RowCount - 1).Value = "-//-"
                                    DataGridView2.Item(3, DataGridView2.Rows.Count - 1).Value = 900000000.0
                                End If

                                ' Column 4 records the layer that was filtered on, the same for
                                ' every block row from this call.
                                DataGridView2.Item(4, DataGridView2.RowCount - 1).Value = Imaliniy

                                If Imaliniya = "Кабельная линия" Then
                                    DataGridView2.Item(6, DataGridView2.RowCount - 1).Value = ii.EffectiveName
                                    ' The "15) Точка" variant is shown with length "0". Every
                                    ' other variant shows property 3, which is also the length
                                    ' used for the end point below.
                                    If l(8).value = "15) Точка" Then
                                        DataGridView2.Item(8, DataGridView2.RowCount - 1).Value = "0"
                                    Else
                                        DataGridView2.Item(8, DataGridView2.RowCount - 1).Value = CStr(l(3).value)
                                    End If

                                    DataGridView2.Item(9, DataGridView2.RowCount - 1).Value = k(1).TextString
                                    DataGridView2.Item(10, DataGridView2.RowCount - 1).Value = k(3).TextString
                                    DataGridView2.Item(11, DataGridView2.RowCount - 1).Value = k(4).TextString

                                    ' Columns 12 and 13 store the start and end as Double arrays
                                    ' rather than text, so code that reads them gets coordinates
                                    ' back directly. The end is the start plus property 3 along
                                    ' the angle in property 4, so (0, 0), 10 and 0 give (10, 0).
                                    Iznachalo = Obj.Insertionpoint
                                    Iznachalo(2) = 0

                                    Iznkonechalo(0) = Iznachalo(0) + l(3).value * Math.Cos(l(4).value)
                                    Iznkonechalo(1) = Iznachalo(1) + l(3).value * Math.Sin(l(4).value)
                                    Iznkonechalo(2) = 0

                                    DataGridView2.Item(12, DataGridView2.RowCount - 1).Value = Iznachalo
                                    DataGridView2.Item(13, DataGridView2.RowCount - 1).Value = Iznkonechalo
                                    Try
                                        Dim Soprot As String = ""
                                        ' Column 17 packs six property values and three flags into
                                        ' one '^'-separated string. It holds properties 8, 24, 26,
                                        ' 32, 13 and 38 with dots turned into commas, then "1" or
                                        ' "0" for whether properties 40, 15 and 41 each equal 1.
                                        ' If any of these properties is missing, the catch leaves
                                        ' column 17 empty.
                                        Soprot = CStr(l(8).value) & "^" & CStr(l(24).value).Replace(".", ",") & "^" & CStr(l(26).value).Replace(".", ",")
                                        Soprot = Soprot & "^" & CStr(l(32).value).Replace(".", ",") & "^" & CStr(l(13).value).Replace(".", ",") & "^" & CStr(l(38).value).Replace(".", ",")

                                        If l(40).value = 1 Then Soprot = Soprot & "^1" Else Soprot = Soprot & "^0"
                                        If l(15).value = 1 Then Soprot = Soprot & "^1" Else Soprot = Soprot & "^0"
                                        If l(41).value = 1 Then Soprot = Soprot & "^1" Else Soprot = Soprot & "^0"

                                        DataGridView2.Item(17, DataGridView2.RowCount - 1).Value = Soprot
                                    Catch ex As Exception

                                    End Try

                                    Dim DP As String = ""
                                    Dim MASDP As String = ""

                                    ' Attribute 5 is split at its first '#': the text after it
                                    ' goes to column 18, and the text before it becomes the Tag of
                                    ' column 24. For example, "A1#B2" gives "B2" and "A1". With no
                                    ' '#', the whole text goes to column 18 and the Tag is "". The
                                    ' Tag survives when column 24's Value is overwritten further
                                    ' down.
                                    DP = k(5).TextString
                                    DP = DP.Remove(0, DP.IndexOf("#") + 1)
                                    If (k(5).TextString.ToString.Contains("#") = True) Then
                                        MASDP = k(5).TextString.Substring(0, k(5).TextString.IndexOf("#"))
                                    Else
                                        MASDP = ""
                                    End If

                                    DataGridView2.Item(18, DataGridView2.RowCount - 1).Value = DP
                                    DataGridView2.Item(24, DataGridView2.RowCount - 1).Tag = MASDP

                                End If

                                ' Couplings fill the same columns as cable lines, always from
                                ' properties 3 and 4, and they also put attribute 5 in column 14.
                                ' Their '#' text comes from attribute 20 instead.
                                If Imaliniya = "Муфта" Then
                                    DataGridView2.Item(6, DataGridView2.RowCount - 1).Value = ii.EffectiveName
                                    DataGridView2.Item(8, DataGridView2.RowCount - 1).Value = CStr(l(3).value)
                                    DataGridView2.Item(9, DataGridView2.RowCount - 1).Value = k(1).TextString
                                    DataGridView2.Item(10, DataGridView2.RowCount - 1).Value = k(3).TextString
                                    DataGridView2.Item(11, DataGridView2.RowCount - 1).Value = k(4).TextString

                                    Iznachalo = Obj.Insertionpoint
                                    Iznachalo(2) = 0

                                    Iznkonechalo(0) = Iznachalo(0) + l(3).value * Math.Cos(l(4).value)
                                    Iznkonechalo(1) = Iznachalo(1) + l(3).value * Math.Sin(l(4).value)
                                    Iznkonechalo(2) = 0

                                    DataGridView2.Item(12, DataGridView2.RowCount - 1).Value = Iznachalo
                                    DataGridView2.Item(13, DataGridView2.RowCount - 1).Value = Iznkonechalo

                                    DataGridView2.Item(14, DataGridView2.RowCount - 1).Value = k(5).TextString
                                    Try
                                        Dim Soprot As String = ""
                                        Soprot = CStr(l(8).value) & "^" & CStr(l(24).value).Replace(".", ",") & "^" & CStr(l(26).value).Replace(".", ",")
                                        Soprot = Soprot & "^" & CStr(l(32).value).Replace(".", ",") & "^" & CStr(l(13).value).Replace(".", ",") & "^" & CStr(l(38).value).Replace(".", ",")

                                        If l(40).value = 1 Then Soprot = Soprot & "^1" Else Soprot = Soprot & "^0"
                                        If l(15).value = 1 Then Soprot = Soprot & "^1" Else Soprot = Soprot & "^0"
                                        If l(41).value = 1 Then Soprot = Soprot & "^1" Else Soprot = Soprot & "^0"

                                        DataGridView2.Item(17, DataGridView2.RowCount - 1).Value = Soprot
                                    Catch ex As Exception

                                    End Try

                                    Dim DP As String = ""
                                    Dim MASDP As String = ""
                                    Dim SprotSMuf As String = ""
                                    Dim MasSmuf As String()

                                    DP = k(20).TextString
                                    DP = DP.Remove(0, DP.IndexOf("#") + 1)
                                    If (k(20).TextString.ToString.Contains("#") = True) Then
                                        MASDP = k(20).TextString.Substring(0, k(20).TextString.IndexOf("#"))
                                    Else
                                        MASDP = ""
                                    End If
                                    ' The text before '#' in attribute 20 is split at '^'.
                                    ' Without a '^' SprotSMuf stays empty.
                                    MasSmuf = MASDP.Split("^")
                                    MASDP = MasSmuf(0)
                                    If MasSmuf.Length > 1 Then SprotSMuf = MasSmuf(1)

                                    DataGridView2.Item(18, DataGridView2.RowCount - 1).Value = DP
                                    DataGridView2.Item(24, DataGridView2.RowCount - 1).Tag = MASDP
                                    DataGridView2.Item(25, DataGridView2.RowCount - 1).Tag = SprotSMuf

                                    ' Column 23 joins attributes 6 to 17, twelve values, with '^'.
                                    ' An empty attribute still keeps its place, so each attribute
                                    ' is identified by its position in the string.
                                    DataGridView2.Item(23, DataGridView2.RowCount - 1).Value = k(6).TextString +
                                       "^" + k(7).TextString + "^" + k(8).TextString + "^" + k(9).TextString _
                                        + "^" + k(10).TextString + "^" + k(11).TextString + "^" + k(12).TextString _
                                        + "^" + k(13).TextString + "^" + k(14).TextString + "^" + k(15).TextString _
                                        + "^" + k(16).TextString + "^" + k(17).TextString

                                    ' Column 15 is set to True only for "С колодцем". For any
                                    ' other value it is left untouched rather than set to False.
                                    If l(58).value = "С колодцем" Then
                                        DataGridView2.Item(15, DataGridView2.RowCount - 1).Value = True
                                    End If

                                End If

                                ' ГНБ blocks use other property slots: the length is in property 4
                                ' and the angle in property 5. Column 15 is cleared to "". This
                                ' block type never collects pipes, because the matching step below
                                ' handles only cable lines and couplings.
                                If ii.EffectiveName = "ГНБ" Then
                                    DataGridView2.Item(6, DataGridView2.RowCount - 1).Value = ii.EffectiveName
                                    DataGridView2.Item(8, DataGridView2.RowCount - 1).Value = CStr(l(4).value)
                                    DataGridView2.Item(9, DataGridView2.RowCount - 1).Value = k(1).TextString
                                    DataGridView2.Item(10, DataGridView2.RowCount - 1).Value = k(3).TextString
                                    DataGridView2.Item(11, DataGridView2.RowCount - 1).Value = k(4).TextString

                                    Iznachalo = Obj.Insertionpoint
                                    Iznachalo(2) = 0

                                    Iznkonechalo(0) = Iznachalo(0) + l(4).value * Math.Cos(l(5).value)
                                    Iznkonechalo(1) = Iznachalo(1) + l(4).value * Math.Sin(l(5).value)
                                    Iznkonechalo(2) = 0

                                    DataGridView2.Item(12, DataGridView2.RowCount - 1).Value = Iznachalo
                                    DataGridView2.Item(13, DataGridView2.RowCount - 1).Value = Iznkonechalo
                                    DataGridView2.Item(15, DataGridView2.RowCount - 1).Value = ""
                                    Try
                                        Dim Soprot As String = ""
                                        ' For ГНБ, column 17 holds properties 13, 32 and 34
                                        ' unchanged, then properties 26, 28 and 30 multiplied by
                                        ' 1000 and rounded, so 0.125 gives "125". No comma
                                        ' replacement is done here.
                                        Soprot = CStr(l(13).value) & "^" & CStr(l(32).value) & "^" & CStr(l(34).value)
                                        Soprot = Soprot & "^" & CStr(Math.Round(l(26).value * 1000)) & "^" & CStr(Math.Round(l(28).value * 1000)) & "^" & CStr(Math.Round(l(30).value * 1000))

                                        DataGridView2.Item(17, DataGridView2.RowCount - 1).Value = Soprot
                                    Catch ex As Exception

                                    End Try

                                    Dim DP As String = ""
                                    Dim MASDP As String = ""

                                    ' This is the same '#' split as for cable lines, taken from
                                    ' attribute 7.
                                    DP = k(7).TextString
                                    DP = DP.Remove(0, DP.IndexOf("#") + 1)
                                    If (k(7).TextString.ToString.Contains("#") = True) Then
                                        MASDP = k(7).TextString.Substring(0, k(7).TextString.IndexOf("#"))
                                    Else
                                        MASDP = ""
                                    End If

                                    DataGridView2.Item(18, DataGridView2.RowCount - 1).Value = DP
                                    DataGridView2.Item(24, DataGridView2.RowCount - 1).Tag = MASDP

                                    ' For curved crossings, attribute 5 carries MText
                                    ' formatting. Each "\W" code is removed up to the next
                                    ' ';' after it or, if there is none, the next '}'. Only the text
                                    ' before the first "\P" is kept. Example:
                                    ' "\W0.8;ГНБ-1\Pxx" becomes "ГНБ-1". If any step throws,
                                    ' tekstNadpisi keeps what was stripped so far. The loop cannot
                                    ' repeat endlessly, because a code with no ';' or '}'
                                    ' after it ends the stripping.
                                    If l(13).value = "7) Кривое ГНБ" Then
                                        Dim tekstNadpisi As String = k(5).TextString
                                        Try
                                            While tekstNadpisi.Contains("\W")
                                                Dim indexo As Integer = tekstNadpisi.IndexOf("\W")
                                                Dim indexo2 As Integer
                                                If tekstNadpisi.IndexOf(";", indexo) >= 0 Then indexo2 = tekstNadpisi.IndexOf(";", indexo) Else indexo2 = tekstNadpisi.IndexOf("}", indexo)
                                                If indexo2 < indexo Then Exit Try
                                                tekstNadpisi = tekstNadpisi.Remove(indexo, indexo2 - indexo + 1)
                                            End While
                                            ' After the cut, "{\L", every "}" and "%%U" are
                                            ' removed. If no "\P" remains, IndexOf returns -1 and
                                            ' Substring throws, so these removals are skipped as
                                            ' well.
                                            tekstNadpisi = tekstNadpisi.Substring(0, tekstNadpisi.IndexOf("\P")).Replace("{\L", "").Replace("}", "").Replace("%%U", "")
                                        Catch ex As Exception
                                        End Try
                                        DataGridView2.Item(14, DataGridView2.RowCount - 1).Value = tekstNadpisi
                                    Else
                                        ' Straight crossings show attribute 6 unchanged.
                                        DataGridView2.Item(14, DataGridView2.RowCount - 1).Value = k(6).TextString
                                    End If

                                End If

                                ' Seven accumulators collect the pipes attached to this row:
                                ' lengths (NA1), attribute 0 texts (NAP1), text after '#' (NA2),
                                ' handles (NA3), diameters (NAP2), depths (NAP3) and positions
                                ' (GOZ). Each is ';'-joined in the same order, so the i-th entry
                                ' of every list describes the same pipe. PTV stays 0 until the
                                ' first pipe is added, which avoids a leading ';'.
                                Dim NAP1 As String = ""
                                Dim NAP2 As String = ""
                                Dim NAP3 As String = ""
                                Dim NA1 As String = ""
                                Dim NA2 As String = ""
                                Dim NA3 As String = ""
                                Dim GOZ As String = ""

                                Try
                                    ' Iznachalo and Iznkonechalo are the points computed above for
                                    ' this block. This test therefore relies on the cable-line or
                                    ' coupling branch having run first in this iteration.
                                    If Imaliniya = "Кабельная линия" Or Imaliniya = "Муфта" Then

                                        Dim PTV As Integer = 0

                                        ' For single-line variants, a pipe belongs to the cable
                                        ' when its insertion point lies on the segment, meaning
                                        ' its distances to both ends add up to the cable length
                                        ' once both are formatted to three decimals. Example: for
                                        ' cable (0, 0)-(10, 0), a pipe at (4, 0) gives 6 + 4 = 10
                                        ' and matches. A pipe at (4, 0.1) gives a sum of 10.00208,
                                        ' so "10.002" is compared with "10.000" and there is no
                                        ' match.
                                        If l(8).value = "1) 1 Линия" Or l(8).value = "2) 1 Линия с ВОЛС" Then
                                            Dim KRAB As Double = Math.Sqrt((Iznachalo(0) - Iznkonechalo(0)) * (Iznachalo(0) - Iznkonechalo(0)) + (Iznachalo(1) - Iznkonechalo(1)) * (Iznachalo(1) - Iznkonechalo(1)))
                                            ' U runs over the recorded pipes only up to KolVO - 1,
                                            ' so the unused slots at the end of MAS are never
                                            ' read.
                                            For U = 0 To KolVO - 1
                                                If MAS(U, 20) = "1" Then

                                                    Dim StepTo1 As Double = Math.Sqrt(((MAS(U, 1) - Iznkonechalo(0)) * (MAS(U, 1) - Iznkonechalo(0))) + ((MAS(U, 2) - Iznkonechalo(1)) * (MAS(U, 2) - Iznkonechalo(1))))
                                                    Dim StepTo2 As Double = Math.Sqrt(((Iznachalo(0) - MAS(U, 1)) * (Iznachalo(0) - MAS(U, 1))) + ((Iznachalo(1) - MAS(U, 2)) * (Iznachalo(1) - MAS(U, 2))))
                                                    If Format(StepTo1 + StepTo2, "0.000") = Format(KRAB, "0.000") Then

                                                        If PTV = 0 Then NA1 = MAS(U, 5) Else NA1 = NA1 + ";" + MAS(U, 5)
                                                        If PTV = 0 Then NAP1 = MAS(U, 6) Else NAP1 = NAP1 + ";" + MAS(U, 6)
                                                        If PTV = 0 Then NA2 = MAS(U, 10) Else NA2 = NA2 + ";" + MAS(U, 10)
                                                        If PTV = 0 Then NA3 = MAS(U, 0) Else NA3 = NA3 + ";" + MAS(U, 0)
                                                        If PTV = 0 Then NAP2 = MAS(U, 18) Else NAP2 = NAP2 + ";" + MAS(U, 18)
                                                        If PTV = 0 Then NAP3 = MAS(U, 17) Else NAP3 = NAP3 + ";" + MAS(U, 17)

                                                        Try
                                                            Dim MANAP As String = ""
                                                            ' A pipe whose rotation differs from the cable angle
                                                            ' by more than 1 radian has its length (MAS column 15)
                                                            ' subtracted from its distance. Each entry is "distance from
                                                            ' cable start^pipe length". Entries are joined with
                                                            ' ';' and shown as the tooltip of column 27.
                                                            If Math.Abs(MAS(U, 16) - l(4).value) > 1 Then
                                                                MANAP = CStr(StepTo2 - CDbl(MAS(U, 15))) + "^" + MAS(U, 5)
                                                            Else
                                                                MANAP = CStr(StepTo2) + "^" + MAS(U, 5)
                                                            End If

                                                            If PTV = 0 Then GOZ = MANAP Else GOZ = GOZ & ";" & MANAP
                                                        Catch ex As Exception
                                                        End Try
                                                        PTV = 1
                                                        ' Claiming the pipe stops any later cable, polyline
                                                        ' or multiline from listing it again.
                                                        MAS(U, 20) = "0"
                                                    End If
                                                End If
                                            Next
                                        Else
                                            ' Multi-line variants also accept pipes beside the
                                            ' cable. Heron's formula gives the triangle's area
                                            ' from its three side lengths, and 2 × area / KRAB is
                                            ' the pipe's perpendicular distance from the cable
                                            ' line. Math.Max(0, ...) keeps rounding on nearly
                                            ' collinear points from producing the square root of a
                                            ' negative number.
                                            Dim KRAB As Double = Math.Sqrt((Iznachalo(0) - Iznkonechalo(0)) * (Iznachalo(0) - Iznkonechalo(0)) + (Iznachalo(1) - Iznkonechalo(1)) * (Iznachalo(1) - Iznkonechalo(1)))
                                            For U = 0 To KolVO - 1
                                                If MAS(U, 20) = "1" Then

                                                    Dim StepTo1 As Double = Math.Sqrt(((MAS(U, 1) - Iznkonechalo(0)) * (MAS(U, 1) - Iznkonechalo(0))) + ((MAS(U, 2) - Iznkonechalo(1)) * (MAS(U, 2) - Iznkonechalo(1))))
                                                    Dim StepTo2 As Double = Math.Sqrt(((Iznachalo(0) - MAS(U, 1)) * (Iznachalo(0) - MAS(U, 1))) + ((Iznachalo(1) - MAS(U, 2)) * (Iznachalo(1) - MAS(U, 2))))
                                                    Dim HH1 As Double = (KRAB + StepTo1 + StepTo2) / 2
                                                    Dim HH2 As Double = 2 * Math.Sqrt(Math.Max(0.0, HH1 * (HH1 - KRAB) * (HH1 - StepTo1) * (HH1 - StepTo2))) / KRAB
                                                    ' The height, less 0.001, is checked against
                                                    ' property 24 after both are rounded to three
                                                    ' decimals. The pipe must also be nearer to each
                                                    ' cable end than the cable is long, which keeps
                                                    ' pipes beyond either end out.
                                                    If Math.Round(HH2 - 0.001, 3) <= Math.Round(CDbl(l(24).value), 3) And KRAB > StepTo1 And KRAB > StepTo2 Then

                                                        If PTV = 0 Then NA1 = MAS(U, 5) Else NA1 = NA1 + ";" + MAS(U, 5)
                                                        If PTV = 0 Then NAP1 = MAS(U, 6) Else NAP1 = NAP1 + ";" + MAS(U, 6)
                                                        If PTV = 0 Then NA2 = MAS(U, 10) Else NA2 = NA2 + ";" + MAS(U, 10)
                                                        If PTV = 0 Then NA3 = MAS(U, 0) Else NA3 = NA3 + ";" + MAS(U, 0)
                                                        If PTV = 0 Then NAP2 = MAS(U, 18) Else NAP2 = NAP2 + ";" + MAS(U, 18)
                                                        If PTV = 0 Then NAP3 = MAS(U, 17) Else NAP3 = NAP3 + ";" + MAS(U, 17)

                                                        Try
                                                            Dim MANAP As String = ""
                                                            If Math.Abs(MAS(U, 16) - l(4).value) > 1 Then
                                                                ' The position along the cable comes from
                                                                ' Pythagoras, using the start distance and the
                                                                ' height. Example: for cable (0, 0)-(10, 0) and a
                                                                ' pipe at (4, 0.3), StepTo2 ≈ 4.0112 and the height
                                                                ' is 0.3, so the position is √(16.09 − 0.09) = 4.
                                                                ' With property 24 at 0.5 the pipe passes the test
                                                                ' above, since 4.01 and 6.01 are both under 10.
                                                                MANAP = CStr(Math.Sqrt(StepTo2 * StepTo2 - HH2 * HH2) - CDbl(MAS(U, 15))) + "^" + MAS(U, 5)
                                                            Else
                                                                MANAP = CStr(Math.Sqrt(StepTo2 * StepTo2 - HH2 * HH2)) + "^" + MAS(U, 5)
                                                            End If
                                                            If PTV = 0 Then GOZ = MANAP Else GOZ = GOZ & ";" & MANAP
                                                        Catch ex As Exception
                                                        End Try
                                                        PTV = 1
                                                        MAS(U, 20) = "0"

                                                    End If
                                                End If
                                            Next
                                        End If

                                    End If

                                Catch ex As Exception

                                End Try

                                ' The lists are written even when nothing matched, leaving empty
                                ' strings, and ГНБ rows always get empty lists. Only the Value of
                                ' column 24 is set, so the '#' text stored earlier in its Tag is
                                ' kept.
                                DataGridView2.Item(24, DataGridView2.RowCount - 1).Value = NA1
                                DataGridView2.Item(25, DataGridView2.RowCount - 1).Value = NAP1
                                DataGridView2.Item(26, DataGridView2.RowCount - 1).Value = NA2

                                ' Depths and diameters are carried as the Tags of columns 26 and
                                ' 27, and the positions as the tooltip of column 27.
                                DataGridView2.Item(26, DataGridView2.RowCount - 1).Tag = NAP3

                                DataGridView2.Item(27, DataGridView2.RowCount - 1).Value = NA3

                                DataGridView2.Item(27, DataGridView2.RowCount - 1).Tag = NAP2
                                DataGridView2.Item(27, DataGridView2.RowCount - 1).ToolTipText = GOZ

                                ' The attribute array and the property array themselves are kept
                                ' in columns 28 and 29 for code that reads the grid later.
                                DataGridView2.Item(28, DataGridView2.RowCount - 1).Value = k
                                DataGridView2.Item(29, DataGridView2.RowCount - 1).Value = l

                            Catch ex As Exception

                            End Try
                        End If

                    End If

                    ' Polylines are read through their "KVL_proekt" XData. In the XData layout the
                    ' first value is the application name, so the data used here starts at index
                    ' 1. Index 1 is the name, 2 the "factor*offset" length rule, 3 an override
                    ' length, 4 a '#' text and 5 a '^' pair. When GetXData returns nothing,
                    ' indexing MASXData throws and the polyline gets no row.
                    If ii.ObjectName = "AcDbPolyline" Then
                        Try
                            Obj = ii
                            Dim MASXData As Object = Nothing
                            Dim XCod As Object = Nothing

                            Obj.GetXData("KVL_proekt", XCod, MASXData)

                            Dim DP As String = MASXData(4)
                            DP = DP.Remove(0, DP.IndexOf("#") + 1)

                            ' The name from XData index 1 fills column 2 and produces the same
                            ' digit-run sort key as the block rows.
                            n = MASXData(1)

                            Dim HA1 As String
                            HA1 = n

                            Dim results = (From M As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(HA1, "[0-9]+(\[0-9]+)?")
                                           Select M.Groups(0).Value).ToArray

                            DataGridView2.Rows.Add()
                            DataGridView2.Item(0, DataGridView2.RowCount - 1).Value = Obj.Handle
                            DataGridView2.Item(2, DataGridView2.RowCount - 1).Value = n

                            If results.Length = 1 Then DataGridView2.Item(3, DataGridView2.RowCount - 1).Value = CDbl(results(0)) * 10000
                            If results.Length = 2 Then DataGridView2.Item(3, DataGridView2.RowCount - 1).Value = CDbl(results(0)) * 10000 + CDbl(results(1))
                            If results.Length <> 1 And results.Length <> 2 Then
                                DataGridView2.Item(2, DataGridView2.RowCount - 1).Value = "-//-"
                                DataGridView2.Item(3, DataGridView2.Rows.Count - 1).Value = 900000000.0
                            End If

                            DataGridView2.Item(6, DataGridView2.RowCount - 1).Value = "Кабельная полилиния"

                            ' The length is factor × drawn length + offset, taken from the text
                            ' "factor*offset". For example, "1*2" on a 100-unit polyline gives
                            ' 102, shown as "102,00". Column 9 takes the XData override instead
                            ' when that value is neither "" nor "0".
                            Dim masl As String() = MASXData(2).ToString.Split("*")
                            DataGridView2.Item(8, DataGridView2.RowCount - 1).Value = Format(CDbl(masl(0)) * Obj.Length + CDbl(masl(1)), "0.00").Replace(".", ",")

                            If MASXData(3) <> "" And MASXData(3) <> "0" Then
                                DataGridView2.Item(9, DataGridView2.RowCount - 1).Value = MASXData(3)
                            Else
                                DataGridView2.Item(9, DataGridView2.RowCount - 1).Value = Format(CDbl(masl(0)) * Obj.Length + CDbl(masl(1)), "0.00").Replace(".", ",")
                            End If

                            Dim DP0 As String = ""
                            If MASXData(4).Contains("#") = True Then
                                DP0 = MASXData(4).Substring(0, MASXData(4).IndexOf("#"))
                            Else
                                DP0 = ""
                            End If

                            Try
                                ' A value "a^b" with exactly two parts puts a and b in the Tags of
                                ' columns 2 and 3. The value "" or "0" clears both Tags, and any
                                ' other shape leaves them unset.
                                If MASXData(5) <> "" And MASXData(5) <> "0" Then
                                    Dim Masla As String() = MASXData(5).ToString.Split("^")
                                    If Masla.Length = 2 Then
                                        DataGridView2.Item(2, DataGridView2.RowCount - 1).Tag = Masla(0)
                                        DataGridView2.Item(3, DataGridView2.RowCount - 1).Tag = Masla(1)
                                    End If
                                Else
                                    DataGridView2.Item(2, DataGridView2.RowCount - 1).Tag = ""
                                    DataGridView2.Item(3, DataGridView2.RowCount - 1).Tag = ""
                                End If
                            Catch ex As Exception

                            End Try

                            ' As for the blocks, the text after '#' in XData index 4 goes to
                            ' column 18 and the text before it goes to column 24's Tag.
                            DataGridView2.Item(18, DataGridView2.RowCount - 1).Value = DP
                            DataGridView2.Item(24, DataGridView2.RowCount - 1).Tag = DP0

                            Dim NAP1 As String = ""
                            Dim NAP2 As String = ""
                            Dim NAP3 As String = ""
                            Dim NA1 As String = ""
                            Dim NA2 As String = ""
                            Dim NA3 As String = ""
                            Dim GOZ As String = ""

                            Dim PTV As Integer = 0

                            Try
                                ' Column 10 marks the object kind: 0 for a polyline and 1 for a
                                ' multiline. Column 11 holds the raw coordinate array, with its
                                ' element count as the Tag.
                                DataGridView2.Item(10, DataGridView2.RowCount - 1).Value = 0

                                DataGridView2.Item(11, DataGridView2.RowCount - 1).Value = Obj.Coordinates
                                DataGridView2.Item(11, DataGridView2.RowCount - 1).Tag = Obj.Coordinates.Length
                            Catch ex As Exception

                            End Try

                            Try
                                ' Lightweight polyline coordinates are a flat x, y list, so Number
                                ' is twice the vertex count. The first and last pairs give the
                                ' start and end, with Z set to 0.
                                Dim Iz As Double() = Obj.Coordinates
                                Dim Number As Double = Obj.Coordinates.Length
                                Dim MassiveLinii1(2) As Double
                                Dim MassiveLinii2(2) As Double

                                MassiveLinii1(0) = Iz(0)
                                MassiveLinii1(1) = Iz(1)
                                MassiveLinii1(2) = 0

                                MassiveLinii2(0) = Iz(Number - 2)
                                MassiveLinii2(1) = Iz(Number - 1)
                                MassiveLinii2(2) = 0

                                DataGridView2.Item(12, DataGridView2.RowCount - 1).Value = MassiveLinii1
                                DataGridView2.Item(13, DataGridView2.RowCount - 1).Value = MassiveLinii2

                                ' Ch is the index of the last segment, which is the vertex count
                                ' minus 2. For example, 4 vertices give Number 8 and Ch 2, so m
                                ' runs from 0 to 2 over three segments, each from vertex m to
                                ' vertex m + 1.
                                Dim Ch As Double = (Number / 2 - 2)
                                For m = 0 To Ch
                                    Dim MassiveLinii11(2) As Double
                                    Dim MassiveLinii22(2) As Double
                                    MassiveLinii11(0) = Iz(m * 2)
                                    MassiveLinii11(1) = Iz(m * 2 + 1)

                                    MassiveLinii22(0) = Iz(m * 2 + 2)
                                    MassiveLinii22(1) = Iz(m * 2 + 3)

                                    Dim Krab As Double = Math.Sqrt(((MassiveLinii11(0) - MassiveLinii22(0)) * (MassiveLinii11(0) - MassiveLinii22(0))) + ((MassiveLinii11(1) - MassiveLinii22(1)) * (MassiveLinii11(1) - MassiveLinii22(1))))

                                    Dim StepTo11 As Double
                                    Dim StepTo22 As Double
                                    ' This is the same on-segment test as for single-line cables,
                                    ' with the same three-decimal comparison, repeated for each
                                    ' segment. Pipes claimed on an earlier segment are skipped on
                                    ' later ones.
                                    For U = 0 To KolVO - 1
                                        If MAS(U, 20) = "1" Then
                                            StepTo11 = Math.Sqrt(((MAS(U, 1) - MassiveLinii22(0)) * (MAS(U, 1) - MassiveLinii22(0))) + ((MAS(U, 2) - MassiveLinii22(1)) * (MAS(U, 2) - MassiveLinii22(1))))
                                            StepTo22 = Math.Sqrt(((MassiveLinii11(0) - MAS(U, 1)) * (MassiveLinii11(0) - MAS(U, 1))) + ((MassiveLinii11(1) - MAS(U, 2)) * (MassiveLinii11(1) - MAS(U, 2))))
                                            If Format(StepTo11 + StepTo22, "0.000") = Format(Krab, "0.000") Then

                                                If PTV = 0 Then NA1 = MAS(U, 5) Else NA1 = NA1 + ";" + MAS(U, 5)
                                                If PTV = 0 Then NAP1 = MAS(U, 6) Else NAP1 = NAP1 + ";" + MAS(U, 6)
                                                If PTV = 0 Then NA2 = MAS(U, 10) Else NA2 = NA2 + ";" + MAS(U, 10)
                                                If PTV = 0 Then NA3 = MAS(U, 0) Else NA3 = NA3 + ";" + MAS(U, 0)
                                                If PTV = 0 Then NAP2 = MAS(U, 18) Else NAP2 = NAP2 + ";" + MAS(U, 18)
                                                If PTV = 0 Then NAP3 = MAS(U, 17) Else NAP3 = NAP3 + ";" + MAS(U, 17)

                                                Try
                                                    Dim MANAP As String = ""
                                                    ' The pipe's rotation is compared with this
                                                    ' segment's angle, and a difference of more than 1
                                                    ' radian subtracts the pipe length. The distance is
                                                    ' measured from the segment's start rather than the
                                                    ' polyline's start, and the segment index m is
                                                    ' appended. For example, "4^12,35^1" is a pipe 4
                                                    ' units into segment 1 with length text "12,35".
                                                    Dim Ugol As Double = Activdoc.Utility.AngleFromXAxis(MassiveLinii11, MassiveLinii22)
                                                    If Math.Abs(MAS(U, 16) - Ugol) > 1 Then
                                                        MANAP = CStr(StepTo22 - CDbl(MAS(U, 15))) + "^" + MAS(U, 5) + "^" + CStr(m)
                                                    Else
                                                        MANAP = CStr(StepTo22) + "^" + MAS(U, 5) + "^" + CStr(m)
                                                    End If

                                                    If PTV = 0 Then GOZ = MANAP Else GOZ = GOZ & ";" & MANAP
                                                Catch ex As Exception
                                                End Try
                                                PTV = 1
                                                MAS(U, 20) = "0"

                                            End If
                                        End If
                                    Next

                                Next
                                ' The lists are written once, after every segment has been
                                ' searched, so a polyline row collects pipes from all of its
                                ' segments.
                                DataGridView2.Item(24, DataGridView2.RowCount - 1).Value = NA1
                                DataGridView2.Item(25, DataGridView2.RowCount - 1).Value = NAP1
                                DataGridView2.Item(26, DataGridView2.RowCount - 1).Value = NA2
                                DataGridView2.Item(26, DataGridView2.RowCount - 1).Tag = NAP3

                                DataGridView2.Item(27, DataGridView2.RowCount - 1).Value = NA3
                                DataGridView2.Item(27, DataGridView2.RowCount - 1).Tag = NAP2
                                DataGridView2.Item(27, DataGridView2.RowCount - 1).ToolTipText = GOZ

                            Catch ex As Exception

                            End Try

                        Catch ex As Exception

                        End Try
                    End If
                    ' Multilines follow the same steps as polylines, with two differences. Their
                    ' XData length rule is applied to the summed segment length, and pipes with a
                    ' half spread can match beside a segment.
                    If ii.ObjectName = "AcDbMline" Then
                        Try
                            Obj = ii
                            Dim MASXData As Object = Nothing
                            Dim XCod As Object = Nothing

                            Obj.GetXData("KVL_proekt", XCod, MASXData)

                            Dim DP As String = MASXData(4)
                            DP = DP.Remove(0, DP.IndexOf("#") + 1)

                            n = MASXData(1)

                            Dim HA1 As String
                            HA1 = n

                            Dim results = (From M As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(HA1, "[0-9]+(\[0-9]+)?")
                                           Select M.Groups(0).Value).ToArray

                            DataGridView2.Rows.Add()
                            DataGridView2.Item(0, DataGridView2.RowCount - 1).Value = Obj.Handle
                            DataGridView2.Item(2, DataGridView2.RowCount - 1).Value = n

                            If results.Length = 1 Then DataGridView2.Item(3, DataGridView2.RowCount - 1).Value = CDbl(results(0)) * 10000
                            If results.Length = 2 Then DataGridView2.Item(3, DataGridView2.RowCount - 1).Value = CDbl(results(0)) * 10000 + CDbl(results(1))
                            If results.Length <> 1 And results.Length <> 2 Then
                                DataGridView2.Item(2, DataGridView2.RowCount - 1).Value = "-//-"
                                DataGridView2.Item(3, DataGridView2.Rows.Count - 1).Value = 900000000.0
                            End If

                            DataGridView2.Item(6, DataGridView2.RowCount - 1).Value = "Кабельная мультилиния"

                            ' The length rule is split here, but it is applied only after the
                            ' segment loop, once the length is known.
                            Dim masl As String() = MASXData(2).ToString.Split("*")

                            Dim DP0 As String = ""
                            If MASXData(4).Contains("#") = True Then
                                DP0 = MASXData(4).Substring(0, MASXData(4).IndexOf("#"))
                            Else
                                DP0 = ""
                            End If

                            Try
                                If MASXData(5) <> "" And MASXData(5) <> "0" Then
                                    Dim Masla As String() = MASXData(5).ToString.Split("^")
                                    If Masla.Length = 2 Then
                                        DataGridView2.Item(2, DataGridView2.RowCount - 1).Tag = Masla(0)
                                        DataGridView2.Item(3, DataGridView2.RowCount - 1).Tag = Masla(1)
                                    End If
                                Else
                                    DataGridView2.Item(2, DataGridView2.RowCount - 1).Tag = ""
                                    DataGridView2.Item(3, DataGridView2.RowCount - 1).Tag = ""
                                End If
                            Catch ex As Exception

                            End Try

                            DataGridView2.Item(18, DataGridView2.RowCount - 1).Value = DP
                            DataGridView2.Item(24, DataGridView2.RowCount - 1).Tag = DP0

                            Dim NAP1 As String = ""
                            Dim NAP2 As String = ""
                            Dim NAP3 As String = ""
                            Dim NA1 As String = ""
                            Dim NA2 As String = ""
                            Dim NA3 As String = ""
                            Dim GOZ As String = ""

                            Dim PTV As Integer = 0
                            ' dlinaMultilinii starts at 0 for each multiline and is summed segment
                            ' by segment below.
                            Dim dlinaMultilinii As Double = 0

                            Try
                                DataGridView2.Item(10, DataGridView2.RowCount - 1).Value = 1

                                DataGridView2.Item(11, DataGridView2.RowCount - 1).Value = Obj.Coordinates
                                DataGridView2.Item(11, DataGridView2.RowCount - 1).Tag = Obj.Coordinates.Length
                            Catch ex As Exception

                            End Try

                            Try
                                ' Multiline coordinates are x, y, z triples, so vertices sit three
                                ' values apart and Ch is the vertex count minus 2. Here the start
                                ' and end keep their Z values.
                                Dim Iz As Double() = Obj.Coordinates
                                Dim Number As Double = Obj.Coordinates.Length
                                Dim MassiveLinii1(2) As Double
                                Dim MassiveLinii2(2) As Double

                                MassiveLinii1(0) = Iz(0)
                                MassiveLinii1(1) = Iz(1)
                                MassiveLinii1(2) = Iz(2)

                                MassiveLinii2(0) = Iz(Number - 3)
                                MassiveLinii2(1) = Iz(Number - 2)
                                MassiveLinii2(2) = Iz(Number - 1)
                                DataGridView2.Item(12, DataGridView2.RowCount - 1).Value = MassiveLinii1
                                DataGridView2.Item(13, DataGridView2.RowCount - 1).Value = MassiveLinii2

                                Dim Ch As Double = (Number / 3 - 2)
                                For m = 0 To Ch
                                    Dim MassiveLinii11(2) As Double
                                    Dim MassiveLinii22(2) As Double
                                    MassiveLinii11(0) = Iz(m * 3)
                                    MassiveLinii11(1) = Iz(m * 3 + 1)
                                    MassiveLinii11(2) = Iz(m * 3 + 2)

                                    MassiveLinii22(0) = Iz(m * 3 + 3)
                                    MassiveLinii22(1) = Iz(m * 3 + 4)
                                    MassiveLinii22(2) = Iz(m * 3 + 5)

                                    Dim Krab As Double = Math.Sqrt(((MassiveLinii11(0) - MassiveLinii22(0)) * (MassiveLinii11(0) - MassiveLinii22(0))) + ((MassiveLinii11(1) - MassiveLinii22(1)) * (MassiveLinii11(1) - MassiveLinii22(1))))
                                    ' dlinaMultilinii sums the 2D segment lengths into the multiline
                                    ' length. If the loop throws part-way, the length below is
                                    ' computed from the segments summed so far.
                                    dlinaMultilinii = dlinaMultilinii + Krab

                                    Dim StepTo11 As Double
                                    Dim StepTo22 As Double
                                    Dim HH1 As Double
                                    Dim HH3 As Double
                                    Dim StepTo12 As Double = 0

                                    For u = 0 To KolVO - 1
                                        If MAS(u, 20) = "1" Then

                                            ' Column 19 chooses the test. Zero means the
                                            ' single-line on-segment check. A non-zero value means
                                            ' the perpendicular distance must be within that half
                                            ' spread and the pipe must lie between the segment
                                            ' ends, as for multi-line cable blocks.
                                            StepTo12 = MAS(u, 19)
                                            If StepTo12 = 0 Then
                                                StepTo11 = Math.Sqrt(((MAS(u, 1) - MassiveLinii22(0)) * (MAS(u, 1) - MassiveLinii22(0))) + ((MAS(u, 2) - MassiveLinii22(1)) * (MAS(u, 2) - MassiveLinii22(1))))
                                                StepTo22 = Math.Sqrt(((MassiveLinii11(0) - MAS(u, 1)) * (MassiveLinii11(0) - MAS(u, 1))) + ((MassiveLinii11(1) - MAS(u, 2)) * (MassiveLinii11(1) - MAS(u, 2))))
                                                If Format(StepTo11 + StepTo22, "0.000") = Format(Krab, "0.000") Then

                                                    If PTV = 0 Then NA1 = MAS(u, 5) Else NA1 = NA1 + ";" + MAS(u, 5)
                                                    If PTV = 0 Then NAP1 = MAS(u, 6) Else NAP1 = NAP1 + ";" + MAS(u, 6)
                                                    If PTV = 0 Then NA2 = MAS(u, 10) Else NA2 = NA2 + ";" + MAS(u, 10)
                                                    If PTV = 0 Then NA3 = MAS(u, 0) Else NA3 = NA3 + ";" + MAS(u, 0)
                                                    If PTV = 0 Then NAP2 = MAS(u, 18) Else NAP2 = NAP2 + ";" + MAS(u, 18)
                                                    If PTV = 0 Then NAP3 = MAS(u, 17) Else NAP3 = NAP3 + ";" + MAS(u, 17)

                                                    Try
                                                        Dim MANAP As String = ""
                                                        Dim Ugol As Double = Activdoc.Utility.AngleFromXAxis(MassiveLinii11, MassiveLinii22)
                                                        If Math.Abs(MAS(u, 16) - Ugol) > 1 Then
                                                            MANAP = CStr(StepTo22 - CDbl(MAS(u, 15))) + "^" + MAS(u, 5) + "^" + CStr(m)
                                                        Else
                                                            MANAP = CStr(StepTo22) + "^" + MAS(u, 5) + "^" + CStr(m)
                                                        End If

                                                        If PTV = 0 Then GOZ = MANAP Else GOZ = GOZ & ";" & MANAP
                                                    Catch ex As Exception
                                                    End Try
                                                    PTV = 1
                                                    MAS(u, 20) = "0"

                                                End If
                                            Else
                                                StepTo11 = Math.Sqrt(((MAS(u, 1) - MassiveLinii22(0)) * (MAS(u, 1) - MassiveLinii22(0))) + ((MAS(u, 2) - MassiveLinii22(1)) * (MAS(u, 2) - MassiveLinii22(1))))
                                                StepTo22 = Math.Sqrt(((MassiveLinii11(0) - MAS(u, 1)) * (MassiveLinii11(0) - MAS(u, 1))) + ((MassiveLinii11(1) - MAS(u, 2)) * (MassiveLinii11(1) - MAS(u, 2))))
                                                HH1 = (Krab + StepTo11 + StepTo22) / 2
                                                HH3 = 2 * Math.Sqrt(Math.Max(0.0, HH1 * (HH1 - Krab) * (HH1 - StepTo11) * (HH1 - StepTo22))) / Krab
                                                If Math.Round(HH3 - 0.001, 3) <= Math.Round(StepTo12, 3) And Krab > StepTo11 And Krab > StepTo22 Then

                                                    If PTV = 0 Then NA1 = MAS(u, 5) Else NA1 = NA1 + ";" + MAS(u, 5)
                                                    If PTV = 0 Then NAP1 = MAS(u, 6) Else NAP1 = NAP1 + ";" + MAS(u, 6)
                                                    If PTV = 0 Then NA2 = MAS(u, 10) Else NA2 = NA2 + ";" + MAS(u, 10)
                                                    If PTV = 0 Then NA3 = MAS(u, 0) Else NA3 = NA3 + ";" + MAS(u, 0)
                                                    If PTV = 0 Then NAP2 = MAS(u, 18) Else NAP2 = NAP2 + ";" + MAS(u, 18)
                                                    If PTV = 0 Then NAP3 = MAS(u, 17) Else NAP3 = NAP3 + ";" + MAS(u, 17)

                                                    Try
                                                        Dim MANAP As String = ""
                                                        Dim Ugol As Double = Activdoc.Utility.AngleFromXAxis(MassiveLinii11, MassiveLinii22)
                                                        If Math.Abs(MAS(u, 16) - Ugol) > 1 Then
                                                            MANAP = CStr(Math.Sqrt(StepTo22 * StepTo22 - HH3 * HH3) - CDbl(MAS(u, 15))) + "^" + MAS(u, 5) + "^" + CStr(m)
                                                        Else
                                                            MANAP = CStr(Math.Sqrt(StepTo22 * StepTo22 - HH3 * HH3)) + "^" + MAS(u, 5) + "^" + CStr(m)
                                                        End If

                                                        If PTV = 0 Then GOZ = MANAP Else GOZ = GOZ & ";" & MANAP

                                                    Catch ex As Exception
                                                    End Try
                                                    PTV = 1
                                                    MAS(u, 20) = "0" 'Пометку наличия на линию убираем
                                                End If
                                            End If
                                        End If
                                    Next

                                Next
                                DataGridView2.Item(24, DataGridView2.RowCount - 1).Value = NA1
                                DataGridView2.Item(25, DataGridView2.RowCount - 1).Value = NAP1
                                DataGridView2.Item(26, DataGridView2.RowCount - 1).Value = NA2
                                DataGridView2.Item(26, DataGridView2.RowCount - 1).Tag = NAP3

                                DataGridView2.Item(27, DataGridView2.RowCount - 1).Value = NA3
                                DataGridView2.Item(27, DataGridView2.RowCount - 1).Tag = NAP2
                                DataGridView2.Item(27, DataGridView2.RowCount - 1).ToolTipText = GOZ

                            Catch ex As Exception

                            End Try

                            ' The length and column 9 are set after the segment loop, because
                            ' dlinaMultilinii is complete only then. An error while parsing masl
                            ' skips both values, and the row keeps its other columns.
                            DataGridView2.Item(8, DataGridView2.RowCount - 1).Value = Format(CDbl(masl(0)) * dlinaMultilinii + CDbl(masl(1)), "0.00").Replace(".", ",")

                            If MASXData(3) <> "" And MASXData(3) <> "0" Then
                                DataGridView2.Item(9, DataGridView2.RowCount - 1).Value = MASXData(3)
                            Else
                                DataGridView2.Item(9, DataGridView2.RowCount - 1).Value = Format(CDbl(masl(0)) * dlinaMultilinii + CDbl(masl(1)), "0.00").Replace(".", ",")
                            End If

                        Catch ex As Exception

                        End Try
                    End If
                Next
            Catch ex As Exception

            End Try

            Try
                ' The ascending sort on the column 3 keys puts rows in line-and-section order,
                ' with "-//-" rows last. A failed sort is ignored, and SORTIROVCA still runs
                ' afterwards.
                DataGridView2.Sort(DataGridView2.Columns.Item(3), System.ComponentModel.ListSortDirection.Ascending)
            Catch ex As Exception

            End Try
            SORTIROVCA()

        Catch ex As Exception

        End Try

    End Sub

End Class
