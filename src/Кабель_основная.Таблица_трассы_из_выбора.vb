' Builds the cable route table from an AutoCAD selection set, reading block references, polylines
' and multilines through late-bound COM calls and filling DataGridView2 and DataGridView22. A
' first pass over the selection stores every visible "Труба" block in the shared array mass2: its
' handle, insertion point, length, labels, half-width and an unclaimed flag. A second pass turns
' cable, coupling and ГНБ blocks on the chosen layer into DataGridView2 rows. When ComboBox12
' selects index 1 or 2, it also turns polylines and multilines carrying KVL_proekt XData into
' DataGridView22 rows. During that pass, cable and coupling blocks, polylines and multilines claim
' the pipes whose insertion points lie on their segments, and a claimed pipe is flagged so no
' later object lists it again. Finally DataGridView2 is sorted on the numeric key in column 3 and
' SORTIROVCA runs; errors are swallowed at each level, so a failing object is skipped or its row
' is left partly filled.
Imports System.Text.RegularExpressions
Imports System.Data.SqlServerCe
Imports System.Math
Imports System.Data.SQLite
Imports Newtonsoft.Json
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports System.Drawing.Printing

Imports VB = Microsoft.VisualBasic


Partial Public Class Кабель_основная
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Imaliniy is the layer a block must be on to become a DataGridView2 row. objSelSet is
    ''' enumerated twice with For Each and must expose Count. The second pass reads the pipe data
    ''' gathered by the first, so the two loops must stay in this order.
    ''' </summary>
    Sub MASSIVVIBtab(ByVal Imaliniy As String, ByVal objSelSet As Object)
        Try
            Dim objCurBlockRef = Nothing, objCurBlockAtrs, dynPropColl, AtCoord
            Dim Har
            Dim ValueDlina As String = ""
            Dim RowElem As Integer = 0
            ' The progress bar starts at 0 and steps once per entity in each of the two passes,
            ' which is why Maximum is set to twice the selection count below.
            ToolStripProgressBar1.Minimum = 0
            ToolStripProgressBar1.Value = 0
            ToolStripProgressBar1.Step = 1
            Dim mass2(,) As Object
            Dim count2 As Integer
            ' Every ToolStrip1 item is hidden so that only the progress bar, made visible next,
            ' shows while the table is built.
            For i As Integer = 0 To ToolStrip1.Items.Count - 1
                ToolStrip1.Items(i).Visible = False
            Next
            ToolStripProgressBar1.Visible = True
            ToolStripProgressBar1.Maximum = objSelSet.Count * 2
            ' Both grids are emptied first, so rows from an earlier run never mix with this one.
            DataGridView2.RowCount = 0
            DataGridView22.RowCount = 0

            ' mass2 holds one row per pipe (rows 0 to 10000, columns 0 to 20), and count2 is the
            ' number of rows filled. Columns: 0 handle, 1 and 2 insertion X and Y, 3 kind label, 5
            ' length text, 6 first attribute, 8 and 9 end texts, DISTANCE the attribute 6 suffix,
            ' 19 half-width, 20 the "1"/"0" claim flag. Once all 10001 rows are used, the write to
            ' mass2(count2, 0) raises, the inner Catch swallows it, and further pipes are not
            ' recorded.
            ReDim mass2(10000, 20)
            count2 = 0
            Try
                ' AtCoord receives a block's insertion point and Har its computed far end; both
                ' are three-element arrays indexed 0 to 2.
                ReDim Har(2)
                ReDim AtCoord(2)
                ' Pass one reads only pipe blocks, on any layer. All other entities just advance
                ' the progress bar.
                For Each objEntity As Object In objSelSet
                    ToolStripProgressBar1.PerformStep()
                    ' ObjectName identifies the entity type. EffectiveName gives the block
                    ' definition name even for dynamic block instances, so every "Труба" variant
                    ' is caught.
                    If objEntity.ObjectName = "AcDbBlockReference" Then
                        If objEntity.EffectiveName = "Труба" Then
                            Try
                                ' Hidden pipes are skipped before anything is stored, so they can
                                ' never be matched to a cable or line.
                                If objEntity.Visible = False Then Continue For
                                objCurBlockAtrs = objEntity.GetAttributes
                                dynPropColl = objEntity.GetDynamicBlockProperties
                                AtCoord = objEntity.Insertionpoint
                                ' The row is written in place at index count2, and count2 only
                                ' advances at the end of this Try. If any property read fails
                                ' part-way, the half-written row is overwritten by the next pipe.
                                mass2(count2, 0) = objEntity.Handle
                                mass2(count2, 1) = AtCoord(0)
                                mass2(count2, 2) = AtCoord(1)

                                ' The kind label depends on dynamic property 5. The 1- to 3-line
                                ' variants give "Трубный блок", the road-crossing variants "Труба
                                ' под дорогой" and the d710 sleeve variant "Труба с футляром"; any
                                ' other value leaves column 3 empty.
                                Dim Param As String = dynPropColl(5).value
                                If Param = "1) На 1 ЛИНИЮ" Or Param = "2) На 2 ЛИНИИ" Or Param = "3) На 3 ЛИНИИ" Then mass2(count2, 3) = "Трубный блок"
                                If Param = "6) Под дорогой 1 Линия" Or Param = "7) Под дорогой 2 Линии" Or Param = "8) Под дорогой 3 Линии" Then mass2(count2, 3) = "Труба под дорогой"
                                If Param = "4) С футляром d710" Then mass2(count2, 3) = "Труба с футляром"
                                ' The length from property 0 is formatted with two decimals and
                                ' any point replaced by a comma, e.g. 12.5 becomes "12,50". These
                                ' texts are later joined into the owning row's pipe list.
                                mass2(count2, 5) = Format(dynPropColl(0).value, "0.00").Replace(".", ",")
                                mass2(count2, 6) = objCurBlockAtrs(0).TextString
                                AtCoord(2) = 0
                                ' The far end is the insertion point moved by the length (property
                                ' 0) along the angle (property 1, in radians as Cos and Sin
                                ' expect). For example, insertion (100, 50), length 10 and angle 0
                                ' give (110, 50).
                                Har(0) = AtCoord(0) + (dynPropColl(0).value * Cos(dynPropColl(1).value))
                                Har(1) = AtCoord(1) + (dynPropColl(0).value * Sin(dynPropColl(1).value))
                                Har(2) = 0


                                ' Columns 8 and 9 keep both ends as "x; y" text with four
                                ' decimals. The matching below uses the numeric columns 1 and 2
                                ' instead.
                                mass2(count2, 8) = Format(AtCoord(0), "0.0000") & "; " & Format(AtCoord(1), "0.0000")
                                mass2(count2, 9) = Format(Har(0), "0.0000") & "; " & Format(Har(1), "0.0000") ' объект второй кооридинаты

                                Try
                                    Dim Str As String = ""
                                    Str = objCurBlockAtrs(6).TextString
                                    ' Only the text after the first "#" is kept. IndexOf returns
                                    ' -1 when there is no "#", so Remove(0, 0) keeps the whole
                                    ' string. If attribute 6 is missing, the error is swallowed
                                    ' and the DISTANCE column stays empty for this pipe.
                                    Str = Str.Remove(0, Str.IndexOf("#") + 1)

                                    mass2(count2, DISTANCE) = Str
                                Catch ex As Exception

                                End Try
                                ' "1" marks the pipe as not yet assigned. The matching loops in
                                ' pass two set it to "0" when an object claims it.
                                mass2(count2, 20) = "1"



                                Try
                                    ' For the 2-line and 3-line variants, column 19 stores half of
                                    ' property 19 or 21 respectively. Multiline matching uses it
                                    ' as the allowed offset from the line. Other kinds leave it
                                    ' empty, which reads as 0 there and selects the exact
                                    ' on-segment test.
                                    If dynPropColl(5).value = "2) На 2 ЛИНИИ" Or dynPropColl(5).value = "7) Под дорогой 2 Линии" Then mass2(count2, 19) = dynPropColl(19).value / 2
                                    If dynPropColl(5).value = "3) На 3 ЛИНИИ" Or dynPropColl(5).value = "8) Под дорогой 3 Линии" Then mass2(count2, 19) = dynPropColl(21).value / 2
                                Catch ex As Exception

                                End Try


                                count2 = count2 + 1

                            Catch ex As Exception

                            End Try
                        End If
                    End If
                Next
            Catch ex As Exception

            End Try

            Try
                ' Pass two enumerates the same selection again, and the progress bar continues
                ' from its halfway point.
                For Each objEntity As Object In objSelSet
                    ToolStripProgressBar1.PerformStep()
                    If objEntity.ObjectName = "AcDbBlockReference" Then
                        ' Only blocks on the layer passed as Imaliniy become DataGridView2 rows.
                        ' The polyline and multiline branch further down does not check the layer.
                        If objEntity.Layer = Imaliniy Then
                            objCurBlockRef = objEntity
                            ' AtCoord and Har are reset for every block, so coordinates from the
                            ' previous block never reach this block's matching.
                            ReDim AtCoord(2), Har(2)

                            Dim Name As String = objEntity.EffectiveName
                            If Name = "Кабельная линия" Or Name = "Муфта" Or Name = "ГНБ" Then

                                ' Hidden cable, coupling and ГНБ blocks produce no row.
                                If objEntity.Visible = False Then Continue For
                                objCurBlockAtrs = objCurBlockRef.GetAttributes
                                dynPropColl = objCurBlockRef.GetDynamicBlockProperties
                                AtCoord = objCurBlockRef.Insertionpoint
                                Try
                                    ' The first attribute is shown unchanged in column 2 and also
                                    ' parsed into a numeric sort key. In ordinary text, each regex
                                    ' match is one run of digits.
                                    ValueDlina = objCurBlockAtrs(0).TextString
                                    Dim Reg As MatchCollection = Regex.Matches(ValueDlina, "[0-9]+(\[0-9]+)?")
                                    Dim Res As String() = (From M As Match In Reg
                                                           Select M.Groups(0).Value).ToArray

                                    DataGridView2.Rows.Add()

                                    DataGridView2(0, DataGridView2.RowCount - 1).Value = objCurBlockRef.Handle
                                    DataGridView2(2, DataGridView2.RowCount - 1).Value = ValueDlina
                                    ' One digit run n gives n × 10000, and two runs give first ×
                                    ' 10000 + second; for example, "12+345" yields 120345. The
                                    ' string-to-number conversion happens through late binding.
                                    If Res.Length = 1 Then DataGridView2(3, DataGridView2.RowCount - 1).Value = Res(0) * 10000
                                    If Res.Length = 2 Then DataGridView2(3, DataGridView2.RowCount - 1).Value = (Res(0) * 10000) + Res(1)
                                    ' Text with no digits, or with three or more digit runs, shows
                                    ' "-//-" and gets key 900000000. It therefore sorts after
                                    ' ordinary keys in the final ascending sort on column 3.
                                    If Res.Length <> 1 And Res.Length <> 2 Then
                                        DataGridView2(2, DataGridView2.RowCount - 1).Value = "-//-"
                                        DataGridView2(3, DataGridView2.Rows.Count - 1).Value = 900000000.0


                                    End If
                                    ' Column 4 records the layer the row came from.
                                    DataGridView2(4, DataGridView2.RowCount - 1).Value = Imaliniy

                                    If Name = "Кабельная линия" Then

                                        DataGridView2(6, DataGridView2.RowCount - 1).Value = objEntity.EffectiveName
                                        ' For the "15) Точка" variant, the length column is forced
                                        ' to "0". Every other variant takes its length from
                                        ' dynamic property 3.
                                        If dynPropColl(8).value = "15) Точка" Then
                                            DataGridView2(8, DataGridView2.RowCount - 1).Value = "0"
                                        Else
                                            DataGridView2(8, DataGridView2.RowCount - 1).Value = CStr(dynPropColl(3).value)
                                        End If

                                        ' Attributes 1, 3 and 4 go into columns 9, DISTANCE and 11
                                        ' by fixed index. A block with fewer attributes raises
                                        ' here, and the Try around the row leaves the rest of the
                                        ' row unset.
                                        DataGridView2(9, DataGridView2.RowCount - 1).Value = objCurBlockAtrs(1).TextString
                                        DataGridView2(DISTANCE, DataGridView2.RowCount - 1).Value = objCurBlockAtrs(3).TextString
                                        DataGridView2(11, DataGridView2.RowCount - 1).Value = objCurBlockAtrs(4).TextString
                                        AtCoord = objCurBlockRef.Insertionpoint
                                        AtCoord(2) = 0

                                        ' The far end follows the same rule as for pipes, but with
                                        ' the length from property 3 and the angle from property
                                        ' 4. For example, start (0, 0), length 10 and angle π/2
                                        ' give about (0, 10).
                                        Har(0) = AtCoord(0) + (dynPropColl(3).value * Cos(dynPropColl(4).value))
                                        Har(1) = AtCoord(1) + (dynPropColl(3).value * Sin(dynPropColl(4).value))
                                        Har(2) = 0

                                        ' Columns 12 and 13 hold the coordinate arrays themselves
                                        ' rather than text.
                                        DataGridView2(12, DataGridView2.RowCount - 1).Value = AtCoord
                                        DataGridView2(13, DataGridView2.RowCount - 1).Value = Har

                                        Try
                                            Dim Str As String = ""
                                            ' Column 17 becomes a "^"-separated record. It holds
                                            ' properties 8, 24, 26, 32, 13 and 38 with decimal
                                            ' points turned into commas, followed by three flags
                                            ' from properties 40, 15 and 41 (exactly 1 gives "1",
                                            ' anything else "0"). A failure while building it
                                            ' leaves only column 17 empty.
                                            Str = CStr(dynPropColl(8).value) & "^" & CStr(dynPropColl(24).value).Replace(".", ",") & "^" & CStr(dynPropColl(26).value).Replace(".", ",")
                                            Str += "^" & CStr(dynPropColl(32).value).Replace(".", ",") & "^" & CStr(dynPropColl(13).value).Replace(".", ",") & "^" & CStr(dynPropColl(38).value).Replace(".", ",")
                                            If dynPropColl(40).value = 1 Then
                                                Str += "^1"
                                            Else
                                                Str += "^0"
                                            End If

                                            If dynPropColl(15).value = 1 Then
                                                Str += "^1"
                                            Else
                                                Str += "^0"
                                            End If

                                            If dynPropColl(41).value = 1 Then
                                                Str += "^1"
                                            Else
                                                Str += "^0"
                                            End If


                                            DataGridView2(17, DataGridView2.RowCount - 1).Value = Str
                                        Catch ex As Exception

                                        End Try


                                        Dim Suma As String = ""
                                        Dim StrName As String = ""
                                        ' Attribute 5 is split at its first "#": the text after it
                                        ' goes to column 18, and the text before it becomes the
                                        ' Tag of column 24. Without a "#", column 18 gets the
                                        ' whole text and the Tag is empty.
                                        Suma = objCurBlockAtrs(5).TextString
                                        Suma = Suma.Remove(0, Suma.IndexOf("#") + 1)

                                        If objCurBlockAtrs(5).TextString.ToString.Contains("#") Then
                                            StrName = objCurBlockAtrs(5).TextString.Substring(0, objCurBlockAtrs(5).TextString.IndexOf("#"))
                                        Else : StrName = ""
                                        End If
                                        DataGridView2(18, DataGridView2.RowCount - 1).Value = Suma
                                        DataGridView2(24, DataGridView2.RowCount - 1).Tag = StrName
                                    End If


                                    If Name = "Муфта" Then
                                        ' Couplings fill the same columns as cable lines. Their
                                        ' length always comes from property 3 with no special
                                        ' case, and column 14 also receives attribute 5.
                                        DataGridView2(6, DataGridView2.RowCount - 1).Value = objEntity.EffectiveName
                                        DataGridView2(8, DataGridView2.RowCount - 1).Value = CStr(dynPropColl(3).value)
                                        DataGridView2(9, DataGridView2.RowCount - 1).Value = objCurBlockAtrs(1).TextString
                                        DataGridView2(DISTANCE, DataGridView2.RowCount - 1).Value = objCurBlockAtrs(3).TextString
                                        DataGridView2(11, DataGridView2.RowCount - 1).Value = objCurBlockAtrs(4).TextString
                                        AtCoord = objCurBlockRef.Insertionpoint
                                        AtCoord(2) = 0
                                        Har(0) = AtCoord(0) + (dynPropColl(3).value * Cos(dynPropColl(4).value))
                                        Har(1) = AtCoord(1) + (dynPropColl(3).value * Sin(dynPropColl(4).value))
                                        Har(2) = 0
                                        DataGridView2(12, DataGridView2.RowCount - 1).Value = AtCoord
                                        DataGridView2(13, DataGridView2.RowCount - 1).Value = Har
                                        DataGridView2(14, DataGridView2.RowCount - 1).Value = objCurBlockAtrs(5).TextString


                                        ' Couplings get the same nine-field record in column 17 as
                                        ' cable lines, built from the same property indices.
                                        Try
                                            Dim Str As String = ""
                                            Str = CStr(dynPropColl(8).value) & "^" & CStr(dynPropColl(24).value).Replace(".", ",") & "^" & CStr(dynPropColl(26).value).Replace(".", ",")
                                            Str += "^" & CStr(dynPropColl(32).value).Replace(".", ",") & "^" & CStr(dynPropColl(13).value).Replace(".", ",") & "^" & CStr(dynPropColl(38).value).Replace(".", ",")
                                            If dynPropColl(40).value = 1 Then
                                                Str += "^1"
                                            Else
                                                Str += "^0"
                                            End If

                                            If dynPropColl(15).value = 1 Then
                                                Str += "^1"
                                            Else
                                                Str += "^0"
                                            End If

                                            If dynPropColl(41).value = 1 Then
                                                Str += "^1"
                                            Else
                                                Str += "^0"
                                            End If


                                            DataGridView2(17, DataGridView2.RowCount - 1).Value = Str
                                        Catch ex As Exception

                                        End Try


                                        Dim Suma As String = ""
                                        Dim StrName As String = ""
                                        Dim Shirina As String = ""
                                        ' For couplings, the "#"-split text comes from attribute
                                        ' 20. Its part before "#" holds two "^"-separated fields:
                                        ' a name for the Tag of column 24 and a value for the Tag
                                        ' of column 25.
                                        Suma = objCurBlockAtrs(20).TextString
                                        Suma = Suma.Remove(0, Suma.IndexOf("#") + 1)

                                        If objCurBlockAtrs(20).TextString.ToString.Contains("#") Then
                                            StrName = objCurBlockAtrs(20).TextString.Substring(0, objCurBlockAtrs(20).TextString.IndexOf("#"))
                                        Else : StrName = ""
                                        End If


                                        ' With no "#", or no "^" in the prefix, the split yields a
                                        ' single element, so arr(1) raises. The row's Try then
                                        ' leaves columns 18 onward unset and the pipe matching is
                                        ' skipped for this coupling.
                                        Dim arr() As String = StrName.Split("^")
                                        StrName = arr(0)
                                        Shirina = arr(1)

                                        DataGridView2(18, DataGridView2.RowCount - 1).Value = Suma
                                        DataGridView2(24, DataGridView2.RowCount - 1).Tag = StrName
                                        DataGridView2(25, DataGridView2.RowCount - 1).Tag = Shirina

                                        ' Column 23 joins attributes 6 to 9, DISTANCE and 11 to 17
                                        ' in that order with "^".
                                        DataGridView2(23, DataGridView2.RowCount - 1).Value = objCurBlockAtrs(6).TextString + "^" + objCurBlockAtrs(7).TextString + "^" + _
                                                      objCurBlockAtrs(8).TextString + "^" + objCurBlockAtrs(9).TextString + "^" + objCurBlockAtrs(DISTANCE).TextString + "^" + objCurBlockAtrs(11).TextString + "^" + _
                                                      objCurBlockAtrs(12).TextString + "^" + objCurBlockAtrs(13).TextString + "^" + objCurBlockAtrs(14).TextString + "^" + objCurBlockAtrs(15).TextString + "^" + _
                                                      objCurBlockAtrs(16).TextString + "^" + objCurBlockAtrs(17).TextString

                                        ' Column 15 becomes True only for the "С колодцем" variant
                                        ' of property 58. Otherwise it is left unset.
                                        If dynPropColl(58).value = "С колодцем" Then
                                            DataGridView2(15, DataGridView2.RowCount - 1).Value = True
                                        End If

                                    End If
                                    If Name = "ГНБ" Then

                                        DataGridView2(6, DataGridView2.RowCount - 1).Value = objEntity.EffectiveName
                                        ' ГНБ blocks keep their length in property 4 and their
                                        ' angle in property 5, one index later than cable lines
                                        ' and couplings.
                                        DataGridView2(8, DataGridView2.RowCount - 1).Value = CStr(dynPropColl(4).value)
                                        DataGridView2(9, DataGridView2.RowCount - 1).Value = objCurBlockAtrs(1).TextString
                                        DataGridView2(DISTANCE, DataGridView2.RowCount - 1).Value = objCurBlockAtrs(3).TextString
                                        DataGridView2(11, DataGridView2.RowCount - 1).Value = objCurBlockAtrs(4).TextString
                                        AtCoord = objCurBlockRef.Insertionpoint
                                        AtCoord(2) = 0
                                        Har(0) = AtCoord(0) + (dynPropColl(4).value * Cos(dynPropColl(5).value))
                                        Har(1) = AtCoord(1) + (dynPropColl(4).value * Sin(dynPropColl(5).value))
                                        Har(2) = 0
                                        DataGridView2(12, DataGridView2.RowCount - 1).Value = AtCoord
                                        DataGridView2(13, DataGridView2.RowCount - 1).Value = Har
                                        ' ГНБ rows get an empty string in column 15 rather than a
                                        ' Boolean.
                                        DataGridView2(15, DataGridView2.RowCount - 1).Value = ""

                                        Try
                                            Dim Str As String = ""
                                            ' Column 17 for ГНБ has six "^" fields: properties 13,
                                            ' 32 and 34 as they are, then 26, 28 and 30 multiplied
                                            ' by 1000 and rounded. For example, 0.125 gives "125",
                                            ' and a midpoint such as 12.5 rounds to the even 12.
                                            Str = CStr(dynPropColl(13).value) & "^" & CStr(dynPropColl(32).value) & "^" & CStr(dynPropColl(34).value)
                                            Str += "^" & CStr(Math.Round(dynPropColl(26).value * 1000)) & "^" & CStr(Math.Round(dynPropColl(28).value * 1000)) & "^" & CStr(Math.Round(dynPropColl(30).value * 1000))
                                            DataGridView2(17, DataGridView2.RowCount - 1).Value = Str
                                        Catch ex As Exception

                                        End Try

                                        Dim Suma As String = ""
                                        Dim StrName As String = ""
                                        ' Attribute 7 is split at "#" the same way attribute 5 is
                                        ' for cable lines: the suffix goes to column 18 and the
                                        ' prefix to the Tag of column 24.
                                        Suma = objCurBlockAtrs(7).TextString
                                        Suma = Suma.Remove(0, Suma.IndexOf("#") + 1)

                                        If objCurBlockAtrs(7).TextString.ToString.Contains("#") Then
                                            StrName = objCurBlockAtrs(7).TextString.Substring(0, objCurBlockAtrs(7).TextString.IndexOf("#"))
                                        Else : StrName = ""
                                        End If

                                        DataGridView2(18, DataGridView2.RowCount - 1).Value = Suma
                                        DataGridView2(24, DataGridView2.RowCount - 1).Tag = StrName

                                        ' For the curved variant, the description is attribute 5
                                        ' with the MText width code "\W0.8000;" removed and "\P"
                                        ' paragraph codes turned into newlines. Every other
                                        ' variant uses attribute 6 unchanged.
                                        If dynPropColl(13).value = "7) Кривое ГНБ" Then
                                            DataGridView2(14, DataGridView2.RowCount - 1).Value = objCurBlockAtrs(5).TextString.ToString().Replace("\W0.8000;", "").Replace("\P", vbNewLine)
                                        Else
                                            DataGridView2(14, DataGridView2.RowCount - 1).Value = objCurBlockAtrs(6).TextString
                                        End If

                                    End If
                                    ' These four accumulators collect, for each claimed pipe, its
                                    ' length text, first attribute, DISTANCE text and handle. ГНБ
                                    ' blocks never enter the matching, so their columns 24 to 27
                                    ' receive empty strings.
                                    Dim ResUzel As String = "", ResMest As String = "", KANAL As String = "", ResName As String = ""
                                    Try
                                        If Name = "Кабельная линия" Or Name = "Муфта" Then
                                            Dim distanse As Double
                                            Dim countdelite As Integer = 0
                                            ' For the two single-line variants, a pipe belongs to
                                            ' the segment only if its insertion point lies on it:
                                            ' the distances to both ends must add up to the
                                            ' segment length when both are rounded to three
                                            ' decimals. For segment (0,0)–(10,0), a pipe at (4,0)
                                            ' gives 6 + 4 = 10, a match; a pipe at (4,1) gives
                                            ' 6.083 + 4.123 = 10.206, no match.
                                            If dynPropColl(8).value = "1) 1 Линия" Or dynPropColl(8).value = "2) 1 Линия с ВОЛС" Then
                                                distanse = Sqrt((AtCoord(0) - Har(0)) * (AtCoord(0) - Har(0)) + (AtCoord(1) - Har(1)) * (AtCoord(1) - Har(1)))
                                                For i = 0 To count2 - 1
                                                    If mass2(i, 20) = "1" Then
                                                        Dim distanse1 = Sqrt((mass2(i, 1) - Har(0)) * (mass2(i, 1) - Har(0)) + (mass2(i, 2) - Har(1)) * (mass2(i, 2) - Har(1)))
                                                        Dim distanse2 = Sqrt((AtCoord(0) - mass2(i, 1)) * (AtCoord(0) - mass2(i, 1)) + (AtCoord(1) - mass2(i, 2)) * (AtCoord(1) - mass2(i, 2)))

                                                        If Format((distanse1 + distanse2), "0.000") = Format(distanse, "0.000") Then
                                                            ' The first match starts each list and later matches
                                                            ' are appended after ";". All four columns therefore
                                                            ' list the pipes in the same order, which is their
                                                            ' order in mass2.
                                                            If countdelite = 0 Then ResUzel = mass2(i, 5) Else ResUzel = ResUzel + ";" + mass2(i, 5)
                                                            If countdelite = 0 Then ResMest = mass2(i, 6) Else ResMest = ResMest + ";" + mass2(i, 6)
                                                            If countdelite = 0 Then KANAL = mass2(i, DISTANCE) Else KANAL = KANAL + ";" + mass2(i, DISTANCE)
                                                            If countdelite = 0 Then ResName = mass2(i, 0) Else ResName = ResName + ";" + mass2(i, 0)
                                                            countdelite = 1
                                                            ' Claiming the pipe stops any later object in this
                                                            ' pass from taking it. Each pipe is listed at most
                                                            ' once and goes to whichever object reaches it first
                                                            ' in selection order.
                                                            mass2(i, 20) = "0"

                                                        End If

                                                    End If

                                                Next
                                            Else


                                                ' Other variants allow an offset from the line. The
                                                ' perpendicular distance r from the pipe to the
                                                ' segment comes from Heron's formula: the triangle
                                                ' area is computed from the semi-perimeter p, and r
                                                ' is twice that area divided by the segment length.
                                                distanse = Sqrt((AtCoord(0) - Har(0)) * (AtCoord(0) - Har(0)) + (AtCoord(1) - Har(1)) * (AtCoord(1) - Har(1)))


                                                For i = 0 To count2 - 1
                                                    If mass2(i, 20) = "1" Then
                                                        Dim distanse1 = Sqrt((mass2(i, 1) - Har(0)) * (mass2(i, 1) - Har(0)) + (mass2(i, 2) - Har(1)) * (mass2(i, 2) - Har(1)))
                                                        Dim distanse2 = Sqrt((AtCoord(0) - mass2(i, 1)) * (AtCoord(0) - mass2(i, 1)) + (AtCoord(1) - mass2(i, 2)) * (AtCoord(1) - mass2(i, 2)))
                                                        Dim p = (distanse + distanse1 + distanse2) / 2
                                                        ' Max(0.0, …) stops rounding error from producing a
                                                        ' negative value under the root when the point lies
                                                        ' almost on the line.
                                                        Dim r = (2 * Sqrt(Max(0.0, (p * (p - distanse) * (p - distanse1) * (p - distanse2))))) / distanse
                                                        ' A pipe is accepted when r minus 0.001 does not
                                                        ' exceed property 24, both rounded to three
                                                        ' decimals, and the segment is longer than both end
                                                        ' distances, which rejects points well beyond either
                                                        ' end. For segment (0,0)–(10,0) and a pipe at
                                                        ' (5,0.3), both end distances are 5.009 and r is
                                                        ' 0.3, so property 24 of 0.3 accepts it.
                                                        If (CDbl(Format(r - 0.001, "0.000")) <= CDbl(Format(CDbl(dynPropColl(24).value), "0.000"))) And (distanse > distanse1) And (distanse > distanse2) Then
                                                            If countdelite = 0 Then ResUzel = mass2(i, 5) Else ResUzel = ResUzel + ";" + mass2(i, 5)
                                                            If countdelite = 0 Then ResMest = mass2(i, 6) Else ResMest = ResMest + ";" + mass2(i, 6)
                                                            If countdelite = 0 Then KANAL = mass2(i, DISTANCE) Else KANAL = KANAL + ";" + mass2(i, DISTANCE)
                                                            If countdelite = 0 Then ResName = mass2(i, 0) Else ResName = ResName + ";" + mass2(i, 0)
                                                            countdelite = 1
                                                            mass2(i, 20) = "0"
                                                        End If
                                                    End If
                                                Next
                                            End If
                                        End If

                                    Catch ex As Exception

                                    End Try
                                    ' The pipe lists go into the values of columns 24 to 27, while
                                    ' the Tags set earlier on columns 24 and 25 stay as they are.
                                    DataGridView2(24, DataGridView2.RowCount - 1).Value = ResUzel
                                    DataGridView2(25, DataGridView2.RowCount - 1).Value = ResMest
                                    DataGridView2(26, DataGridView2.RowCount - 1).Value = KANAL
                                    DataGridView2(27, DataGridView2.RowCount - 1).Value = ResName
                                    ' Columns 28 and 29 hold the block's attribute array and
                                    ' dynamic property collection as objects, not as text.
                                    DataGridView2(28, DataGridView2.RowCount - 1).Value = objCurBlockAtrs
                                    DataGridView2(29, DataGridView2.RowCount - 1).Value = dynPropColl

                                Catch ex As Exception

                                End Try
                            End If
                        End If
                    End If

                    ' Polylines and multilines are read only when ComboBox12 index is 1 or 2. This
                    ' check runs for every entity, outside the layer test above.
                    If ComboBox12.SelectedIndex = 1 Or ComboBox12.SelectedIndex = 2 Then
                        If objEntity.ObjectName = "AcDbPolyline" Then
                            Try
                                objCurBlockRef = objEntity

                                Dim CodeRead = Nothing, XDataRead = Nothing
                                ' XData registered under "KVL_proekt" is read into XDataRead. An
                                ' entity without it makes the indexing on the next line raise, and
                                ' because Rows.Add comes later, no row is added.
                                objCurBlockRef.GetXData("KVL_proekt", CodeRead, XDataRead)
                                ' Element 4 is split at "#" like the block attributes: the part
                                ' after it goes to column 18 and the part before it to the Tag of
                                ' column 24.
                                Dim Prolch As String = XDataRead(4)


                                Prolch = Prolch.Remove(0, Prolch.IndexOf("#") + 1)


                                DataGridView22.Rows.Add()

                                DataGridView22(0, DataGridView22.RowCount - 1).Value = objCurBlockRef.Handle
                                ' Element 1 must convert to Double. If it does not, the row
                                ' already exists but only its handle column is set.
                                DataGridView22(2, DataGridView22.RowCount - 1).Value = CDbl(XDataRead(1))
                                ' Element 2 holds "factor*addend", and column 8 is factor ×
                                ' polyline length + addend. For example, "2*5" on a 100-unit
                                ' polyline gives 205, shown as "205,00".
                                Dim Duble As String() = XDataRead(2).ToString.Split("*")

                                DataGridView22(8, DataGridView22.RowCount - 1).Value = Format(((CDbl(Duble(0)) * objCurBlockRef.Length) + CDbl(Duble(1))), "0.00").Replace(".", ",")

                                ' Column 9 takes element 3 as given unless it is empty or "0"; in
                                ' that case it repeats the computed length.
                                If XDataRead(3) <> "" And XDataRead(3) <> "0" Then
                                    DataGridView22(9, DataGridView22.RowCount - 1).Value = XDataRead(3)
                                Else :
                                    DataGridView22(9, DataGridView22.RowCount - 1).Value = Format(((CDbl(Duble(0)) * objCurBlockRef.Length) + CDbl(Duble(1))), "0.00").Replace(".", ",")
                                End If

                                Dim StrName As String = ""

                                If XDataRead(4).Contains("#") = True Then
                                    StrName = XDataRead(4).Substring(0, XDataRead(4).IndexOf("#"))
                                Else : StrName = ""
                                End If

                                Try
                                    ' A value "a^b" in element 5 puts a and b into the Tags of
                                    ' columns 2 and 3. A value with any other number of parts
                                    ' leaves both Tags unset, while "" or "0" clears them.
                                    If XDataRead(5) <> "" And XDataRead(5) <> "0" Then

                                        Dim StrValue As String() = XDataRead(5).ToString.Split("^")
                                        If StrValue.Length = 2 Then
                                            DataGridView22(2, DataGridView22.RowCount - 1).Tag = StrValue(0)
                                            DataGridView22(3, DataGridView22.RowCount - 1).Tag = StrValue(1)
                                        End If
                                    Else
                                        DataGridView22(2, DataGridView22.RowCount - 1).Tag = ""
                                        DataGridView22(3, DataGridView22.RowCount - 1).Tag = ""
                                    End If
                                Catch ex As Exception

                                End Try

                                DataGridView22(18, DataGridView22.RowCount - 1).Value = Prolch
                                DataGridView22(24, DataGridView22.RowCount - 1).Tag = StrName


                                Dim RaspredUzel As String = ""
                                Dim RaspredMest As String = ""

                                Dim RaspredKANAL As String = ""
                                Dim RaspredStrName As String = ""

                                Dim countraspred As Integer = 0
                                Try
                                    ' A lightweight polyline's Coordinates is a flat x, y list, so
                                    ' dlina is twice the vertex count. The first and last pairs
                                    ' become columns 12 and 13, with Z forced to 0.
                                    Dim Coord As Double() = objCurBlockRef.Coordinates
                                    Dim dlina As Double = objCurBlockRef.Coordinates.Length

                                    Dim OtregMest(2) As Double
                                    Dim OtregMestN(2) As Double
                                    OtregMest(0) = Coord(0)
                                    OtregMest(1) = Coord(1)
                                    OtregMest(2) = 0
                                    OtregMestN(0) = Coord(dlina - 2)
                                    OtregMestN(1) = Coord(dlina - 1)
                                    OtregMestN(2) = 0
                                    DataGridView22(12, DataGridView22.RowCount - 1).Value = OtregMest
                                    DataGridView22(13, DataGridView22.RowCount - 1).Value = OtregMestN
                                    For I = 0 To dlina / 2 - 2
                                        Dim Otreg(2) As Double, OtregN(2) As Double
                                        Otreg(0) = Coord(I * 2)
                                        Otreg(1) = Coord(I * 2 + 1)

                                        OtregN(0) = Coord(I * 2 + 2)
                                        OtregN(1) = Coord(I * 2 + 3)
                                        Dim distanse As Double = Sqrt(((Otreg(0) - OtregN(0)) * (Otreg(0) - OtregN(0))) + ((Otreg(1) - OtregN(1)) * (Otreg(1) - OtregN(1))))
                                        For ii = 0 To count2 - 1
                                            ' Already claimed pipes are skipped, whether a block
                                            ' took them earlier in this pass or a previous segment
                                            ' of this polyline did.
                                            If mass2(ii, 20) = "1" Then
                                                Dim distanse1 = Sqrt((mass2(ii, 1) - OtregN(0)) * (mass2(ii, 1) - OtregN(0)) + (mass2(ii, 2) - OtregN(1)) * (mass2(ii, 2) - OtregN(1)))
                                                Dim distanse2 = Sqrt((Otreg(0) - mass2(ii, 1)) * (Otreg(0) - mass2(ii, 1)) + (Otreg(1) - mass2(ii, 2)) * (Otreg(1) - mass2(ii, 2)))

                                                If (Format((distanse1 + distanse2), "0.000") = Format(distanse, "0.000")) Then
                                                    If countraspred = 0 Then RaspredUzel = mass2(ii, 5) Else RaspredUzel = RaspredUzel + ";" + mass2(ii, 5)
                                                    If countraspred = 0 Then RaspredMest = mass2(ii, 6) Else RaspredMest = RaspredMest + ";" + mass2(ii, 6)
                                                    If countraspred = 0 Then RaspredKANAL = mass2(ii, DISTANCE) Else RaspredKANAL = RaspredKANAL + ";" + mass2(ii, DISTANCE)
                                                    If countraspred = 0 Then RaspredStrName = mass2(ii, 0) Else RaspredStrName = RaspredStrName + ";" + mass2(ii, 0)
                                                    countraspred = 1
                                                    mass2(ii, 20) = "0"
                                                End If
                                            End If
                                        Next

                                    Next
                                    ' The lists are written after all segments are checked, so
                                    ' they cover the whole polyline in segment order.
                                    DataGridView22(24, DataGridView22.RowCount - 1).Value = RaspredUzel
                                    DataGridView22(25, DataGridView22.RowCount - 1).Value = RaspredMest
                                    DataGridView22(26, DataGridView22.RowCount - 1).Value = RaspredKANAL
                                    DataGridView22(27, DataGridView22.RowCount - 1).Value = RaspredStrName
                                Catch ex As Exception

                                End Try

                            Catch ex As Exception

                            End Try
                        End If
                        ' Multilines use the same XData layout as polylines, but their length is
                        ' summed from the vertices. Columns 8 and 9 are therefore written only
                        ' after the segment loop.
                        If objEntity.ObjectName = "AcDbMline" Then
                            Try
                                objCurBlockRef = objEntity

                                Dim CodeRead = Nothing, XDataRead = Nothing
                                objCurBlockRef.GetXData("KVL_proekt", CodeRead, XDataRead)
                                Dim Prolch As String = XDataRead(4)

                                Prolch = Prolch.Remove(0, Prolch.IndexOf("#") + 1)


                                DataGridView22.Rows.Add()

                                DataGridView22(0, DataGridView22.RowCount - 1).Value = objCurBlockRef.Handle
                                DataGridView22(2, DataGridView22.RowCount - 1).Value = CDbl(XDataRead(1))
                                Dim Duble As String() = XDataRead(2).ToString.Split("*")

                                Dim StrName As String = ""

                                If XDataRead(4).Contains("#") = True Then
                                    StrName = XDataRead(4).Substring(0, XDataRead(4).IndexOf("#"))
                                Else : StrName = ""
                                End If

                                Try
                                    If XDataRead(5) <> "" And XDataRead(5) <> "0" Then

                                        Dim StrValue As String() = XDataRead(5).ToString.Split("^")
                                        If StrValue.Length = 2 Then
                                            DataGridView22(2, DataGridView22.RowCount - 1).Tag = StrValue(0)
                                            DataGridView22(3, DataGridView22.RowCount - 1).Tag = StrValue(1)
                                        End If
                                    Else
                                        DataGridView22(2, DataGridView22.RowCount - 1).Tag = ""
                                        DataGridView22(3, DataGridView22.RowCount - 1).Tag = ""
                                    End If
                                Catch ex As Exception

                                End Try

                                DataGridView22(18, DataGridView22.RowCount - 1).Value = Prolch
                                DataGridView22(24, DataGridView22.RowCount - 1).Tag = StrName

                                Dim RaspredUzel As String = ""
                                Dim RaspredMest As String = ""

                                Dim RaspredKANAL As String = ""
                                Dim RaspredStrName As String = ""

                                Dim djina As Double = 0
                                Dim countraspred As Integer = 0
                                Try
                                    ' Multiline Coordinates come as x, y, z triples, so dlina is
                                    ' three times the vertex count. Unlike polylines, the start
                                    ' and end points in columns 12 and 13 keep their Z values.
                                    Dim Coord As Double() = objCurBlockRef.Coordinates

                                    Dim dlina As Double = objCurBlockRef.Coordinates.Length
                                    Dim OtregMest(2) As Double
                                    Dim OtregMestN(2) As Double
                                    OtregMest(0) = Coord(0)
                                    OtregMest(1) = Coord(1)
                                    OtregMest(2) = Coord(2)
                                    OtregMestN(0) = Coord(dlina - 3)
                                    OtregMestN(1) = Coord(dlina - 2)
                                    OtregMestN(2) = Coord(dlina - 1)

                                    DataGridView22(12, DataGridView22.RowCount - 1).Value = OtregMest
                                    DataGridView22(13, DataGridView22.RowCount - 1).Value = OtregMestN

                                    For I = 0 To (dlina / 3 - 2)
                                        Dim Otreg(2) As Double, OtregN(2) As Double
                                        Otreg(0) = Coord((I * 3))
                                        Otreg(1) = Coord(I * 3 + 1)
                                        Otreg(2) = Coord(I * 3 + 2)

                                        OtregN(0) = Coord(I * 3 + 3)
                                        OtregN(1) = Coord(I * 3 + 4)
                                        OtregN(2) = Coord(I * 3 + 5)
                                        Dim distanse As Double = Sqrt(((Otreg(0) - OtregN(0)) * (Otreg(0) - OtregN(0))) + ((Otreg(1) - OtregN(1)) * (Otreg(1) - OtregN(1))))
                                        djina = djina + distanse

                                        Dim distanse1, distanse2, p, r As Double
                                        Dim ShirinaMuf As Double = 0
                                        ' The test depends on the pipe. A pipe with no half-width
                                        ' in column 19 (read as 0) must lie exactly on the
                                        ' segment. A 2-line or 3-line pipe may lie off the line by
                                        ' up to its stored half-width, measured with the same
                                        ' Heron height used for blocks.
                                        For ii = 0 To count2 - 1
                                            If mass2(ii, 20) = "1" Then
                                                ShirinaMuf = mass2(ii, 19)
                                                If ShirinaMuf = 0 Then
                                                    distanse1 = Sqrt(((mass2(ii, 1) - OtregN(0)) * (mass2(ii, 1) - OtregN(0))) + ((mass2(ii, 2) - OtregN(1)) * (mass2(ii, 2) - OtregN(1))))
                                                    distanse2 = Sqrt(((Otreg(0) - mass2(ii, 1)) * (Otreg(0) - mass2(ii, 1))) + ((Otreg(1) - mass2(ii, 2)) * (Otreg(1) - mass2(ii, 2))))

                                                    If (Format((distanse1 + distanse2), "0.000") = Format(distanse, "0.000")) Then
                                                        If countraspred = 0 Then RaspredUzel = mass2(ii, 5) Else RaspredUzel = RaspredUzel + ";" + mass2(ii, 5)
                                                        If countraspred = 0 Then RaspredMest = mass2(ii, 6) Else RaspredMest = RaspredMest + ";" + mass2(ii, 6)
                                                        If countraspred = 0 Then RaspredKANAL = mass2(ii, DISTANCE) Else RaspredKANAL = RaspredKANAL + ";" + mass2(ii, DISTANCE)
                                                        If countraspred = 0 Then RaspredStrName = mass2(ii, 0) Else RaspredStrName = RaspredStrName + ";" + mass2(ii, 0)
                                                        countraspred = 1
                                                        mass2(ii, 20) = "0"
                                                    End If
                                                Else
                                                    distanse1 = Sqrt(((mass2(ii, 1) - OtregN(0)) * (mass2(ii, 1) - OtregN(0))) + ((mass2(ii, 2) - OtregN(1)) * (mass2(ii, 2) - OtregN(1))))
                                                    distanse2 = Sqrt(((Otreg(0) - mass2(ii, 1)) * (Otreg(0) - mass2(ii, 1))) + ((Otreg(1) - mass2(ii, 2)) * (Otreg(1) - mass2(ii, 2))))
                                                    p = (distanse + distanse1 + distanse2) / 2
                                                    r = (2 * Sqrt(Max(0.0, (p * (p - distanse) * (p - distanse1) * (p - distanse2))))) / distanse
                                                    ' For example, a 3-line pipe with property 21 of 1.2
                                                    ' stores 0.6. It matches a segment passing within
                                                    ' 0.601 of its insertion point, provided the segment
                                                    ' is longer than both end distances.
                                                    If (CDbl(Format(r - 0.001, "0.000")) <= CDbl(Format((ShirinaMuf), "0.000"))) And (distanse > distanse1) And (distanse > distanse2) Then
                                                        If countraspred = 0 Then RaspredUzel = mass2(ii, 5) Else RaspredUzel = RaspredUzel + ";" + mass2(ii, 5)
                                                        If countraspred = 0 Then RaspredMest = mass2(ii, 6) Else RaspredMest = RaspredMest + ";" + mass2(ii, 6)
                                                        If countraspred = 0 Then RaspredKANAL = mass2(ii, DISTANCE) Else RaspredKANAL = RaspredKANAL + ";" + mass2(ii, DISTANCE)
                                                        If countraspred = 0 Then RaspredStrName = mass2(ii, 0) Else RaspredStrName = RaspredStrName + ";" + mass2(ii, 0)
                                                        countraspred = 1
                                                        mass2(ii, 20) = "0"
                                                    End If
                                                End If
                                            End If
                                        Next

                                    Next
                                    DataGridView22(24, DataGridView22.RowCount - 1).Value = RaspredUzel
                                    DataGridView22(25, DataGridView22.RowCount - 1).Value = RaspredMest
                                    DataGridView22(26, DataGridView22.RowCount - 1).Value = RaspredKANAL
                                    DataGridView22(27, DataGridView22.RowCount - 1).Value = RaspredStrName
                                Catch ex As Exception

                                End Try

                                ' The length uses the summed djina; if the coordinate loop failed
                                ' part-way, djina holds only the segments read so far. With "2*5"
                                ' and djina 11, column 8 shows "27,00".
                                DataGridView22(8, DataGridView22.RowCount - 1).Value = Format((CDbl(Duble(0)) * djina) + CDbl(Duble(1)), "0.00").Replace(".", ",")
                                If XDataRead(3) <> "" And XDataRead(3) <> "0" Then
                                    DataGridView22(9, DataGridView22.RowCount - 1).Value = XDataRead(3)
                                Else :
                                    DataGridView22(9, DataGridView22.RowCount - 1).Value = Format((CDbl(Duble(0)) * djina) + CDbl(Duble(1)), "0.00").Replace(".", ",")
                                End If

                            Catch ex As Exception

                            End Try
                        End If

                    End If

                Next

            Catch ex As Exception

            End Try

            Try
                ' Sorting ascending on the numeric key in column 3 orders rows by their parsed
                ' first attribute and puts "-//-" rows last. A sort error is ignored, so
                ' SORTIROVCA still runs afterwards.
                DataGridView2.Sort(DataGridView2.Columns(3), System.ComponentModel.ListSortDirection.Ascending)
            Catch ex As Exception

            End Try
            SORTIROVCA()


        Catch ex As Exception
            ' Any error reaching this level ends the method silently, and both grids keep whatever
            ' rows were already added.
            Exit Sub

        End Try

    End Sub

End Class
