' Scans one layer of the active drawing and loads its cable objects into the editor. Visible block
' references, lightweight polylines and multilines on the layer are selected by layer name. They
' are read through their attributes, their dynamic block properties or their "KVL_proekt" extended
' data, and appended as rows to DataGridView2, to DataGridView4 or, for pipe blocks, to the
' caller's Bazatruba array. Each DataGridView2 row gets a numeric sort key from the first two
' digit runs of its label, and the grid is sorted on that key once every object has been read.
' Rows are only appended, so the grids and Bazatruba keep what earlier calls put there, and koltr
' tells the caller how many pipe rows are filled. Exceptions are caught and dropped at each level,
' so a failing object loses only its own data, sometimes leaving a row partly filled.
Imports System.Text.RegularExpressions

Partial Public Class Кабель_редактор
    Inherits Form


    ''' <summary>
    ''' Imaliniy is the layer name used in the selection filter, and it is also written to column 4
    ''' of each DataGridView2 row and to Bazatruba column 7. Bazatruba is a two-dimensional array
    ''' that is filled starting at row koltr. koltr is increased by one for each pipe block that is
    ''' fully stored, so after the call it points at the next free row.
    ''' </summary>
    Public Sub MASSIV(Imaliniy As String, ByRef Bazatruba As Object, ByRef koltr As Integer)
        Try
            Dim objType As String

            ' pointBD and pointBD2 are shared by every object in the loop; each branch overwrites
            ' the start and end coordinates it needs before writing them. Z is forced to 0 because
            ' only x and y are shown.
            Dim pointBD(2) As Double
            Dim pointBD2(2) As Double
            Dim pointBD3 As Object
            Dim cadastrnymer As String = ""
            Dim kolvoZSDend As Integer = 0

            ' SelectionSets.Add raises an error when a set with the same name already exists, and
            ' the set created by an earlier call stays in the drawing, so it is removed here
            ' first.
            For Each itr In Activdoc.SelectionSets
                If itr.Name = "Sokol7" Then
                    itr.Delete()
                    Exit For
                End If
            Next

            ' DXF group code -4 brackets an OR of three entity types (code 0), and code 8 requires
            ' the layer to equal Imaliniy. The filter therefore means (INSERT or LWPOLYLINE or
            ' MLINE) and on that layer.
            Dim FILTER_TYPE(5) As Short
            Dim FILTER_DATA(5) As Object
            FILTER_TYPE(0) = -4
            FILTER_DATA(0) = "<OR"
            FILTER_TYPE(1) = 0
            FILTER_DATA(1) = "insert"
            FILTER_TYPE(2) = 0
            FILTER_DATA(2) = "LWPOLYLINE"
            FILTER_TYPE(3) = 0
            FILTER_DATA(3) = "MLINE"
            FILTER_TYPE(4) = -4
            FILTER_DATA(4) = "OR>"
            FILTER_TYPE(5) = 8
            FILTER_DATA(5) = Imaliniy

            ' Select mode 5 is acSelectionSetAll, which takes the whole drawing regardless of the
            ' current view, so no corner points are passed.
            Dim ss1 = Activdoc.SelectionSets.Add("Sokol7")
            ss1.Select(5, , , FILTER_TYPE, FILTER_DATA)
            ' The bar counts every selected object, including skipped ones, because PerformStep
            ' runs before any check. It is not hidden again in this method.
            ToolStripProgressBar1.Visible = True
            ToolStripProgressBar1.Minimum = 0
            ToolStripProgressBar1.Maximum = ss1.Count
            ToolStripProgressBar1.Value = 0
            ToolStripProgressBar1.Step = 1

            ' An exception outside the per-object Try blocks ends the scan at that object, but the
            ' sort below still runs on the rows gathered so far.
            Try
                For Each obyekt In ss1
                    ToolStripProgressBar1.PerformStep()
                    objType = obyekt.ObjectName
                    ' Block references are told apart by their effective block name. Polylines and
                    ' multilines are handled further down by their own ObjectName checks.
                    If objType = "AcDbBlockReference" Then 'Блок АВТОКАД

                        ' GoTo m_2 jumps to the label on the loop's Next, so a hidden block adds
                        ' no row anywhere.
                        If obyekt.Visible = False Then GoTo m_2

                        ' EffectiveName gives the defining block's name even for the anonymous
                        ' copies that dynamic blocks become once their properties change, so the
                        ' comparisons below still match.
                        Dim BlockTableRecord As String = obyekt.EffectiveName
                        ' For this block the data comes from row 1001 of
                        ' Кабель_основная.masKABEL2024, which is read right after infoKL2024 is
                        ' called with that row number. Attributes are not read directly here.
                        If BlockTableRecord = "Кабельная линия 2024" Then

                            Try
                                Кабель_основная.infoKL2024(obyekt, 1001)

                                ' An empty column 5 skips the object before any row is added.
                                ' Column 5 is what goes into grid column 0, where the other
                                ' branches put the object handle.
                                If Кабель_основная.masKABEL2024(1001, 5) = "" Then GoTo m_2

                                Dim dinamicheskie As Object = obyekt.GetDynamicBlockProperties
                                Dim strokaDANNIE As String = ""
                                ' The label is masKABEL2024 column 1 followed by column 0, with no
                                ' separator between them.
                                strokaDANNIE = Кабель_основная.masKABEL2024(1001, 1) + Кабель_основная.masKABEL2024(1001, 0)
                                Dim guide As String = strokaDANNIE
                                ' The regex picks out the digit runs of the label in order, and
                                ' only the first two are used for the sort key.
                                Dim m2 As MatchCollection = Regex.Matches(guide, "[0-9]+(\[0-9]+)?")
                                Dim strs As String() = (From M As Match In m2 Select M.Groups(0).Value).ToArray

                                ' If the label has no digits at all, strs(0) below throws and the
                                ' Try ends this block. The row added here then keeps only columns
                                ' 0 and 2.
                                DataGridView2.Rows.Add()
                                DataGridView2.Item(0, DataGridView2.RowCount - 1).Value = Кабель_основная.masKABEL2024(1001, 5)
                                DataGridView2.Item(2, DataGridView2.RowCount - 1).Value = strokaDANNIE
                                ' The key is first number × 10000 plus second number. For example,
                                ' "12-3" gives 120003, "12" gives 120000, and "1.2.3" gives 10002
                                ' because the third run is ignored.
                                If strs.Length = 1 Then
                                    DataGridView2.Item(3, DataGridView2.RowCount - 1).Value = CDbl(strs(0)) * 10000
                                Else
                                    DataGridView2.Item(3, DataGridView2.RowCount - 1).Value = CDbl(strs(0)) * 10000 + CDbl(strs(1))
                                End If
                                DataGridView2.Item(4, DataGridView2.RowCount - 1).Value = Imaliniy
                                DataGridView2.Item(6, DataGridView2.RowCount - 1).Value = "Универсальная линия"

                                ' The end point is the insertion point shifted by dynamic
                                ' properties 15 and 16, which are used as x and y offsets.
                                pointBD = obyekt.Insertionpoint
                                pointBD(2) = 0
                                pointBD2(0) = dinamicheskie(15).value + pointBD(0)
                                pointBD2(1) = dinamicheskie(16).value + pointBD(1)
                                pointBD2(2) = 0

                                ' Points are written as "x; y" with four decimals. Format follows
                                ' the current culture here, so the decimal separator is not forced
                                ' to a comma as it is for the lengths.
                                DataGridView2.Item(12, DataGridView2.RowCount - 1).Value = CStr(Format(pointBD(0), "0.0000") + "; " + Format(pointBD(1), "0.0000"))
                                DataGridView2.Item(13, DataGridView2.RowCount - 1).Value = CStr(Format(pointBD2(0), "0.0000") + "; " + Format(pointBD2(1), "0.0000"))

                                Dim vidlin As String = Кабель_основная.masKABEL2024(1001, 12)
                                ' End markers, with or without a leader, are given length "0"
                                ' instead of the distance between the two points.
                                If vidlin = "7. Конец (выноска)" Or vidlin = "8. Конец (без выноски)" Then
                                    DataGridView2.Item(8, DataGridView2.RowCount - 1).Value = "0"
                                Else
                                    ' Plain distance in the XY plane: a start of (0,0) and an end
                                    ' of (3,4) give 5, which is formatted as "5.00" or "5,00"
                                    ' depending on culture.
                                    DataGridView2.Item(8, DataGridView2.RowCount - 1).Value = Format(Math.Sqrt((pointBD2(0) - pointBD(0)) * (pointBD2(0) - pointBD(0)) + (pointBD2(1) - pointBD(1)) * (pointBD2(1) - pointBD(1))), "0.00")
                                End If

                                DataGridView2.Item(9, DataGridView2.RowCount - 1).Value = Кабель_основная.masKABEL2024(1001, 16)
                                DataGridView2.Item(10, DataGridView2.RowCount - 1).Value = Кабель_основная.masKABEL2024(1001, 7)
                                DataGridView2.Item(11, DataGridView2.RowCount - 1).Value = Кабель_основная.masKABEL2024(1001, 8)

                                Try
                                    Dim strokaSVOISTVA As String = ""
                                    ' The property string has nine "^"-separated fields: kind,
                                    ' half of masKABEL2024 column 13 written twice, three empty
                                    ' fields, and three "0" flags. This is the same field count as
                                    ' the flag string built for the older cable line block. For
                                    ' example, column 13 "3" gives "kind^1,5^1,5^^^^0^0^0". If
                                    ' CDbl fails, neither the value nor the Tag of column 17 is
                                    ' set.
                                    strokaSVOISTVA = vidlin + "^" + CStr(CDbl(Кабель_основная.masKABEL2024(1001, 13)) / 2).Replace(".", ",") + "^" + CStr(CDbl(Кабель_основная.masKABEL2024(1001, 13)) / 2).Replace(".", ",")
                                    strokaSVOISTVA += "^^^"
                                    strokaSVOISTVA += "^0^0^0"
                                    DataGridView2.Item(17, DataGridView2.RowCount - 1).Value = strokaSVOISTVA
                                    ' The Tag of column 17 carries masKABEL2024 column 17
                                    ' alongside the visible property string.
                                    DataGridView2.Item(17, DataGridView2.RowCount - 1).Tag = Кабель_основная.masKABEL2024(1001, 17)
                                Catch ex As Exception

                                End Try

                                ' The text is split at its first "#": column 18 gets what follows
                                ' and column 24 what precedes. For example, "A#B" gives 18 = "B"
                                ' and 24 = "A".
                                Dim zm1 As String = Кабель_основная.masKABEL2024(1001, 6)
                                Dim zm2 As String = ""
                                ' When there is no "#", IndexOf returns -1, so Remove(0, 0) leaves
                                ' the whole text in zm1 and zm2 becomes empty.
                                zm1 = zm1.Remove(0, zm1.IndexOf("#") + 1)
                                If Кабель_основная.masKABEL2024(1001, 6).Contains("#") = True Then
                                    zm2 = Кабель_основная.masKABEL2024(1001, 6).Substring(0, Кабель_основная.masKABEL2024(1001, 6).IndexOf("#"))
                                Else
                                    zm2 = ""
                                End If
                                DataGridView2.Item(18, DataGridView2.RowCount - 1).Value = zm1
                                DataGridView2.Item(24, DataGridView2.RowCount - 1).Value = zm2

                            Catch ex As Exception

                            End Try
                        End If

                        ' These three older block kinds are read directly from attributes and
                        ' dynamic properties. A label with no digits sends the object to
                        ' DataGridView4 instead of DataGridView2.
                        If BlockTableRecord = "Кабельная линия" Or BlockTableRecord = "Муфта" Or BlockTableRecord = "ГНБ" Then  'кабельные линии

                            Dim atributy As Object = obyekt.GetAttributes
                            Dim dinamicheskie As Object = obyekt.GetDynamicBlockProperties

                            pointBD3 = obyekt.Insertionpoint


                            ' Any attribute or property index the block lacks throws, and the
                            ' Catch below ends this block. Cells written before that point stay in
                            ' the row.
                            Try
                                Dim strokaDANNIE As String = ""
                                ' Attribute 0 holds the label that supplies the sort key.
                                strokaDANNIE = atributy(0).TextString
                                Dim guide As String = strokaDANNIE
                                Dim m2 As MatchCollection = Regex.Matches(guide, "[0-9]+(\[0-9]+)?")
                                Dim strs As String() = (From M As Match In m2 Select M.Groups(0).Value).ToArray

                                ' Objects whose label has no digits are listed in DataGridView4
                                ' with their handle, label, layer, kind, length and attribute 1,
                                ' and are coloured by kind.
                                If strs.Length = 0 Then
                                    DataGridView4.Rows.Add()
                                    DataGridView4.Item(0, DataGridView4.RowCount - 1).Value = obyekt.Handle
                                    DataGridView4.Item(3, DataGridView4.RowCount - 1).Value = strokaDANNIE
                                    DataGridView4.Item(4, DataGridView4.RowCount - 1).Value = Imaliniy


                                    ' Cable lines are shown pink, with the length taken from
                                    ' dynamic property 3.
                                    If BlockTableRecord = "Кабельная линия" Then
                                        DataGridView4.Item(6, DataGridView4.RowCount - 1).Value = "Кабельная линия"
                                        DataGridView4.Item(8, DataGridView4.RowCount - 1).Value = Format(dinamicheskie(3).value, "0.00").Replace(".", ",")
                                        DataGridView4.Item(9, DataGridView4.RowCount - 1).Value = atributy(1).TextString

                                        For Each yacheika In DataGridView4.Rows.Item(DataGridView4.RowCount - 1).Cells
                                            yacheika.Style.BackColor = Color.FromArgb(255, 192, 192)
                                        Next
                                    End If
                                    ' Couplings are shown white on red, with attribute 5 in column
                                    ' 14.
                                    If BlockTableRecord = "Муфта" Then
                                        DataGridView4.Item(6, DataGridView4.RowCount - 1).Value = "Муфта"
                                        DataGridView4.Item(8, DataGridView4.RowCount - 1).Value = Format(dinamicheskie(3).value, "0.00").Replace(".", ",")
                                        DataGridView4.Item(9, DataGridView4.RowCount - 1).Value = atributy(1).TextString

                                        DataGridView4.Item(14, DataGridView4.RowCount - 1).Value = atributy(5).TextString
                                        For Each yacheika In DataGridView4.Rows.Item(DataGridView4.RowCount - 1).Cells
                                            yacheika.Style.BackColor = Color.Red
                                            yacheika.Style.ForeColor = Color.White
                                        Next
                                    End If
                                    ' Crossings are listed as "Закрытый переход" and shown white
                                    ' on blue. Their length comes from dynamic property 4, not 3.
                                    If BlockTableRecord = "ГНБ" Then
                                        DataGridView4.Item(6, DataGridView4.RowCount - 1).Value = "Закрытый переход"
                                        DataGridView4.Item(8, DataGridView4.RowCount - 1).Value = Format(dinamicheskie(4).value, "0.00").Replace(".", ",")
                                        DataGridView4.Item(9, DataGridView4.RowCount - 1).Value = atributy(1).TextString
                                        ' Curved crossings take their column 14 text from
                                        ' attribute 5 as MText; all other crossings copy attribute
                                        ' 6 unchanged.
                                        If dinamicheskie(13).value = "7) Кривое ГНБ" Then
                                            ' The curved crossing text is MText. The "\W0.8000;"
                                            ' width code is removed first, then every other "\W"
                                            ' code up to the next ";" after it or, without
                                            ' one, the next "}". If the loop throws, razm1 keeps
                                            ' what was stripped so far.
                                            Dim razm1 As String = atributy(5).TextString.ToString.Replace("\W0.8000;", "")
                                            Try
                                                ' For example, "\W0.8000;ab\W1.2;cd" first becomes
                                                ' "ab\W1.2;cd". IndexOf gives 2 for "\W" and 7 for
                                                ' ";", so Remove(2, 6) leaves "abcd".
                                                While razm1.Contains("\W") = True
                                                    Dim iof_pr As Integer = razm1.IndexOf("\W")
                                                    Dim iof_end As Integer
                                                    If razm1.IndexOf(";", iof_pr) >= 0 Then
                                                        iof_end = razm1.IndexOf(";", iof_pr)
                                                    Else : iof_end = razm1.IndexOf("}", iof_pr)
                                                    End If
                                                    razm1 = razm1.Remove(iof_pr, iof_end - iof_pr + 1)
                                                End While

                                            Catch ex As Exception

                                            End Try

                                            ' MText paragraph breaks "\P" are turned into real
                                            ' line breaks for the cell.
                                            DataGridView4.Item(14, DataGridView4.RowCount - 1).Value = razm1.Replace("\P", vbNewLine)
                                        Else
                                            DataGridView4.Item(14, DataGridView4.RowCount - 1).Value = atributy(6).TextString
                                        End If
                                        For Each yacheika In DataGridView4.Rows.Item(DataGridView4.RowCount - 1).Cells
                                            yacheika.Style.BackColor = Color.Blue
                                            yacheika.Style.ForeColor = Color.White
                                        Next
                                    End If
                                    ' Continue For skips the DataGridView2 row, so an object
                                    ' appears in only one of the two grids.
                                    Continue For
                                End If

                                ' From here on strs has at least one element, because the empty
                                ' case left through Continue For above.
                                DataGridView2.Rows.Add()
                                DataGridView2.Item(0, DataGridView2.RowCount - 1).Value = obyekt.Handle
                                DataGridView2.Item(2, DataGridView2.RowCount - 1).Value = strokaDANNIE
                                If strs.Length = 1 Then
                                    DataGridView2.Item(3, DataGridView2.RowCount - 1).Value = CDbl(strs(0)) * 10000
                                Else
                                    DataGridView2.Item(3, DataGridView2.RowCount - 1).Value = CDbl(strs(0)) * 10000 + CDbl(strs(1))
                                End If
                                DataGridView2.Item(4, DataGridView2.RowCount - 1).Value = Imaliniy

                                ' Cable line: columns 9 to 11 come from attributes 1, 3 and 4, and
                                ' the length comes from dynamic property 3.
                                If BlockTableRecord = "Кабельная линия" Then
                                    DataGridView2.Item(6, DataGridView2.RowCount - 1).Value = BlockTableRecord
                                    DataGridView2.Item(8, DataGridView2.RowCount - 1).Value = Format(dinamicheskie(3).value, "0.00").Replace(".", ",")
                                    DataGridView2.Item(9, DataGridView2.RowCount - 1).Value = atributy(1).TextString
                                    DataGridView2.Item(10, DataGridView2.RowCount - 1).Value = atributy(3).TextString
                                    DataGridView2.Item(11, DataGridView2.RowCount - 1).Value = atributy(4).TextString

                                    pointBD = obyekt.Insertionpoint
                                    pointBD(2) = 0
                                    ' The end point lies at distance property 3 along angle
                                    ' property 4 in radians. For example, insertion (100,50),
                                    ' length 10 and angle π/2 give an end of (100,60).
                                    pointBD2(0) = pointBD(0) + dinamicheskie(3).value * Math.Cos(dinamicheskie(4).value)
                                    pointBD2(1) = pointBD(1) + dinamicheskie(3).value * Math.Sin(dinamicheskie(4).value)
                                    pointBD2(2) = 0
                                    DataGridView2.Item(12, DataGridView2.RowCount - 1).Value = CStr(Format(pointBD(0), "0.0000") + "; " + Format(pointBD(1), "0.0000"))
                                    DataGridView2.Item(13, DataGridView2.RowCount - 1).Value = CStr(Format(pointBD2(0), "0.0000") + "; " + Format(pointBD2(1), "0.0000"))
                                    Try
                                        Dim strokaSVOISTVA As String = ""
                                        ' Six values come first: property 8 and properties 24, 26,
                                        ' 32, 13 and 38, with "." replaced by ",". Three flags
                                        ' from properties 40, 15 and 41 follow, making nine
                                        ' "^"-separated fields.
                                        strokaSVOISTVA = CStr(dinamicheskie(8).value) + "^" + CStr(dinamicheskie(24).value).Replace(".", ",") + "^" + CStr(dinamicheskie(26).value).Replace(".", ",")
                                        strokaSVOISTVA += "^" + CStr(dinamicheskie(32).value).Replace(".", ",") + "^" + CStr(dinamicheskie(13).value).Replace(".", ",") + "^" + CStr(dinamicheskie(38).value).Replace(".", ",")
                                        ' Each flag becomes "1" only when its property equals 1;
                                        ' any other value, including a non-numeric one that still
                                        ' compares, becomes "0".
                                        If dinamicheskie(40).value = 1 Then
                                            strokaSVOISTVA += "^1"
                                        Else
                                            strokaSVOISTVA += "^0"

                                        End If
                                        If dinamicheskie(15).value = 1 Then
                                            strokaSVOISTVA += "^1"
                                        Else
                                            strokaSVOISTVA += "^0"

                                        End If
                                        If dinamicheskie(41).value = 1 Then
                                            strokaSVOISTVA += "^1"
                                        Else
                                            strokaSVOISTVA += "^0"

                                        End If
                                        DataGridView2.Item(17, DataGridView2.RowCount - 1).Value = strokaSVOISTVA
                                    Catch ex As Exception

                                    End Try
                                    ' The check looks at the whole property string, so a
                                    ' point-type line shows length "0" instead of property 3.
                                    If Convert.ToString(DataGridView2.Item(17, DataGridView2.RowCount - 1).Value).Contains("15) Точка") Then
                                        DataGridView2.Item(8, DataGridView2.RowCount - 1).Value = "0"
                                    End If

                                    ' Attribute 5 is split at the first "#" into columns 18 and
                                    ' 24, the same way the 2024 block does it.
                                    Dim zm1 As String = atributy(5).TextString
                                    Dim zm2 As String = ""
                                    zm1 = zm1.Remove(0, zm1.IndexOf("#") + 1)
                                    If atributy(5).TextString.ToString.Contains("#") = True Then
                                        zm2 = atributy(5).TextString.Substring(0, atributy(5).TextString.IndexOf("#"))
                                    Else
                                        zm2 = ""
                                    End If
                                    DataGridView2.Item(18, DataGridView2.RowCount - 1).Value = zm1
                                    DataGridView2.Item(24, DataGridView2.RowCount - 1).Value = zm2
                                End If
                                ' Coupling: geometry and flags are built as for the cable line,
                                ' and attribute 5 is shown in column 14.
                                If BlockTableRecord = "Муфта" Then
                                    DataGridView2.Item(6, DataGridView2.RowCount - 1).Value = BlockTableRecord
                                    DataGridView2.Item(8, DataGridView2.RowCount - 1).Value = Format(dinamicheskie(3).value, "0.00").Replace(".", ",")
                                    DataGridView2.Item(9, DataGridView2.RowCount - 1).Value = atributy(1).TextString
                                    DataGridView2.Item(10, DataGridView2.RowCount - 1).Value = atributy(3).TextString
                                    DataGridView2.Item(11, DataGridView2.RowCount - 1).Value = atributy(4).TextString

                                    pointBD = obyekt.Insertionpoint
                                    pointBD(2) = 0
                                    pointBD2(0) = pointBD(0) + dinamicheskie(3).value * Math.Cos(dinamicheskie(4).value)
                                    pointBD2(1) = pointBD(1) + dinamicheskie(3).value * Math.Sin(dinamicheskie(4).value)
                                    pointBD2(2) = 0
                                    DataGridView2.Item(12, DataGridView2.RowCount - 1).Value = CStr(Format(pointBD(0), "0.0000") + "; " + Format(pointBD(1), "0.0000"))
                                    DataGridView2.Item(13, DataGridView2.RowCount - 1).Value = CStr(Format(pointBD2(0), "0.0000") + "; " + Format(pointBD2(1), "0.0000"))

                                    DataGridView2.Item(14, DataGridView2.RowCount - 1).Value = atributy(5).TextString 'radiys пока так
                                    Try
                                        Dim strokaSVOISTVA As String = ""
                                        strokaSVOISTVA = CStr(dinamicheskie(8).value) + "^" + CStr(dinamicheskie(24).value).Replace(".", ",") + "^" + CStr(dinamicheskie(26).value).Replace(".", ",")
                                        strokaSVOISTVA += "^" + CStr(dinamicheskie(32).value).Replace(".", ",") + "^" + CStr(dinamicheskie(13).value).Replace(".", ",") + "^" + CStr(dinamicheskie(38).value).Replace(".", ",")
                                        If dinamicheskie(40).value = 1 Then
                                            strokaSVOISTVA += "^1"
                                        Else
                                            strokaSVOISTVA += "^0"

                                        End If
                                        If dinamicheskie(15).value = 1 Then
                                            strokaSVOISTVA += "^1"
                                        Else
                                            strokaSVOISTVA += "^0"

                                        End If
                                        If dinamicheskie(41).value = 1 Then
                                            strokaSVOISTVA += "^1"
                                        Else
                                            strokaSVOISTVA += "^0"

                                        End If
                                        DataGridView2.Item(17, DataGridView2.RowCount - 1).Value = strokaSVOISTVA
                                    Catch ex As Exception

                                    End Try
                                    If Convert.ToString(DataGridView2.Item(17, DataGridView2.RowCount - 1).Value).Contains("15) Точка") Then
                                        DataGridView2.Item(8, DataGridView2.RowCount - 1).Value = "0"
                                    End If
                                    Dim zm1 As String = ""
                                    Dim zm2 As String = ""
                                    Dim zm3 As String = ""
                                    ' For couplings the "#" text comes from attribute 20 instead
                                    ' of attribute 5.
                                    zm1 = atributy(20).TextString
                                    zm1 = zm1.Remove(0, zm1.IndexOf("#") + 1)
                                    If atributy(20).TextString.ToString.Contains("#") = True Then
                                        zm2 = atributy(20).TextString.Substring(0, atributy(20).TextString.IndexOf("#"))
                                    Else
                                        zm2 = ""
                                    End If
                                    ' The part before "#" holds two values split by "^": "A^B#C"
                                    ' gives 24 = "A", 25 = "B", 18 = "C"; without the "^" 25 stays empty.
                                    Dim ms_stro() As String = zm2.Split("^")
                                    zm2 = ms_stro(0)
                                    If ms_stro.Length > 1 Then zm3 = ms_stro(1)



                                    DataGridView2.Item(18, DataGridView2.RowCount - 1).Value = zm1
                                    DataGridView2.Item(24, DataGridView2.RowCount - 1).Value = zm2
                                    DataGridView2.Item(25, DataGridView2.RowCount - 1).Value = zm3
                                    ' Column 23 joins attributes 6 to 17, twelve values, with "^".
                                    ' Any missing attribute throws and ends the block, leaving
                                    ' columns 23 and 15 unset.
                                    DataGridView2.Item(23, DataGridView2.RowCount - 1).Value = (atributy(6).TextString + "^" + atributy(7).TextString + "^" + atributy(8).TextString + "^" + atributy(9).TextString + "^" + atributy(10).TextString + "^" + atributy(11).TextString + "^" + atributy(12).TextString + "^" + atributy(13).TextString + "^" + atributy(14).TextString + "^" + atributy(15).TextString + "^" + atributy(16).TextString + "^" + atributy(17).TextString)
                                    ' Column 15 is set to True only for the well variant;
                                    ' otherwise it is left as it is.
                                    If dinamicheskie(58).value = "С колодцем" Then
                                        DataGridView2.Item(15, DataGridView2.RowCount - 1).Value = True
                                    End If
                                End If
                                ' Crossing: the length is property 4 and the angle is property 5,
                                ' one index further on than for cable lines and couplings.
                                If BlockTableRecord = "ГНБ" Then
                                    DataGridView2.Item(6, DataGridView2.RowCount - 1).Value = "Закрытый переход"
                                    DataGridView2.Item(8, DataGridView2.RowCount - 1).Value = Format(dinamicheskie(4).value, "0.00").Replace(".", ",")
                                    DataGridView2.Item(9, DataGridView2.RowCount - 1).Value = atributy(1).TextString
                                    DataGridView2.Item(10, DataGridView2.RowCount - 1).Value = atributy(3).TextString
                                    DataGridView2.Item(11, DataGridView2.RowCount - 1).Value = atributy(4).TextString

                                    pointBD = obyekt.Insertionpoint
                                    pointBD(2) = 0
                                    pointBD2(0) = pointBD(0) + dinamicheskie(4).value * Math.Cos(dinamicheskie(5).value)
                                    pointBD2(1) = pointBD(1) + dinamicheskie(4).value * Math.Sin(dinamicheskie(5).value)
                                    pointBD2(2) = 0
                                    DataGridView2.Item(12, DataGridView2.RowCount - 1).Value = CStr(Format(pointBD(0), "0.0000") + "; " + Format(pointBD(1), "0.0000"))
                                    DataGridView2.Item(13, DataGridView2.RowCount - 1).Value = CStr(Format(pointBD2(0), "0.0000") + "; " + Format(pointBD2(1), "0.0000"))

                                    ' Column 15 is cleared so that a crossing never shows the
                                    ' coupling's well checkbox value.
                                    DataGridView2.Item(15, DataGridView2.RowCount - 1).Value = ""
                                    Try
                                        Dim strokaSVOISTVA As String = ""
                                        ' Six "^"-separated fields: properties 13, 32 and 34 as
                                        ' text, then properties 26, 28 and 30 multiplied by 1000
                                        ' and rounded. For example, 0.125 becomes 125. Math.Round
                                        ' rounds exact halves to even, so 0.0025 gives 2.
                                        strokaSVOISTVA = CStr(dinamicheskie(13).value) + "^" + CStr(dinamicheskie(32).value) + "^" + CStr(dinamicheskie(34).value)
                                        strokaSVOISTVA += "^" + CStr(Math.Round(dinamicheskie(26).value * 1000)) + "^" + CStr(Math.Round(dinamicheskie(28).value * 1000)) + "^" + CStr(Math.Round(dinamicheskie(30).value * 1000))
                                        DataGridView2.Item(17, DataGridView2.RowCount - 1).Value = strokaSVOISTVA
                                    Catch ex As Exception

                                    End Try
                                    Dim zm1 As String = ""
                                    Dim zm2 As String = ""
                                    ' For crossings the "#" text comes from attribute 7.
                                    zm1 = atributy(7).TextString
                                    zm1 = zm1.Remove(0, zm1.IndexOf("#") + 1)
                                    If atributy(7).TextString.ToString.Contains("#") = True Then
                                        zm2 = atributy(7).TextString.Substring(0, atributy(7).TextString.IndexOf("#"))
                                    Else
                                        zm2 = ""
                                    End If
                                    DataGridView2.Item(18, DataGridView2.RowCount - 1).Value = zm1
                                    DataGridView2.Item(24, DataGridView2.RowCount - 1).Value = zm2
                                    ' This is the same width-code stripping as for the digitless
                                    ' crossing in DataGridView4, here written to DataGridView2
                                    ' column 14.
                                    If dinamicheskie(13).value = "7) Кривое ГНБ" Then
                                        Dim razm1 As String = atributy(5).TextString.ToString.Replace("\W0.8000;", "")
                                        Try
                                            While razm1.Contains("\W") = True
                                                Dim iof_pr As Integer = razm1.IndexOf("\W")
                                                Dim iof_end As Integer
                                                If razm1.IndexOf(";", iof_pr) >= 0 Then
                                                    iof_end = razm1.IndexOf(";", iof_pr)
                                                Else : iof_end = razm1.IndexOf("}", iof_pr)
                                                End If
                                                razm1 = razm1.Remove(iof_pr, iof_end - iof_pr + 1)
                                            End While

                                        Catch ex As Exception

                                        End Try

                                        DataGridView2.Item(14, DataGridView2.RowCount - 1).Value = razm1.Replace("\P", vbNewLine)
                                    Else
                                        DataGridView2.Item(14, DataGridView2.RowCount - 1).Value = atributy(6).TextString
                                    End If
                                End If
                            Catch ex As Exception 'пустые кабельные линии

                            End Try

                        End If

                        ' Pipe blocks add no grid row; they fill one row of the caller's Bazatruba
                        ' array at index koltr.
                        If BlockTableRecord = "Труба" Then
                            Try
                                Dim atributy As Object = obyekt.GetAttributes
                                Dim dinamicheskie As Object = obyekt.GetDynamicBlockProperties
                                ' Bazatruba must already have a row at koltr and at least 21
                                ' columns. A write out of range throws, the Catch drops the pipe,
                                ' and koltr stays unchanged.
                                pointBD = obyekt.Insertionpoint
                                ' Columns 0 to 2 hold the handle and the insertion point's x and y
                                ' as numbers, not as formatted text.
                                Bazatruba(koltr, 0) = obyekt.Handle
                                Bazatruba(koltr, 1) = pointBD(0)
                                Bazatruba(koltr, 2) = pointBD(1)
                                ' Property 5 selects the kind label. Any other value leaves column
                                ' 3 with whatever the array already held.
                                If dinamicheskie(5).value = "1) На 1 ЛИНИЮ" Or dinamicheskie(5).value = "2) На 2 ЛИНИИ" Or dinamicheskie(5).value = "3) На 3 ЛИНИИ" Then Bazatruba(koltr, 3) = "Трубный блок"
                                If dinamicheskie(5).value = "6) Под дорогой 1 Линия" Or dinamicheskie(5).value = "7) Под дорогой 2 Линии" Or dinamicheskie(5).value = "8) Под дорогой 3 Линии" Then Bazatruba(koltr, 3) = "Труба под дорогой"
                                If dinamicheskie(5).value = "4) С футляром d710" Then Bazatruba(koltr, 3) = "Труба с футляром"

                                ' "%%C" is the AutoCAD text code for the diameter sign, so it is
                                ' replaced with "Ø" for display.
                                Bazatruba(koltr, 4) = atributy(3).TextString.ToString.Replace("%%C", "Ø")
                                Bazatruba(koltr, 5) = Format(dinamicheskie(0).value, "0.00").Replace(".", ",")
                                Bazatruba(koltr, 6) = atributy(0).TextString
                                Bazatruba(koltr, 7) = Imaliniy

                                pointBD(2) = 0
                                ' The end point lies at distance property 0 along angle property 1
                                ' in radians; property 0 is also the length in column 5.
                                pointBD2(0) = pointBD(0) + dinamicheskie(0).value * Math.Cos(dinamicheskie(1).value)
                                pointBD2(1) = pointBD(1) + dinamicheskie(0).value * Math.Sin(dinamicheskie(1).value)
                                pointBD2(2) = 0
                                Bazatruba(koltr, 8) = Format(pointBD(0), "0.0000") + "; " + Format(pointBD(1), "0.0000")
                                Bazatruba(koltr, 9) = Format(pointBD2(0), "0.0000") + "; " + Format(pointBD2(1), "0.0000")
                                Try
                                    ' A block with fewer than seven attributes only loses column
                                    ' 10 and is still stored.
                                    Bazatruba(koltr, 10) = atributy(6).TextString
                                Catch ex As Exception

                                End Try
                                ' Column 19 is half a spacing: property 19 for two-line variants
                                ' and property 21 for three-line variants, otherwise 0. For
                                ' example, property 19 = 0.4 gives 0.2. A failed CDbl leaves the
                                ' 0.
                                Bazatruba(koltr, 19) = 0
                                Dim variant_liniy As String = dinamicheskie(5).value
                                Try
                                    If variant_liniy = "2) На 2 ЛИНИИ" Or variant_liniy = "7) Под дорогой 2 Линии" Then
                                        Bazatruba(koltr, 19) = CDbl(dinamicheskie(19).value) / 2
                                    End If
                                    If variant_liniy = "3) На 3 ЛИНИИ" Or variant_liniy = "8) Под дорогой 3 Линии" Then
                                        Bazatruba(koltr, 19) = CDbl(dinamicheskie(21).value) / 2
                                    End If
                                Catch ex As Exception

                                End Try

                                ' Column 11 joins nine "^"-separated fields: the variant, property
                                ' 15 × 1000 (not rounded), properties 19 and 21 × 1000 (rounded),
                                ' property 29, attribute 4, property 6, attribute 1, and the
                                ' rounded sum of properties 23 and 25 × 1000. For example, 0.1 +
                                ' 0.05 gives 150. Any failure leaves column 11 unset but keeps the
                                ' pipe.
                                Try
                                    Dim STROKADANNIE As String = ""
                                    STROKADANNIE = dinamicheskie(5).value
                                    STROKADANNIE += "^" + CStr(dinamicheskie(15).value * 1000)
                                    STROKADANNIE += "^" + CStr(Math.Round(dinamicheskie(19).value * 1000))
                                    STROKADANNIE += "^" + CStr(Math.Round(dinamicheskie(21).value * 1000))
                                    STROKADANNIE += "^" + Format(dinamicheskie(29).value, "0.00").Replace(".", ",") + "^" + atributy(4).TextString
                                    STROKADANNIE += "^" + Format(dinamicheskie(6).value, "0.00").Replace(".", ",") + "^" + atributy(1).TextString + "^" + CStr(Math.Round((dinamicheskie(23).value + dinamicheskie(25).value) * 1000))
                                    Bazatruba(koltr, 11) = STROKADANNIE
                                Catch ex As Exception

                                End Try


                                ' Column 20 is set to "1" for every stored pipe.
                                Bazatruba(koltr, 20) = "1"

                                ' koltr advances only after every earlier write succeeded, so a
                                ' pipe that throws part-way leaves a row that the next pipe
                                ' overwrites.
                                koltr = koltr + 1
                            Catch ex As Exception

                            End Try

                        End If


                    End If

                    ' Lightweight polylines carry their cable data in "KVL_proekt" extended data:
                    ' field 1 is the label, 2 is the "factor*addend" length rule, 3 is column 9,
                    ' and 4 is the "#" text.
                    If objType = "AcDbPolyline" Then
                        Try
                            Dim xdType = Nothing
                            Dim xdData = Nothing
                            obyekt.GetXData("KVL_proekt", xdType, xdData)
                            ' Polylines without this application's extended data are skipped with
                            ' no row.
                            If xdData Is Nothing Then Continue For
                            Dim INFOPROEKT As String = xdData(4)
                            ' The part after the first "#" goes to column 18 and the part before
                            ' it to column 24; the whole text goes to 18 when there is no "#".
                            INFOPROEKT = INFOPROEKT.Remove(0, INFOPROEKT.IndexOf("#") + 1)

                            cadastrnymer = xdData(1)
                            Dim guide As String = cadastrnymer
                            Dim m2 As MatchCollection = Regex.Matches(guide, "[0-9]+(\[0-9]+)?")
                            Dim strs As String() = (From M As Match In m2 Select M.Groups(0).Value).ToArray
                            DataGridView2.Rows.Add()
                            DataGridView2.Item(0, DataGridView2.RowCount - 1).Value = obyekt.Handle
                            DataGridView2.Item(2, DataGridView2.RowCount - 1).Value = cadastrnymer
                            ' One or two digit runs give the key as for blocks. Any other count,
                            ' including none or three or more, shows "-//-" as the label.
                            If strs.Length = 1 Then DataGridView2.Item(3, DataGridView2.RowCount - 1).Value = CDbl(strs(0)) * 10000
                            If strs.Length = 2 Then DataGridView2.Item(3, DataGridView2.RowCount - 1).Value = CDbl(strs(0)) * 10000 + CDbl(strs(1))
                            If (strs.Length <> 1) And (strs.Length <> 2) Then
                                DataGridView2.Item(2, DataGridView2.RowCount - 1).Value = "-//-"
                                ' The key 900000000 places such rows after every key below it once
                                ' the grid is sorted, for example after 120003 for "12-3".
                                DataGridView2.Item(3, DataGridView2.Rows.Count - 1).Value = 900000000.0
                            End If
                            DataGridView2.Item(6, DataGridView2.RowCount - 1).Value = "Кабельная полилиния"

                            ' The length is factor × polyline Length + addend. For example, "2*5"
                            ' with a length of 100 gives 205, shown as "205,00". A field without
                            ' "*" throws and ends this object's handling, leaving the row partly
                            ' filled.
                            Dim stomnost As String() = xdData(2).ToString.Split("*")
                            DataGridView2.Item(8, DataGridView2.RowCount - 1).Value = Format(CDbl(stomnost(0)) * obyekt.Length + CDbl(stomnost(1)), "0.00").Replace(".", ",")
                            ' An empty value or "0" in field 3 is shown as an empty cell.
                            If xdData(3) <> "" And xdData(3) <> "0" Then
                                DataGridView2.Item(9, DataGridView2.RowCount - 1).Value = xdData(3)
                            Else
                                DataGridView2.Item(9, DataGridView2.RowCount - 1).Value = ""
                            End If

                            Dim zamena3 As String = ""
                            If xdData(4).Contains("#") = True Then
                                zamena3 = xdData(4).Substring(0, xdData(4).IndexOf("#"))
                            Else
                                zamena3 = ""
                            End If

                            DataGridView2.Item(18, DataGridView2.RowCount - 1).Value = INFOPROEKT
                            DataGridView2.Item(24, DataGridView2.RowCount - 1).Value = zamena3
                            ' Columns 10 and 11 show "Z" as their value. Their Tags hold the
                            ' vertex array and its element count, set below.
                            DataGridView2.Item(10, DataGridView2.RowCount - 1).Value = "Z"
                            DataGridView2.Item(11, DataGridView2.RowCount - 1).Value = "Z"
                            DataGridView2.Item(4, DataGridView2.RowCount - 1).Value = Imaliniy
                            Try
                                DataGridView2.Item(10, DataGridView2.RowCount - 1).Tag = obyekt.Coordinates
                                DataGridView2.Item(11, DataGridView2.RowCount - 1).Tag = obyekt.Coordinates.Length
                                Dim mas_x_y As Double() = obyekt.Coordinates

                                Dim kol_elem As Double = obyekt.Coordinates.Length

                                Dim pointPL(2) As Double
                                Dim pointPL2(2) As Double
                                pointPL(0) = mas_x_y(0)
                                pointPL(1) = mas_x_y(1)
                                pointPL(2) = 0
                                ' Lightweight polyline coordinates are flat x,y pairs, so the last
                                ' vertex is at the last two elements. For example, 6 elements give
                                ' an end at indices 4 and 5.
                                pointPL2(0) = mas_x_y(kol_elem - 2)
                                pointPL2(1) = mas_x_y(kol_elem - 1)
                                pointPL2(2) = 0

                                DataGridView2.Item(12, DataGridView2.RowCount - 1).Value = CStr(Format(pointPL(0), "0.0000") + "; " + Format(pointPL(1), "0.0000"))
                                DataGridView2.Item(13, DataGridView2.RowCount - 1).Value = CStr(Format(pointPL2(0), "0.0000") + "; " + Format(pointPL2(1), "0.0000"))
                            Catch ex As Exception

                            End Try

                        Catch ex As Exception

                        End Try
                    End If
                    ' Multilines use the same extended data layout as polylines, but their length
                    ' is summed from their vertices instead of read from a Length property.
                    If objType = "AcDbMline" Then
                        Try
                            Dim xdType = Nothing
                            Dim xdData = Nothing
                            ' Without a Nothing check, a multiline lacking this data throws at
                            ' xdData(4) before any row is added, so it is skipped.
                            obyekt.GetXData("KVL_proekt", xdType, xdData)
                            Dim INFOPROEKT As String = xdData(4)
                            INFOPROEKT = INFOPROEKT.Remove(0, INFOPROEKT.IndexOf("#") + 1)
                            cadastrnymer = xdData(1)

                            Dim guide As String = cadastrnymer
                            Dim m2 As MatchCollection = Regex.Matches(guide, "[0-9]+(\[0-9]+)?")
                            Dim strs As String() = (From M As Match In m2 Select M.Groups(0).Value).ToArray
                            DataGridView2.Rows.Add()
                            DataGridView2.Item(0, DataGridView2.RowCount - 1).Value = obyekt.Handle
                            DataGridView2.Item(2, DataGridView2.RowCount - 1).Value = cadastrnymer
                            If strs.Length = 1 Then DataGridView2.Item(3, DataGridView2.RowCount - 1).Value = CDbl(strs(0)) * 10000
                            If strs.Length = 2 Then DataGridView2.Item(3, DataGridView2.RowCount - 1).Value = CDbl(strs(0)) * 10000 + CDbl(strs(1))
                            If (strs.Length <> 1) And (strs.Length <> 2) Then
                                DataGridView2.Item(2, DataGridView2.RowCount - 1).Value = "-//-"
                                DataGridView2.Item(3, DataGridView2.Rows.Count - 1).Value = 900000000.0
                            End If
                            DataGridView2.Item(6, DataGridView2.RowCount - 1).Value = "Кабельная мультилиния"

                            If xdData(3) <> "" And xdData(3) <> "0" Then
                                DataGridView2.Item(9, DataGridView2.RowCount - 1).Value = xdData(3)
                            Else
                                DataGridView2.Item(9, DataGridView2.RowCount - 1).Value = ""
                            End If


                            Dim zamena3 As String = ""
                            If xdData(4).Contains("#") = True Then
                                zamena3 = xdData(4).Substring(0, xdData(4).IndexOf("#"))
                            Else
                                zamena3 = ""
                            End If


                            DataGridView2.Item(18, DataGridView2.RowCount - 1).Value = INFOPROEKT
                            DataGridView2.Item(24, DataGridView2.RowCount - 1).Value = zamena3
                            DataGridView2.Item(10, DataGridView2.RowCount - 1).Value = "Z"
                            DataGridView2.Item(11, DataGridView2.RowCount - 1).Value = "Z"
                            DataGridView2.Item(4, DataGridView2.RowCount - 1).Value = Imaliniy
                            Try
                                ' Multiline coordinates are flat x,y,z triples, so the start is
                                ' elements 0 to 2 and the end is the last three elements.
                                Dim mcoord() As Double = obyekt.Coordinates
                                Dim kol_el_m As Double = obyekt.Coordinates.Length
                                Dim pointzss(2) As Double
                                Dim pointzss2(2) As Double
                                pointzss(0) = mcoord(0)
                                pointzss(1) = mcoord(1)
                                pointzss(2) = mcoord(2)
                                pointzss2(0) = mcoord(kol_el_m - 3)
                                pointzss2(1) = mcoord(kol_el_m - 2)
                                pointzss2(2) = mcoord(kol_el_m - 1)

                                DataGridView2.Item(12, DataGridView2.RowCount - 1).Value = CStr(Format(pointzss(0), "0.0000") + "; " + Format(pointzss(1), "0.0000"))
                                DataGridView2.Item(13, DataGridView2.RowCount - 1).Value = CStr(Format(pointzss2(0), "0.0000") + "; " + Format(pointzss2(1), "0.0000"))

                                ' Column 10's Tag holds the vertex array and column 11's Tag its
                                ' element count, as for polylines.
                                DataGridView2.Item(10, DataGridView2.RowCount - 1).Tag = mcoord
                                DataGridView2.Item(11, DataGridView2.RowCount - 1).Tag = kol_el_m
                                Dim sum_dlin As Double = 0
                                ' The loop sums the XY distance between each pair of neighbouring
                                ' vertices. For example, 9 elements (3 vertices) run with cikl 0
                                ' and 1 for two segments. A single vertex runs no iteration,
                                ' giving length 0.
                                For cikl = 0 To kol_el_m / 3 - 2
                                    pointzss(0) = mcoord(cikl * 3)
                                    pointzss(1) = mcoord(cikl * 3 + 1)
                                    pointzss(2) = mcoord(cikl * 3 + 2)
                                    pointzss2(0) = mcoord(cikl * 3 + 3)
                                    pointzss2(1) = mcoord(cikl * 3 + 4)
                                    pointzss2(2) = mcoord(cikl * 3 + 5)
                                    sum_dlin = sum_dlin + Math.Sqrt((pointzss(0) - pointzss2(0)) * (pointzss(0) - pointzss2(0)) + (pointzss(1) - pointzss2(1)) * (pointzss(1) - pointzss2(1)))
                                Next
                                Dim stomnost As String() = xdData(2).ToString.Split("*")
                                ' The same "factor*addend" rule as for polylines, applied to the
                                ' summed length. A coordinate failure before this point leaves
                                ' column 8 empty.
                                DataGridView2.Item(8, DataGridView2.RowCount - 1).Value = Format(CDbl(stomnost(0)) * sum_dlin + CDbl(stomnost(1)), "0.00").Replace(".", ",")

                            Catch ex As Exception

                            End Try


                        Catch ex As Exception

                        End Try
                    End If

' The label sits on the loop's Next, so GoTo m_2 moves straight on to the next selected object.
m_2:            Next
            Catch ex As Exception

            End Try

            Try
                ' The rows from all branches and from earlier calls are ordered by the numeric key
                ' in column 3. A failing sort is ignored and the rows stay in insertion order.
                DataGridView2.Sort(DataGridView2.Columns(3), System.ComponentModel.ListSortDirection.Ascending)
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
    End Sub


End Class
