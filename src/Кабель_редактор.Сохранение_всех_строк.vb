' Copies one edited grid row back into its drawing block through late-bound COM calls on Activdoc.
' It first resolves the handle in column 0. If that fails, the row is flagged and the ByRef
' counter udal grows, so a caller looping over rows collects a total of unresolved handles.
' Otherwise the text in column 6 picks one of three branches: cable lines and couplings, closed
' crossings, or pipe blocks. Each branch sets the layer, writes attribute text, turns the
' "^"-separated string in column 17 into dynamic property values, colours column 3, fills tooltips
' and calls Update, and it also reads Кабель_основная.RAZgnb or Кабель_основная.progIDstr where it
' sizes labels. Most steps sit in their own Try blocks that discard errors, so a failed step lets
' later steps run, while an error outside them ends the row with a message box.
Partial Class Кабель_редактор
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the edited data of grid row i back into the drawing block whose handle is in column
    ''' 0. Column 6 selects which block type branch runs. udal counts rows whose handle no longer
    ''' resolves.
    ''' </summary>
    Public Sub SOHRANENIEVSE(ByRef i As Integer, ByRef udal As Integer)

        ' Catches errors from the steps that have no Try of their own, such as an attribute index
        ' past the end of objAtts at the plain TextString writes. The rest of the row is skipped
        ' and udal is left unchanged.
        Try

            ' Late-bound COM objects. Every objAtts and objDynBlock index is a position in the
            ' order GetAttributes and GetDynamicBlockProperties return for this block definition.
            ' Reordering attributes or parameters in the block shifts every index below.
            Dim blockref, objAtts, objDynBlock
            ' Only the handle lookup is guarded here, so a missing block is the one failure that
            ' is counted in udal instead of being reported.
            Try
                With Activdoc
                    ' A handle that no longer resolves paints the row black, counts it in udal and
                    ' leaves without touching the drawing.
                    blockref = .HandleToObject(DataGridView1(0, i).Value)
                End With
            Catch ex As Exception
                ' Only the handle cell in column 0 is painted, and the row's other cells keep
                ' their current style.
                DataGridView1(0, i).Style.BackColor = Color.Black
                udal = udal + 1
                Exit Sub
            End Try
            ' Both arrays are read once and shared by every branch below. Setting TextString or
            ' value on their elements changes the block reference they came from, so no separate
            ' write-back call is needed.
            objAtts = blockref.GetAttributes
            objDynBlock = blockref.GetDynamicBlockProperties

            ' A row whose type matches none of the branches writes nothing to the block.
            If DataGridView1.Rows(i).Cells(6).Value = "Кабельная линия" Or DataGridView1.Rows(i).Cells(6).Value = "Муфта" Then
                ' The two cells are joined with + and no separator. When both hold text, "А" and
                ' "12" give "А12".
                objAtts(0).TextString = DataGridView1.Rows(i).Cells(2).Value + DataGridView1.Rows(i).Cells(3).Value
                ' The layer is set before any geometry is touched, and a failure here never stops
                ' the rest of the branch.
                Try
                    ' If setting the layer fails, a layer with that name is created with colour
                    ' and lineweight copied from "Кабель_КЛ" and a Continuous linetype, and the
                    ' assignment is retried. If "Кабель_КЛ" does not exist, no layer is added, the
                    ' retry throws, and the block keeps its old layer.
                    blockref.Layer = DataGridView1.Rows(i).Cells(4).Value
                Catch ex As Exception
                    ' Any error from the lookup, the Add or the retry is discarded, so this step
                    ' either moves the block to the named layer or leaves it where it was.
                    Try

                        With Activdoc.Layers
                            ' Layers are scanned by index for the template name, and the first
                            ' match wins.
                            For nSloy As Integer = 0 To .count - 1
                                If .item(nSloy).Name = "Кабель_КЛ" Then
                                    ' The new layer takes the column 4 name, and its colour and
                                    ' lineweight are read from the collection item at the same
                                    ' index nSloy as the template.
                                    With Activdoc.Layers.Add(DataGridView1.Rows(i).Cells(4).Value)
                                        .TrueColor = Activdoc.Layers.item(nSloy).truecolor
                                        .Linetype = "Continuous"
                                        .Lineweight = Activdoc.Layers.item(nSloy).Lineweight
                                    End With
                                    ' Stops the scan once the layer has been added, so Add runs at
                                    ' most once per failed assignment.
                                    Exit For
                                End If
                            Next
                        End With
                        blockref.Layer = DataGridView1.Rows(i).Cells(4).Value
                    Catch
                    End Try
                End Try
                ' Cable lines and couplings keep the joined cell 24 and cell 18 text in different
                ' attributes: 5 for a cable line and 20 for a coupling.
                If DataGridView1.Rows(i).Cells(6).Value = "Кабельная линия" Then
                    ' With "A" in cell 24 and "B" in cell 18, the attribute reads "A#B".
                    objAtts(5).TextString = DataGridView1.Rows(i).Cells(24).Value + "#" + DataGridView1.Rows(i).Cells(18).Value
                Else
                    ' The coupling form adds cell 25 after a "^", so "A", "B" and "C" in cells 24,
                    ' 25 and 18 give "A^B#C".
                    objAtts(20).TextString = DataGridView1.Rows(i).Cells(24).Value + "^" + DataGridView1.Rows(i).Cells(25).Value + "#" + DataGridView1.Rows(i).Cells(18).Value
                End If
                ' Geometry errors are discarded here, so the attribute writes after this block
                ' still run when the parameter string is short or cannot be parsed.
                Try
                    ' Cell 17 holds a "^"-separated parameter string. Element 0 is the variant
                    ' name, and the rest are read by position. A string with too few parts throws
                    ' at the first missing index. Properties set before that point stay set, and
                    ' the rest are skipped.
                    Dim geometriya_sv() As String = DataGridView1.Rows(i).Cells(17).Value.ToString.Split("^")
                    ' Property 8 takes the variant name before any check, so a name that matches
                    ' none of the lists below changes only this property.
                    objDynBlock(8).value = geometriya_sv(0)
                    ' One-line variants read elements 4 and 7. Two-line variants read 1, 2, 3, 5,
                    ' 6 and 8. Three-line variants read 1 through 8.
                    If geometriya_sv(0) = "1) 1 Линия" Or geometriya_sv(0) = "2) 1 Линия с ВОЛС" Then
                        ' Only the exact string "0" gives 0. Any other value, including an empty
                        ' one, gives 1.
                        If geometriya_sv(7) = "0" Then
                            objDynBlock(15).value = CShort(0)
                        Else
                            objDynBlock(15).value = CShort(1)
                        End If
                        ' Dots and commas become the culture's decimal separator because CDbl parses
                        ' with the current culture. For example, "0.35" is read as 0.35 where the
                        ' decimal separator is a comma.
                        objDynBlock(13).value = CDbl(geometriya_sv(4).Replace(",", ".").Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator))
                    End If
                    ' Two-line variants leave properties 13 and 15 alone. They write 24, 26, 32
                    ' and 38 from elements 1, 2, 3 and 5, plus the 0/1 flags 40 and 41 from
                    ' elements 6 and 8.
                    If geometriya_sv(0) = "3) 2 Линии" Or geometriya_sv(0) = "4) 2 Линии с ВОЛС (2 шт.)" Or geometriya_sv(0) = "5) 2 Линии с ВОЛС (1 шт.в)" _
                                   Or geometriya_sv(0) = "6) 2 Линии с ВОЛС (1 шт.н)" Then
                        ' With the separator swap, "2,5" and "2.5" both end up as 2.5 on a culture
                        ' whose decimal separator is either a comma or a dot.
                        objDynBlock(24).value = CDbl(geometriya_sv(1).Replace(",", ".").Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator))
                        objDynBlock(26).value = CDbl(geometriya_sv(2).Replace(",", ".").Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator))
                        objDynBlock(32).value = CDbl(geometriya_sv(3).Replace(",", ".").Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator))
                        objDynBlock(38).value = CDbl(geometriya_sv(5).Replace(",", ".").Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator))
                        If geometriya_sv(6) = "0" Then
                            objDynBlock(40).value = CShort(0)
                        Else
                            objDynBlock(40).value = CShort(1)
                        End If
                        If geometriya_sv(8) = "0" Then
                            objDynBlock(41).value = CShort(0)
                        Else
                            objDynBlock(41).value = CShort(1)
                        End If
                    End If
                    ' Three-line variants write the two-line properties plus 13 from element 4 and
                    ' the flag 15 from element 7, so their string needs all nine elements.
                    If geometriya_sv(0) = "7) 3 Линии" Or geometriya_sv(0) = "8) 3 Линии с ВОЛС" Or geometriya_sv(0) = "9) 3 Линии с ВОЛС (1 шт. в)" _
                                   Or geometriya_sv(0) = "10) 3 Линии с ВОЛС (1 шт. ср)" Or geometriya_sv(0) = "11) 3 Линии с ВОЛС (1 шт. н)" _
                                   Or geometriya_sv(0) = "12) 3 Линии с ВОЛС (2 шт.нет в)" Or geometriya_sv(0) = "13) 3 Линии с ВОЛС (2 шт.нет ср)" _
                                   Or geometriya_sv(0) = "14) 3 Линии с ВОЛС (2 шт.нет н)" Then
                        objDynBlock(24).value = CDbl(geometriya_sv(1).Replace(",", ".").Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator))
                        objDynBlock(26).value = CDbl(geometriya_sv(2).Replace(",", ".").Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator))
                        objDynBlock(32).value = CDbl(geometriya_sv(3).Replace(",", ".").Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator))
                        objDynBlock(13).value = CDbl(geometriya_sv(4).Replace(",", ".").Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator))
                        objDynBlock(38).value = CDbl(geometriya_sv(5).Replace(",", ".").Replace(".", System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator))
                        If geometriya_sv(6) = "0" Then
                            objDynBlock(40).value = CShort(0)
                        Else
                            objDynBlock(40).value = CShort(1)
                        End If
                        If geometriya_sv(7) = "0" Then
                            objDynBlock(15).value = CShort(0)
                        Else
                            objDynBlock(15).value = CShort(1)
                        End If
                        If geometriya_sv(8) = "0" Then
                            objDynBlock(41).value = CShort(0)
                        Else
                            objDynBlock(41).value = CShort(1)
                        End If
                    End If
                Catch ex As Exception
                End Try

                ' Attributes 1, 3 and 4 take columns 9, 10 and 11 for both types. These writes
                ' have no Try, so a failure here goes to the outer handler and skips colouring,
                ' tooltips and Update.
                objAtts(1).TextString = DataGridView1.Rows(i).Cells(9).Value
                objAtts(3).TextString = DataGridView1.Rows(i).Cells(10).Value
                objAtts(4).TextString = DataGridView1.Rows(i).Cells(11).Value

                ' Coupling-only steps follow: attribute 5 gets the column 14 text, and properties
                ' 58 and 76 and attributes 6 to 17 are written.
                If DataGridView1.Rows(i).Cells(6).Value = "Муфта" Then
                    objAtts(5).TextString = DataGridView1.Rows(i).Cells(14).Value
                    ' Column 15 is a checkbox that selects the well or no-well variant of property
                    ' 58.
                    If DataGridView1.Rows(i).Cells(15).Value = True Then
                        objDynBlock(58).value = "С колодцем"
                    Else
                        objDynBlock(58).value = "Без колодца"
                    End If
                    Try

                        ' Cell 23 is split into twelve parts for attributes 6 to 17 in order. With
                        ' fewer parts, the attributes after the last available part keep their old
                        ' text.
                        Dim vynoska_mufty() As String = DataGridView1.Rows(i).Cells(23).Value.ToString.Split("^")
                        objAtts(6).TextString = vynoska_mufty(0)
                        objAtts(7).TextString = vynoska_mufty(1)
                        objAtts(8).TextString = vynoska_mufty(2)
                        objAtts(9).TextString = vynoska_mufty(3)
                        objAtts(10).TextString = vynoska_mufty(4)
                        objAtts(11).TextString = vynoska_mufty(5)
                        objAtts(12).TextString = vynoska_mufty(6)
                        objAtts(13).TextString = vynoska_mufty(7)
                        objAtts(14).TextString = vynoska_mufty(8)
                        objAtts(15).TextString = vynoska_mufty(9)
                        objAtts(16).TextString = vynoska_mufty(10)
                        objAtts(17).TextString = vynoska_mufty(11)
                    Catch ex As Exception
                    End Try
                    Try
                        ' Cells 12 and 13 hold ";"-separated lists, and only their first entries
                        ' are compared. With "5;…" in column 13 and "3;…" in column 12, property
                        ' 76 gets 0.
                        Dim nachaloXY() As String = DataGridView1(12, i).Value.ToString.Split(";")
                        Dim konecXY() As String = DataGridView1(13, i).Value.ToString.Split(";")
                        ' Equal first entries also give 0. A non-numeric entry throws in CDbl,
                        ' which parses with the current culture, and property 76 keeps its old
                        ' value.
                        If CDbl(konecXY(0)) >= CDbl(nachaloXY(0)) Then objDynBlock(76).value = CShort(0) Else objDynBlock(76).value = CShort(1)
                    Catch ex As Exception
                    End Try
                End If
                Try
                    ' Moves the grid's current cell to this row before the row is coloured.
                    DataGridView1.CurrentCell = DataGridView1(3, i)
                    ' Coupling rows get white text on red. Cable line rows get a pink background,
                    ' and their text colour is left as it is.
                    If DataGridView1(6, i).Value = "Муфта" Then
                        DataGridView1(3, i).Style.BackColor = Color.Red
                        DataGridView1(3, i).Style.ForeColor = Color.White
                    End If
                    If DataGridView1(6, i).Value = "Кабельная линия" Then
                        DataGridView1(3, i).Style.BackColor = Color.FromArgb(255, 192, 192)
                    End If
                Catch ex As Exception
                End Try
                Try
                    ' Marks the row as matching the drawing, with each tooltip showing the value
                    ' now written to the block.
                    DataGridView1(2, i).ToolTipText = "На трассе: " + DataGridView1(2, i).Value
                    DataGridView1(3, i).ToolTipText = "На трассе: " + DataGridView1(3, i).Value
                    DataGridView1(4, i).ToolTipText = "На трассе: " + DataGridView1(4, i).Value
                    ' Columns 5 and 7 get a fixed confirmation text instead of their value.
                    DataGridView1(5, i).ToolTipText = "Соответствует!!!"
                    DataGridView1(7, i).ToolTipText = "Соответствует!!!"
                    DataGridView1(9, i).ToolTipText = "На трассе: " + DataGridView1(9, i).Value
                    DataGridView1(10, i).ToolTipText = "На трассе: " + DataGridView1(10, i).Value
                    DataGridView1(11, i).ToolTipText = "На трассе: " + DataGridView1(11, i).Value
                    DataGridView1(14, i).ToolTipText = "На трассе: " + DataGridView1(14, i).Value
                    DataGridView1(17, i).ToolTipText = "На трассе: " + DataGridView1(17, i).Value
                    DataGridView1(18, i).ToolTipText = "На трассе: " + DataGridView1(18, i).Value
                    DataGridView1(24, i).ToolTipText = "На трассе: " + DataGridView1(24, i).Value
                    DataGridView1(25, i).ToolTipText = "На трассе: " + DataGridView1(25, i).Value

                    ' The column 15 tooltip repeats the same checkbox test that chose the value of
                    ' property 58 above.
                    If DataGridView1(15, i).Value = True Then
                        DataGridView1(15, i).ToolTipText = "На трассе: C колодцем"
                    Else
                        DataGridView1(15, i).ToolTipText = "На трассе: Без колодца"
                    End If
                    ' Column 23 holds the whole "^"-joined callout text, shown here as one string.
                    DataGridView1(23, i).ToolTipText = "На трассе: " + DataGridView1(23, i).Value
                Catch ex As Exception
                End Try
                Try
                    ' Redraws the block so the attribute and property changes show in the drawing.
                    blockref.Update()
                Catch ex As Exception
                End Try

            End If

            ' Closed crossings use the same attribute 0 text and layer fallback as the first
            ' branch, but keep the variant name in property 13.
            If DataGridView1.Rows(i).Cells(6).Value = "Закрытый переход" Then
                objAtts(0).TextString = DataGridView1.Rows(i).Cells(2).Value + DataGridView1.Rows(i).Cells(3).Value
                Try
                    blockref.Layer = DataGridView1.Rows(i).Cells(4).Value
                Catch ex As Exception
                    Try
                        With Activdoc.Layers
                            For nSloy As Integer = 0 To .count - 1
                                If .item(nSloy).Name = "Кабель_КЛ" Then
                                    With Activdoc.Layers.Add(DataGridView1.Rows(i).Cells(4).Value)
                                        .TrueColor = Activdoc.Layers.item(nSloy).truecolor
                                        .Linetype = "Continuous"
                                        .Lineweight = Activdoc.Layers.item(nSloy).Lineweight
                                    End With
                                    Exit For

                                End If
                            Next
                        End With
                        blockref.Layer = DataGridView1.Rows(i).Cells(4).Value
                    Catch
                    End Try
                End Try

                ' Only the "#" form is used here, and cell 25 is not read in this branch.
                objAtts(7).TextString = DataGridView1.Rows(i).Cells(24).Value + "#" + DataGridView1.Rows(i).Cells(18).Value

                Try
                    Dim geometriya_sv() As String = DataGridView1.Rows(i).Cells(17).Value.ToString.Split("^")
                    ' Later steps read property 13 back to choose between the curved and straight
                    ' label paths and to pick which labels to measure.
                    objDynBlock(13).value = geometriya_sv(0)
                    ' One-bore variants write only property 28, from element 4.
                    If geometriya_sv(0) = "1) ГНБ 1 прокол" Or geometriya_sv(0) = "4) ГШБ 1 прокол" Then
                        ' Cell values are divided by 1000 before going to the block. For example,
                        ' "1500" becomes 1.5.
                        objDynBlock(28).value = CDbl(geometriya_sv(4)) / 1000
                    End If
                    ' Two-bore variants pass elements 1 and 2 unchanged to properties 32 and 34,
                    ' and divide elements 3 and 5 by 1000 for properties 26 and 30.
                    If geometriya_sv(0) = "2) ГНБ 2 прокола" Or geometriya_sv(0) = "5) ГШБ 2 прокола" Then
                        ' These CDbl calls parse with the current culture directly, without the
                        ' comma and dot swap used in the first branch.
                        objDynBlock(32).value = CDbl(geometriya_sv(1))
                        objDynBlock(34).value = CDbl(geometriya_sv(2))
                        objDynBlock(26).value = CDbl(geometriya_sv(3)) / 1000
                        objDynBlock(30).value = CDbl(geometriya_sv(5)) / 1000
                    End If
                    ' Three-bore variants write the two-bore properties plus 28 from element 4, so
                    ' their string needs at least six elements.
                    If geometriya_sv(0) = "3) ГНБ 3 прокола" Or geometriya_sv(0) = "6) ГШБ 3 прокола" Then
                        objDynBlock(32).value = CDbl(geometriya_sv(1))
                        objDynBlock(34).value = CDbl(geometriya_sv(2))
                        objDynBlock(26).value = CDbl(geometriya_sv(3)) / 1000
                        objDynBlock(28).value = CDbl(geometriya_sv(4)) / 1000
                        objDynBlock(30).value = CDbl(geometriya_sv(5)) / 1000
                    End If
                    Try
                        ' The blue marking sits inside the geometry Try after the variant checks,
                        ' so a short or unparseable string leaves column 3 uncoloured.
                        DataGridView1(3, i).Style.BackColor = Color.Blue
                        DataGridView1(3, i).Style.ForeColor = Color.White
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                End Try

                ' These three writes have no Try. An error here reaches the outer handler and
                ' skips the label, width, tooltip and Update steps.
                objAtts(1).TextString = DataGridView1.Rows(i).Cells(9).Value
                objAtts(3).TextString = DataGridView1.Rows(i).Cells(10).Value
                objAtts(4).TextString = DataGridView1.Rows(i).Cells(11).Value
                Try
                    Dim tekst_vynoski As String = ""
                    ' Compares the value read back from property 13, so it follows the variant
                    ' name written at the start of the geometry step.
                    If objDynBlock(13).value <> "7) Кривое ГНБ" Then

                        ' Straight variants put the column 14 text unchanged into attribute 6.
                        objAtts(6).TextString = DataGridView1.Rows(i).Cells(14).Value
                        tekst_vynoski = DataGridView1.Rows(i).Cells(14).Value
                    Else
                        ' The curved variant writes the text to attribute 5 as a multiline value,
                        ' with line breaks turned into "\P". tekst_vynoski takes the first line with
                        ' "\W0.8000;" removed. With no "\P" present, IndexOf returns -1 and
                        ' Substring throws, which the surrounding Try absorbs.
                        objAtts(5).TextString = DataGridView1.Rows(i).Cells(14).Value.ToString.Replace(vbNewLine, "\P")
                        tekst_vynoski = objAtts(5).TextString.ToString.Replace("\W0.8000;", "")
                        tekst_vynoski = tekst_vynoski.Substring(0, tekst_vynoski.IndexOf("\P"))
                    End If
                Catch ex As Exception
                End Try
                Dim offsetvr As Double = 0

                Try
                    ' If CDbl fails, offsetvr stays 0 and property 14 keeps its value, and the
                    ' restore after the width step then writes 0 into it.
                    offsetvr = CDbl(objDynBlock(14).value)
                    objDynBlock(14).value = 0.0
                Catch ex As Exception
                End Try

                ' Heights come from Кабель_основная.RAZgnb through CDbl, so that value must parse
                ' as a number in the current culture. An error at one attribute leaves that one
                ' and the ones after it at their old height.
                Try

                    ' Heights are set before the widths are measured, so the widths reflect the
                    ' new text height.
                    objAtts(5).Height = CDbl(Кабель_основная.RAZgnb)
                    objAtts(6).Height = CDbl(Кабель_основная.RAZgnb)
                    objAtts(8).Height = CDbl(Кабель_основная.RAZgnb)
                    objAtts(9).Height = CDbl(Кабель_основная.RAZgnb)
                    objAtts(10).Height = CDbl(Кабель_основная.RAZgnb)
                Catch ex As Exception
                End Try

                ' Widths are read after property 14 has been set to 0 and the heights have been
                ' set. If any measurement throws, the restore of property 14 is skipped and it
                ' stays 0.
                Try
                    '2 текс кабеля
                    If objDynBlock(13).value = "1) ГНБ 1 прокол" Or objDynBlock(13).value = "4) ГШБ 1 прокол" Then
                        ' A label's width is the absolute X distance between its insertion point
                        ' and its alignment point. The larger of the two widths is doubled into
                        ' property 60, and property 62 gets half of that. For example, 12.5 and 8
                        ' give 60 = 25 and 62 = 12.5.
                        Dim ras1 As Double = Math.Abs(objAtts(6).InsertionPoint(0) - objAtts(6).TextAlignmentPoint(0))
                        ' For one bore, the second label measured is attribute 8.
                        Dim ras2 As Double = Math.Abs(objAtts(8).InsertionPoint(0) - objAtts(8).TextAlignmentPoint(0))
                        If ras1 > ras2 Then
                            objDynBlock(60).value = ras1 * 2
                            ' Property 62 is computed from property 60 as read back from the
                            ' block, not from ras1 directly.
                            objDynBlock(62).value = objDynBlock(60).value / 2
                        Else
                            objDynBlock(60).value = ras2 * 2
                            objDynBlock(62).value = objDynBlock(60).value / 2
                        End If
                    End If

                    ' Two-bore variants measure attribute 9 as the second label.
                    If objDynBlock(13).value = "2) ГНБ 2 прокола" Or objDynBlock(13).value = "5) ГШБ 2 прокола" Then
                        Dim ras1 As Double = Math.Abs(objAtts(6).InsertionPoint(0) - objAtts(6).TextAlignmentPoint(0))
                        Dim ras2 As Double = Math.Abs(objAtts(9).InsertionPoint(0) - objAtts(9).TextAlignmentPoint(0))
                        If ras1 > ras2 Then
                            objDynBlock(60).value = ras1 * 2
                            objDynBlock(62).value = objDynBlock(60).value / 2
                        Else
                            objDynBlock(60).value = ras2 * 2
                            objDynBlock(62).value = objDynBlock(60).value / 2
                        End If

                    End If

                    ' Three-bore variants measure attribute 10 as the second label.
                    If objDynBlock(13).value = "3) ГНБ 3 прокола" Or objDynBlock(13).value = "6) ГШБ 3 прокола" Then
                        Dim ras1 As Double = Math.Abs(objAtts(6).InsertionPoint(0) - objAtts(6).TextAlignmentPoint(0))
                        Dim ras2 As Double = Math.Abs(objAtts(10).InsertionPoint(0) - objAtts(10).TextAlignmentPoint(0))
                        If ras1 > ras2 Then
                            objDynBlock(60).value = ras1 * 2
                            objDynBlock(62).value = objDynBlock(60).value / 2
                        Else
                            objDynBlock(60).value = ras2 * 2
                            objDynBlock(62).value = objDynBlock(60).value / 2
                        End If

                    End If

                    ' The curved variant measures attribute 6 alone, with no second label to
                    ' compare, so its width is simply doubled.
                    If objDynBlock(13).value = "7) Кривое ГНБ" Then

                        Dim ras1 As Double = Math.Abs(objAtts(6).InsertionPoint(0) - objAtts(6).TextAlignmentPoint(0))
                        objDynBlock(60).value = ras1 * 2
                        objDynBlock(62).value = objDynBlock(60).value / 2

                    End If

                    ' Puts property 14 back to its saved value. This runs only when every width
                    ' step above succeeded.
                    objDynBlock(14).value = offsetvr
                Catch ex As Exception
                End Try

                ' This branch sets tooltips for fewer columns than the first branch, and columns
                ' 15, 23 and 25 are not touched.
                Try
                    DataGridView1(2, i).ToolTipText = "На трассе: " + DataGridView1(2, i).Value
                    DataGridView1(3, i).ToolTipText = "На трассе: " + DataGridView1(3, i).Value
                    DataGridView1(4, i).ToolTipText = "На трассе: " + DataGridView1(4, i).Value
                    DataGridView1(5, i).ToolTipText = "Соответствует!!!"
                    DataGridView1(7, i).ToolTipText = "Соответствует!!!"
                    DataGridView1(9, i).ToolTipText = "На трассе: " + DataGridView1(9, i).Value
                    DataGridView1(10, i).ToolTipText = "На трассе: " + DataGridView1(10, i).Value
                    DataGridView1(11, i).ToolTipText = "На трассе: " + DataGridView1(11, i).Value
                    DataGridView1(14, i).ToolTipText = "На трассе: " + DataGridView1(14, i).Value
                    DataGridView1(17, i).ToolTipText = "На трассе: " + DataGridView1(17, i).Value
                    DataGridView1(18, i).ToolTipText = "На трассе: " + DataGridView1(18, i).Value
                    DataGridView1(24, i).ToolTipText = "На трассе: " + DataGridView1(24, i).Value

                Catch ex As Exception
                End Try

                Try
                    ' Redraws the crossing block so the new text heights, widths and geometry
                    ' show.
                    blockref.Update()
                Catch ex As Exception
                End Try

            End If

            ' Pipe rows do not write attribute 0. The variant name goes into property 5, and the
            ' joined cell 24 and cell 18 text goes into attribute 6.
            If DataGridView1.Rows(i).Cells(6).Value = "Трубный блок" Or DataGridView1.Rows(i).Cells(6).Value = "Труба под дорогой" _
              Or DataGridView1.Rows(i).Cells(6).Value = "Труба с футляром" Then

                Try
                    blockref.Layer = DataGridView1.Rows(i).Cells(4).Value
                Catch ex As Exception
                    Try
                        With Activdoc.Layers
                            For nSloy As Integer = 0 To .count - 1
                                If .item(nSloy).Name = "Кабель_КЛ" Then
                                    With Activdoc.Layers.Add(DataGridView1.Rows(i).Cells(4).Value)
                                        .TrueColor = Activdoc.Layers.item(nSloy).truecolor
                                        .Linetype = "Continuous"
                                        .Lineweight = Activdoc.Layers.item(nSloy).Lineweight
                                    End With
                                    Exit For
                                End If
                            Next
                        End With
                        blockref.Layer = DataGridView1.Rows(i).Cells(4).Value
                    Catch
                    End Try
                End Try

                objAtts(6).TextString = DataGridView1.Rows(i).Cells(24).Value + "#" + DataGridView1.Rows(i).Cells(18).Value
                Try
                    Dim geometriya_sv() As String = DataGridView1.Rows(i).Cells(17).Value.ToString.Split("^")
                    objDynBlock(5).value = geometriya_sv(0)
                    ' One-line variants read only element 1.
                    If geometriya_sv(0) = "1) На 1 ЛИНИЮ" Or geometriya_sv(0) = "6) Под дорогой 1 Линия" Then

                        ' With one line, properties 15 and 17 get the same value.
                        objDynBlock(15).value = CDbl(geometriya_sv(1)) / 1000
                        objDynBlock(17).value = CDbl(geometriya_sv(1)) / 1000

                    End If

                    ' Two-line variants read elements 1 to 3, and property 21 takes element 3 on
                    ' its own.
                    If geometriya_sv(0) = "2) На 2 ЛИНИИ" Or geometriya_sv(0) = "7) Под дорогой 2 Линии" Then

                        objDynBlock(15).value = CDbl(geometriya_sv(1)) / 1000
                        ' Property 17 is the sum of two spacings. For example, "300" and "200"
                        ' give 15 = 0.3, 17 = 0.5 and 19 = 0.2. For three lines the sum uses
                        ' elements 1 and 3 instead.
                        objDynBlock(17).value = CDbl(geometriya_sv(1)) / 1000 + CDbl(geometriya_sv(2)) / 1000
                        objDynBlock(19).value = CDbl(geometriya_sv(2)) / 1000
                        objDynBlock(21).value = CDbl(geometriya_sv(3)) / 1000

                    End If

                    ' Three-line variants write the same four properties. With "300", "200" and
                    ' "150" in elements 1 to 3, they give 0.3, 0.45, 0.2 and 0.15 for properties
                    ' 15, 17, 19 and 21.
                    If geometriya_sv(0) = "3) На 3 ЛИНИИ" Or geometriya_sv(0) = "8) Под дорогой 3 Линии" Then
                        objDynBlock(15).value = CDbl(geometriya_sv(1)) / 1000
                        objDynBlock(17).value = CDbl(geometriya_sv(1)) / 1000 + CDbl(geometriya_sv(3)) / 1000
                        objDynBlock(19).value = CDbl(geometriya_sv(2)) / 1000
                        objDynBlock(21).value = CDbl(geometriya_sv(3)) / 1000
                    End If

                    ' Road-crossing variants also take element 5 as the attribute 4 label.
                    If geometriya_sv(0) = "6) Под дорогой 1 Линия" Or geometriya_sv(0) = "7) Под дорогой 2 Линии" Or geometriya_sv(0) = "8) Под дорогой 3 Линии" Then

                        ' This check runs after the line-count step, so a road variant whose
                        ' string ends before element 5 has its spacings written but throws here,
                        ' and attribute 4 keeps its text.
                        objAtts(4).TextString = geometriya_sv(5)

                    End If

                    ' The sleeve variant reads elements 1, 7 and 8, so its string needs nine
                    ' elements. In this branch, only this variant writes attribute 1.
                    If geometriya_sv(0) = "4) С футляром d710" Then
                        objDynBlock(15).value = CDbl(geometriya_sv(1)) / 1000
                        objDynBlock(17).value = CDbl(geometriya_sv(1)) / 1000
                        objAtts(1).TextString = geometriya_sv(7)
                        ' Dividing by 2000 gives half of the value over 1000. For example, "710"
                        ' gives 0.355 for both properties 23 and 25.
                        objDynBlock(23).value = CDbl(geometriya_sv(8)) / 2000
                        objDynBlock(25).value = CDbl(geometriya_sv(8)) / 2000
                    End If
                Catch ex As Exception
                End Try

                ' Property 13 is treated here as property 14 is for crossings: its value is saved,
                ' set to 0 for the width measuring and restored afterwards. If the read fails, the
                ' property keeps its value and the restore writes 0.
                Dim offsetvr As Double = 0
                Try
                    offsetvr = CDbl(objDynBlock(13).value)
                    objDynBlock(13).value = 0.0
                Catch ex As Exception
                End Try

                ' If the column 14 text cannot be written, both the width step and the restore of
                ' property 13 are skipped, which leaves that property at 0.
                Try
                    ' "%%C" is the AutoCAD control code that draws the diameter sign in attribute
                    ' text.
                    objAtts(3).TextString = DataGridView1.Rows(i).Cells(14).Value.ToString.Replace("Ø", "%%C")
                    Try

                        ' Non-sleeve variants compare attribute 3 with attribute 5, and the sleeve
                        ' variant compares it with attribute 7.
                        If objDynBlock(5).value <> "4) С футляром d710" Then

                            Dim ras1 As Double = Math.Abs(objAtts(3).InsertionPoint(0) - objAtts(3).TextAlignmentPoint(0))
                            Dim kras2 As Double = 0
                            ' Outside "AutoCAD.Application", kras2 stays 0 and the width comes
                            ' from attribute 3 alone.
                            If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                                kras2 = Math.Abs(objAtts(5).InsertionPoint(0) - objAtts(5).TextAlignmentPoint(0))
                            End If

                            If ras1 > kras2 Then
                                objDynBlock(27).value = ras1 * 2
                                ' Property 33 is half of property 27 as read back, so widths 4 and
                                ' 6 give 27 = 12 and 33 = 6.
                                objDynBlock(33).value = objDynBlock(27).value / 2
                            Else
                                objDynBlock(27).value = kras2 * 2
                                objDynBlock(33).value = objDynBlock(27).value / 2
                            End If

                        Else

                            Dim ras1 As Double = Math.Abs(objAtts(3).InsertionPoint(0) - objAtts(3).TextAlignmentPoint(0))
                            Dim kras2 As Double = 0
                            If Кабель_основная.progIDstr = "AutoCAD.Application" Then
                                kras2 = Math.Abs(objAtts(7).InsertionPoint(0) - objAtts(7).TextAlignmentPoint(0))
                            End If

                            If ras1 > kras2 Then
                                objDynBlock(27).value = ras1 * 2
                                objDynBlock(33).value = objDynBlock(27).value / 2
                            Else
                                objDynBlock(27).value = kras2 * 2
                                objDynBlock(33).value = objDynBlock(27).value / 2
                            End If

                        End If
                    Catch ex As Exception
                    End Try
                    ' Runs even when the width step failed, because that step has its own Try.
                    objDynBlock(13).value = offsetvr
                Catch ex As Exception
                End Try

                Try
                    ' Pipe rows get a light cyan background with white text in column 3.
                    DataGridView1(3, i).Style.BackColor = Color.FromArgb(192, 255, 255)
                    DataGridView1(3, i).Style.ForeColor = Color.White
                Catch ex As Exception
                End Try

                ' Tooltips in this branch cover only columns 4, 5, 7, 14, 17, 18 and 24.
                Try
                    DataGridView1(4, i).ToolTipText = "На трассе: " + DataGridView1(4, i).Value
                    DataGridView1(5, i).ToolTipText = "Соответствует!!!"
                    DataGridView1(7, i).ToolTipText = "Соответствует!!!"

                    DataGridView1(14, i).ToolTipText = "На трассе: " + DataGridView1(14, i).Value
                    DataGridView1(17, i).ToolTipText = "На трассе: " + DataGridView1(17, i).Value
                    DataGridView1(18, i).ToolTipText = "На трассе: " + DataGridView1(18, i).Value
                    DataGridView1(24, i).ToolTipText = "На трассе: " + DataGridView1(24, i).Value

                Catch ex As Exception
                End Try
                Try
                    ' Update is called before the field refresh command is sent.
                    blockref.Update()
                Catch ex As Exception
                End Try
                ' A failure to send the command is discarded, and the routine then ends for this
                ' row.
                Try

                    ' The block is picked through the LISP handent function on its handle. The two
                    ' carriage returns end the selection and the command, so its fields are
                    ' refreshed.
                    Activdoc.SendCommand("_UPDATEFIELD " + "(handent " + Chr(34) + blockref.Handle + Chr(34) + ")" + vbCr + vbCr)
                Catch ex As Exception

                End Try
            End If

        Catch ex As Exception
            ' Shows the exception message in a critical box titled "Ошибка" that stays above other
            ' windows.
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Ошибка")
        End Try

    End Sub

End Class
