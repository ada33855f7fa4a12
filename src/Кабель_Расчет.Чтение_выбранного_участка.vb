' Builds the rows of DataGridView2 from a drawing selection of block references. The work takes
' two passes over the same selection. The first pass gathers every "Труба" block into the local
' MASSIV_XY table: its handle, insertion point, a category label, its formatted length and
' attribute texts, plus an availability flag. The second pass adds one grid row per "Кабельная
' линия", "Муфта" or "ГНБ" block on the given layer. Each row gets its number key, attributes,
' start and end points and a '^'-joined property record. Cable and coupling rows also claim the
' still-free pipes that lie along their segment. The rows are then sorted by the number key and
' SORTIROVCA is called. Exceptions are caught at every level, so a failing entity leaves its row
' partly filled and processing continues.
Partial Class Кабель_Расчет
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Imaliniy is compared with each block's Layer and copied into column 4. objSelSet is
    ''' late-bound, must expose Count and is enumerated twice. The loose typing here depends on late
    ''' binding.
    ''' </summary>
    Public Sub MASSIVVIBtab(ByVal Imaliniy As String, ByVal objSelSet As Object)
        Try
            Dim oBlkRef = Nothing
            Dim en
            Dim EntBlkRef, AttVal
            Dim NomNiti As String = ""
            Dim s As Integer = 0
            Dim AttValPoint
            ' The two loops each call PerformStep once per object, whatever its type, so the bar
            ' reaches Maximum after both passes.
            ProgressBar1.Minimum = 0
            ProgressBar1.Value = 0
            ProgressBar1.Step = 1
            ProgressBar1.Visible = True
            ' The maximum is twice the selection size because both passes step the bar. For
            ' example, 50 selected objects give a maximum of 100.
            ProgressBar1.Maximum = objSelSet.Count * 2
            ' Clears the previous result so each call rebuilds the grid from scratch.
            DataGridView2.RowCount = 0
            ' Rows 0 to 10000, columns 0 to 20. Column 0 is the handle, 1 and 2 the insertion X
            ' and Y, 3 the category label and 5 the length text. Column 6 holds attribute 0, 8 and
            ' 9 hold the start and end point text, and 10 holds attribute 6 after '#'. Column 20
            ' is "1" while the pipe is unclaimed. A pipe beyond row 10000 throws inside its own
            ' Try and is dropped.
            Dim MASSIV_XY(10000, 20)
            ' kolor counts the pipes stored so far and later bounds the pipe search in the second
            ' pass.
            Dim kolor As Integer = 0
            Try
                Dim TX0() As Double
                Dim TX1() As Double
                ' TX0 is replaced by the Insertionpoint array on each pipe, and TX1 receives the
                ' computed end point.
                ReDim TX0(2)
                ReDim TX1(2)
                For Each en In objSelSet
                    ProgressBar1.PerformStep()
                    If en.ObjectName = "AcDbBlockReference" Then
                        ' EffectiveName gives the block definition's name even for dynamic block
                        ' references.
                        If en.EffectiveName = "Труба" Then
                            Try
                                ' Attributes and dynamic properties are read by position, so the
                                ' indexes below depend on the order inside the block definition.
                                EntBlkRef = en.GetAttributes()
                                AttVal = en.GetDynamicBlockProperties()
                                TX0 = en.Insertionpoint
                                MASSIV_XY(kolor, 0) = en.Handle
                                MASSIV_XY(kolor, 1) = TX0(0)
                                MASSIV_XY(kolor, 2) = TX0(1)
                                ' Property 5 selects the category. Values not listed in these
                                ' three checks leave column 3 empty, and this method never reads
                                ' column 3 again.
                                If AttVal(5).value = "1) На 1 ЛИНИЮ" Or AttVal(5).value = "2) На 2 ЛИНИИ" Or AttVal(5).value = "3) На 3 ЛИНИИ" Then MASSIV_XY(kolor, 3) = "Трубный блок"
                                If AttVal(5).value = "6) Под дорогой 1 Линия" Or AttVal(5).value = "7) Под дорогой 2 Линии" Or AttVal(5).value = "8) Под дорогой 3 Линии" Then MASSIV_XY(kolor, 3) = "Труба под дорогой"
                                If AttVal(5).value = "4) С футляром d710" Then MASSIV_XY(kolor, 3) = "Труба с футляром"

                                ' Property 0 is the length, rounded to two decimals and given a
                                ' comma separator whatever the culture. For example, 12.3456
                                ' becomes "12.35" and then "12,35".
                                MASSIV_XY(kolor, 5) = Format(AttVal(0).value, "0.00").Replace(".", ",")
                                MASSIV_XY(kolor, 6) = EntBlkRef(0).TextString
                                TX0(2) = 0
                                ' The end point is the start plus length (property 0) along angle
                                ' (property 1), taken as radians. For example, start (100, 50),
                                ' length 10 and angle 0 give (110, 50).
                                TX1(0) = TX0(0) + AttVal(0).value * Math.Cos(AttVal(1).value)
                                TX1(1) = TX0(1) + AttVal(0).value * Math.Sin(AttVal(1).value)
                                TX1(2) = 0
                                ' Both points are kept only as text; the pipe matching later uses
                                ' columns 1 and 2, the insertion point alone.
                                MASSIV_XY(kolor, 8) = (Format(TX0(0), "0.0000") & "; " & Format(TX0(1), "0.0000"))
                                MASSIV_XY(kolor, 9) = (Format(TX1(0), "0.0000") & "; " & Format(TX1(1), "0.0000"))
                                Try
                                    Dim zz As String = ""
                                    zz = EntBlkRef(6).TextString
                                    ' This keeps the text after the first '#'. "A#B#C" gives
                                    ' "B#C". With no '#', IndexOf returns -1, so Remove(0, 0)
                                    ' keeps the whole text.
                                    zz = zz.Remove(0, zz.IndexOf("#") + 1)
                                    ' If attribute 6 is missing, the inner Try lets the pipe be
                                    ' stored without column 10.
                                    MASSIV_XY(kolor, 10) = zz

                                Catch ex As Exception

                                End Try
                                ' "1" marks the pipe as free. The second pass sets it to "0" when
                                ' a cable row claims it, so each pipe is attached to at most one
                                ' row.
                                MASSIV_XY(kolor, 20) = "1"
                                ' kolor advances only when every step above succeeded, so a pipe
                                ' that throws earlier has its slot reused by the next pipe.
                                kolor = kolor + 1
                            Catch ex As Exception

                            End Try
                        End If
                    End If

                Next
            Catch ex As Exception

            End Try
            ' The second pass runs after all pipes are collected, so every cable row can be
            ' matched against the full pipe table.
            Try
                For Each oText In objSelSet
                    ProgressBar1.PerformStep()
                    If oText.ObjectName = "AcDbBlockReference" Then
                        ' Only blocks on the requested layer become rows. Pipes were gathered from
                        ' every layer.
                        If oText.Layer = Imaliniy Then
                            oBlkRef = oText
                            Dim KoordinataOsnov(2) As Double
                            Dim KoordinataFinishOsnov(2) As Double

                            If oText.EffectiveName = "Кабельная линия" Or oText.EffectiveName = "Муфта" Or oText.EffectiveName = "ГНБ" Then


                                ' The roles of the names flip here: en now holds the attributes
                                ' and EntBlkRef the dynamic properties, the opposite of the first
                                ' pass.
                                en = oBlkRef.GetAttributes()
                                EntBlkRef = oBlkRef.GetDynamicBlockProperties()
                                AttValPoint = oBlkRef.Insertionpoint
                                Try
                                    ' Attribute 0 carries the row's number text, which becomes
                                    ' both the label and the sort key.
                                    NomNiti = en(0).TextString
                                    Dim input As String = NomNiti
                                    ' For text without '[', each match is a run of consecutive
                                    ' digits. For example, "12.3" yields {"12", "3"}.
                                    Dim matches As String() = System.Text.RegularExpressions.Regex.Matches(input, "[0-9]+(\[0-9]+)?").Cast(Of Object).Select(Function(M) CType(M, System.Text.RegularExpressions.Match)).Select(Function(M) M.Groups(0).Value).ToArray()

                                    DataGridView2.Rows.Add()
                                    DataGridView2(0, DataGridView2.RowCount - 1).Value = oBlkRef.Handle
                                    DataGridView2(2, DataGridView2.RowCount - 1).Value = NomNiti
                                    ' A single number N gives key N*10000. For example, "5" gives
                                    ' 50000.
                                    If matches.Length = 1 Then DataGridView2(3, DataGridView2.RowCount - 1).Value = CDbl(matches(0)) * 10000

                                    ' Two numbers give first*10000 + second. For example, "12.3"
                                    ' gives 120003, so it sorts after "12" (120000) and before
                                    ' "13" (130000).
                                    If matches.Length = 2 Then DataGridView2(3, DataGridView2.RowCount - 1).Value = CDbl(matches(0)) * 10000 + CDbl(matches(1))


                                    ' No numbers, or more than two, replaces the label with
                                    ' "-//-". The key becomes 900000000, which places the row
                                    ' after every row whose first number is below 90000.
                                    If Not matches.Length = 1 And Not matches.Length = 2 Then
                                        DataGridView2(2, DataGridView2.RowCount - 1).Value = "-//-"
                                        DataGridView2(3, DataGridView2.Rows.Count - 1).Value = 900000000.0
                                    End If
                                    DataGridView2(4, DataGridView2.RowCount - 1).Value = Imaliniy

                                    ' Cable line rows take their length from property 3 and their
                                    ' angle from property 4.
                                    If oText.EffectiveName = "Кабельная линия" Then
                                        DataGridView2(6, DataGridView2.RowCount - 1).Value = oText.EffectiveName
                                        ' When property 8 is "15) Точка", column 8 shows "0"
                                        ' instead of the length property.
                                        If EntBlkRef(8).value = "15) Точка" Then
                                            DataGridView2(8, DataGridView2.RowCount - 1).Value = "0"
                                        Else : DataGridView2(8, DataGridView2.RowCount - 1).Value = CStr(EntBlkRef(3).value)
                                        End If

                                        DataGridView2(9, DataGridView2.RowCount - 1).Value = en(1).TextString
                                        DataGridView2(10, DataGridView2.RowCount - 1).Value = en(3).TextString
                                        DataGridView2(11, DataGridView2.RowCount - 1).Value = en(4).TextString


                                        KoordinataOsnov = oBlkRef.Insertionpoint
                                        ' Z is forced to 0 so the end point and all distances
                                        ' below are planar.
                                        KoordinataOsnov(2) = 0



                                        ' For example, a start of (0, 0), length 10 and angle pi/2
                                        ' give an end near (0, 10).
                                        KoordinataFinishOsnov(0) = KoordinataOsnov(0) + (EntBlkRef(3).value * Math.Cos(EntBlkRef(4).value))
                                        KoordinataFinishOsnov(1) = KoordinataOsnov(1) + (EntBlkRef(3).value * Math.Sin(EntBlkRef(4).value))
                                        KoordinataFinishOsnov(2) = 0


                                        ' The Double arrays themselves are stored in the cells,
                                        ' not text.
                                        DataGridView2(12, DataGridView2.RowCount - 1).Value = KoordinataOsnov
                                        DataGridView2(13, DataGridView2.RowCount - 1).Value = KoordinataFinishOsnov


                                        Try
                                            Dim VozvratniyZnachenie As String = ""
                                            ' Builds a '^'-separated record of properties 8, 24,
                                            ' 26, 32, 13 and 38, with dots turned into commas.
                                            ' Three 0/1 flags for properties 40, 15 and 41 follow,
                                            ' giving nine fields. If any index is missing, column
                                            ' 17 stays empty.
                                            VozvratniyZnachenie = CStr(EntBlkRef(8).value) & "^" & CStr(EntBlkRef(24).value).Replace(".", ",") & "^" & CStr(EntBlkRef(26).value).Replace(".", ",")
                                            VozvratniyZnachenie = VozvratniyZnachenie & "^" & CStr(EntBlkRef(32).value).Replace(".", ",") & "^" & CStr(EntBlkRef(13).value).Replace(".", ",") & "^" & CStr(EntBlkRef(38).value).Replace(".", ",")
                                            If EntBlkRef(40).value = 1 Then
                                                VozvratniyZnachenie = VozvratniyZnachenie & "^" & "1"
                                            Else
                                                VozvratniyZnachenie = VozvratniyZnachenie & "^" & "0"
                                            End If
                                            If EntBlkRef(15).value = 1 Then
                                                VozvratniyZnachenie = VozvratniyZnachenie & "^" & "1"
                                            Else
                                                VozvratniyZnachenie = VozvratniyZnachenie & "^" & "0"
                                            End If
                                            If EntBlkRef(41).value = 1 Then
                                                VozvratniyZnachenie = VozvratniyZnachenie & "^" & "1"
                                            Else
                                                VozvratniyZnachenie = VozvratniyZnachenie & "^" & "0"
                                            End If
                                            DataGridView2(17, DataGridView2.RowCount - 1).Value = VozvratniyZnachenie
                                        Catch ex As Exception

                                        End Try

                                        Dim Dn As String = ""
                                        Dim zd As String = ""
                                        Dn = en(5).TextString
                                        ' Column 18 gets the text after the first '#' of attribute
                                        ' 5, and the Tag of column 24 gets the text before it. For
                                        ' example, "AB#CD" gives "CD" and "AB". With no '#', the
                                        ' whole text goes to 18 and the Tag is empty.
                                        Dn = Dn.Remove(0, Dn.IndexOf("#") + 1)
                                        If en(5).TextString.ToString.Contains("#") Then
                                            zd = en(5).TextString.Substring(0, en(5).TextString.IndexOf("#"))
                                        Else
                                            zd = ""
                                        End If

                                        DataGridView2(18, DataGridView2.RowCount - 1).Value = Dn
                                        ' Tag is used because the Value of column 24 is
                                        ' overwritten later with the matched pipe lengths.
                                        DataGridView2(24, DataGridView2.RowCount - 1).Tag = zd

                                    End If

                                    ' Coupling rows follow the cable layout but read the '#' field
                                    ' from attribute 20. They also put attribute 5 in column 14
                                    ' and the flags from property 58 in column 15.
                                    If oText.EffectiveName = "Муфта" Then
                                        DataGridView2(6, DataGridView2.RowCount - 1).Value = oText.EffectiveName
                                        DataGridView2(8, DataGridView2.RowCount - 1).Value = CStr(EntBlkRef(3).value)
                                        DataGridView2(9, DataGridView2.RowCount - 1).Value = en(1).TextString
                                        DataGridView2(10, DataGridView2.RowCount - 1).Value = en(3).TextString
                                        DataGridView2(11, DataGridView2.RowCount - 1).Value = en(4).TextString


                                        KoordinataOsnov = oBlkRef.Insertionpoint
                                        KoordinataOsnov(2) = 0

                                        KoordinataFinishOsnov(0) = KoordinataOsnov(0) + (EntBlkRef(3).value * Math.Cos(EntBlkRef(4).value))
                                        KoordinataFinishOsnov(1) = KoordinataOsnov(1) + (EntBlkRef(3).value * Math.Sin(EntBlkRef(4).value))
                                        KoordinataFinishOsnov(2) = 0


                                        DataGridView2(12, DataGridView2.RowCount - 1).Value = KoordinataOsnov
                                        DataGridView2(13, DataGridView2.RowCount - 1).Value = KoordinataFinishOsnov
                                        DataGridView2(14, DataGridView2.RowCount - 1).Value = en(5).TextString

                                        Try
                                            Dim VozvratniyZnachenie As String = ""
                                            ' Same nine-field record as for cable lines.
                                            VozvratniyZnachenie = CStr(EntBlkRef(8).value) & "^" & CStr(EntBlkRef(24).value).Replace(".", ",") & "^" & CStr(EntBlkRef(26).value).Replace(".", ",")
                                            VozvratniyZnachenie = VozvratniyZnachenie & "^" & CStr(EntBlkRef(32).value).Replace(".", ",") & "^" & CStr(EntBlkRef(13).value).Replace(".", ",") & "^" & CStr(EntBlkRef(38).value).Replace(".", ",")
                                            If EntBlkRef(40).value = 1 Then
                                                VozvratniyZnachenie = VozvratniyZnachenie & "^" & "1"
                                            Else
                                                VozvratniyZnachenie = VozvratniyZnachenie & "^" & "0"
                                            End If
                                            If EntBlkRef(15).value = 1 Then
                                                VozvratniyZnachenie = VozvratniyZnachenie & "^" & "1"
                                            Else
                                                VozvratniyZnachenie = VozvratniyZnachenie & "^" & "0"
                                            End If
                                            If EntBlkRef(41).value = 1 Then
                                                VozvratniyZnachenie = VozvratniyZnachenie & "^" & "1"
                                            Else
                                                VozvratniyZnachenie = VozvratniyZnachenie & "^" & "0"
                                            End If
                                            DataGridView2(17, DataGridView2.RowCount - 1).Value = VozvratniyZnachenie
                                        Catch ex As Exception

                                        End Try

                                        Dim Dn As String = ""
                                        Dim zd As String = ""
                                        Dim zd1 As String = ""
                                        Dn = en(20).TextString
                                        ' If attribute 20 has no '#', Dn keeps the whole text, as
                                        ' above.
                                        Dn = Dn.Remove(0, Dn.IndexOf("#") + 1)
                                        If en(20).TextString.ToString.Contains("#") Then
                                            zd = en(20).TextString.Substring(0, en(20).TextString.IndexOf("#"))
                                        Else
                                            zd = ""
                                        End If
                                        ' The text before '#' is split at '^'. Without a '^'
                                        ' zd1 stays empty.
                                        Dim elem As String() = zd.Split("^")
                                        zd = elem(0)
                                        If elem.Length > 1 Then zd1 = elem(1)
                                        DataGridView2(18, DataGridView2.RowCount - 1).Value = Dn
                                        DataGridView2(24, DataGridView2.RowCount - 1).Tag = zd
                                        DataGridView2(25, DataGridView2.RowCount - 1).Tag = zd1

                                        ' Attributes 6 to 17 are joined with '^', giving twelve
                                        ' fields in column 23.
                                        DataGridView2(23, DataGridView2.RowCount - 1).Value = en(6).TextString + "^" + en(7).TextString + "^" + en(8).TextString + "^" + en(9).TextString + "^" + en(10).TextString + "^" + en(11).TextString + "^" + en(12).TextString + "^" + en(13).TextString + "^" + en(14).TextString + "^" + en(15).TextString + "^" + en(16).TextString + "^" + en(17).TextString
                                        ' Column 15 is set to True only for "С колодцем" and is
                                        ' otherwise left untouched.
                                        If EntBlkRef(58).value = "С колодцем" Then DataGridView2(15, DataGridView2.RowCount - 1).Value = True
                                    End If

                                    ' ГНБ blocks keep length in property 4 and angle in property
                                    ' 5, one index later than the other two kinds.
                                    If oText.EffectiveName = "ГНБ" Then
                                        DataGridView2(6, DataGridView2.RowCount - 1).Value = oText.EffectiveName
                                        DataGridView2(8, DataGridView2.RowCount - 1).Value = CStr(EntBlkRef(4).value)
                                        DataGridView2(9, DataGridView2.RowCount - 1).Value = en(1).TextString
                                        DataGridView2(10, DataGridView2.RowCount - 1).Value = en(3).TextString
                                        DataGridView2(11, DataGridView2.RowCount - 1).Value = en(4).TextString


                                        KoordinataOsnov = oBlkRef.Insertionpoint
                                        KoordinataOsnov(2) = 0

                                        KoordinataFinishOsnov(0) = KoordinataOsnov(0) + (EntBlkRef(4).value * Math.Cos(EntBlkRef(5).value))
                                        KoordinataFinishOsnov(1) = KoordinataOsnov(1) + (EntBlkRef(4).value * Math.Sin(EntBlkRef(5).value))
                                        KoordinataFinishOsnov(2) = 0


                                        DataGridView2(12, DataGridView2.RowCount - 1).Value = KoordinataOsnov
                                        DataGridView2(13, DataGridView2.RowCount - 1).Value = KoordinataFinishOsnov

                                        ' Column 15 is set to an empty string for these rows.
                                        DataGridView2(15, DataGridView2.RowCount - 1).Value = ""

                                        Try
                                            Dim VozvratniyZnachenie As String = ""
                                            ' The record holds properties 13, 32 and 34 as they
                                            ' are, then properties 26, 28 and 30 times 1000,
                                            ' rounded. Math.Round rounds halves to even by
                                            ' default. For example, 0.1234 becomes "123".
                                            VozvratniyZnachenie = CStr(EntBlkRef(13).value) & "^" & CStr(EntBlkRef(32).value) & "^" & CStr(EntBlkRef(34).value)
                                            VozvratniyZnachenie = VozvratniyZnachenie & "^" & CStr(Math.Round(EntBlkRef(26).value * 1000)) & "^" & CStr(Math.Round(EntBlkRef(28).value * 1000)) & "^" & CStr(Math.Round(EntBlkRef(30).value * 1000))


                                            DataGridView2(17, DataGridView2.RowCount - 1).Value = VozvratniyZnachenie
                                        Catch ex As Exception

                                        End Try

                                        Dim Dn As String = ""
                                        Dim zd As String = ""

                                        Dn = en(7).TextString
                                        ' The same '#' split as above, applied to attribute 7.
                                        Dn = Dn.Remove(0, Dn.IndexOf("#") + 1)
                                        If en(7).TextString.ToString.Contains("#") Then
                                            zd = en(7).TextString.Substring(0, en(7).TextString.IndexOf("#"))
                                        Else
                                            zd = ""
                                        End If
                                        DataGridView2(18, DataGridView2.RowCount - 1).Value = Dn
                                        DataGridView2(24, DataGridView2.RowCount - 1).Tag = zd
                                        ' For curved drilling, attribute 5 is cleaned of the MText
                                        ' width code "\W0.8000;" and its "\P" paragraph breaks
                                        ' become line breaks. Otherwise attribute 6 is used as it
                                        ' is.
                                        If EntBlkRef(13).value = "7) Кривое ГНБ" Then
                                            DataGridView2(14, DataGridView2.RowCount - 1).Value = en(5).TextString.ToString.Replace("\W0.8000;", "").Replace("\P", vbCrLf)
                                        Else
                                            DataGridView2(14, DataGridView2.RowCount - 1).Value = en(6).TextString
                                        End If

                                    End If
                                    ' These collect, ';'-joined, the matched pipes' lengths (col
                                    ' 5), attribute 0 texts (col 6), '#' suffixes (col 10) and
                                    ' handles (col 0).
                                    Dim strLength As String = ""
                                    Dim strLength1 As String = ""
                                    Dim strLength2 As String = ""
                                    Dim strLength3 As String = ""

                                    Try
                                        ' Only cable lines and couplings claim pipes. ГНБ rows
                                        ' keep four empty strings.
                                        If oText.EffectiveName = "Кабельная линия" Or oText.EffectiveName = "Муфта" Then
                                            Dim kolor1 As Integer = 0
                                            ' For the two single-line variants, a pipe matches
                                            ' only if its insertion point lies on the segment.
                                            If EntBlkRef(8).value = "1) 1 Линия" Or EntBlkRef(8).value = "2) 1 Линия с ВОЛС" Then
                                                ' KABEL is the planar segment length between the
                                                ' start and end points computed above.
                                                Dim KABEL As Double = Math.Sqrt((KoordinataOsnov(0) - KoordinataFinishOsnov(0)) * (KoordinataOsnov(0) - KoordinataFinishOsnov(0)) + (KoordinataOsnov(1) - KoordinataFinishOsnov(1)) * (KoordinataOsnov(1) - KoordinataFinishOsnov(1)))
                                                ' Rows are processed in selection order and claimed
                                                ' pipes are skipped, so an earlier row takes a
                                                ' shared pipe first.
                                                For r = 0 To kolor - 1
                                                    If MASSIV_XY(r, 20) = "1" Then

                                                        Dim KABEL1 As Double = Math.Sqrt((MASSIV_XY(r, 1) - KoordinataFinishOsnov(0)) * (MASSIV_XY(r, 1) - KoordinataFinishOsnov(0)) + (MASSIV_XY(r, 2) - KoordinataFinishOsnov(1)) * (MASSIV_XY(r, 2) - KoordinataFinishOsnov(1)))
                                                        Dim KABEL2 As Double = Math.Sqrt((KoordinataOsnov(0) - MASSIV_XY(r, 1)) * (KoordinataOsnov(0) - MASSIV_XY(r, 1)) + (KoordinataOsnov(1) - MASSIV_XY(r, 2)) * (KoordinataOsnov(1) - MASSIV_XY(r, 2)))

                                                        ' A point is on the segment when its distances to
                                                        ' the two ends add up to the segment length,
                                                        ' compared as 3-decimal text. For (0,0) to (10,0), a
                                                        ' pipe at (4,0) gives 6 + 4 = 10 and matches. A pipe
                                                        ' at (4,0.5) gives about 10.052 and does not.
                                                        If Format(KABEL1 + KABEL2, "0.000") = Format(KABEL, "0.000") Then
                                                            ' kolor1 is 0 until the first match, so the first
                                                            ' value starts each list without a leading ';'. Two
                                                            ' pipes of 5 and 3.5 give "5,00;3,50".
                                                            If kolor1 = 0 Then
                                                                strLength = MASSIV_XY(r, 5)
                                                            Else : strLength = strLength + ";" + MASSIV_XY(r, 5)
                                                            End If
                                                            If kolor1 = 0 Then
                                                                strLength1 = MASSIV_XY(r, 6)
                                                            Else : strLength1 = strLength1 + ";" + MASSIV_XY(r, 6)
                                                            End If
                                                            If kolor1 = 0 Then
                                                                strLength2 = MASSIV_XY(r, 10)
                                                            Else : strLength2 = strLength2 + ";" + MASSIV_XY(r, 10)
                                                            End If
                                                            If kolor1 = 0 Then
                                                                strLength3 = MASSIV_XY(r, 0)
                                                            Else
                                                                strLength3 = strLength3 + ";" + MASSIV_XY(r, 0)
                                                            End If
                                                            kolor1 = 1
                                                            ' Claims the pipe so no later row can list it again.
                                                            MASSIV_XY(r, 20) = "0"
                                                        End If

                                                    End If
                                                Next

                                            Else
                                                ' Other line variants accept pipes near the segment,
                                                ' not only on it.
                                                Dim KABEL As Double = Math.Sqrt((KoordinataOsnov(0) - KoordinataFinishOsnov(0)) * (KoordinataOsnov(0) - KoordinataFinishOsnov(0)) + (KoordinataOsnov(1) - KoordinataFinishOsnov(1)) * (KoordinataOsnov(1) - KoordinataFinishOsnov(1)))
                                                For r = 0 To kolor - 1
                                                    If MASSIV_XY(r, 20) = "1" Then

                                                        Dim KABEL1 As Double = Math.Sqrt((MASSIV_XY(r, 1) - KoordinataFinishOsnov(0)) * (MASSIV_XY(r, 1) - KoordinataFinishOsnov(0)) + (MASSIV_XY(r, 2) - KoordinataFinishOsnov(1)) * (MASSIV_XY(r, 2) - KoordinataFinishOsnov(1)))
                                                        Dim KABEL2 As Double = Math.Sqrt((KoordinataOsnov(0) - MASSIV_XY(r, 1)) * (KoordinataOsnov(0) - MASSIV_XY(r, 1)) + (KoordinataOsnov(1) - MASSIV_XY(r, 2)) * (KoordinataOsnov(1) - MASSIV_XY(r, 2)))
                                                        ' This is Heron's formula. p is the semi-perimeter
                                                        ' of the triangle made by the two ends and the pipe
                                                        ' point, and Visota = 2*area/KABEL is the point's
                                                        ' distance from the line. Math.Max removes tiny
                                                        ' negative products that rounding gives for
                                                        ' collinear points.
                                                        Dim p As Double = (KABEL + KABEL1 + KABEL2) / 2
                                                        Dim Visota As Double = 2 * Math.Sqrt(Math.Max(0.0, p * (p - KABEL) * (p - KABEL1) * (p - KABEL2))) / KABEL
                                                        ' A pipe matches when its distance minus 0.001 does
                                                        ' not exceed property 24 and it is closer than the
                                                        ' segment length to both ends. Take segment
                                                        ' (0,0)-(10,0) and a pipe at (4,0.3): the height is
                                                        ' 0.3, so it matches if property 24 is at least
                                                        ' 0.299. A zero-length segment yields NaN and
                                                        ' matches nothing.
                                                        If Math.Round(Visota - 0.001, 3, MidpointRounding.AwayFromZero) <= Math.Round(CDbl(EntBlkRef(24).value), 3, MidpointRounding.AwayFromZero) And KABEL > KABEL1 And KABEL > KABEL2 Then
                                                            If kolor1 = 0 Then
                                                                strLength = MASSIV_XY(r, 5)
                                                            Else : strLength = strLength + ";" + MASSIV_XY(r, 5)
                                                            End If
                                                            If kolor1 = 0 Then
                                                                strLength1 = MASSIV_XY(r, 6)
                                                            Else : strLength1 = strLength1 + ";" + MASSIV_XY(r, 6)
                                                            End If
                                                            If kolor1 = 0 Then
                                                                strLength2 = MASSIV_XY(r, 10)
                                                            Else : strLength2 = strLength2 + ";" + MASSIV_XY(r, 10)
                                                            End If
                                                            If kolor1 = 0 Then
                                                                strLength3 = MASSIV_XY(r, 0)
                                                            Else : strLength3 = strLength3 + ";" + MASSIV_XY(r, 0)
                                                            End If
                                                            kolor1 = 1
                                                            MASSIV_XY(r, 20) = "0"
                                                        End If

                                                    End If
                                                Next

                                            End If
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    ' Every row writes the four lists here, empty for ГНБ and for
                                    ' rows without matches. The Tag of column 24 set earlier is
                                    ' kept.
                                    DataGridView2(24, DataGridView2.RowCount - 1).Value = strLength
                                    DataGridView2(25, DataGridView2.RowCount - 1).Value = strLength1
                                    DataGridView2(26, DataGridView2.RowCount - 1).Value = strLength2
                                    DataGridView2(27, DataGridView2.RowCount - 1).Value = strLength3
                                    ' The attribute and property collections are kept in the row
                                    ' itself, in columns 28 and 29.
                                    DataGridView2(28, DataGridView2.RowCount - 1).Value = en
                                    DataGridView2(29, DataGridView2.RowCount - 1).Value = EntBlkRef
                                Catch ex As Exception

                                End Try
                            End If
                        End If
                    End If
                Next
            Catch ex As Exception

            End Try
            Try
                ' Sorts by the numeric key in column 3. If the sort throws, the rows stay in
                ' insertion order and SORTIROVCA still runs.
                DataGridView2.Sort(DataGridView2.Columns(3), System.ComponentModel.ListSortDirection.Ascending)
            Catch ex As Exception

            End Try
            ' Called only after sorting, so it sees the rows in key order.
            SORTIROVCA()
        Catch ex As Exception

        End Try
    End Sub

End Class
